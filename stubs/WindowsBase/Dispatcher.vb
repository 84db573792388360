' Stand-in for the part of WPF's WindowsBase (System.Windows.Threading) that the program uses. Under Mono,
' WindowsBase's Dispatcher has no Invoke(Action) or InvokeAsync, and a Windows Forms message loop never runs
' its queue. This one runs the work on the thread that owns the dispatcher through Windows Forms
' marshalling, and its timer is a Windows Forms timer. Compiled into EVNEFEN, so these names win over
' WindowsBase's.
Imports System.Runtime.CompilerServices
Imports System.Threading

Namespace Global.System.Windows.Threading

    Public Enum DispatcherPriority
        Invalid = -1
        Inactive = 0
        SystemIdle = 1
        ApplicationIdle = 2
        ContextIdle = 3
        Background = 4
        Input = 5
        Loaded = 6
        Render = 7
        DataBind = 8
        Normal = 9
        Send = 10
    End Enum

    Public Class Dispatcher
        <ThreadStatic> Private Shared mCurrent As Dispatcher
        Private ReadOnly mOwner As Thread = Thread.CurrentThread
        Private ReadOnly mMarshal As New Forms.Control()

        Private Sub New()
            mMarshal.CreateControl()
            Dim h = mMarshal.Handle
        End Sub

        ''' <summary>The dispatcher of the calling thread, made on first use.</summary>
        Public Shared ReadOnly Property CurrentDispatcher As Dispatcher
            Get
                If mCurrent Is Nothing Then mCurrent = New Dispatcher()
                Return mCurrent
            End Get
        End Property

        Public Sub Invoke(callback As Action)
            Run(callback)
        End Sub

        Public Function Invoke(Of TResult)(callback As Func(Of TResult)) As TResult
            Return CType(Run(callback), TResult)
        End Function

        ' Runs the work on the owning thread and waits for it.
        Private Function Run(method As [Delegate]) As Object
            If Thread.CurrentThread Is mOwner Then Return method.DynamicInvoke()
            Return mMarshal.Invoke(method)
        End Function

        Public Function InvokeAsync(callback As Action) As DispatcherOperation
            Return New DispatcherOperation(Queue(Function()
                                                     callback()
                                                     Return CObj(Nothing)
                                                 End Function))
        End Function

        Public Function InvokeAsync(Of TResult)(callback As Func(Of TResult)) As DispatcherOperation(Of TResult)
            Return New DispatcherOperation(Of TResult)(Queue(callback))
        End Function

        ''' <summary>Queues the work on the owning thread's message loop; the task ends with it.</summary>
        Private Function Queue(Of TResult)(callback As Func(Of TResult)) As Task(Of TResult)
            Dim done As New TaskCompletionSource(Of TResult)()
            mMarshal.BeginInvoke(New Action(Sub()
                                                Try
                                                    done.SetResult(callback())
                                                Catch ex As Exception
                                                    done.SetException(ex)
                                                End Try
                                            End Sub))
            Return done.Task
        End Function
    End Class

    Public Class DispatcherOperation
        Public ReadOnly Property Task As Task

        Friend Sub New(task As Task)
            Me.Task = task
        End Sub

        Public Function GetAwaiter() As TaskAwaiter
            Return Task.GetAwaiter()
        End Function
    End Class

    Public Class DispatcherOperation(Of TResult)
        Public ReadOnly Property Task As Task(Of TResult)

        Friend Sub New(task As Task(Of TResult))
            Me.Task = task
        End Sub

        Public Function GetAwaiter() As TaskAwaiter(Of TResult)
            Return Task.GetAwaiter()
        End Function
    End Class

    ''' <summary>A timer whose Tick runs on the dispatcher's thread; made started, as WPF's is.</summary>
    Public Class DispatcherTimer
        Private mTimer As Forms.Timer
        Public Event Tick As EventHandler

        Public Sub New(interval As TimeSpan, priority As DispatcherPriority, callback As EventHandler, dispatcher As Dispatcher)
            AddHandler Tick, callback
            dispatcher.Invoke(Sub()
                                  mTimer = New Forms.Timer() With {.Interval = Math.Max(1, CInt(interval.TotalMilliseconds))}
                                  AddHandler mTimer.Tick, Sub(s, e) RaiseEvent Tick(Me, EventArgs.Empty)
                              End Sub)
            IsEnabled = True
        End Sub

        Public Property IsEnabled As Boolean
            Get
                Return mTimer.Enabled
            End Get
            Set(value As Boolean)
                mTimer.Enabled = value
            End Set
        End Property

        Public Sub [Stop]()
            IsEnabled = False
        End Sub
    End Class

End Namespace
