' Edits one child's surcharge, credit, bond and bond-refund transactions for a single year-week,
' with four grids each bound to a named table in one shared DataSet. OnLoad limits every grid's
' date column to the seven days from the week's Monday, fills the type-of-care choices from the
' centre type, loads the lookup tables and the week's Transactions rows, and then calls
' LoadSummaryData to fetch or create the CCBSummary row. The insert and delete buttons act on
' whichever tab is selected, and choosing a lookup entry copies its amount and name into the row.
' OK runs ValidateData, which fills enrolment and approval IDs and checks required fields, then
' SaveData writes the transaction tables, recalculates the summary row, writes it and closes the
' form.
Imports Janus.Windows.GridEX

Public Class frmDataEntrySurcharges
    ''' <summary>
    ''' Holds every table the form uses, under the names given in OnLoad and LoadSummaryData. The
    ''' insert routines, lookup handlers, ValidateData and SaveData all find tables by those names,
    ''' so renaming a table in one place breaks the others.
    ''' </summary>
    Private data As New DataSet
    ''' <summary>
    ''' Year-week key passed by the caller. It goes into every Transactions and CCBSummary query,
    ''' with single quotes doubled, and is stamped on every new row.
    ''' </summary>
    Private mCurrYearWeek As String
    Private mCurrChildID As Integer
    Private mCurrFamilyID As Integer
    ''' <summary>
    ''' Either the first existing CCBSummary row for this child and week, or a new detached row.
    ''' SaveData attaches a detached row to its table before the summary adapter runs, so the row is
    ''' written only once it has been attached.
    ''' </summary>
    Private summRow As DataRow
    Private EstimatedValues As modCCBCalc.clsEstimatedCCBFields

    ''' <summary>
    ''' Only stores the keys. No data is loaded until OnLoad, so the form must be shown before any
    ''' of its tables exist.
    ''' </summary>
    Public Sub New(ByVal childID As Integer, ByVal familyID As Integer, ByVal yw As String)
        InitializeComponent()
        mCurrYearWeek = yw
        mCurrChildID = childID
        mCurrFamilyID = familyID
    End Sub

    ''' <summary>
    ''' Sets up all four grids before binding them, then loads the data. The order matters: the
    ''' value lists and drop-downs must be configured before the DataSources are assigned, and
    ''' LoadSummaryData runs last because it can throw when the child is missing.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' Removing these pages means tpBonds and tpBondRefunds can never be the selected tab, so
        ' the tab-based insert and delete dispatch never reaches the bond routines. Their grids
        ' are still configured and bound below.
        tabControl1.TabPages.Remove(tpBonds)
        tabControl1.TabPages.Remove(tpBondRefunds)

        ' Restricts TransDate to the seven days of the week. If the week's Monday is day d, the
        ' list holds d through d+6, and each date is shown with the escaped slash so "/" appears
        ' literally whatever the culture's date separator is.
        Dim au As GridEXColumn = grdSurcharges.RootTable.Columns("TransDate")
        au.HasValueList = True
        au.ValueList.Clear()
        Dim d As Date

        ' Monday of the stored year-week. It is computed once and shared by all four date lists,
        ' so every grid offers the same seven days.
        d = clsYearWeekDates.GetMondayDateFromYW(mCurrYearWeek)

        au.ValueList.Add(d, d.ToString("dd\/MM\/yyyy"))
        au.ValueList.Add(d.AddDays(1), d.AddDays(1).ToString("dd\/MM\/yyyy"))
        au.ValueList.Add(d.AddDays(2), d.AddDays(2).ToString("dd\/MM\/yyyy"))
        au.ValueList.Add(d.AddDays(3), d.AddDays(3).ToString("dd\/MM\/yyyy"))
        au.ValueList.Add(d.AddDays(4), d.AddDays(4).ToString("dd\/MM\/yyyy"))
        au.ValueList.Add(d.AddDays(5), d.AddDays(5).ToString("dd\/MM\/yyyy"))
        au.ValueList.Add(d.AddDays(6), d.AddDays(6).ToString("dd\/MM\/yyyy"))

        ' The same seven-day list as the surcharge grid. Keep all four lists identical if the
        ' range changes.
        Dim cr As GridEXColumn = grdCredit.RootTable.Columns("TransDate")
        cr.HasValueList = True
        cr.ValueList.Clear()

        cr.ValueList.Add(d, d.ToString("dd\/MM\/yyyy"))
        cr.ValueList.Add(d.AddDays(1), d.AddDays(1).ToString("dd\/MM\/yyyy"))
        cr.ValueList.Add(d.AddDays(2), d.AddDays(2).ToString("dd\/MM\/yyyy"))
        cr.ValueList.Add(d.AddDays(3), d.AddDays(3).ToString("dd\/MM\/yyyy"))
        cr.ValueList.Add(d.AddDays(4), d.AddDays(4).ToString("dd\/MM\/yyyy"))
        cr.ValueList.Add(d.AddDays(5), d.AddDays(5).ToString("dd\/MM\/yyyy"))
        cr.ValueList.Add(d.AddDays(6), d.AddDays(6).ToString("dd\/MM\/yyyy"))

        ' The bond grid gets the same list even though its tab has been removed.
        Dim bcr As GridEXColumn = grdBond.RootTable.Columns("TransDate")
        bcr.HasValueList = True
        bcr.ValueList.Clear()

        bcr.ValueList.Add(d, d.ToString("dd\/MM\/yyyy"))
        bcr.ValueList.Add(d.AddDays(1), d.AddDays(1).ToString("dd\/MM\/yyyy"))
        bcr.ValueList.Add(d.AddDays(2), d.AddDays(2).ToString("dd\/MM\/yyyy"))
        bcr.ValueList.Add(d.AddDays(3), d.AddDays(3).ToString("dd\/MM\/yyyy"))
        bcr.ValueList.Add(d.AddDays(4), d.AddDays(4).ToString("dd\/MM\/yyyy"))
        bcr.ValueList.Add(d.AddDays(5), d.AddDays(5).ToString("dd\/MM\/yyyy"))
        bcr.ValueList.Add(d.AddDays(6), d.AddDays(6).ToString("dd\/MM\/yyyy"))

        ' The same seven-day list again, for the hidden bond-refund grid.
        Dim bondrefund As GridEXColumn = grdBondRefunds.RootTable.Columns("TransDate")
        bondrefund.HasValueList = True
        bondrefund.ValueList.Clear()

        bondrefund.ValueList.Add(d, d.ToString("dd\/MM\/yyyy"))
        bondrefund.ValueList.Add(d.AddDays(1), d.AddDays(1).ToString("dd\/MM\/yyyy"))
        bondrefund.ValueList.Add(d.AddDays(2), d.AddDays(2).ToString("dd\/MM\/yyyy"))
        bondrefund.ValueList.Add(d.AddDays(3), d.AddDays(3).ToString("dd\/MM\/yyyy"))
        bondrefund.ValueList.Add(d.AddDays(4), d.AddDays(4).ToString("dd\/MM\/yyyy"))
        bondrefund.ValueList.Add(d.AddDays(5), d.AddDays(5).ToString("dd\/MM\/yyyy"))
        bondrefund.ValueList.Add(d.AddDays(6), d.AddDays(6).ToString("dd\/MM\/yyyy"))

        ' Type-of-care choices depend on the centre type. An OSHC centre gets three codes (2
        ' "ASC", 1 "BSC", 3 "VAC"), and each other listed type gets a single code. Every list
        ' starts with a blank DBNull entry, which ValidateData rejects for surcharge and credit
        ' rows. For a centre type not listed here, the TOC lists are left as the designer set
        ' them.
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then

            Dim tocSRS As GridEXColumn = grdSurcharges.RootTable.Columns("TOC")
            tocSRS.ValueList.Clear()
            tocSRS.ValueList.Add(System.DBNull.Value, "")
            tocSRS.ValueList.Add(2, "ASC")
            tocSRS.ValueList.Add(1, "BSC")
            tocSRS.ValueList.Add(3, "VAC")

            Dim tocCRE As GridEXColumn = grdCredit.RootTable.Columns("TOC")
            tocCRE.ValueList.Clear()
            tocCRE.ValueList.Add(System.DBNull.Value, "")
            tocCRE.ValueList.Add(2, "ASC")
            tocCRE.ValueList.Add(1, "BSC")
            tocCRE.ValueList.Add(3, "VAC")

            Dim tocBND As GridEXColumn = grdBond.RootTable.Columns("TOC")
            tocBND.ValueList.Clear()
            tocBND.ValueList.Add(System.DBNull.Value, "")
            tocBND.ValueList.Add(2, "ASC")
            tocBND.ValueList.Add(1, "BSC")
            tocBND.ValueList.Add(3, "VAC")

            Dim tocBR As GridEXColumn = grdBondRefunds.RootTable.Columns("TOC")
            tocBR.ValueList.Clear()
            tocBR.ValueList.Add(System.DBNull.Value, "")
            tocBR.ValueList.Add(2, "ASC")
            tocBR.ValueList.Add(1, "BSC")
            tocBR.ValueList.Add(3, "VAC")
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then
            Dim tocSRS As GridEXColumn = grdSurcharges.RootTable.Columns("TOC")
            tocSRS.ValueList.Clear()
            tocSRS.ValueList.Add(System.DBNull.Value, "")
            tocSRS.ValueList.Add(0, "LDC")

            Dim tocCRE As GridEXColumn = grdCredit.RootTable.Columns("TOC")
            tocCRE.ValueList.Clear()
            tocCRE.ValueList.Add(System.DBNull.Value, "")
            tocCRE.ValueList.Add(0, "LDC")

            Dim tocBND As GridEXColumn = grdBond.RootTable.Columns("TOC")
            tocBND.ValueList.Clear()
            tocBND.ValueList.Add(System.DBNull.Value, "")
            tocBND.ValueList.Add(0, "LDC")

            Dim tocBR As GridEXColumn = grdBondRefunds.RootTable.Columns("TOC")
            tocBR.ValueList.Clear()
            tocBR.ValueList.Add(System.DBNull.Value, "")
            tocBR.ValueList.Add(0, "LDC")
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
            Dim tocSRS As GridEXColumn = grdSurcharges.RootTable.Columns("TOC")
            tocSRS.ValueList.Clear()
            tocSRS.ValueList.Add(System.DBNull.Value, "")
            tocSRS.ValueList.Add(8, "FDC")

            Dim tocCRE As GridEXColumn = grdCredit.RootTable.Columns("TOC")
            tocCRE.ValueList.Clear()
            tocCRE.ValueList.Add(System.DBNull.Value, "")
            tocCRE.ValueList.Add(8, "FDC")

            Dim tocBND As GridEXColumn = grdBond.RootTable.Columns("TOC")
            tocBND.ValueList.Clear()
            tocBND.ValueList.Add(System.DBNull.Value, "")
            tocBND.ValueList.Add(8, "FDC")

            Dim tocBR As GridEXColumn = grdBondRefunds.RootTable.Columns("TOC")
            tocBR.ValueList.Clear()
            tocBR.ValueList.Add(System.DBNull.Value, "")
            tocBR.ValueList.Add(8, "FDC")
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.Occasional Then
            Dim tocSRS As GridEXColumn = grdSurcharges.RootTable.Columns("TOC")
            tocSRS.ValueList.Clear()
            tocSRS.ValueList.Add(System.DBNull.Value, "")
            tocSRS.ValueList.Add(5, "OCC")

            Dim tocCRE As GridEXColumn = grdCredit.RootTable.Columns("TOC")
            tocCRE.ValueList.Clear()
            tocCRE.ValueList.Add(System.DBNull.Value, "")
            tocCRE.ValueList.Add(5, "OCC")

            Dim tocBND As GridEXColumn = grdBond.RootTable.Columns("TOC")
            tocBND.ValueList.Clear()
            tocBND.ValueList.Add(System.DBNull.Value, "")
            tocBND.ValueList.Add(5, "OCC")

            Dim tocBR As GridEXColumn = grdBondRefunds.RootTable.Columns("TOC")
            tocBR.ValueList.Clear()
            tocBR.ValueList.Add(System.DBNull.Value, "")
            tocBR.ValueList.Add(5, "OCC")
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            Dim tocSRS As GridEXColumn = grdSurcharges.RootTable.Columns("TOC")
            tocSRS.ValueList.Clear()
            tocSRS.ValueList.Add(System.DBNull.Value, "")
            tocSRS.ValueList.Add(7, "PSC")

            Dim tocCRE As GridEXColumn = grdCredit.RootTable.Columns("TOC")
            tocCRE.ValueList.Clear()
            tocCRE.ValueList.Add(System.DBNull.Value, "")
            tocCRE.ValueList.Add(7, "PSC")

            Dim tocBND As GridEXColumn = grdBond.RootTable.Columns("TOC")
            tocBND.ValueList.Clear()
            tocBND.ValueList.Add(System.DBNull.Value, "")
            tocBND.ValueList.Add(7, "PSC")

            Dim tocBR As GridEXColumn = grdBondRefunds.RootTable.Columns("TOC")
            tocBR.ValueList.Clear()
            tocBR.ValueList.Add(System.DBNull.Value, "")
            tocBR.ValueList.Add(7, "PSC")
        End If

        ' Surcharge types come from Classifications filtered by TypeID and sorted by name. A blank
        ' row is inserted at position 0 with no ID set, so the drop-down offers an empty choice.
        ' Picking it gives EntryID DBNull, and the CellValueChanged handler then clears Amount.
        Dim dtSurchargeLookup As DataTable = Vars.gblDBConnector.GetDataTable("SELECT  ID, Name, SubsidyValue FROM Classifications WHERE Classifications.TypeID = " & TypeOfClassification.SurchargeType & " Order by Name ")
        Dim emptyRow As DataRow = dtSurchargeLookup.NewRow()
        emptyRow("Name") = ""
        emptyRow("SubsidyValue") = System.DBNull.Value
        dtSurchargeLookup.Rows.InsertAt(emptyRow, 0)
        dtSurchargeLookup.TableName = "SurchargeLookup"
        data.Tables.Add(dtSurchargeLookup)
        ' The grid's first drop-down is bound by table name, so the TableName set just above must
        ' match this string.
        grdSurcharges.DropDowns(0).SetDataBinding(data, "SurchargeLookup")

        ' Credit types are built the same way, from the SurchargeCreditType classification, with
        ' their own leading blank row.
        Dim dtCreditLookup As DataTable = Vars.gblDBConnector.GetDataTable("SELECT  ID, Name, SubsidyValue FROM Classifications WHERE Classifications.TypeID = " & TypeOfClassification.SurchargeCreditType & " Order by Name ")
        emptyRow = dtCreditLookup.NewRow()
        emptyRow("Name") = ""
        emptyRow("SubsidyValue") = System.DBNull.Value
        dtCreditLookup.Rows.InsertAt(emptyRow, 0)
        dtCreditLookup.TableName = "CreditLookup"
        data.Tables.Add(dtCreditLookup)
        grdCredit.DropDowns(0).SetDataBinding(data, "CreditLookup")

        ' Bond types use BondType and are bound to the bond grid's drop-down.
        Dim dtBondsLookup As DataTable = Vars.gblDBConnector.GetDataTable("SELECT  ID, Name, SubsidyValue FROM Classifications WHERE Classifications.TypeID = " & TypeOfClassification.BondType & " Order by Name ")
        emptyRow = dtBondsLookup.NewRow()
        emptyRow("Name") = ""
        emptyRow("SubsidyValue") = System.DBNull.Value
        dtBondsLookup.Rows.InsertAt(emptyRow, 0)
        dtBondsLookup.TableName = "BondLookup"
        data.Tables.Add(dtBondsLookup)
        grdBond.DropDowns(0).SetDataBinding(data, "BondLookup")

        ' Bond-refund types use BondRefundType and are bound to the bond-refund grid's drop-down.
        Dim dtBondRefundsLookup As DataTable = Vars.gblDBConnector.GetDataTable("SELECT  ID, Name, SubsidyValue FROM Classifications WHERE Classifications.TypeID = " & TypeOfClassification.BondRefundType & " Order by Name ")
        emptyRow = dtBondRefundsLookup.NewRow()
        emptyRow("Name") = ""
        emptyRow("SubsidyValue") = System.DBNull.Value
        dtBondRefundsLookup.Rows.InsertAt(emptyRow, 0)
        dtBondRefundsLookup.TableName = "BondRefundsLookup"
        data.Tables.Add(dtBondRefundsLookup)
        grdBondRefunds.DropDowns(0).SetDataBinding(data, "BondRefundsLookup")


        Dim dt As DataTable
        ' Loads this child's surcharge rows for the week. ChildID is an Integer and goes in
        ' directly, while YearWeek has its quotes doubled because it is placed inside a string
        ' literal.
        dt = Vars.gblDBConnector.GetDataTable("select * from Transactions where ChildID = " & mCurrChildID & " and YearWeek = '" & Replace(mCurrYearWeek, "'", "''") & "' and EntryType = " & EntryTypes.Surcharge)
        dt.TableName = "Surcharge"
        data.Tables.Add(dt)
        ' The grid is bound straight to the DataTable, so grid edits change these rows in place
        ' and SaveData writes them through the adapter named "Surcharge".
        grdSurcharges.DataSource = dt

        Dim dt1 As DataTable
        ' Credits are stored as EntryType SurchargeRefund and kept in the table named "Credit",
        ' which InsertCredit, ValidateData and SaveData rely on.
        dt1 = Vars.gblDBConnector.GetDataTable("select * from Transactions where ChildID = " & mCurrChildID & " and YearWeek = '" & Replace(mCurrYearWeek, "'", "''") & "' and EntryType = " & EntryTypes.SurchargeRefund)
        dt1.TableName = "Credit"
        data.Tables.Add(dt1)
        grdCredit.DataSource = dt1

        Dim dt2 As DataTable
        ' Bond invoices for the week are loaded into "Bonds".
        dt2 = Vars.gblDBConnector.GetDataTable("select * from Transactions where ChildID = " & mCurrChildID & " and YearWeek = '" & Replace(mCurrYearWeek, "'", "''") & "' and EntryType = " & EntryTypes.BondInvoice)
        dt2.TableName = "Bonds"
        data.Tables.Add(dt2)
        grdBond.DataSource = dt2

        Dim dt3 As DataTable
        ' Bond refunds for the week are loaded into "BondRefunds".
        dt3 = Vars.gblDBConnector.GetDataTable("select * from Transactions where ChildID = " & mCurrChildID & " and YearWeek = '" & Replace(mCurrYearWeek, "'", "''") & "' and EntryType = " & EntryTypes.BondRefund)
        dt3.TableName = "BondRefunds"
        data.Tables.Add(dt3)
        grdBondRefunds.DataSource = dt3

        ' Also adds the CCBSummary table that SaveData later writes back.
        LoadSummaryData()

    End Sub

    ''' <summary>
    ''' Loads the summary row and shows the child and family names. It throws if no single child row
    ''' matches, and on a new summary row it fills in the key fields.
    ''' </summary>
    Private Sub LoadSummaryData()
        Dim dtSumm As DataTable
        ' Quotes in the year-week are doubled here too. Only the first returned row is used as
        ' summRow.
        dtSumm = Vars.gblDBConnector.GetDataTable("Select * from CCBSummary where ChildID = " & mCurrChildID & " and YearWeek = '" & Replace(mCurrYearWeek, "'", "''") & "'")
        dtSumm.TableName = "CCBSummary"
        data.Tables.Add(dtSumm)
        If dtSumm.Rows.Count > 0 Then
            summRow = dtSumm.Rows(0)

            ' ToString turns DBNull into "", so the test passes when at least one of the four
            ' attendance IDs holds a value. In that case the CCB and Jet columns become
            ' unselectable in all four grids.
            If summRow("AttendanceID").ToString <> "" OrElse summRow("AttendanceIDBSC").ToString <> "" OrElse
               summRow("AttendanceIDASC").ToString <> "" OrElse summRow("AttendanceIDVac").ToString <> "" Then
                grdSurcharges.RootTable.Columns("CCB").Selectable = False
                grdSurcharges.RootTable.Columns("Jet").Selectable = False

                grdCredit.RootTable.Columns("CCB").Selectable = False
                grdCredit.RootTable.Columns("Jet").Selectable = False

                grdBond.RootTable.Columns("CCB").Selectable = False
                grdBond.RootTable.Columns("Jet").Selectable = False

                grdBondRefunds.RootTable.Columns("CCB").Selectable = False
                grdBondRefunds.RootTable.Columns("Jet").Selectable = False
            End If
        Else
            ' NewRow gives a detached row with the table's schema. It stays out of the table until
            ' SaveData adds it.
            summRow = dtSumm.NewRow()
        End If

        Dim childRow As DataRow = Nothing
        ' Exactly one matching child is required. Zero rows, or more than one, leaves childRow
        ' Nothing and leads to the exception below.
        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable("select * from Children where ID = " & mCurrChildID)
        If dt.Rows.Count = 1 Then
            childRow = dt.Rows(0)
            ' Shown as surname, then first name, separated by a space.
            txtChildName.Text = childRow("Surname").ToString & " " & childRow("Firstname").ToString

            txtChildName.ReadOnly = True

            ' The family's guardian name is built in SQL by joining surname and first name with a
            ' space.
            Dim familyname As String = CStr(Vars.gblDBConnector.GetSQLValue("select GuardiansSurname + ' ' + GuardiansFirstname from Families where ID = " & mCurrFamilyID))

            txtFamilyName.Text = familyname
            txtFamilyName.ReadOnly = True

        End If

        ' Raising this inside OnLoad stops the form from finishing its load.
        If IsNothing(childRow) Then
            Throw New Exception("Child Not Found")
        End If

        ' Only a new, detached row receives its keys. An existing row keeps the values it was
        ' loaded with.
        If summRow.RowState = DataRowState.Detached Then
            summRow("YearWeek") = mCurrYearWeek
            summRow("ChildID") = mCurrChildID
            summRow("FamilyID") = mCurrFamilyID

        End If

    End Sub

    ''' <summary>
    ''' Sends the insert to the routine for the selected tab. With the bond tabs removed in OnLoad,
    ''' only the surcharge and credit branches can match.
    ''' </summary>
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        If tabControl1.SelectedTab Is tpSurcharges Then
            InsertSurcharge()
        ElseIf tabControl1.SelectedTab Is tpCredits Then
            InsertCredit()
        ElseIf tabControl1.SelectedTab Is tpBonds Then
            InsertBonds()
        ElseIf tabControl1.SelectedTab Is tpBondRefunds Then
            InsertBondRefunds()
        End If
    End Sub

    ''' <summary>
    ''' Adds a blank surcharge row with keys, EntryType and CCB/Jet set to False. TransDate, EntryID
    ''' and Amount are left null for the user, and ValidateData refuses to save until they are set.
    ''' </summary>
    Private Sub InsertSurcharge()
        Dim currRow As DataRow = data.Tables("Surcharge").NewRow
        currRow("ChildID") = mCurrChildID
        currRow("FamilyID") = mCurrFamilyID
        ' OSHC has three possible care types, so TOC stays null for the user to choose. Every
        ' other listed centre type has one choice, so it is filled in here.
        If clsCentreDetails.CentreType <> TypeOfCentre.OSHC Then
            If clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then
                currRow("TOC") = CInt(TypeOfCare.LongDayCare)
                ' ValidateData later overwrites CCBApprovalID for any recognised TOC, so the value
                ' written here does not survive a save.
                currRow("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDASC
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                currRow("TOC") = CInt(TypeOfCare.FamilyDayCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.Occasional Then
                currRow("TOC") = CInt(TypeOfCare.OccasionalCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                currRow("TOC") = CInt(TypeOfCare.PreSchoolCare)
            End If
        End If

        currRow("CCB") = False
        currRow("Jet") = False
        currRow("YearWeek") = mCurrYearWeek
        currRow("EntryType") = CInt(EntryTypes.Surcharge)
        ' Adding the row marks it Added and makes it appear in the bound grid.
        data.Tables("Surcharge").Rows.Add(currRow)

    End Sub

    ''' <summary>
    ''' Same defaults as InsertSurcharge, but with EntryType SurchargeRefund and without setting
    ''' CCBApprovalID.
    ''' </summary>
    Private Sub InsertCredit()
        Dim currRow As DataRow = data.Tables("Credit").NewRow
        currRow("ChildID") = mCurrChildID
        currRow("FamilyID") = mCurrFamilyID
        If clsCentreDetails.CentreType <> TypeOfCentre.OSHC Then
            If clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then
                currRow("TOC") = CInt(TypeOfCare.LongDayCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                currRow("TOC") = CInt(TypeOfCare.FamilyDayCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.Occasional Then
                currRow("TOC") = CInt(TypeOfCare.OccasionalCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                currRow("TOC") = CInt(TypeOfCare.PreSchoolCare)
            End If
        End If
        currRow("CCB") = False
        currRow("Jet") = False
        currRow("YearWeek") = mCurrYearWeek
        currRow("EntryType") = CInt(EntryTypes.SurchargeRefund)
        data.Tables("Credit").Rows.Add(currRow)

    End Sub

    ''' <summary>
    ''' Same defaults, with EntryType BondInvoice, added to the "Bonds" table.
    ''' </summary>
    Private Sub InsertBonds()
        Dim currRow As DataRow = data.Tables("Bonds").NewRow
        currRow("ChildID") = mCurrChildID
        currRow("FamilyID") = mCurrFamilyID

        If clsCentreDetails.CentreType <> TypeOfCentre.OSHC Then
            If clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then
                currRow("TOC") = CInt(TypeOfCare.LongDayCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                currRow("TOC") = CInt(TypeOfCare.FamilyDayCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.Occasional Then
                currRow("TOC") = CInt(TypeOfCare.OccasionalCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                currRow("TOC") = CInt(TypeOfCare.PreSchoolCare)
            End If
        End If

        currRow("CCB") = False
        currRow("Jet") = False
        currRow("YearWeek") = mCurrYearWeek
        currRow("EntryType") = CInt(EntryTypes.BondInvoice)
        data.Tables("Bonds").Rows.Add(currRow)
    End Sub

    ''' <summary>
    ''' Same defaults, with EntryType BondRefund, added to the "BondRefunds" table.
    ''' </summary>
    Private Sub InsertBondRefunds()
        Dim currRow As DataRow = data.Tables("BondRefunds").NewRow
        currRow("ChildID") = mCurrChildID
        currRow("FamilyID") = mCurrFamilyID

        If clsCentreDetails.CentreType <> TypeOfCentre.OSHC Then
            If clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then
                currRow("TOC") = CInt(TypeOfCare.LongDayCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                currRow("TOC") = CInt(TypeOfCare.FamilyDayCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.Occasional Then
                currRow("TOC") = CInt(TypeOfCare.OccasionalCare)
            ElseIf clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                currRow("TOC") = CInt(TypeOfCare.PreSchoolCare)
            End If
        End If

        currRow("CCB") = False
        currRow("Jet") = False
        currRow("YearWeek") = mCurrYearWeek
        currRow("EntryType") = CInt(EntryTypes.BondRefund)
        data.Tables("BondRefunds").Rows.Add(currRow)

    End Sub
    ''' <summary>
    ''' Sends the delete to the routine for the selected tab.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If tabControl1.SelectedTab Is tpSurcharges Then
            DeleteSurcharge()
        ElseIf tabControl1.SelectedTab Is tpCredits Then
            DeleteCredit()
        ElseIf tabControl1.SelectedTab Is tpBonds Then
            DeleteBonds()
        ElseIf tabControl1.SelectedTab Is tpBondRefunds Then
            DeleteBondRefunds()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the grid's current row after confirmation. DataRow.Delete removes a row that was
    ''' Added in this session outright, and marks a loaded row Deleted so the adapter removes it
    ''' from the database on save.
    ''' </summary>
    Private Sub DeleteSurcharge()
        Dim currRow As DataRow
        Dim grdRow As Janus.Windows.GridEX.GridEXRow = grdSurcharges.GetRow
        If Not grdRow Is Nothing Then
            If Not grdRow.DataRow Is Nothing Then
                ' CanUpdateWeek returns True for every week, so only the null checks and the
                ' confirmation can stop the delete.
                If CanUpdateWeek(mCurrYearWeek) = True Then
                    currRow = CType(grdRow.DataRow, DataRowView).Row
                    If MsgBox("Are you sure you want to delete the selected row", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
                        currRow.Delete()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as DeleteSurcharge, applied to the credit grid.
    ''' </summary>
    Private Sub DeleteCredit()
        Dim currRow As DataRow
        Dim grdRow As Janus.Windows.GridEX.GridEXRow = grdCredit.GetRow
        If Not grdRow Is Nothing Then
            If Not grdRow.DataRow Is Nothing Then
                If CanUpdateWeek(mCurrYearWeek) = True Then
                    currRow = CType(grdRow.DataRow, DataRowView).Row
                    If MsgBox("Are you sure you want to delete the selected row", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
                        currRow.Delete()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps, applied to the bond grid.
    ''' </summary>
    Private Sub DeleteBonds()
        Dim currRow As DataRow
        Dim grdRow As Janus.Windows.GridEX.GridEXRow = grdBond.GetRow
        If Not grdRow Is Nothing Then
            If Not grdRow.DataRow Is Nothing Then
                If CanUpdateWeek(mCurrYearWeek) = True Then
                    currRow = CType(grdRow.DataRow, DataRowView).Row
                    If MsgBox("Are you sure you want to delete the selected row", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
                        currRow.Delete()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps, applied to the bond-refund grid.
    ''' </summary>
    Private Sub DeleteBondRefunds()
        Dim currRow As DataRow
        Dim grdRow As Janus.Windows.GridEX.GridEXRow = grdBondRefunds.GetRow
        If Not grdRow Is Nothing Then
            If Not grdRow.DataRow Is Nothing Then
                If CanUpdateWeek(mCurrYearWeek) = True Then
                    currRow = CType(grdRow.DataRow, DataRowView).Row
                    If MsgBox("Are you sure you want to delete the selected row", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
                        currRow.Delete()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the delete-all routine from the selected tab. The branches are checked in order and
    ''' the first match wins.
    ''' </summary>
    Private Sub btnDeleteAll_Click(sender As Object, e As EventArgs) Handles btnDeleteAll.Click
        If tabControl1.SelectedTab Is tpSurcharges Then
            DeleteAllSurcharge()
        ElseIf tabControl1.SelectedTab Is tpCredits Then
            DeleteAllCredit()
        ElseIf tabControl1.SelectedTab Is tpCredits Then
            DeleteAllBonds()
        ElseIf tabControl1.SelectedTab Is tpCredits Then
            DeleteAllBondRefunds()
        End If
    End Sub

    ''' <summary>
    ''' Asks once, then walks the grid by index. After each delete the index is stepped back so the
    ''' same position is read again, which assumes the deleted row leaves the grid and the next row
    ''' moves up. Example with three rows: read index 0, delete, step back to 0, and repeat until
    ''' RowCount is 0. A row that is skipped leaves the index advanced, so it is passed over.
    ''' </summary>
    Private Sub DeleteAllSurcharge()
        Dim grdRow As Janus.Windows.GridEX.GridEXRow
        Dim i As Integer = 0
        If MsgBox("Are you sure you want to delete all rows", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
            While i < grdSurcharges.RowCount
                grdRow = grdSurcharges.GetRow(i)
                i += 1
                If Not grdRow Is Nothing Then
                    If Not grdRow.DataRow Is Nothing Then
                        If CanUpdateWeek(mCurrYearWeek) = True Then
                            CType(grdRow.DataRow, DataRowView).Row.Delete()
                            i -= 1
                        End If
                    End If
                End If
            End While
        End If

    End Sub

    ''' <summary>
    ''' The same index-walking delete as DeleteAllSurcharge, applied to the credit grid.
    ''' </summary>
    Private Sub DeleteAllCredit()
        Dim grdRow As Janus.Windows.GridEX.GridEXRow
        Dim i As Integer = 0
        If MsgBox("Are you sure you want to delete all rows", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
            While i < grdCredit.RowCount
                grdRow = grdCredit.GetRow(i)
                i += 1
                If Not grdRow Is Nothing Then
                    If Not grdRow.DataRow Is Nothing Then
                        If CanUpdateWeek(mCurrYearWeek) = True Then
                            CType(grdRow.DataRow, DataRowView).Row.Delete()
                            i -= 1
                        End If
                    End If
                End If
            End While
        End If

    End Sub

    ''' <summary>
    ''' The same loop, applied to the bond grid.
    ''' </summary>
    Private Sub DeleteAllBonds()
        Dim grdRow As Janus.Windows.GridEX.GridEXRow
        Dim i As Integer = 0
        If MsgBox("Are you sure you want to delete all rows", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
            While i < grdBond.RowCount
                grdRow = grdBond.GetRow(i)
                i += 1
                If Not grdRow Is Nothing Then
                    If Not grdRow.DataRow Is Nothing Then
                        If CanUpdateWeek(mCurrYearWeek) = True Then
                            CType(grdRow.DataRow, DataRowView).Row.Delete()
                            i -= 1
                        End If
                    End If
                End If
            End While
        End If
    End Sub

    ''' <summary>
    ''' The same loop, applied to the bond-refund grid.
    ''' </summary>
    Private Sub DeleteAllBondRefunds()
        Dim grdRow As Janus.Windows.GridEX.GridEXRow
        Dim i As Integer = 0
        If MsgBox("Are you sure you want to delete all rows", MsgBoxStyle.YesNo, "Confirm?") = MsgBoxResult.Yes Then
            While i < grdBondRefunds.RowCount
                grdRow = grdBondRefunds.GetRow(i)
                i += 1
                If Not grdRow Is Nothing Then
                    If Not grdRow.DataRow Is Nothing Then
                        If CanUpdateWeek(mCurrYearWeek) = True Then
                            CType(grdRow.DataRow, DataRowView).Row.Delete()
                            i -= 1
                        End If
                    End If
                End If
            End While
        End If
    End Sub

    ''' <summary>
    ''' When the surcharge type changes, the handler finds that ID in SurchargeLookup and copies
    ''' SubsidyValue into Amount and Name into Description. Choosing the blank entry clears Amount
    ''' but leaves Description. An ID with no matching row changes nothing.
    ''' </summary>
    Private Sub grdSurcharges_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdSurcharges.CellValueChanged
        If e.Column.Key = "EntryID" Then
            Dim ro As DataRow
            Dim rowInvoice As Janus.Windows.GridEX.GridEXRow = grdSurcharges.GetRow
            Dim lookupVal As Object = grdSurcharges.GetValue(e.Column)
            If Not IsDBNull(lookupVal) Then
                Dim id As String = CStr(lookupVal)
                ' The ID is appended to the filter as text. Lookup IDs come from the drop-down
                ' bound to the same table, so a match is expected.
                Dim srcRow() As DataRow = data.Tables("SurchargeLookup").Select("ID  =" & id)
                If srcRow.Length > 0 Then
                    ro = srcRow(0)
                    grdSurcharges.SetValue(grdSurcharges.RootTable.Columns("Amount"), ro("SubsidyValue"))
                    grdSurcharges.SetValue(grdSurcharges.RootTable.Columns("Description"), ro("Name"))

                End If
            Else
                grdSurcharges.SetValue(grdSurcharges.RootTable.Columns("Amount"), System.DBNull.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as the surcharge handler, but against CreditLookup.
    ''' </summary>
    Private Sub grdCredit_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdCredit.CellValueChanged
        If e.Column.Key = "EntryID" Then
            Dim ro As DataRow
            Dim rowInvoice As Janus.Windows.GridEX.GridEXRow = grdCredit.GetRow
            Dim lookupVal As Object = grdCredit.GetValue(e.Column)
            If Not IsDBNull(lookupVal) Then
                Dim id As String = CStr(lookupVal)
                Dim srcRow() As DataRow = data.Tables("CreditLookup").Select("ID  =" & id)
                If srcRow.Length > 0 Then
                    ro = srcRow(0)
                    grdCredit.SetValue(grdCredit.RootTable.Columns("Amount"), ro("SubsidyValue"))
                    grdCredit.SetValue(grdCredit.RootTable.Columns("Description"), ro("Name"))

                End If
            Else
                grdCredit.SetValue(grdCredit.RootTable.Columns("Amount"), System.DBNull.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lookup, against BondLookup for the bond grid.
    ''' </summary>
    Private Sub grdBonds_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdBond.CellValueChanged
        If e.Column.Key = "EntryID" Then
            Dim ro As DataRow
            Dim rowInvoice As Janus.Windows.GridEX.GridEXRow = grdBond.GetRow
            Dim lookupVal As Object = grdBond.GetValue(e.Column)
            If Not IsDBNull(lookupVal) Then
                Dim id As String = CStr(lookupVal)
                Dim srcRow() As DataRow = data.Tables("BondLookup").Select("ID  =" & id)
                If srcRow.Length > 0 Then
                    ro = srcRow(0)
                    grdBond.SetValue(grdBond.RootTable.Columns("Amount"), ro("SubsidyValue"))
                    grdBond.SetValue(grdBond.RootTable.Columns("Description"), ro("Name"))

                End If
            Else
                grdBond.SetValue(grdBond.RootTable.Columns("Amount"), System.DBNull.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lookup, against BondRefundsLookup.
    ''' </summary>
    Private Sub grdBondRefunds_CellValueChanged(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdBondRefunds.CellValueChanged
        If e.Column.Key = "EntryID" Then
            Dim ro As DataRow
            Dim rowInvoice As Janus.Windows.GridEX.GridEXRow = grdBondRefunds.GetRow
            Dim lookupVal As Object = grdBondRefunds.GetValue(e.Column)
            If Not IsDBNull(lookupVal) Then
                Dim id As String = CStr(lookupVal)
                Dim srcRow() As DataRow = data.Tables("BondRefundsLookup").Select("ID  =" & id)
                If srcRow.Length > 0 Then
                    ro = srcRow(0)
                    grdBondRefunds.SetValue(grdBondRefunds.RootTable.Columns("Amount"), ro("SubsidyValue"))
                    grdBondRefunds.SetValue(grdBondRefunds.RootTable.Columns("Description"), ro("Name"))

                End If
            Else
                grdBondRefunds.SetValue(grdBondRefunds.RootTable.Columns("Amount"), System.DBNull.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gate used by every delete routine. It ignores weekNo and returns True for every input.
    ''' </summary>
    Private Function CanUpdateWeek(ByVal weekNo As String) As Boolean
        CanUpdateWeek = True
    End Function

    ''' <summary>
    ''' Closes without saving. Changes held in the DataSet are dropped along with the form.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs only when ValidateData passes. It writes the four transaction tables through adapters
    ''' built on one connection, adds the summary row to its table when needed, recalculates it with
    ''' modCCBCalc, writes CCBSummary and closes. If validation fails, the form stays open with the
    ''' offending tab selected.
    ''' </summary>
    Private Sub SaveData()
        Dim dbConnection As IDbConnection
        Dim da As IDataAdapter

        If ValidateData() Then

            dbConnection = Vars.gblDBConnector.GetDbConnection
            ' Each adapter is built for one DataSet table name and then given the whole DataSet,
            ' which writes the Added, Modified and Deleted rows for that table.
            da = Vars.gblDBConnector.BuildDataAdapter(dbConnection, "select * from Transactions", "Surcharge")
            da.Update(data)
            da = Vars.gblDBConnector.BuildDataAdapter(dbConnection, "select * from Transactions", "Credit")
            da.Update(data)

            da = Vars.gblDBConnector.BuildDataAdapter(dbConnection, "select * from Transactions", "Bonds")
            da.Update(data)

            da = Vars.gblDBConnector.BuildDataAdapter(dbConnection, "select * from Transactions", "BondRefunds")
            da.Update(data)

            ' The summary row is attached when the surcharge, credit or bond grid has rows, or
            ' when the row already belongs to the table. Only a detached row is actually added, so
            ' a row that already belongs to the table is left alone.
            If grdSurcharges.RowCount > 0 OrElse grdCredit.RowCount > 0 OrElse grdBond.RowCount > 0 OrElse
                summRow.RowState <> DataRowState.Detached Then 'Got some transactions or some CCBFields to save
                If summRow.RowState = DataRowState.Detached Then data.Tables("CCBSummary").Rows.Add(summRow)
            End If

            ' The summary fields are rebuilt after the transaction writes. The three modCCBCalc
            ' calls run in this order on the same row: summarise, then CCB, then payment due.
            modCCBCalc.SummariseTransactions(mCurrYearWeek, mCurrChildID, mCurrFamilyID, summRow)

            modCCBCalc.CalculateCCB(summRow)
            modCCBCalc.CalculatePaymentDue(summRow)

            ' The summary adapter writes the row only if it was attached above. A row that stayed
            ' detached is not in the table and is not saved.
            da = Vars.gblDBConnector.BuildDataAdapter(dbConnection, "select * from CCBSummary", "CCBSummary")
            da.Update(data)

            ' The form closes only after every adapter call has returned.
            Me.Close()
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Checks the Surcharge rows and then the Credit rows, stopping at the first problem with a
    ''' message and selecting that tab (0 for surcharges, 1 for credits). It also changes rows as it
    ''' goes, setting FeeGenerated, CCBApprovalID and EnrolmentID, so rows checked before a failure
    ''' keep those changes. Rows in Bonds and BondRefunds are not examined.
    ''' </summary>
    Private Function ValidateData() As Boolean
        For Each dr As DataRow In data.Tables("Surcharge").Rows
            ' Deleted rows are skipped because reading a field of a Deleted DataRow throws.
            If dr.RowState <> DataRowState.Deleted Then
                ' Set before any check, so it is written even on a row that then fails validation.
                dr("FeeGenerated") = True
                If IsDBNull(dr("TransDate")) Then
                    tabControl1.SelectedIndex = 0
                    MsgBox("Please set the date")
                    Return False
                End If

                If IsDBNull(dr("EntryID")) Then
                    tabControl1.SelectedIndex = 0
                    MsgBox("Please set the Surcharge Type")
                    Return False
                End If

                If IsDBNull(dr("TOC")) Then
                    tabControl1.SelectedIndex = 0
                    MsgBox("Please set the Type Of Care")
                    Return False
                Else
                    ' Each care type fetches the child's enrolment ID for that type on TransDate
                    ' and takes the matching approval ID from the centre details. TransDate was
                    ' checked for null above, so CDate receives a value. A TOC matching no case
                    ' leaves both fields unchanged.
                    Select Case NumCheck(dr("TOC"))
                        Case TypeOfCare.LongDayCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.LongDayCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDLDC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.BeforeSchoolCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.BeforeSchoolCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDBSC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.AfterSchoolCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.AfterSchoolCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDASC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.VacationalCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.VacationalCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDVAC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.FamilyDayCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.FamilyDayCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDFDC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.Nanny
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.Nanny)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDNAN
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.OccasionalCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.OccasionalCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDOCC
                            dr("EnrolmentID") = enrolmentID
                    End Select
                End If

                ' Amount is normally filled from SubsidyValue by the lookup handler. It is null
                ' when the chosen type has no SubsidyValue or the blank entry was picked.
                If IsDBNull(dr("Amount")) Then
                    tabControl1.SelectedIndex = 0
                    MsgBox("Please set the Amount")
                    Return False
                End If

                ' Jet requires CCB. The only combination rejected is CCB False with Jet True. And
                ' evaluates both sides, so both fields are read.
                If Not BoolCheck(dr("CCB")) And BoolCheck(dr("Jet")) Then
                    tabControl1.SelectedIndex = 0
                    MsgBox("No CCB - Then No Jet")
                    Return False
                End If

                ' A Jet surcharge needs a Jet attendance transaction (EntryType 2) for this child
                ' on the same date with the same TOC. Only the Hours of the first matching row are
                ' read. A missing row or null Hours leaves jetHours at 0, which blocks the save
                ' below. An error while reading is shown to the user and also blocks the save.
                If Not IsDBNull(dr("Jet")) AndAlso dr("Jet") Then
                    Dim sqlHours As String
                    ' The date is formatted through SqlDate, TOC is inserted as the row's value,
                    ' and the true literal comes from GetBool, so the query uses the database's
                    ' own boolean form.
                    sqlHours = " Select * From Transactions Where  ChildID = " & mCurrChildID & " and EntryType = " & EntryTypes.Fees &
                        " and TransDate = " & SqlDate(dr("TransDate")) & " and TOC = " & dr("TOC") & " and Jet = " & Vars.gblDBConnector.GetBool(True)

                    Dim aReader As IDataReader
                    Dim connection As IDbConnection = Nothing
                    Dim jetHours As Decimal = 0
                    Try
                        connection = Vars.gblDBConnector.GetDbConnection
                        ' Using disposes the connection at the end of the block. The Finally below
                        ' also closes it, and the Nothing check covers GetDbConnection failing
                        ' before the assignment.
                        Using connection
                            aReader = Vars.gblDBConnector.GetDataReader(sqlHours, connection)
                            If aReader.Read Then
                                If Not IsDBNull(aReader("Hours")) Then
                                    ' Hours is converted to Decimal when it is assigned.
                                    jetHours = aReader("Hours")
                                End If
                            End If
                        End Using
                    Catch exException As Exception
                        MsgBox("Could not read the Jet Hours for " & dr("TransDate") & vbCrLf & exException.Message)
                        Return False

                    Finally
                        If (connection IsNot Nothing) Then connection.Close()
                    End Try

                    ' A matching row whose Hours is exactly 0 is rejected in the same way as a
                    ' missing one.
                    If jetHours = 0 Then
                        MsgBox("No Jet Hours Currently Entered for " & dr("TransDate") & vbCrLf & "A Jet Fee Can Not be Upload Without Jet Hours")
                        Return False
                    End If

                End If
            End If
        Next

        ' Credit rows get the same date, type, care-type and amount checks and the same ID
        ' fill-in, but not the CCB/Jet rules.
        For Each dr As DataRow In data.Tables("Credit").Rows
            If dr.RowState <> DataRowState.Deleted Then
                dr("FeeGenerated") = True

                If IsDBNull(dr("TransDate")) Then
                    tabControl1.SelectedIndex = 1
                    MsgBox("Please set the date")
                    Return False
                End If

                If IsDBNull(dr("EntryID")) Then
                    tabControl1.SelectedIndex = 1
                    MsgBox("Please set the Credit Type")
                    Return False
                End If

                ' The blank TOC entry from OnLoad ends up here and is rejected.
                If IsDBNull(dr("TOC")) Then
                    tabControl1.SelectedIndex = 1
                    MsgBox("Please set the Type Of Care")
                    Return False
                Else
                    ' Same mapping from care type to enrolment and approval IDs as the surcharge
                    ' loop. Keep the two in step.
                    Select Case NumCheck(dr("TOC"))
                        Case TypeOfCare.LongDayCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.LongDayCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDLDC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.BeforeSchoolCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.BeforeSchoolCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDBSC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.AfterSchoolCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.AfterSchoolCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDASC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.VacationalCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.VacationalCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDVAC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.FamilyDayCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.FamilyDayCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDFDC
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.Nanny
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.Nanny)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDNAN
                            dr("EnrolmentID") = enrolmentID
                        Case TypeOfCare.OccasionalCare
                            Dim enrolmentID As String
                            enrolmentID = DataEntryGenerator.GetEnrolmentID(mCurrChildID, CDate(dr("TransDate")), TypeOfCare.OccasionalCare)
                            dr("CCBApprovalID") = clsCentreDetails.ServiceCCBApprovalIDOCC
                            dr("EnrolmentID") = enrolmentID
                    End Select
                End If

                ' As with surcharges, Amount can still be null after choosing a type that has no
                ' SubsidyValue.
                If IsDBNull(dr("Amount")) Then
                    tabControl1.SelectedIndex = 1
                    MsgBox("Please set the Amount")
                    Return False
                End If
            End If
        Next
        ' Reached only when no surcharge or credit row failed a check.
        ValidateData = True
    End Function

    ''' <summary>
    ''' After each edit, the row records the logged-in user: first and last name joined by two
    ''' spaces, with Mid keeping at most the first 50 characters. For example, a 30-character first
    ''' name and a 25-character last name make 57 characters, of which the first 50 are stored.
    ''' </summary>
    Private Sub grdSurcharges_CellEdited(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdSurcharges.CellEdited
        grdSurcharges.SetValue(grdSurcharges.RootTable.Columns("UserName"), Mid(clsCentreDetails.KMLoginFirstName & "  " & clsCentreDetails.KMLoginLastName, 1, 50))
    End Sub

    ''' <summary>
    ''' The credit grid stamps UserName the same way. The bond grids have no such handler.
    ''' </summary>
    Private Sub grdCredit_CellEdited(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdCredit.CellEdited
        grdCredit.SetValue(grdCredit.RootTable.Columns("UserName"), Mid(clsCentreDetails.KMLoginFirstName & "  " & clsCentreDetails.KMLoginLastName, 1, 50))

    End Sub
End Class
