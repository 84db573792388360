Imports System.Data.OleDb

''' <summary>
''' The children whose enrolment details have not been updated since a date (or never), oldest
''' first, shown in the grid and printed as a list.
''' </summary>
Public Class frmEnrolmentsLastUpdated
    ''' <summary>
    ''' Holds the last result of Display; Print re-runs Display and then reports from this table.
    ''' </summary>
    Private dtChildren As DataTable

    Private Sub frmEnrolmentsLastUpdated_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' By default the list shows enrolments not updated within the past year.
        dtpNotUpdatedSince.Value = Today.AddYears(-1)
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        dtChildren = New DataTable("EnrolmentsLastUpdated")
        Using cn As New OleDbConnection(gblConnectionString)
            ' Only visible children are listed. EnrolmentLastUpdated Is Null picks up those never
            ' updated, and the join keeps only children whose family is found.
            Using da As New OleDbDataAdapter(" Select Children.Surname & '  ' & Children.FirstName AS ChildsName, Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS GuardiansName, " &
                                             " Children.EnrolmentLastUpdated " &
                                             " From Children INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGuid " &
                                             " Where Children.Visible = -1 And (Children.EnrolmentLastUpdated Is Null Or Children.EnrolmentLastUpdated < ?) " &
                                             " Order By Children.EnrolmentLastUpdated, Children.Surname, Children.FirstName", cn)
                ' The time is dropped, so anything updated before the chosen day is listed and
                ' anything updated on or after it is not.
                da.SelectCommand.Parameters.AddWithValue("@Since", dtpNotUpdatedSince.Value.Date)
                da.Fill(dtChildren)
            End Using
        End Using
        dgvChildren.DataSource = dtChildren
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' The report prints what Display finds for the date now chosen.
        butDisplay_Click(butDisplay, EventArgs.Empty)
        Dim rpt As New crtSelectedList
        rpt.SetDataSource(dtChildren)
        ' The heading is a Crystal string literal that carries the chosen date.
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Enrolments Not Updated Since " & dtpNotUpdatedSince.Value.ToShortDateString & "'"
        Dim viewer As New frmReportsViewer(rpt, "Enrolments Last Updated")
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub
End Class
