Imports System.Data.OleDb

''' <summary>
''' Selection screen for the excursion confirmations: for the families picked and the weeks from
''' and to, one confirmation per family listing each child's bookings with their booking and
''' excursion status, as frmExcursionPrintOptions prints for one family. It implements IPrint, so
''' the roll selector's Print builds and shows the report.
''' </summary>
Public Class CrtlExcursionConfirmationsSelection
    Implements IPrint

    ''' <summary>
    ''' Used as the title of the report viewer.
    ''' </summary>
    Private ReportName As String

    Public Sub New(ByVal NameOfReport As String)

        ' This call is required by the designer.
        InitializeComponent()

        ReportName = NameOfReport
    End Sub

    Private Sub CrtlExcursionConfirmationsSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' In Access, True is stored as -1. The list items are DataRowViews, and Print reads
        ' FamilyGuid from them.
        Dim dtFamilies As DataTable = gblDBConnector.GetDataTable("Select FamilyGuid, GuardiansSurname & '  ' & GuardiansFirstName AS GuardiansName From Families Where Visible = -1 Order By GuardiansSurname, GuardiansFirstName")
        dtFamilies.TableName = "Families"
        lbFamilies.DataSource = dtFamilies
        lbFamilies.DisplayMember = "GuardiansName"
    End Sub

    Public Sub Print() Implements IPrint.Print

        ' Year-weeks are compared as strings. This orders them correctly because they have a fixed
        ' width, for example "2352" < "2401".
        If Not clsYearWeekDates.ValidateYearWeek(txtFromWeekNo.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtToWeekNo.Text) OrElse txtFromWeekNo.Text > txtToWeekNo.Text Then
            MsgBox("Please check Starting  - Ending Weeks", , "Week Numbers")
            Exit Sub
        End If
        If lbFamilies.SelectedItems.Count = 0 Then
            MsgBox("No Selection Made", , "No Families have been selected")
            Exit Sub
        End If

        ' Fetches the fee bookings of every family in the week range; the selected families are
        ' picked from this in memory below. The LEFT JOINs keep bookings that have no excursion
        ' and families that have no suburb. The ? markers are filled in order from the trailing
        ' arguments.
        Dim dtExcursionRecords As DataTable = QueryTable(" Select Families.FamilyGuid, Children.Surname & ' ' & Children.FirstName AS ChildsFullName, AccountTransactions.TransDate, " &
                        " AccountTransactions.BookingAllocation, AccountTransactions.BookingAllocationMax, AccountTransactions.ExcursionAllocation, AccountTransactions.ExcursionAllocationMax, AccountTransactions.ExcursionGuid, " &
                        " Families.GuardiansTitle & ' ' & Families.GuardiansSurname & '  ' & Families.GuardiansFirstName AS GuardiansFullName, Families.GuardiansStreet, " &
                        " GuardiansSuburb.Name & '  ' & GuardiansSuburb.Text1 & '  ' & GuardiansSuburb.Text2 AS GuardiansSuburb, " &
                        " Classifications.Code & ' ' & Sessions.Name AS ClassAndSession, Excursions.Name AS Excursion " &
                        " FROM (((AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) " &
                        " INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid) " &
                        " LEFT JOIN Classifications AS Excursions ON AccountTransactions.ExcursionGuid = Excursions.ClassificationsGuid) " &
                        " INNER JOIN ((Children INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGuid) " &
                        " LEFT JOIN Classifications AS GuardiansSuburb ON Families.GuardiansSuburbGuid = GuardiansSuburb.ClassificationsGuid) ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                        " WHERE AccountTransactions.EntryType = ? And AccountTransactions.YearWeek Between ? And ? " &
                        " ORDER BY Families.GuardiansSurname, Families.GuardiansFirstName, Children.Surname, Children.FirstName, AccountTransactions.TransDate ",
                        CInt(EntryTypes.Fees), txtFromWeekNo.Text, txtToWeekNo.Text)

        ' The typed table's columns match the fields of the confirmation report.
        Dim dtReportDataTable As DataTable = New dsExcursions.dtConfirmationsDataTable

        ' Families print in the list's order, and within a family the rows follow the query's
        ' child-and-date order.
        For Each Family As DataRowView In lbFamilies.SelectedItems
            ' Quotes in the guid are doubled so that it forms a valid DataTable filter literal.
            For Each drExcursion As DataRow In dtExcursionRecords.Select("FamilyGuid = '" & Family("FamilyGuid").ToString.Replace("'", "''") & "'")
                ' An allocation past the maximum is on the standby list.
                Dim strBookingDescription As String = If(NumCheck(drExcursion("BookingAllocation")) > NumCheck(drExcursion("BookingAllocationMax")), "Standby", "Booked")
                Dim strExcursionDescription As String = ""
                ' A null ExcursionGuid reads as "" and the empty guid is also excluded, so a
                ' booking without an excursion leaves its excursion status blank.
                If drExcursion("ExcursionGuid").ToString <> "" AndAlso drExcursion("ExcursionGuid").ToString <> Guid.Empty.ToString Then
                    strExcursionDescription = If(NumCheck(drExcursion("ExcursionAllocation")) > NumCheck(drExcursion("ExcursionAllocationMax")), "Standby", "Booked")
                End If

                Dim rowReportData As DataRow = dtReportDataTable.NewRow
                rowReportData("GuardiansFullName") = drExcursion("GuardiansFullName")
                rowReportData("GuardiansStreet") = drExcursion("GuardiansStreet")
                rowReportData("GuardiansSuburb") = drExcursion("GuardiansSuburb")
                rowReportData("ChildsFullName") = drExcursion("ChildsFullName")
                ' For example, a booking on Monday 4 March prints as "Mon 04 Mar".
                rowReportData("BookingDate") = Format(drExcursion("TransDate"), "ddd dd MMM")
                rowReportData("ClassAndSession") = drExcursion("ClassAndSession")
                rowReportData("BookingStatus") = strBookingDescription
                rowReportData("Excursion") = drExcursion("Excursion")
                rowReportData("ExcursionStatus") = strExcursionDescription
                dtReportDataTable.Rows.Add(rowReportData)
            Next
        Next

        Dim rptExcursionConfirmation As New crtExcursionConfirmation
        rptExcursionConfirmation.SetDataSource(dtReportDataTable)
        ' Formula text must be a quoted report-formula string, so the value is wrapped in single
        ' quotes and any quote inside it is doubled.
        rptExcursionConfirmation.DataDefinition.FormulaFields("CentreName").Text = "'" & String.Format("{0}", clsCentreDetails.CentreName).Replace("'", "''") & "'"
        rptExcursionConfirmation.DataDefinition.FormulaFields("CentreAddress").Text = "'" & String.Format("{0}", clsCentreDetails.Street).Replace("'", "''") & "'"
        rptExcursionConfirmation.DataDefinition.FormulaFields("CentreSuburb").Text = "'" & (clsCentreDetails.Suburb & " " & clsCentreDetails.State & " " & clsCentreDetails.PostCode).Replace("'", "''") & "'"
        rptExcursionConfirmation.DataDefinition.FormulaFields("CentrePhone").Text = "' Phone: " & clsCentreDetails.Phone & "'"

        Try
            ' The viewer runs modally, so Print returns only after it is closed. Any error from
            ' building or showing it is reported in a message box.
            Dim Report As New frmReportsViewer(rptExcursionConfirmation, ReportName)
            Report.ShowDialog()
            Report.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>Both week boxes share this handler: the labels show the first Monday and the last Sunday.</summary>
    Private Sub txtFromWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        ' Each label is checked on its own, so a valid from-week shows its date while the to-week
        ' is still being typed. An invalid week leaves the label blank.
        lblFromDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtFromWeekNo.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtFromWeekNo.Text)), "")
        lblToDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtToWeekNo.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtToWeekNo.Text).AddDays(6)), "")
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' The caption is the toggle state: "All" selects every family, "Clear" deselects them.
        Dim SelectAll As Boolean = butSelectAll.Text = "All"
        For i As Integer = 0 To lbFamilies.Items.Count - 1
            lbFamilies.SetSelected(i, SelectAll)
        Next
        ' The caption is flipped after the loop, so the next click does the opposite.
        butSelectAll.Text = If(SelectAll, "Clear", "All")
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sql, cn)
                For Each value In values
                    ' Counting the parameters already added gives each new one the next index:
                    ' @p0, @p1, and so on.
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
                Next
                ' Fill opens and closes the connection itself, and the Using blocks dispose both
                ' the adapter and the connection.
                da.Fill(table)
            End Using
        End Using
        Return table
    End Function

End Class
