''' <summary>
''' Builds and shows a daily school transport report for the schools picked in a list box, the
''' weekday mornings and afternoons ticked in a day grid, and up to eight optional footer lines. On
''' load it fills the school list, the Monday-to-Friday grid and the footer boxes from centre
''' settings. Print turns the selected schools into a WHERE condition held in SelectedSchoolID, then
''' CreateReportData reads that field to fill dtReportDataTable. It then binds the table to the
''' report, sets footer formulas and shows the viewer. Print depends on this order, and the footer
''' text is saved back only after the viewer closes without error.
''' </summary>
Public Class CtrlSchoolTransport
    Implements IPrint

    ''' <summary>
    ''' Gets the Schools table on load, and CreateReportData replaces it with a new typed dataset on
    ''' every print.
    ''' </summary>
    Dim dsReportDataSet As New DataSet()
    ''' <summary>
    ''' Rebuilt from scratch by each CreateReportData call, so repeated prints never add to earlier
    ''' rows, and then handed to the report as its data source.
    ''' </summary>
    Dim dtReportDataTable As DataTable
    Dim strReportFormat As String
    ''' <summary>
    ''' Holds a whole SQL condition such as "SchoolTransport.SchoolGuid in ('A','B')", not a single
    ''' ID. An empty string means no school is selected. GetSelectedSchools writes it and
    ''' CreateReportData reads it.
    ''' </summary>
    Dim SelectedSchoolID As String = ""

    Public Sub New(ReportFormat As String)
        InitializeComponent()
        strReportFormat = ReportFormat
    End Sub
    Private Sub CtrlSchoolTransport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dt As DataTable

        ' The enum value is joined into the SQL as a number, so only classifications of the
        ' schools type are listed, sorted by name.
        dt = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.SchoolsType & " order by Name")
        dt.TableName = "Schools"
        dsReportDataSet.Tables.Add(dt)
        ' ValueMember must stay ClassificationsGuid, because GetSelectedSchools reads that column
        ' from each selected DataRowView.
        lbSchools.DataSource = dt
        lbSchools.DisplayMember = "Name"
        lbSchools.ValueMember = "ClassificationsGuid"

        ' Rows 0 to 4 must stay Monday to Friday in this order. CreateReportData finds each day's
        ' AM and PM ticks by row index, not by the Days text, and pairs index 0 with DayNumber 1
        ' and so on.
        dgvDays.Rows.Add(5)
        dgvDays.Rows(0).Cells("Days").Value = "Monday"
        dgvDays.Rows(1).Cells("Days").Value = "Tuesday"
        dgvDays.Rows(2).Cells("Days").Value = "Wednesday"
        dgvDays.Rows(3).Cells("Days").Value = "Thursday"
        dgvDays.Rows(4).Cells("Days").Value = "Friday"

        ' Each footer box starts from its saved setting, or blank when none exists. Print writes
        ' all eight back after a successful view, so the last text used appears next time.
        Dim centreSettings As IReadOnlyDictionary(Of String, Object) = CentreSettingsManager.GetAll(False)

        txtCustomFooter1.Text = centreSettings.GetOrDefault("TransportReportFooterField1", "")
        txtCustomFooter2.Text = centreSettings.GetOrDefault("TransportReportFooterField2", "")
        txtCustomFooter3.Text = centreSettings.GetOrDefault("TransportReportFooterField3", "")
        txtCustomFooter4.Text = centreSettings.GetOrDefault("TransportReportFooterField4", "")
        txtCustomFooter5.Text = centreSettings.GetOrDefault("TransportReportFooterField5", "")
        txtCustomFooter6.Text = centreSettings.GetOrDefault("TransportReportFooterField6", "")
        txtCustomFooter7.Text = centreSettings.GetOrDefault("TransportReportFooterField7", "")
        txtCustomFooter8.Text = centreSettings.GetOrDefault("TransportReportFooterField8", "")
    End Sub

    Public Sub Print() Implements IPrint.Print

        ' Must run before CreateReportData, which reads the SelectedSchoolID field, not this
        ' return value. An empty result means nothing was selected, and the print stops before any
        ' query runs.
        SelectedSchoolID = GetSelectedSchools()
        If SelectedSchoolID = "" Then
            MsgBox("Opps - Forgot to select any Schools", , "Really!")
            Return
        End If

        CreateReportData()

        Dim rptTransportDaily As CrystalDecisions.CrystalReports.Engine.ReportDocument = New crtSchoolTransportDaily

        ' The table is bound before any formula or object changes, and every print gets a new
        ' report instance, so earlier footer settings never carry over.
        rptTransportDaily.SetDataSource(dtReportDataTable)

        'Global centre name in report
        rptTransportDaily.DataDefinition.FormulaFields("CentreName").Text = " '" & clsCentreDetails.CentreName.Replace("'", "''") & "'"


        'Turn Off Footer Fields
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField11").ObjectFormat.EnableSuppress = True
        ' All sixteen footer objects, the value objects ending in 1 and their lines, are hidden
        ' first. An unticked side or a blank box then leaves nothing on the page, and the blocks
        ' below show again only what is filled.
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField21").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField31").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField41").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField51").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField61").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField71").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField81").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField1Line").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField2Line").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField3Line").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField4Line").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField5Line").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField6Line").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField7Line").ObjectFormat.EnableSuppress = True
        rptTransportDaily.ReportDefinition.ReportObjects("FooterField8Line").ObjectFormat.EnableSuppress = True

        'Custom Footer Left
        If chkCustomFieldsLeft.Checked Then
            ' Left footers 1 to 4 are used only while the left box is ticked, and each one needs
            ' non-empty text. The text becomes a quoted formula literal with single quotes
            ' doubled, so O'Neil is set as 'O''Neil', and then its value object and line are
            ' shown.
            If txtCustomFooter1.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField1").Text = "'" & txtCustomFooter1.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField11").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField1Line").ObjectFormat.EnableSuppress = False
            End If
            If txtCustomFooter2.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField2").Text = "'" & txtCustomFooter2.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField21").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField2Line").ObjectFormat.EnableSuppress = False
            End If
            If txtCustomFooter3.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField3").Text = "'" & txtCustomFooter3.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField31").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField3Line").ObjectFormat.EnableSuppress = False
            End If
            If txtCustomFooter4.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField4").Text = "'" & txtCustomFooter4.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField41").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField4Line").ObjectFormat.EnableSuppress = False
            End If
        End If

        'Custom Footer Right
        If chkCustomFieldsRight.Checked Then
            ' Right footers 5 to 8 follow the same rules as the left ones, driven by the right
            ' tick box.
            If txtCustomFooter5.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField5").Text = "'" & txtCustomFooter5.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField51").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField5Line").ObjectFormat.EnableSuppress = False
            End If
            If txtCustomFooter6.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField6").Text = "'" & txtCustomFooter6.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField61").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField6Line").ObjectFormat.EnableSuppress = False
            End If
            If txtCustomFooter7.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField7").Text = "'" & txtCustomFooter7.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField71").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField7Line").ObjectFormat.EnableSuppress = False
            End If
            If txtCustomFooter8.Text.Length > 0 Then
                'Name / Number / etc
                rptTransportDaily.DataDefinition.FormulaFields("FooterField8").Text = "'" & txtCustomFooter8.Text.Replace("'", "''") & "'"
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField81").ObjectFormat.EnableSuppress = False
                'Line
                rptTransportDaily.ReportDefinition.ReportObjects("FooterField8Line").ObjectFormat.EnableSuppress = False
            End If
        End If


        Try
            Dim frm As New frmReportsViewer(rptTransportDaily, "School Transport Report")
            ' ShowDialog blocks until the viewer closes, so the footer settings below are saved
            ' only after the user has finished with the report.
            frm.ShowDialog()
            frm.Dispose()

            'Save custom footers for next time
            CentreSettingsManager.SaveValue("TransportReportFooterField1", txtCustomFooter1.Text)
            ' All eight boxes are saved as they stand, including empty ones and ones hidden by an
            ' unticked side, so hidden text is kept for later.
            CentreSettingsManager.SaveValue("TransportReportFooterField2", txtCustomFooter2.Text)
            CentreSettingsManager.SaveValue("TransportReportFooterField3", txtCustomFooter3.Text)
            CentreSettingsManager.SaveValue("TransportReportFooterField4", txtCustomFooter4.Text)
            CentreSettingsManager.SaveValue("TransportReportFooterField5", txtCustomFooter5.Text)
            CentreSettingsManager.SaveValue("TransportReportFooterField6", txtCustomFooter6.Text)
            CentreSettingsManager.SaveValue("TransportReportFooterField7", txtCustomFooter7.Text)
            CentreSettingsManager.SaveValue("TransportReportFooterField8", txtCustomFooter8.Text)

        Catch ex As Exception
            ' Any exception from the viewer or from saving ends up here. The remaining settings
            ' are then not saved, and only the message is shown.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Joins each transport record to its child and school, filtered by the condition in
    ''' SelectedSchoolID, so GetSelectedSchools must have run first. Each source row can add up to
    ''' ten report rows, one per ticked weekday morning or afternoon the child travels. Rows are
    ''' appended child by child: by school name, surname and first name, then AM Monday to Friday,
    ''' then PM Monday to Friday.
    ''' </summary>
    Private Sub CreateReportData()
        Dim strSQL As String

        'Select all transport details via Children table
        strSQL = " SELECT Classifications.Name, SchoolTransport.*, Classifications.Text1 as SchoolComment, Classifications.Text2 as SchoolTime, " & _
                 "Children.Surname, Children.FirstName, Children.DOB " & _
                 " FROM (SchoolTransport INNER JOIN Children ON SchoolTransport.ChildGuid = Children.ChildrenGuid) " & _
                 "INNER JOIN Classifications ON SchoolTransport.SchoolGuid = Classifications.ClassificationsGuid " & _
                 " Where " & SelectedSchoolID & " ORDER BY Classifications.Name, Children.Surname, Children.Firstname "

        ' The school's Text1 and Text2 come back as SchoolComment and SchoolTime.
        ' SchoolTransport.* supplies the AMxxx/PMxxx flags and the AMComment/PMComment columns
        ' read below.
        Dim dt As DataTable = gblDBConnector.GetDataTable(strSQL)

        dsReportDataSet = New dsReportsTransport
        ' The table comes from the typed dataset, so the column names set below must match that
        ' schema and the report's fields.
        dtReportDataTable = New dsReportsTransport.SchoolTransportReportDataTable

        Dim strNoComment As String
        ' Stands in for an empty child comment, giving a dotted line on the printed sheet.
        strNoComment = "..............................................."
        For Each dr As DataRow In dt.Rows

            ' A row is added only when the child's flag passes BoolCheck and the grid's AM cell
            ' for that day is True. A cell that was never ticked holds no value and does not
            ' compare equal to True. And evaluates both sides.
            If BoolCheck(dr("AMMon")) And dgvDays.Rows(0).Cells("AM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "AM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 1
                lRow("DailyHeading") = "Monday Morning School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                ' The age is filled only when DateCheck gives a date later than Date.MinValue, and
                ' otherwise is a single space. IIf evaluates both branches, so GetAge is called
                ' either way.
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                ' An empty or all-space comment trims to "", which does not compare greater than "
                ' ", so the dotted placeholder is used. Any other text is copied untrimmed.
                lRow("ChildsComment") = IIf(Trim(dr("AMComment").ToString) > " ", dr("AMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If
            ' Tuesday to Friday repeat the Monday block. Only the flag column, the grid row index,
            ' DayNumber and the heading change.
            If BoolCheck(dr("AMTue")) And dgvDays.Rows(1).Cells("AM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "AM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 2
                lRow("DailyHeading") = "Tuesday Morning School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("AMComment").ToString) > " ", dr("AMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            If BoolCheck(dr("AMWed")) And dgvDays.Rows(2).Cells("AM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "AM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 3
                lRow("DailyHeading") = "Wednesday Morning School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("AMComment").ToString) > " ", dr("AMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            If BoolCheck(dr("AMThu")) And dgvDays.Rows(3).Cells("AM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "AM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 4
                lRow("DailyHeading") = "Thursday Morning School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("AMComment").ToString) > " ", dr("AMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            If BoolCheck(dr("AMFri")) And dgvDays.Rows(4).Cells("AM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "AM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 5
                lRow("DailyHeading") = "Friday Morning School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("AMComment").ToString) > " ", dr("AMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            '*****Afternoon now*********************************************************************************

            If BoolCheck(dr("PMMon")) And dgvDays.Rows(0).Cells("PM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                ' Afternoon rows differ from morning rows only in the PM flags, the grid's PM
                ' column, the "PM" marker and heading, and the comment taken from PMComment. A
                ' child ticked for AM Monday and PM Friday, with both ticked in the grid, gives
                ' two rows: DayNumber 1 AM and DayNumber 5 PM.
                lRow("AMPM") = "PM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 1
                lRow("DailyHeading") = "Monday Afternoon School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("PMComment").ToString) > " ", dr("PMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            If BoolCheck(dr("PMTue")) And dgvDays.Rows(1).Cells("PM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "PM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 2
                lRow("DailyHeading") = "Tuesday Afternoon School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("PMComment").ToString) > " ", dr("PMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            If BoolCheck(dr("PMWed")) And dgvDays.Rows(2).Cells("PM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "PM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 3
                lRow("DailyHeading") = "Wednesday Afternoon School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("PMComment").ToString) > " ", dr("PMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            If BoolCheck(dr("PMThu")) And dgvDays.Rows(3).Cells("PM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "PM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 4
                lRow("DailyHeading") = "Thursday Afternoon School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("PMComment").ToString) > " ", dr("PMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

            If BoolCheck(dr("PMFri")) And dgvDays.Rows(4).Cells("PM").Value = True Then
                Dim lRow As DataRow
                lRow = dtReportDataTable.NewRow
                lRow("AMPM") = "PM"
                lRow("SchoolName") = dr("Name").ToString
                lRow("DayNumber") = 5
                lRow("DailyHeading") = "Friday Afternoon School Transport"
                lRow("SchoolTime") = dr("SchoolTime").ToString
                lRow("SchoolComment") = dr("SchoolComment").ToString
                lRow("Surname") = dr("Surname").ToString
                lRow("Firstname") = dr("Firstname").ToString
                lRow("ChildsAge") = IIf(DateCheck(dr("DOB")) > Date.MinValue, GetAge(DateCheck(dr("DOB")), "YM"), " ")
                lRow("ChildsComment") = IIf(Trim(dr("PMComment").ToString) > " ", dr("PMComment").ToString, strNoComment)
                dtReportDataTable.Rows.Add(lRow)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Builds an IN condition from the selected schools' GUIDs, stores it in SelectedSchoolID and
    ''' returns it too.
    ''' </summary>
    Private Function GetSelectedSchools() As String

        SelectedSchoolID = ""
        For Each drv As DataRowView In lbSchools.SelectedItems()
            ' With GUIDs A and B selected, the loop gives "'A','B',". The trailing comma is
            ' trimmed below, giving "'A','B'".
            SelectedSchoolID &= "'" & drv("ClassificationsGuid") & "',"
        Next

        SelectedSchoolID = "  SchoolTransport.SchoolGuid in (" & SelectedSchoolID.TrimEnd(",") & ")"
        If SelectedSchoolID = "  SchoolTransport.SchoolGuid in ()" Then SelectedSchoolID = ""

        Return SelectedSchoolID

    End Function

    ''' <summary>
    ''' The button's caption is the only state. "All" selects every school and switches the caption
    ''' to "Clear", and "Clear" does the reverse. Selecting by hand leaves the caption unchanged.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click

        If butSelectAll.Text = "All" Then

            For i As Integer = 0 To lbSchools.Items.Count - 1
                lbSchools.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"

        Else

            For i As Integer = 0 To lbSchools.Items.Count - 1
                lbSchools.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"

        End If

    End Sub

    ''' <summary>
    ''' Only shows or hides footers 1 to 4. Their text is kept and still saved, and Print decides
    ''' from the tick box, not from visibility, whether to use them.
    ''' </summary>
    Private Sub chkCustomFieldsLeft_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustomFieldsLeft.CheckedChanged
        txtCustomFooter1.Visible = chkCustomFieldsLeft.Checked
        txtCustomFooter2.Visible = chkCustomFieldsLeft.Checked
        txtCustomFooter3.Visible = chkCustomFieldsLeft.Checked
        txtCustomFooter4.Visible = chkCustomFieldsLeft.Checked
    End Sub

    ''' <summary>
    ''' Does the same for footers 5 to 8, driven by the right tick box.
    ''' </summary>
    Private Sub chkUserFieldsRight_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustomFieldsRight.CheckedChanged
        txtCustomFooter5.Visible = chkCustomFieldsRight.Checked
        txtCustomFooter6.Visible = chkCustomFieldsRight.Checked
        txtCustomFooter7.Visible = chkCustomFieldsRight.Checked
        txtCustomFooter8.Visible = chkCustomFieldsRight.Checked
    End Sub
End Class
