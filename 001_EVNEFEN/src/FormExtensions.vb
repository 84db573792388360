Imports System.Runtime.CompilerServices

''' <summary>
''' Messages, confirmations and long-task state for forms and user controls. Each call is safe
''' from a worker thread: it runs on the control's UI thread.
''' </summary>
Public Module FormExtensions

    Private Function OnUiThread(Of T)(control As Control, work As Func(Of T)) As T
        If control IsNot Nothing AndAlso control.IsHandleCreated AndAlso control.InvokeRequired Then
            Return DirectCast(control.Invoke(work), T)
        End If
        Return work()
    End Function

    Private Function OwnerOf(control As Control) As IWin32Window
        If control Is Nothing OrElse Not control.IsHandleCreated Then Return Nothing
        Return If(control.FindForm(), control)
    End Function

    <Extension>
    Public Sub ShowErrorMessage(control As Control, ex As Exception, title As String)
        ShowErrorMessage(control, ex.Message, title)
    End Sub

    <Extension>
    Public Sub ShowErrorMessage(control As Control, message As String, title As String)
        OnUiThread(control, Function() MessageBox.Show(OwnerOf(control), message, title, MessageBoxButtons.OK, MessageBoxIcon.Error))
    End Sub

    ''' <summary>
    ''' Asks a Yes/No question and gives the answer.
    ''' </summary>
    <Extension>
    Public Function ShowConfirm(control As Control, message As String, title As String) As DialogResult
        Return OnUiThread(control, Function() MessageBox.Show(OwnerOf(control), message, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question))
    End Function

    ''' <summary>
    ''' Runs the action once the form has finished loading and is shown (at once when it already
    ''' is).
    ''' </summary>
    <Extension>
    Public Sub RunOnLoaded(form As Form, action As Action)
        If form.IsHandleCreated AndAlso form.Visible Then
            form.BeginInvoke(action)
            Return
        End If
        Dim handler As EventHandler = Nothing
        handler = Sub(sender, e)
                      RemoveHandler form.Shown, handler
                      action()
                  End Sub
        AddHandler form.Shown, handler
    End Sub

    <Extension>
    Public Sub RunOnLoaded(form As Form, action As Func(Of Task))
        RunOnLoaded(form, Sub() action())
    End Sub

    ' A form calls these unqualified as X(Me, ...), which Visual Basic reads as Me.X(Me, ...);
    ' the first argument then names the owner again.
    <Extension>
    Public Sub ShowErrorMessage(control As Control, owner As Control, ex As Exception, title As String)
        ShowErrorMessage(owner, ex.Message, title)
    End Sub

    <Extension>
    Public Sub ShowErrorMessage(control As Control, owner As Control, message As String, title As String)
        ShowErrorMessage(owner, message, title)
    End Sub

    <Extension>
    Public Function ShowConfirm(control As Control, owner As Control, message As String, title As String) As DialogResult
        Return ShowConfirm(owner, message, title)
    End Function

    <Extension>
    Public Sub RunOnLoaded(form As Form, owner As Form, action As Action)
        RunOnLoaded(owner, action)
    End Sub

    ''' <summary>
    ''' Disables the controls of the form and shows the wait cursor until FinishLongTask.
    ''' </summary>
    <Extension>
    Public Sub BeginLongTask(form As Form)
        OnUiThread(form, Function() SetLongTaskState(form, True))
    End Sub

    <Extension>
    Public Sub FinishLongTask(form As Form)
        OnUiThread(form, Function() SetLongTaskState(form, False))
    End Sub

    Private Function SetLongTaskState(form As Form, busy As Boolean) As Boolean
        For Each child As Control In form.Controls
            child.Enabled = Not busy
        Next
        form.UseWaitCursor = busy
        Return busy
    End Function

End Module
