' Shows a week-number box and a list of excursions in that week or later, then prints a roll of
' the children booked on the selected excursions. Typing a week raises TextChanged, which checks
' it, picks one of two transaction tables by comparing the week text, and reloads the list through
' LoadGrid. Print calls CreateReport or CreateReportAccount according to the same flag. Each of
' these runs one query per selected excursion and passes the rows to FillFields, which builds a
' single report table. That table is bound to a Crystal report and shown in a modal viewer.
Imports CrystalDecisions.CrystalReports.Engine
Imports EVNEFEN.clsYearWeekDates

Public Class CtrlExcursionRoll
    Implements IPrint
    ''' <summary>
    ''' Week text last copied from the box by LoadGrid; TextChanged blanks it until the next reload.
    ''' </summary>
    Private SelectedWeek As String
    ''' <summary>
    ''' True when the week text sorts above "1826". It chooses AccountTransactions, keyed by Guid
    ''' columns, instead of Transactions, keyed by numeric IDs. It drives both the list query and
    ''' the report builder, so the list columns match the builder that Print picks.
    ''' </summary>
    Private isNewTransactionsTable As Boolean

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Setting the text raises TextChanged, so the flag, back colour and week-ending label are
        ' set from the centre's current week before Load calls LoadGrid.
        txtWeekNo.Text = clsCentreDetails.CentreYearWeek.ToString()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Loads the list when the control loads; if the constructor's week was valid, TextChanged has
    ''' already loaded it, and this runs the query again.
    ''' </summary>
    Private Sub CtrlExcursionRoll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadGrid()
    End Sub

    Private Sub LoadGrid()
        ' The list holds every excursion dated in this week or later, one entry per excursion and
        ' date, ordered by date.
        SelectedWeek = txtWeekNo.Text
        Dim mSQL As String = ""

        ' Both queries yield the same display column, ExcursionName, built from the date, the
        ' weekday name and the excursion name. They differ in the key column: ExcursionGuid here
        ' and ExcursionID below. The report builders read those names, so this branch must match
        ' the one Print takes.
        If isNewTransactionsTable Then
            mSQL = " Select DISTINCT Classifications.TypeID, Classifications.Name, AccountTransactions.YearWeek, AccountTransactions.TransDate, Format(TransDate,'dddd') As strDay, Classifications.ClassificationsGuid as ExcursionGuid,  AccountTransactions.TransDate & '  ' & Format(TransDate,'dddd') & '  ' & Classifications.Name as ExcursionName  From AccountTransactions INNER Join Classifications On AccountTransactions.ExcursionGuid = Classifications.ClassificationsGuid  Where Classifications.TypeID = " & TypeOfClassification.ExcursionType & " and AccountTransactions.YearWeek >= '" & SelectedWeek.Replace("'", "''") & "' Order By AccountTransactions.TransDate "
        Else
            mSQL = " Select DISTINCT Classifications.TypeID, Classifications.Name, Transactions.YearWeek, Transactions.TransDate, Format(TransDate,'dddd') As strDay, Classifications.ID as ExcursionID,  Transactions.TransDate & '  ' & Format(TransDate,'dddd') & '  ' & Classifications.Name as ExcursionName  From Transactions INNER Join Classifications On Transactions.ExcursionID = Classifications.ID  Where Classifications.TypeID = " & TypeOfClassification.ExcursionType & " and Transactions.YearWeek >= '" & SelectedWeek.Replace("'", "''") & "' Order By Transactions.TransDate "
        End If
        Dim dt As DataTable = gblDBConnector.GetDataTable(mSQL)
        ' Each list item becomes a DataRowView of dt, which the report builders read for the
        ' excursion key and date.
        lbExcursion.DataSource = dt
        lbExcursion.DisplayMember = "ExcursionName"
    End Sub

    Private Sub txtWeekNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekNo.TextChanged
        SelectedWeek = ""
        ' Texts of three characters or fewer are ignored, so a partly typed week neither warns nor
        ' reloads, and the list keeps showing the earlier results.
        If txtWeekNo.Text.Length > 3 Then
            If ValidateYearWeek(txtWeekNo.Text) = False Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            Else
                Dim WeeksEndingDate As Date = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
                lblWeekEndingDate.Text = WeeksEndingDate
                ' The flag and colour are reset first, so moving back to an earlier week returns
                ' to the Transactions table and the default colour.
                isNewTransactionsTable = False
                Me.BackColor = SystemColors.Control
                ' This is a string comparison; for four-digit texts it follows numeric order. So
                ' "1827" or "1901" selects the newer table and a green background, while "1826"
                ' itself does not.
                If txtWeekNo.Text > "1826" Then
                    Me.BackColor = Color.LightGreen
                    isNewTransactionsTable = True
                End If

                LoadGrid()
            End If
        End If
    End Sub

    Private Sub butSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectAll.Click
        ' The button caption doubles as the toggle state: "All" selects every item and switches
        ' the caption to "Clear", and the next click deselects them all.
        If butSelectAll.Text = "All" Then
            For cnt As Integer = 0 To lbExcursion.Items.Count - 1
                lbExcursion.SetSelected(cnt, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For cnt As Integer = 0 To lbExcursion.Items.Count - 1
                lbExcursion.SetSelected(cnt, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

    ''' <summary>
    ''' Builds the roll from the Transactions table. For each selected excursion and date it fetches
    ''' the booked children with their family contacts and appends them to one report table through
    ''' FillFields. With nothing selected, the table comes back empty.
    ''' </summary>
    Public Function CreateReport() As dsExcursions.dtRollDataTable
        Dim SQL As String = ""
        Dim ExcursionID As String
        Dim ExcursionDate As Date
        ExcursionID = ""
        Dim dtReportDataTable As New dsExcursions.dtRollDataTable
        For Each drvList As DataRowView In lbExcursion.SelectedItems
            ' The ExcursionID column exists only in a list built from Transactions, so this method
            ' relies on isNewTransactionsTable being False.
            ExcursionID = drvList("ExcursionID")
            ExcursionDate = drvList("TransDate")
            SQL = " Select Transactions.TransDate, Transactions.ExcursionID, Transactions.ExcursionAllocation, Transactions.ExcursionAllocationMax,  Classifications.Name as ExcursionName,  Children.Surname, Children.FirstName, Children.Medication, Children.Allergies,  Families.GuardiansSurname, Families.GuardiansFirstName, Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.GuardiansEmployerPhone,  Families.PartnersSurname,  Families.PartnersFirstName,  Families.PartnersHomePhone,  Families.PartnersMobilePhone,  Families.PartnersEmployerPhone,  Families.EmergenceyContact1, Families.EmergenceyPhone1, Families.EmergenceyMobile1,  Families.EmergenceyContact2, Families.EmergenceyPhone2, Families.EmergenceyMobile2,  Families.EmergenceyContact3, Families.EmergenceyPhone3, Families.EmergenceyMobile3  FROM((Transactions INNER JOIN Classifications ON Transactions.ExcursionID = Classifications.ID) INNER JOIN Children On Transactions.ChildID = Children.ID) INNER JOIN Families On Children.FamilyID = Families.ID  WHERE Transactions.ExcursionID = " & ExcursionID & " and Transactions.TransDate = " & SqlDate(ExcursionDate) & " ORDER BY Transactions.TransDate, Classifications.Name, Children.Surname, Children.FirstName "
            '-----------------------------------------------------------------------------------
            '      Database call to populate a DataTable with our CData
            '-----------------------------------------------------------------------------------
            Dim dtQueryData As DataTable = gblDBConnector.GetDataTable(SQL)
            FillFields(dtQueryData, dtReportDataTable)
        Next
        Return dtReportDataTable
    End Function

    ''' <summary>
    ''' Works like CreateReport but reads AccountTransactions. Children and families are joined by
    ''' Guid columns, and the excursion key is matched as a quoted string with its apostrophes
    ''' doubled.
    ''' </summary>
    Public Function CreateReportAccount() As dsExcursions.dtRollDataTable
        Dim SQL As String = ""
        Dim ExcursionID As String
        Dim ExcursionDate As Date
        ExcursionID = ""
        Dim dtReportDataTable As New dsExcursions.dtRollDataTable
        For Each drvList As DataRowView In lbExcursion.SelectedItems
            ExcursionID = drvList("ExcursionGuid")
            ExcursionDate = drvList("TransDate")
            ' Rows are limited to the exact date of the selected entry, so an excursion held on
            ' two dates gives two separate groups.
            SQL = " Select AccountTransactions.TransDate, AccountTransactions.ExcursionGuid, AccountTransactions.ExcursionAllocation, AccountTransactions.ExcursionAllocationMax,  Classifications.Name as ExcursionName,  Children.Surname, Children.FirstName, Children.Medication, Children.Allergies,  Families.GuardiansSurname, Families.GuardiansFirstName, Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.GuardiansEmployerPhone,  Families.PartnersSurname,  Families.PartnersFirstName,  Families.PartnersHomePhone,  Families.PartnersMobilePhone,  Families.PartnersEmployerPhone,  Families.EmergenceyContact1, Families.EmergenceyPhone1, Families.EmergenceyMobile1,  Families.EmergenceyContact2, Families.EmergenceyPhone2, Families.EmergenceyMobile2,  Families.EmergenceyContact3, Families.EmergenceyPhone3, Families.EmergenceyMobile3  FROM((AccountTransactions INNER JOIN Classifications ON AccountTransactions.ExcursionGuid = Classifications.ClassificationsGuid) INNER JOIN Children On AccountTransactions.ChildGuid = Children.ChildrenGuid) INNER JOIN Families On Children.FamilyGuid = Families.FamilyGuid  WHERE AccountTransactions.ExcursionGuid = '" & ExcursionID.Replace("'", "''") & "' and AccountTransactions.TransDate = " & SqlDate(ExcursionDate) & " ORDER BY AccountTransactions.TransDate, Classifications.Name, Children.Surname, Children.FirstName "
            '-----------------------------------------------------------------------------------
            '      Database call to populate a DataTable with our CData
            '-----------------------------------------------------------------------------------
            Dim dtQueryData As DataTable = gblDBConnector.GetDataTable(SQL)
            FillFields(dtQueryData, dtReportDataTable)
        Next
        Return dtReportDataTable
    End Function

    ''' <summary>
    ''' Copies each query row into a new row of the report table, flattening names, contacts and
    ''' medical notes into the report's own column names. Both report builders call it once per
    ''' selected excursion, so rows build up across calls.
    ''' </summary>
    Private Sub FillFields(ByVal dtQueryData As DataTable, ByRef dtReportDataTable As DataTable)

        Dim drReportRow As DataRow
        '-----------------------------------------------------------------------------------
        '      Loop through all rows of the CData table adding each row to our report
        '-----------------------------------------------------------------------------------
        For Each rowQueryDataRow As DataRow In dtQueryData.Rows
            '-------------------------------------------------------------------------------
            '      Create a new row in our report's DataTable and load data from the CData row
            '-------------------------------------------------------------------------------
            drReportRow = dtReportDataTable.NewRow
            ' BeginEdit and EndEdit bracket the field assignments before the row is added to the
            ' table.
            drReportRow.BeginEdit()
            drReportRow("Transdate") = rowQueryDataRow("TransDate")
            ' The heading holds the date as a two-digit day, weekday name, month name and
            ' four-digit year, then three spaces and the excursion name.
            drReportRow("ExcursionName") = Format(rowQueryDataRow("TransDate"), "dd dddd MMMM yyyy") & "   " & rowQueryDataRow("ExcursionName")
            ' Names are written surname first, joined by one space.
            drReportRow("ChildsName") = rowQueryDataRow("Surname") & " " & rowQueryDataRow("Firstname")
            drReportRow("GuardiansName") = rowQueryDataRow("GuardiansSurname") & " " & rowQueryDataRow("GuardiansFirstName")
            drReportRow("GuardiansPhone") = rowQueryDataRow("GuardiansHomePhone")
            drReportRow("GuardiansMobile") = rowQueryDataRow("GuardiansMobilePhone")
            drReportRow("GuardiansWorkPhone") = rowQueryDataRow("GuardiansEmployerPhone")
            drReportRow("PartnersName") = rowQueryDataRow("PartnersSurname") & " " & rowQueryDataRow("PartnersFirstName")
            drReportRow("PartnersPhone") = rowQueryDataRow("PartnersHomePhone")
            drReportRow("PartnersMobile") = rowQueryDataRow("PartnersMobilePhone")
            drReportRow("PartnersWorkPhone") = rowQueryDataRow("PartnersEmployerPhone")
            ' Only the first two emergency contacts are copied to the report row.
            drReportRow("EmergencyContact1Name") = rowQueryDataRow("EmergenceyContact1")
            drReportRow("EmergencyContact1Phone") = rowQueryDataRow("EmergenceyPhone1")
            drReportRow("EmergencyContact1Mobile") = rowQueryDataRow("EmergenceyMobile1")
            drReportRow("EmergencyContact2Name") = rowQueryDataRow("EmergenceyContact2")
            drReportRow("EmergencyContact2Phone") = rowQueryDataRow("EmergenceyPhone2")
            drReportRow("EmergencyContact2Mobile") = rowQueryDataRow("EmergenceyMobile2")
            ' Medication and allergies share one field, on separate lines.
            drReportRow("Med_All") = rowQueryDataRow("Medication") & vbCrLf & rowQueryDataRow("Allergies")
            ' A child whose allocation is above the maximum is marked "Stand By". For example, an
            ' allocation of 12 against a maximum of 10 gives "Stand By", while 10 against 10
            ' leaves the status blank.
            If NumCheck(rowQueryDataRow("ExcursionAllocation")) > NumCheck(rowQueryDataRow("ExcursionAllocationMax")) Then
                drReportRow("Status") = "Stand By"
            Else
                drReportRow("Status") = ""
            End If

            drReportRow.EndEdit()

            '-------------------------------------------------------------------------------
            '       Finally add the populated DataRow to the report's DataTable
            '-------------------------------------------------------------------------------
            dtReportDataTable.Rows.Add(drReportRow)

        Next

    End Sub

    Public Sub Print() Implements IPrint.Print
        ' Exactly four characters are required, although TextChanged accepts any length over
        ' three, and the week must be valid.
        If Len(txtWeekNo.Text) <> 4 Or Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            MsgBox("Hey - Dont forget to enter a valid week number.", MsgBoxStyle.OkOnly, "Week Number 1st")
            Return
        End If

        ' The builder follows the same flag that chose the list query, so the key column it reads
        ' is present in the selected items.
        Dim dtDataTable As dsExcursions.dtRollDataTable = Nothing
        If isNewTransactionsTable Then
            dtDataTable = CreateReportAccount()
        Else
            dtDataTable = CreateReport()
        End If
        If dtDataTable IsNot Nothing Then

            Dim ds As New dsExcursions
            Dim dt As New dsExcursions.dtRollDataTable
            ' The typed dataset's own tables are removed and the built table is added, so the
            ' report source holds only the roll table.
            ds.Tables.Clear()
            ds.Tables.Add(dtDataTable)

            Dim report As ReportDocument = New crtExcursionRoll
            report.SetDataSource(ds)
            ' The formula text must be a quoted literal; doubling apostrophes keeps a centre name
            ' that contains one as a single literal.
            report.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

            Try
                Dim frmViewReports As frmReportsViewer = New frmReportsViewer(report, "Excursion List")
                ' ShowDialog blocks until the viewer closes, and the viewer is then disposed. Any
                ' exception from creating or showing it is reported in a message box instead of
                ' being passed on.
                frmViewReports.ShowDialog()
                frmViewReports.Dispose()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
End Class
