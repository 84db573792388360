Public NotInheritable Class TaskUtils

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Starts the unstarted tasks, at most maxConcurrency running at a time, and completes when
    ''' all of them (and the tasks they return) have finished.
    ''' </summary>
    Public Shared Async Function RunInConcurrence(tasks As IEnumerable(Of Task(Of Task)), Optional maxConcurrency As Integer = 4) As Task
        Dim running As New List(Of Task)
        For Each pending In tasks
            pending.Start()
            running.Add(pending.Unwrap())
            If running.Count >= maxConcurrency Then
                Dim finished As Task = Await Task.WhenAny(running)
                running.Remove(finished)
                Await finished
            End If
        Next
        Await Task.WhenAll(running)
    End Function

End Class
