Imports System.Data.OleDb

''' <summary>
''' The counts for the Queensland census return: the children charged for sessions in the census
''' week, by age at the week's Monday, and those of Aboriginal or Torres Strait Islander
''' background, with a disability or of non-English speaking background.
''' </summary>
Public Class frmQLDCensus
    ''' <summary>
    ''' Empty whenever the text box holds an invalid week. butRecalc_Click uses this to refuse to
    ''' run.
    ''' </summary>
    Dim SelectedYearWeek As String = ""

    Private Sub frmQLDCensus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Assigning the text raises TextChanged, which validates the week and fills in the date
        ' range.
        txtCensusWeek.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub txtCensusWeek_TextChanged(sender As Object, e As EventArgs) Handles txtCensusWeek.TextChanged
        ' Cleared first, so invalid text leaves no stale week or dates from an earlier entry.
        SelectedYearWeek = ""
        lblDisplayDates.Text = ""
        If clsYearWeekDates.ValidateYearWeek(txtCensusWeek.Text) Then
            SelectedYearWeek = txtCensusWeek.Text
            Dim MondaysDate As Date = clsYearWeekDates.GetMondayDateFromYW(SelectedYearWeek)
            ' Shows the census week from its Monday to the following Sunday (Monday plus 6 days).
            lblDisplayDates.Text = MondaysDate & " - " & DateAdd(DateInterval.Day, 6, MondaysDate)
        End If
    End Sub

    Private Sub butRecalc_Click(sender As Object, e As EventArgs) Handles butRecalc.Click
        If SelectedYearWeek = "" Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If
        ' Ages are measured on the Monday of the census week.
        Dim CensusDate As Date = clsYearWeekDates.GetMondayDateFromYW(SelectedYearWeek)

        ' DISTINCT counts a child once however many sessions they have that week.
        Dim Tbl As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(" Select DISTINCT Children.ChildrenGuid, Children.DOB, Children.IndigenousStatus, Children.Disabilities, Children.NonEnglishBackground " &
                                             " From AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGUID = Children.ChildrenGUID " &
                                             " Where AccountTransactions.YearWeek = ? And AccountTransactions.EntryType = ? And AccountTransactions.FeeGenerated = -1 And Children.Visible = -1 ", cn)
                ' OleDb binds parameters by position, not by name, so they must be added in the
                ' order of the question marks.
                da.SelectCommand.Parameters.AddWithValue("@YearWeek", SelectedYearWeek)
                da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                da.Fill(Tbl)
            End Using
        End Using

        Dim Counts As New List(Of KeyValuePair(Of String, Integer))
        ' Only rows whose DOB is a date get an age. The others are counted under "DOB Not
        ' Recorded".
        Dim Ages As List(Of Integer) = Tbl.Rows.Cast(Of DataRow)().Where(Function(r) IsDate(r("DOB"))).Select(Function(r) GetAge(CDate(r("DOB")), CensusDate)).ToList()
        Counts.Add(New KeyValuePair(Of String, Integer)("Children Attending", Tbl.Rows.Count))
        ' The four age bands below cover every possible age, so their counts add up to Ages.Count.
        Counts.Add(New KeyValuePair(Of String, Integer)("Under 3 Years", Ages.Where(Function(a) a < 3).Count))
        Counts.Add(New KeyValuePair(Of String, Integer)("3 Years", Ages.Where(Function(a) a = 3).Count))
        Counts.Add(New KeyValuePair(Of String, Integer)("4 Years", Ages.Where(Function(a) a = 4).Count))
        Counts.Add(New KeyValuePair(Of String, Integer)("5 Years and Over", Ages.Where(Function(a) a >= 5).Count))
        ' For example, 20 children with 18 valid DOBs gives 2.
        Counts.Add(New KeyValuePair(Of String, Integer)("DOB Not Recorded", Tbl.Rows.Count - Ages.Count))
        ' Every status but the "not" one (and blank) is Aboriginal and/or Torres Strait Islander.
        Counts.Add(New KeyValuePair(Of String, Integer)("Aboriginal and/or TS Islander", Tbl.Rows.Cast(Of DataRow)().Where(Function(r) r("IndigenousStatus").ToString Like "*Islander*" AndAlso Not r("IndigenousStatus").ToString.StartsWith("Not ")).Count))
        ' Only the exact text "Yes" counts, so blank or other values count as no.
        Counts.Add(New KeyValuePair(Of String, Integer)("With a Disability", Tbl.Rows.Cast(Of DataRow)().Where(Function(r) r("Disabilities").ToString = "Yes").Count))
        Counts.Add(New KeyValuePair(Of String, Integer)("Non-English Speaking Background", Tbl.Rows.Cast(Of DataRow)().Where(Function(r) r("NonEnglishBackground").ToString = "Yes").Count))

        ' Cleared first, so each recalculation replaces the previous counts instead of adding to
        ' them.
        DataGridView1.Rows.Clear()
        For Each Count In Counts
            DataGridView1.Rows.Add(Count.Key, Count.Value)
        Next
    End Sub

    ''' <summary>Age in whole years on the census date.</summary>
    Private Shared Function GetAge(DOB As Date, CensusDate As Date) As Integer
        ' Example: a child born on 10 June has 4 as the year difference to a census on 4 March
        ' four calendar years later. Adding 4 years lands on 10 June, after the census, so the age
        ' becomes 3.
        Dim Age As Integer = CensusDate.Year - DOB.Year
        If DOB.AddYears(Age) > CensusDate Then Age -= 1
        Return Age
    End Function
End Class
