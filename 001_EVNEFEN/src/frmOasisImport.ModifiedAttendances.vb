Imports Newtonsoft.Json

Partial Class frmOasisImport

    ''' <summary>
    ''' The week's attendance as the Oasis server holds it, one row per child and one column per
    ''' field of the server's answer (OasisApiClient.FetchWeeklyAttendance).
    ''' </summary>
    Private Function OasisGetModifiedAttendances(yearWeek As String) As DataTable
        Dim week = Task.Run(Function() New OasisApiClient().FetchWeeklyAttendance(yearWeek)).GetAwaiter().GetResult()
        If week.Count = 0 Then Return New DataTable
        Return JsonConvert.DeserializeObject(Of DataTable)(week.ToString())
    End Function

End Class
