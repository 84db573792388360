''' <summary>
''' The classes with their current sessions, times, hours and fees, shown in the grid and printed
''' as a list.
''' </summary>
Public Class frmClassesAndSessionsReport
    ''' <summary>
    ''' Filled once on load and kept, so Print hands the report exactly the rows the grid shows
    ''' without querying again.
    ''' </summary>
    Private dtSessions As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Only classifications of the class type are joined, and Sessions.Visible = -1 keeps the
        ' visible sessions, since Access stores True as -1. Rows come ordered by class, then start
        ' time, then session name.
        dtSessions = gblDBConnector.GetDataTable(" Select Classifications.Name AS ClassName, Sessions.Name AS SessionName, Sessions.Start, Sessions.Finish, Sessions.Hours, Sessions.Cost " &
                                                 " From Classifications INNER JOIN Sessions ON Classifications.ClassificationsGuid = Sessions.ClassGuid " &
                                                 " Where Classifications.TypeID = " & CInt(TypeOfClassification.ClassType) & " And Sessions.Visible = -1 " &
                                                 " Order By Classifications.Name, Sessions.Start, Sessions.Name")
        dtSessions.TableName = "ClassesAndSessions"
        dgvSessions.DataSource = dtSessions
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim rpt As New crtSelectedList
        rpt.SetDataSource(dtSessions)
        ' The heading is a report formula, so its text is wrapped in single quotes to make it a
        ' string literal.
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Classes and Sessions'"
        Dim viewer As New frmReportsViewer(rpt, "Classes and Sessions")
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub
End Class
