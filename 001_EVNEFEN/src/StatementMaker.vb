' Builds family account statements with a Crystal Reports template and a typed report dataset,
' then either exports one PDF per selected family, optionally emailing it, or shows every selected
' family together in a viewer form. Print drives the fixed order InitReport, SetBPAY, SetLayout,
' LoadData, then a data fill, so the report and dataset exist before any section is suppressed or
' any table is filled. Transaction rows come from the database first and ProcessEnrolmentID
' adjusts them. One of the Add_OB methods then adds a row per child from Calc_OB and rebuilds the
' table in sorted order with bond amounts, class names and absence flags. Rpt, ReportData and
' mSessionClass are shared state that every step reads or replaces, and the Protected Overridable
' members let a subclass swap the template, the queries or the per-family accessors.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports KindyManager.Reports

''' <summary>
''' Settings are read by Print and its helpers during a run, so they must be set before calling
''' Print; changing them mid-run affects only the steps that have not yet read them.
''' </summary>
Public Class StatementMaker
    ''' <summary>
    ''' Read only by SetLayout; when False, the envelope header sections keep whatever suppression
    ''' the report template defines.
    ''' </summary>
    Private mEnvelopLayout As Boolean
    ''' <summary>
    ''' Read by SetBPAY to hide the BPAY picture and fields, and by LoadData, where it keeps
    ''' GroupFooterSection5 visible even when there is no valid signature.
    ''' </summary>
    Private mShowBPAY As Boolean
    Private mShowFamilyReference As Boolean
    Private mShowEasyPayLogo As Boolean
    ''' <summary>
    ''' Used both as the directory PrintReport creates and as the prefix Print joins directly to the
    ''' file name, so it needs a trailing path separator for the PDFs to land inside the folder.
    ''' </summary>
    Private mEmailFolder As String

    ''' <summary>
    ''' Replaced with a new report by InitReport at the start of every Print, so settings applied to
    ''' it never carry over between runs.
    ''' </summary>
    Private mRpt As ReportDocument
    ''' <summary>
    ''' Holds a dsReports instance created by InitReport; most methods DirectCast it back to
    ''' dsReports, so a subclass that overrides InitReport must still store a dsReports here.
    ''' </summary>
    Private mReportData As DataSet

    Private mFromDate As Date
    Private mToDate As Date

    ''' <summary>
    ''' Print selects rows from it by "ID" and writes their "Message" column after each email
    ''' attempt, so it must be set before Print runs with "ToEmail".
    ''' </summary>
    Dim mFamiliesTable As dsReports.FamiliesDataTable 'this table is added by system during mailmerge
    Private mEmailSubject As String
    Private mFamilyStatementHeader As String
    Private mEmailMessage As String
    Private mShowBond As Boolean
    Private mShowClass As Boolean
    ''' <summary>
    ''' Exposed through EmailErrors; Print sets it to True in its mail failure handler when the
    ''' caught exception carries an inner exception.
    ''' </summary>
    Private mEmailErrors As Boolean
    ''' <summary>
    ''' Set False just before each export and True only after Rpt.Export returns, so Print can skip
    ''' emailing a family whose PDF was not written.
    ''' </summary>
    Private mLastExportOk As Boolean
    ''' <summary>
    ''' Lookup of session ID to class Code and Name, loaded once per run by InitReport and searched
    ''' by "ID = &lt;EntryID&gt;" when ShowClass appends a class name to the child's name.
    ''' </summary>
    Protected mSessionClass As DataTable

    Public Property EnvelopLayout As Boolean
        Get
            Return mEnvelopLayout
        End Get
        Set(value As Boolean)
            mEnvelopLayout = value
        End Set
    End Property
    Public Property ShowBPAY As Boolean
        Get
            Return mShowBPAY
        End Get
        Set(value As Boolean)
            mShowBPAY = value
        End Set
    End Property
    Public Property ShowFamilyReference As Boolean
        Get
            Return mShowFamilyReference
        End Get
        Set(value As Boolean)
            mShowFamilyReference = value
        End Set
    End Property
    ''' <summary>
    ''' Backs mShowEasyPayLogo, which SetLayout uses to show or hide GroupFooterSection6.
    ''' </summary>
    Public Property ShowEasyPay As Boolean
        Get
            Return mShowEasyPayLogo
        End Get
        Set(value As Boolean)
            mShowEasyPayLogo = value
        End Set
    End Property

    Public Property EmailFolder As String
        Get
            Return mEmailFolder
        End Get
        Set(value As String)
            mEmailFolder = value
        End Set
    End Property
    ''' <summary>
    ''' Protected so an overriding InitReport can assign a different template; every later step
    ''' works on whatever report is stored here.
    ''' </summary>
    Protected Property Rpt As ReportDocument
        Get
            Return mRpt
        End Get
        Set(value As ReportDocument)
            mRpt = value
        End Set
    End Property

    Protected Property ReportData As DataSet
        Get
            Return mReportData
        End Get
        Set(value As DataSet)
            mReportData = value
        End Set
    End Property

    ''' <summary>
    ''' Used as the inclusive start of the transaction date filter, and the day before it is both
    ''' the end of the Calc_OB window and the date given to each child's "Opening Balance " row.
    ''' </summary>
    Public Property FromDate() As Date
        Get
            Return mFromDate
        End Get
        Set(value As Date)
            mFromDate = value
        End Set
    End Property

    ''' <summary>
    ''' Inclusive end of the BETWEEN filter in the transaction queries, and the second date shown in
    ''' the DateRange formula.
    ''' </summary>
    Public Property ToDate() As Date
        Get
            Return mToDate
        End Get
        Set(value As Date)
            mToDate = value
        End Set
    End Property

    Public Property FamiliesTable As dsReports.FamiliesDataTable
        Get
            Return mFamiliesTable
        End Get
        Set(value As dsReports.FamiliesDataTable)
            mFamiliesTable = value
        End Set
    End Property

    Public Property EmailSubject As String
        Get
            Return mEmailSubject
        End Get
        Set(value As String)
            mEmailSubject = value
        End Set
    End Property

    Public Property FamilyStatementHeader As String
        Get
            Return mFamilyStatementHeader
        End Get
        Set(value As String)
            mFamilyStatementHeader = value
        End Set
    End Property

    Public Property EmailMessage As String
        Get
            Return mEmailMessage
        End Get
        Set(value As String)
            mEmailMessage = value
        End Set
    End Property

    ''' <summary>
    ''' When False, Print suppresses the fldBond and txtCurrentBond objects; the bond value is still
    ''' written to each row.
    ''' </summary>
    Public Property ShowBond As Boolean
        Get
            Return mShowBond
        End Get
        Set(value As Boolean)
            mShowBond = value
        End Set
    End Property

    ''' <summary>
    ''' When True, the Add_OB methods append " (&lt;class name&gt;)" to ChildsName, and
    ''' Add_OB_To_Dataset changes its sort keys to stay stable while that column is edited.
    ''' </summary>
    Public Property ShowClass As Boolean
        Get
            Return mShowClass
        End Get
        Set(value As Boolean)
            mShowClass = value
        End Set
    End Property

    ''' <summary>
    ''' Lets the caller check after Print whether a mail failure was recorded; Print also shows its
    ''' own message box from a separate local flag.
    ''' </summary>
    Public Property EmailErrors As Boolean
        Get
            Return mEmailErrors
        End Get
        Set(value As Boolean)
            mEmailErrors = value
        End Set
    End Property
    ''' <summary>
    ''' Must run first in Print, because SetBPAY, SetLayout and LoadData all dereference Rpt and
    ''' ReportData and would fail on Nothing.
    ''' </summary>
    Protected Overridable Sub InitReport()

        Rpt = New crtFamilyStatements
        ReportData = New dsReports

        ' The Sessions to Classifications join yields one row per session with its class Code and
        ' Name; only the ID and Name columns are read later in this class.
        mSessionClass = Vars.gblDBConnector.GetDataTable("Select Sessions.ID,Sessions.ClassID,Classifications.Code,Classifications.Name from Sessions, Classifications where Sessions.ClassID = Classifications.ID")


    End Sub
    ''' <summary>
    ''' Only hides objects; when ShowBPAY is True nothing is touched, so the three BPAY objects keep
    ''' the visibility defined in the template.
    ''' </summary>
    Protected Overridable Sub SetBPAY()
        If Not ShowBPAY Then
            Rpt.ReportDefinition.ReportObjects("PictureBpay").ObjectFormat.EnableSuppress = True
            Rpt.ReportDefinition.ReportObjects("BPayBillerCode1").ObjectFormat.EnableSuppress = True
            Rpt.ReportDefinition.ReportObjects("BPayReferenceNumber1").ObjectFormat.EnableSuppress = True
        End If
    End Sub
    ''' <summary>
    ''' Envelope layout swaps which of two group headers is shown, while the family reference and
    ''' EasyPay footers are always set explicitly from their flags.
    ''' </summary>
    Protected Overridable Sub SetLayout()
        'this control the layout of the family statement
        If EnvelopLayout Then
            Rpt.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.EnableSuppress = False
            Rpt.ReportDefinition.Sections("GroupHeaderSection4").SectionFormat.EnableSuppress = True
        End If
        'show family reference
        If mShowFamilyReference Then
            Rpt.ReportDefinition.Sections("GroupFooterSection7").SectionFormat.EnableSuppress = False
        Else
            Rpt.ReportDefinition.Sections("GroupFooterSection7").SectionFormat.EnableSuppress = True
        End If
        'show easypay
        If mShowEasyPayLogo Then
            Rpt.ReportDefinition.Sections("GroupFooterSection6").SectionFormat.EnableSuppress = False
        Else
            Rpt.ReportDefinition.Sections("GroupFooterSection6").SectionFormat.EnableSuppress = True
        End If

    End Sub
    ''' <summary>
    ''' Loads the single centre details row with its logo and signature images and builds the
    ''' signature title, then uses the results to hide the signature and BPAY footers when there is
    ''' nothing to show.
    ''' </summary>
    Protected Overridable Sub LoadData()

        Dim myTA As New dsReportsTableAdapters.dtCentreDetailsTableAdapter
        Dim SCENTRE_STR As String

        ' The iif calls return NULL for missing approval IDs and otherwise prefix a label, so the
        ' report prints nothing for absent IDs. The LEFT OUTER JOIN keeps the centre row even when
        ' its suburb classification is missing.
        SCENTRE_STR = "SELECT        CentreDetails.Name, 'ABN: ' & CentreDetails.ABN AS CentreABN, CentreDetails.Street, Classifications.Name AS Suburb, Classifications.Text1 AS State, " & _
         " Classifications.Text2 AS PostCode, CentreDetails.Phone, CentreDetails.Fax, Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, " & _
         " 'Phone: ' & CentreDetails.Phone & '   Fax: ' & CentreDetails.Fax AS CentrePhoneFaxDetails, CentreDetails.TypeOfCentre, CentreDetails.CCBApprovalIDLDC, CentreDetails.CCBApprovalIDPS, " & _
         " iif(IsNull(CentreDetails.CCBApprovalIDBSC), NULL, ' BSC : ' & CentreDetails.CCBApprovalIDBSC) AS CCBApprovalIDBSC, " & _
         " iif(IsNull(CentreDetails.CCBApprovalIDASC), NULL, ' ASC : ' & CentreDetails.CCBApprovalIDASC) AS CCBApprovalIDASC, " & _
         " iif(IsNull(CentreDetails.CCBApprovalIDVAC), NULL, ' VAC : ' & CentreDetails.CCBApprovalIDVAC) AS CCBApprovalIDVAC, CentreDetails.CCBApprovalIDOCC, " & _
         " StatementMessage, BPayBillerCode " & _
         " FROM            (CentreDetails LEFT OUTER JOIN Classifications ON CentreDetails.SuburbGuid = Classifications.ClassificationsGuid)"

        ' Cleared before filling so a second call on the same dataset does not leave duplicate
        ' centre rows.
        DirectCast(ReportData, dsReports).dtCentreDetails.Clear()
        ' Constraint checks are turned off so rows from this hand-written query can load even if
        ' they do not meet every key or not-null rule in the typed schema.
        ReportData.EnforceConstraints = False

        ' These default to False and the title to empty; with no centre row, GroupFooterSection3
        ' is suppressed, GroupFooterSection5 is suppressed unless BPAY is shown, and the title
        ' falls back to "Authorized Signature".
        Dim isValidSig As Boolean
        Dim hasSigPositionOrName As Boolean
        Dim strSignatureTitle As String

        Vars.gblDBConnector.FillDataTable(DirectCast(ReportData, dsReports).dtCentreDetails, SCENTRE_STR)

        strSignatureTitle = ""

        ' Only the first centre row receives the images; LoadImage writes the byte arrays straight
        ' into its DigitalSignature and DigitalLogo columns.
        If DirectCast(ReportData, dsReports).dtCentreDetails.Rows.Count > 0 Then

            'get the images
            LoadImage(DirectCast(ReportData, dsReports).dtCentreDetails.Rows(0), "DigitalSignature", clsCentreDetails.SigPath)
            LoadImage(DirectCast(ReportData, dsReports).dtCentreDetails.Rows(0), "DigitalLogo", clsCentreDetails.StatementLogoPath)

            ' Validity depends only on the path text being non-blank; a path to a missing file
            ' still counts, and LoadImage then stores the fallback picture instead.
            If Trim(clsCentreDetails.SigPath) <> "" Then
                isValidSig = True
            Else
                'if signature file path not set, then check to see if can display text
                'supression now handled via supression formulas
                'section should show if either show bpay is selected or can display sig
                isValidSig = False
            End If

            hasSigPositionOrName = False

            ' The title is built from position and name: position P with name N gives "P : N",
            ' position alone gives "P", and name alone gives " : N" with the separator still
            ' leading.
            If Trim(clsCentreDetails.SignatoryPosition) <> "" Then
                strSignatureTitle = clsCentreDetails.SignatoryPosition
                hasSigPositionOrName = True
            End If

            If Trim(clsCentreDetails.SignatoryName) <> "" Then
                strSignatureTitle = strSignatureTitle & " : " & clsCentreDetails.SignatoryName
                hasSigPositionOrName = True
            End If

            ' A signature image with neither position nor name is treated as invalid, so
            ' GroupFooterSection5 can still be hidden when BPAY is off.
            If Not hasSigPositionOrName Then
                isValidSig = False
            End If

        End If

        ' GroupFooterSection5 stays visible when either a valid signature or BPAY details exist;
        ' it is hidden only when both are missing.
        If Not isValidSig And Not ShowBPAY Then
            rpt.ReportDefinition.Sections("GroupFooterSection5").SectionFormat.EnableSuppress = True
        End If

        ' GroupFooterSection3 is hidden whenever no signatory position or name was found,
        ' including when the centre table returned no row.
        If Not hasSigPositionOrName Then
            rpt.ReportDefinition.Sections("GroupFooterSection3").SectionFormat.EnableSuppress = True
        End If

        ' Default title used when neither position nor name produced text.
        If strSignatureTitle = "" Then
            strSignatureTitle = "Authorized Signature"
        End If

        ' Crystal formula text must be a quoted string literal, so apostrophes are doubled:
        ' "Director's Office" becomes 'Director''s Office'.
        rpt.DataDefinition.FormulaFields("SignatureTitle").Text = "'" & Replace(strSignatureTitle, "'", "''") & "'"

        ' Places FamilyStatementHeader into the FamilyStatement formula as a single-quoted Crystal
        ' string literal.
        rpt.DataDefinition.FormulaFields("FamilyStatement").Text = "'" & FamilyStatementHeader & "'"


    End Sub
    ''' <summary>
    ''' Reads the whole image file into a byte array and stores it in the named column of the given
    ''' row. Any failure, including a missing file, falls through to loading the embedded
    ''' "EVNEFEN.nosig.jpg" resource instead. If that also fails, the error is swallowed and the
    ''' column keeps its previous value.
    ''' </summary>
    Protected Sub LoadImage(ByVal objDataRow As DataRow, ByVal strImageField As String, FilePath As String)
        Try

            If Not System.IO.File.Exists(FilePath) Then
                ' Thrown only to jump to the fallback image in the Catch below; the message is
                ' never shown.
                Throw New Exception("Image file not found:" & strImageField)
            End If

            Dim objFS As New System.IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim arrImageData As Byte() = Nothing
            ' ReDim takes an upper bound, so a file of 1000 bytes gives a 1001-element array whose
            ' last element stays 0.
            ReDim arrImageData(objFS.Length)

            objFS.Read(arrImageData, 0, Convert.ToInt32(objFS.Length))
            objFS.Close()

            objDataRow(strImageField) = arrImageData
        Catch ex As Exception

            ' Nested so that a failure while loading the fallback image cannot escape LoadImage.
            Try
                ' GetManifestResourceStream returns Nothing when no resource has this exact name,
                ' and the following Length access then throws into the inner Catch.
                Dim objFS As IO.Stream = Me.GetType.Assembly.GetManifestResourceStream("EVNEFEN.nosig.jpg")
                Dim arrImageData As Byte() = Nothing
                ReDim arrImageData(objFS.Length)

                objFS.Read(arrImageData, 0, Convert.ToInt32(objFS.Length))
                objFS.Close()
                objDataRow(strImageField) = arrImageData
            Catch ex2 As Exception

            End Try

        End Try


    End Sub
    ''' <summary>
    ''' Preview path for all selected families, run in two phases. First, each child of every family
    ''' in ReportSelection gets a row from Calc_OB dated the day before FromDate, and zero results
    ''' are dropped. Then the table is copied, cleared and refilled in sorted order, with bond,
    ''' class name and absence flags set on every row. A "Weekly Total Hours" row is inserted
    ''' wherever the year-week or child changes.
    ''' </summary>
    Private Sub Add_OB_To_Dataset(ByVal table As DataTable, ByVal FromDate As Date)
        Dim iTransID As Integer

        ' The DataTable argument is narrowed implicitly, so anything other than a
        ' dtFamilyStatementLargeDataTable fails here with a cast error.
        Dim ds As dsReports.dtFamilyStatementLargeDataTable = table
        Dim dBond As Decimal
        Dim strSessionClass As String
        Dim OB As Decimal
        Dim dateStartWeek As Date
        Dim childGuid As Guid
        Dim lastChildGuid As Guid
        ''Pick up Opening balances per Child.
        If clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            dateStartWeek = GetMondayDateFromYW(clsCentreDetails.CCMSStartWeek)
        Else
            dateStartWeek = Nothing
        End If


        ' A separate OleDb connection is used for the reader so it can stay open while Calc_OB and
        ' CalcBond run inside the loop.
        Dim con As New System.Data.OleDb.OleDbConnection(gblConnectionString)
        Dim comm As New System.Data.OleDb.OleDbCommand
        Dim strCmd As String

        ' Returns one row per child of each selected family; the INNER JOINs to ReportSelection
        ' and Children mean a family with no children gets no row.
        strCmd = " SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet,  Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' &" & _
             " Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber,  Families.PartnersFirstname, Families.PartnersSurname,  Classifications.Name & ' ' & Classifications.Text1 & ' ' &" & _
             " Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode,  Children.Surname & ' ' & Children.FirstName AS ChildsName," & _
             " Children.ID AS CHILDID, Children.FamilyID, Children.YTDAbsences, Children.ChildrenGuid, Children.FamilyGuid" & _
             " FROM            (((Families LEFT OUTER JOIN  Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN  ReportSelection ON Families.ID = ReportSelection.SelectedID)" & _
             " INNER JOIN  Children ON Children.FamilyID = Families.ID)"

        Try
            comm.Connection = con
            comm.CommandText = strCmd

            con.Open()
            Dim objOBreader As System.Data.OleDb.OleDbDataReader
            objOBreader = comm.ExecuteReader

            While objOBreader.Read = True

                ' Calc_OB gets the window from dateStartWeek to the day before FromDate; with
                ' FromDate on the 10th the window ends on the 9th.
                Dim skipRecord As Boolean = False
                'Call Child opening Balance and set child OB
                OB = Calc_OB(objOBreader("ChildID"), dateStartWeek, DateAdd(DateInterval.Day, -1, FromDate))

                Dim objDataRow As dsReports.dtFamilyStatementLargeRow
                objDataRow = ds.NewRow

                With objDataRow
                    ' Dated one day before FromDate so that, in the TransDate sort below, it comes
                    ' ahead of every transaction in the period.
                    .TransDate = FromDate.AddDays(-1)
                    .ChildrenGuid = objOBreader("ChildrenGuid").ToString
                    .FamilyGuid = objOBreader("FamilyGuid").ToString
                    .FamilyID = objOBreader("FamilyID").ToString
                    .CHILDID = objOBreader("CHILDID").ToString
                    .Address2 = objOBreader("Address2").ToString
                    .ChildsName = objOBreader("ChildsName").ToString
                    .GuardiansFirstName = objOBreader("GuardiansFirstName").ToString
                    .GuardiansStreet = objOBreader("GuardiansStreet").ToString
                    .GuardiansSurname = objOBreader("GuardiansSurname").ToString
                    .GuardiansTitle = objOBreader("GuardiansTitle").ToString
                    .BPayReferenceNumber = objOBreader("BPayReferenceNumber").ToString
                    .InvoiceTo = objOBreader("InvoiceTo").ToString
                    .State = objOBreader("State").ToString
                    .Suburb = objOBreader("Suburb").ToString
                    ' YTD and YTD1 both take YTDAbsences; NumCheck is applied to both to turn the
                    ' reader value into a number.
                    .YTD1 = NumCheck(objOBreader("YTDAbsences"))
                    .YTD = NumCheck(objOBreader("YTDAbsences"))
                    ' dBond has not been assigned yet at this point, so these rows get 0; the real
                    ' bond is written in the second phase.
                    .Bond = dBond
                    .Skip = False
                    skipRecord = False
                    ' The sign picks the entry type and Amount is always positive: a Calc_OB
                    ' result of 50 gives EntryType 2 with Amount 50, -30 gives EntryType 1 with
                    ' Amount 30, and 0 marks the row to be skipped.
                    If OB > 0 Then
                        .EntryType = 2
                        .Amount = OB
                        .ExcursionCost = 0
                    ElseIf OB < 0 Then
                        .EntryType = 1
                        .Amount = OB * -1
                        .ExcursionCost = 0
                    Else
                        .Skip = True
                        skipRecord = True
                    End If
                    .Description = "Opening Balance "
                End With

                ' Zero-balance rows are never added here, unlike the by-family method, which adds
                ' them with Skip set.
                If Not skipRecord Then
                    ds.Rows.Add(objDataRow)
                End If


            End While
            Dim dtemp As Date = Nothing
            'Now add the opening balances into the multiview dataset



            Dim OBdataview As dsReports.dtFamilyStatementLargeDataTable

            ' Copy takes both schema and rows, so the transactions and the new rows survive the
            ' Clear below and can be re-imported in sorted order.
            OBdataview = ds.Copy

            ' From here on ds is rebuilt row by row; if an exception stops the loop, rows not yet
            ' imported stay missing from ds.
            ds.Rows.Clear()

            ' These trackers hold the previous row's year-week, row and child so the loop can
            ' detect when a week or child ends.
            Dim lastYearWeek As String
            Dim currentYearWeek As String
            lastYearWeek = ""
            currentYearWeek = ""
            Dim lastRow As System.Data.DataRow = Nothing
            strSessionClass = ""

            'v6.1.0 now add weekly total hours based on entries rather than number of yearweeks
            Dim cumHours As Decimal
            ' Running hours for the current child and week; it is flushed into a "Weekly Total
            ' Hours" row at each boundary.
            cumHours = 0

            ' DefaultView re-sorts live when a sort column changes, and ChildsName is edited
            ' inside the loop when ShowClass is on, so ChildsName is left out of the keys in that
            ' case to keep the indexed walk stable.
            If Me.ShowClass Then
                OBdataview.DefaultView.Sort = "[GuardiansSurname],[GuardiansFirstName],[FamilyID],[ChildID],[TransDate]"
            Else
                OBdataview.DefaultView.Sort = "[GuardiansSurname],[GuardiansFirstName],[FamilyID],[ChildsName],[ChildID],[TransDate]"
            End If
            ' Rows are visited through the sorted view by index; only Bond, Absent and, with
            ' ShowClass on, ChildsName are edited, and none of these is a sort key for that mode.
            For x = 0 To OBdataview.Rows.Count - 1
                Dim objDataRowProcessed As DataRow
                objDataRowProcessed = OBdataview.DefaultView.Item(x).Row
                ' Null Absent becomes False so the report always receives a boolean.
                If IsDBNull(objDataRowProcessed("Absent")) Then
                    objDataRowProcessed("Absent") = False
                End If

                ' Rows whose SessionType is "Hrs Absence" or "Hrs Additional Absence" are flagged
                ' absent whatever their stored Absent value.
                If Not objDataRowProcessed.IsNull("SessionType") Then
                    If objDataRowProcessed("SessionType") = "Hrs Absence" OrElse objDataRowProcessed("SessionType") = "Hrs Additional Absence" Then
                        objDataRowProcessed("Absent") = True
                    End If
                End If
                ' The year-week key of the row's date is compared with the previous row's key to
                ' find the end of a week.
                currentYearWeek = clsYearWeekDates.getYearWeekNumber(objDataRowProcessed("TransDate"), 0)
                Dim currentChildId As Integer = objDataRowProcessed("ChildID")
                ' On a parse failure TryParse sets childGuid to Guid.Empty, and that value is
                ' passed on to CalcBond.
                Call Guid.TryParse(objDataRowProcessed("ChildrenGuid").ToString(), childGuid)

                ' iTransID starts at 0, so the first row always counts as a new child; bond and
                ' class lookups therefore run once per child, not per row.
                If iTransID <> currentChildId Then
                    dBond = CalcBond(childGuid)
                    strSessionClass = "" 'reset session lookup 

                    If Me.ShowClass Then
                        ' Takes the first row of this child with EntryType 2 or 15 and a positive
                        ' EntryID, and uses that EntryID as a Sessions ID in mSessionClass.
                        Dim enrolment As DataRow() = OBdataview.Select("ChildID = " & currentChildId & " and (EntryType = 2 or EntryType = 15)  and EntryID > 0")
                        If Not enrolment Is Nothing AndAlso enrolment.Length > 0 Then
                            Dim enrolmentID As Integer = enrolment(0).Item("EntryID")
                            Dim classConfiguration As DataRow()
                            classConfiguration = mSessionClass.Select("ID = " & enrolmentID)
                            If Not classConfiguration Is Nothing AndAlso classConfiguration.Length > 0 Then
                                ' A class Name of "Room A" turns every later row of this child
                                ' into "<child name> (Room A)".
                                strSessionClass = classConfiguration(0).Item("Name")
                            End If

                        End If
                    End If

                End If
                ' Every row of a child, including the opening row, carries the same bond from
                ' CalcBond.
                objDataRowProcessed("Bond") = dBond

                If Me.ShowClass AndAlso strSessionClass <> "" Then
                    objDataRowProcessed("ChildsName") = objDataRowProcessed("ChildsName") & " (" & strSessionClass & ")"
                End If

                ' A total is emitted before the current row when the week or child has changed and
                ' hours were gathered. Example: one child has 4 and 5 hours in week W1 and 3 in
                ' W2. At the W2 row a total of 9 is written, cumHours restarts at 3, and the final
                ' 3 is flushed after the loop.
                If ((lastYearWeek <> "" AndAlso currentYearWeek <> lastYearWeek) OrElse (iTransID <> 0 AndAlso iTransID <> currentChildId)) AndAlso cumHours > 0 Then
                    Dim objDataRow As DataRow
                    objDataRow = ds.NewRow
                    objDataRow("GuardiansSurname") = lastRow("GuardiansSurname")
                    objDataRow("GuardiansFirstName") = lastRow("GuardiansFirstName")
                    objDataRow("BPayReferenceNumber") = lastRow("BPayReferenceNumber")
                    objDataRow("FamilyID") = lastRow("FamilyID")
                    objDataRow("ChildID") = lastRow("ChildID")
                    objDataRow("YTD1") = lastRow("YTD")
                    objDataRow("YTD") = lastRow("YTD")
                    ' Monday of the finished week plus 6 days dates the total on that week's
                    ' Sunday, so it follows the week's entries when sorted by date.
                    objDataRow("TransDate") = GetMondayDateFromYW(lastYearWeek).AddDays(6)
                    objDataRow("Hours") = cumHours
                    objDataRow("Absent") = False
                    objDataRow("Description") = "Weekly Total Hours"
                    ' The current row opens the next group, so its own hours seed the new running
                    ' total instead of being added to the finished one.
                    If Not IsDBNull(objDataRowProcessed("Hours")) Then
                        cumHours = CDec(objDataRowProcessed("Hours"))
                    Else
                        cumHours = 0
                    End If

                    objDataRow("Bond") = dBond
                    ds.Rows.Add(objDataRow)
                ElseIf Not IsDBNull(objDataRowProcessed("Hours")) Then
                    ' Also reached at a boundary when nothing was gathered yet, so the first hours
                    ' of a new child or week are still counted.
                    cumHours += objDataRowProcessed("Hours")
                End If

                ' Remembered after the boundary test, so the next iteration compares against this
                ' row and copies family fields from it for a total row.
                lastRow = objDataRowProcessed
                lastYearWeek = currentYearWeek
                iTransID = currentChildId
                lastChildGuid = childGuid

                ' ImportRow copies the edited row into ds, so any total row added just above comes
                ' before it.
                ds.ImportRow(objDataRowProcessed)

            Next

            ' The last child's bond is fetched again for the closing total row, which is not
            ' reached by the per-child lookup inside the loop.
            dBond = CalcBond(lastChildGuid)
            ' Flushes the last week's hours; lastRow is Nothing only when the copied table had no
            ' rows, and then nothing is added.
            If cumHours > 0 AndAlso Not lastRow Is Nothing Then
                Dim objDataRow As DataRow
                objDataRow = ds.NewRow
                objDataRow("GuardiansSurname") = lastRow("GuardiansSurname")
                objDataRow("GuardiansFirstName") = lastRow("GuardiansFirstName")
                objDataRow("BPayReferenceNumber") = lastRow("BPayReferenceNumber")
                objDataRow("FamilyID") = lastRow("FamilyID")
                objDataRow("ChildID") = lastRow("ChildID")
                objDataRow("TransDate") = GetMondayDateFromYW(lastYearWeek).AddDays(6)
                objDataRow("Hours") = cumHours
                objDataRow("Absent") = False
                objDataRow("Description") = "Weekly Total Hours"
                objDataRow("YTD1") = lastRow("YTD")
                objDataRow("YTD") = lastRow("YTD")

                objDataRow("Bond") = dBond
                ds.Rows.Add(objDataRow)
            End If


        Catch ex As Exception
            ' Any failure in either phase shows a fixed message and leaves ds with whatever was
            ' imported before the failure.
            MsgBox("You Failed - Adding a new Row for OBs")
        Finally
            ' The connection is closed and disposed on every path, which also ends the reader
            ' opened on it.
            con.Close()
            con.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Export path for one family. It adds a row per child from Calc_OB, keeping zero results with
    ''' Skip set, and copies the family's email fields. It then re-imports all rows sorted by
    ''' family, child name and date, with bond, class name and absence flags set. Unlike the preview
    ''' path, it inserts no weekly hour totals.
    ''' </summary>
    Protected Overridable Sub Add_OB_To_Dataset_By_FamilyID(ByVal table As DataTable, ByVal FromDate As Date, ByVal FamilyID As Long)

        Dim ds As dsReports.dtFamilyStatementLargeDataTable = table
        Dim dBond As Decimal
        Dim dateStartWeek As Date

        If clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            dateStartWeek = GetMondayDateFromYW(clsCentreDetails.CCMSStartWeek)
        Else
            dateStartWeek = Nothing
        End If


        Dim con As New System.Data.OleDb.OleDbConnection(gblConnectionString)

        Dim comm As New System.Data.OleDb.OleDbCommand
        Dim strCmd As String
        ' The family ID is inserted directly into the SQL text; the query does not join
        ' ReportSelection, so it reads the family whether or not it is selected.
        strCmd = String.Format(" SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet,  Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' &" & _
                             " Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, IncludeEmail1 ,IncludeEmail2, " & _
                             " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " & _
                                 " Children.Surname & ' ' & Children.FirstName AS ChildsName, Children.ID AS CHILDID, Children.FamilyID, Children.YTDAbsences, Children.ChildrenGuid, Children.FamilyGuid " & _
                                 " FROM            ((Families LEFT OUTER JOIN  Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN  Children ON Children.FamilyID = Families.ID)" & _
                       " where Families.ID = {0}", FamilyID)

        Try
            comm.Connection = con
            comm.CommandText = strCmd

            con.Open()
            Dim objOBreader As System.Data.OleDb.OleDbDataReader
            objOBreader = comm.ExecuteReader

            While objOBreader.Read = True

                Dim OB As Decimal
                ' WithAbsence stays 0, so the test below always passes and every child row is
                ' added, zero balances included.
                Dim WithAbsence As Integer = 0

                'Call Child opening Balance and set child OB
                OB = Calc_OB(objOBreader("ChildID"), dateStartWeek, DateAdd(DateInterval.Day, -1, FromDate))

                Dim objDataRow As dsReports.dtFamilyStatementLargeRow
                objDataRow = ds.NewRow

                With objDataRow
                    .TransDate = FromDate.AddDays(-1)
                    .ChildrenGuid = objOBreader("ChildrenGuid").ToString
                    .FamilyGuid = objOBreader("FamilyGuid").ToString
                    .FamilyID = objOBreader("FamilyID")
                    .CHILDID = objOBreader("CHILDID")
                    .Address2 = objOBreader("Address2").ToString
                    .ChildsName = objOBreader("ChildsName").ToString
                    .GuardiansFirstName = objOBreader("GuardiansFirstName").ToString
                    .GuardiansStreet = objOBreader("GuardiansStreet").ToString
                    .GuardiansSurname = objOBreader("GuardiansSurname").ToString
                    .GuardiansTitle = objOBreader("GuardiansTitle").ToString
                    .InvoiceTo = objOBreader("InvoiceTo").ToString
                    .State = objOBreader("State").ToString
                    .Suburb = objOBreader("Suburb").ToString
                    .YTD = NumCheck(objOBreader("YTDAbsences"))
                    .YTD1 = NumCheck(objOBreader("YTDAbsences"))
                    .BPayReferenceNumber = objOBreader("BPayReferenceNumber").ToString
                    .Email = objOBreader("Email").ToString
                    .Email2 = objOBreader("Email2").ToString
                    ' The include flags are copied as raw values so GetEmail2 and IncludeEmail1
                    ' can read them from the first row later.
                    .IncludeEmail1 = objOBreader("IncludeEmail1")
                    .IncludeEmail2 = objOBreader("IncludeEmail2")
                    .ReceiptNo = ""

                    .Skip = False

                    ' Raised once per child with count -1 and the guardian's name; DoEvents then
                    ' lets the UI process pending messages while the reader is still open.
                    RaiseEvent Progress(Me, -1, .GuardiansSurname & " " & .GuardiansFirstName)
                    Application.DoEvents()


                    If OB > 0 Then
                        .EntryType = 2
                        .Amount = OB
                        .ExcursionCost = 0
                    ElseIf OB < 0 Then
                        .EntryType = 1
                        .Amount = OB * -1
                        .ExcursionCost = 0
                    Else
                        ' Zero-balance rows stay in the table marked Skip, so HasRecord is True
                        ' for any family that has at least one child.
                        .Skip = True
                    End If
                    .Description = "Opening Balance "
                End With

                If WithAbsence = 0 Then 'Add new row(s)
                    ds.Rows.Add(objDataRow)
                End If


            End While


            'Now add the opening balances into the multiview dataset

            Dim OBdataview As dsReports.dtFamilyStatementLargeDataTable
            OBdataview = ds.Copy

            ds.Rows.Clear()

            Dim iTransID As Integer
            Dim childGuid As Guid

            Dim strSessionClass As String
            Dim aSessions As New ArrayList

            ' Sorting by child name keeps each child's rows together; sortedRows below is taken
            ' from this sort.
            OBdataview.DefaultView.Sort = "[FamilyID],[ChildsName],[TransDate]"
            ' The sorted rows are taken once up front, so editing ChildsName below cannot move them.
            Dim sortedRows As DataRow() = OBdataview.Select("", OBdataview.DefaultView.Sort)
            strSessionClass = ""
            ' The loop index runs over the table's row count, which equals the length of the
            ' unfiltered sortedRows array.
            For K = 0 To OBdataview.Rows.Count - 1
                Dim objRowHolder As DataRow
                objRowHolder = sortedRows(K)
                Dim currentID As Integer = objRowHolder("ChildID")

                Call Guid.TryParse(objRowHolder("ChildrenGuid").ToString(), childGuid)

                ' iTransID starts at 0, so the first row always fetches the bond and the class
                ' name; later fetches happen only when ChildID changes.
                If iTransID <> currentID Then
                    dBond = CalcBond(childGuid)
                    strSessionClass = ""
                    If Me.ShowClass Then
                        Dim enrolment As DataRow() = OBdataview.Select("ChildID = " & currentID & " and (EntryType = 2 or EntryType = 15) and EntryID > 0")
                        If Not enrolment Is Nothing AndAlso enrolment.Length > 0 Then
                            Dim enrolmentID As Integer = enrolment(0).Item("EntryID")
                            Dim classConfiguration As DataRow()
                            classConfiguration = mSessionClass.Select("ID = " & enrolmentID)
                            If Not classConfiguration Is Nothing AndAlso classConfiguration.Length > 0 Then
                                strSessionClass = classConfiguration(0).Item("Name")
                            End If

                        End If
                    End If
                End If

                ' The same bond value is written to every row of the child, including the added
                ' opening row.
                objRowHolder("Bond") = dBond

                If Me.ShowClass AndAlso strSessionClass <> "" Then
                    ' Applied to each row of the child as it is visited, giving "<child name>
                    ' (<class name>)".
                    objRowHolder("ChildsName") = objRowHolder("ChildsName") & " (" & strSessionClass & ")"
                End If


                If IsDBNull(objRowHolder("Absent")) Then
                    objRowHolder("Absent") = False
                End If

                If Not objRowHolder.IsNull("SessionType") Then
                    ' These two session types force Absent to True, matching the rule in the
                    ' preview path.
                    If objRowHolder("SessionType") = "Hrs Absence" OrElse objRowHolder("SessionType") = "Hrs Additional Absence" Then
                        objRowHolder("Absent") = True
                    End If
                End If
                ' Rows enter ds in sorted order, which is the order the report receives them.
                ds.ImportRow(objRowHolder)
            Next


        Catch ex As Exception
            MsgBox("You Failed - Adding a new Row for OBs")
        Finally
            con.Close()
            con.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Normalises transaction rows before the Add_OB methods add their own rows. Rows of entry type
    ''' CCB or CCR are indented by five spaces, and "Weekly CCB" is renamed first. Hours takes the
    ''' first positive value among HoursAfter, HoursBefore and HoursVac, and a null Hours becomes 0.
    ''' </summary>
    Protected Overridable Sub ProcessEnrolmentID(ByVal table As DataTable)
        Dim ds As dsReports.dtFamilyStatementLargeDataTable
        ds = table
        For Each dr As dsReports.dtFamilyStatementLargeRow In ds.Rows
            If Not dr.IsEntryTypeNull AndAlso dr.EntryType = EntryTypes.CCB Then
                ' Trim lets the match ignore padding; "Weekly CCB" ends up as "     Weekly
                ' Childcare Benefit".
                If Trim(dr.Description.ToString) = "Weekly CCB" Then
                    dr.Description = "Weekly Childcare Benefit"
                End If
                dr.Description = "     " & dr.Description

            ElseIf Not dr.IsEntryTypeNull AndAlso dr.EntryType = EntryTypes.CCR Then  'LDC Child Care Fee Discount (Payroll)

                dr.Description = "     " & dr.Description

            End If
            ' Checked in order, so HoursAfter 0, HoursBefore 2.5 and HoursVac 4 give Hours 2.5;
            ' when none is positive, Hours keeps its loaded value.
            If Not dr.IsHoursAfterNull AndAlso dr.HoursAfter > 0 Then
                dr.Hours = dr.HoursAfter
            ElseIf Not dr.IsHoursBeforeNull AndAlso dr.HoursBefore > 0 Then
                dr.Hours = dr.HoursBefore
            ElseIf Not dr.IsHoursVacNull AndAlso dr.HoursVac > 0 Then
                dr.Hours = dr.HoursVac
            End If

            ' Transaction rows never leave here with null Hours, while the opening rows added
            ' afterwards keep null Hours and so are never counted into weekly totals.
            If dr.IsHoursNull Then dr.Hours = 0

        Next

    End Sub

    ''' <summary>
    ''' Print reads the "SelectedID" column of this table, one row per family to export.
    ''' </summary>
    Protected Overridable Function GetSelectedID() As DataTable
        Dim table As New dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter
        Return table.GetDataBySelectedID()

    End Function


    ''' <summary>
    ''' Preview path: loads every selected family's transactions in one query, then formats them and
    ''' adds opening and weekly total rows across all families.
    ''' </summary>
    Protected Overridable Sub FillDataAllSelectedFamily()

        Dim SFAMILY_STR As String
        ' The query keeps transactions with an empty or null ISCaseID dated inside
        ' FromDate..ToDate inclusive. It drops rows whose EntryType and FeeGenerated, joined as
        ' text, equal "20", and rows whose EntryType and Amount, joined with a space, equal "15
        ' 0". The backslash before each slash forces a literal "/" in the #MM/dd/yyyy# date
        ' literal whatever the culture's date separator.
        SFAMILY_STR = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " & _
        " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, IncludeEmail1 ,IncludeEmail2, " & _
        " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " & _
            " Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, " & _
         " Transactions.Hours, " & _
         " Transactions.Amount , " & _
         " Transactions.CCBAmount, " & _
         " Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, Children.ChildrenGuid, Children.FamilyGuid, " & _
         " EntryType & FeeGenerated AS FeesPlusGenerated, " & _
         " Transactions.Description, Transactions.EnrolmentID, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Transactions.SessionType  " & _
         " FROM            ((((Families LEFT OUTER JOIN Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN ReportSelection ON Families.ID = ReportSelection.SelectedID)" & _
         " INNER JOIN Children ON Children.FamilyID = Families.ID) INNER JOIN Transactions ON Children.ID = Transactions.ChildID)" & _
         " WHERE        ((Transactions.ISCaseID is NULL or Transactions.ISCaseID = '') and Transactions.TransDate BETWEEN #" & FromDate.ToString("MM\/dd\/yyyy") & "# AND #" & ToDate.ToString("MM\/dd\/yyyy") & "#) AND (EntryType & FeeGenerated <> '20')   AND ((EntryType & ' ' & Amount <> '15 0' )) " & _
         " ORDER BY Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname, Children.Surname & ' ' & Children.FirstName,  Transactions.TransDate,Transactions.Description "

        ' For preschool centres the query text assigned here replaces the one above.
        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then

            SFAMILY_STR = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " & _
                                         " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, IncludeEmail1 ,IncludeEmail2, " & _
                                         " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " & _
                                             " Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, " & _
                                          " Transactions.Hours, " & _
                                          " Transactions.Amount , " & _
                                          " Transactions.CCBAmount, " & _
                                          " Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, Children.ChildrenGuid, Children.FamilyGuid, " & _
                                          " EntryType & FeeGenerated AS FeesPlusGenerated, " & _
                                          " Transactions.Description, Transactions.EnrolmentID, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Transactions.SessionType " & _
                                          " FROM            ((((Families LEFT OUTER JOIN Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN ReportSelection ON Families.ID = ReportSelection.SelectedID)" & _
                                          " INNER JOIN Children ON Children.FamilyID = Families.ID) INNER JOIN Transactions ON Children.ID = Transactions.ChildID)" & _
                                          " WHERE        ((Transactions.ISCaseID is NULL or Transactions.ISCaseID = '') and Transactions.TransDate BETWEEN #" & FromDate.ToString("MM\/dd\/yyyy") & "# AND #" & ToDate.ToString("MM\/dd\/yyyy") & "#) AND (EntryType & FeeGenerated <> '20')   AND ((EntryType & ' ' & Amount <> '15 0' )) " & _
                                          " ORDER BY Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname, Children.Surname & ' ' & Children.FirstName,  Transactions.TransDate,Transactions.Description "

        End If


        Dim dtFamilyStatement As DataTable
        dtFamilyStatement = New DataTable

        dtFamilyStatement = Vars.gblDBConnector.GetDataTable(SFAMILY_STR)

        Dim myTA2 As New dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter

        ' Cleared first so rows from a previous family or run do not remain when the same dataset
        ' is refilled.
        DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Clear()
        Vars.gblDBConnector.FillDataTable(DirectCast(ReportData, dsReports).dtFamilyStatementLarge, SFAMILY_STR)

        ' Runs before the opening and weekly total rows exist, so those added rows are never
        ' indented or given Hours from the HoursAfter, HoursBefore or HoursVac columns.
        ProcessEnrolmentID(DirectCast(ReportData, dsReports).dtFamilyStatementLarge)

        Add_OB_To_Dataset(DirectCast(ReportData, dsReports).dtFamilyStatementLarge, FromDate)

    End Sub

    Private Sub AddReceiptNo(ByVal table As DataTable)
        For Each dr As DataRow In table.Rows
            If NumCheck(dr("EntryType")) = EntryTypes.PaymentReceipt And NumCheck(dr("EntryID")) > 0 Then
                Dim iReceiptNo As Long = 0
                iReceiptNo = Vars.gblDBConnector.GetSQLValue("Select ReceiptNo from Receipt Where ID = " & dr("EntryID"))
                If iReceiptNo > 0 Then
                    dr("ReceiptNo") = iReceiptNo
                    dr("Description") = iReceiptNo
                End If

            End If
        Next


    End Sub
    ''' <summary>
    ''' Refills the statement table with one family's transactions for the period, then formats them
    ''' and adds that family's opening rows. The WHERE clause combines the family ID with the same
    ''' date, case and entry filters as the preview query. The join to ReportSelection means a
    ''' family with no ReportSelection row gets no transaction rows.
    ''' </summary>
    Protected Overridable Sub FillDataByFamilyID(ByVal familyId As Integer)

        Dim SFAMILY_STR As String

        SFAMILY_STR = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " & _
         " Families.PartnersFirstname, Families.PartnersSurname, " & _
            " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, IncludeEmail1, IncludeEmail2, " & _
         " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " & _
             " Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, " & _
         " Transactions.Hours, " & _
         " Transactions.Amount, " & _
         " Transactions.CCBAmount, " & _
         " Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, " & _
         " EntryType & FeeGenerated AS FeesPlusGenerated, " & _
         " Transactions.Description, Transactions.EnrolmentID, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Transactions.SessionType" & _
     " FROM            ((((Families LEFT OUTER JOIN Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN ReportSelection ON Families.ID = ReportSelection.SelectedID)" & _
         " INNER JOIN Children ON Children.FamilyID = Families.ID) INNER JOIN Transactions ON Children.ID = Transactions.ChildID)" & _
     " WHERE      (Families.ID = " & familyId & ") AND  ((Transactions.ISCaseID is NULL or Transactions.ISCaseID = '') and Transactions.TransDate BETWEEN #" & FromDate.ToString("MM\/dd\/yyyy") & "# AND #" & ToDate.ToString("MM\/dd\/yyyy") & "#) and (EntryType & FeeGenerated <> '20')   AND ((EntryType & ' ' & Amount <> '15 0' )) " & _
     " ORDER BY Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname, Children.Surname & ' ' & Children.FirstName,  Transactions.TransDate,Transactions.Description "


        ' For preschool centres this query text replaces the one above.
        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            SFAMILY_STR = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " & _
         " Families.PartnersFirstname, Families.PartnersSurname, " & _
            " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, Families.IncludeEmail1, Families.IncludeEmail2, " & _
         " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " & _
             " Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, " & _
         " Transactions.Hours, " & _
         " Transactions.Amount, " & _
         " Transactions.CCBAmount, " & _
         " Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, " & _
         " EntryType & FeeGenerated AS FeesPlusGenerated, " & _
         " Transactions.Description, Transactions.EnrolmentID, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Transactions.SessionType" & _
     " FROM            ((((Families LEFT OUTER JOIN Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN ReportSelection ON Families.ID = ReportSelection.SelectedID)" & _
         " INNER JOIN Children ON Children.FamilyID = Families.ID) INNER JOIN Transactions ON Children.ID = Transactions.ChildID)" & _
     " WHERE      (Families.ID = " & familyId & ") AND  ((Transactions.ISCaseID is NULL or Transactions.ISCaseID = '') and Transactions.TransDate BETWEEN #" & FromDate.ToString("MM\/dd\/yyyy") & "# AND #" & ToDate.ToString("MM\/dd\/yyyy") & "#) and (EntryType & FeeGenerated <> '20')   AND ((EntryType & ' ' & Amount <> '15 0' )) " & _
     " ORDER BY Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname, Children.Surname & ' ' & Children.FirstName,  Transactions.TransDate,Transactions.Description "

        End If

        Dim myTA = New dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter
        ' Clearing before each fill keeps only the current family's rows, so the first-row
        ' accessors below always describe that family.
        DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Clear()
        Vars.gblDBConnector.FillDataTable(DirectCast(ReportData, dsReports).dtFamilyStatementLarge, SFAMILY_STR)

        ProcessEnrolmentID(DirectCast(ReportData, dsReports).dtFamilyStatementLarge)

        ' The opening rows are added after formatting, in the same order as the preview path.
        Add_OB_To_Dataset_By_FamilyID(DirectCast(ReportData, dsReports).dtFamilyStatementLarge, FromDate, familyId)

        ' Called after every refill, before Print exports this family through PrintReport.
        Rpt.Refresh()
    End Sub
    ''' <summary>
    ''' Loads the postal and contact details of one family into dtFamilyDetails, which Print fills
    ''' right after the statement rows.
    ''' </summary>
    Protected Overridable Sub FillFamilyDetails(ByVal familyid As Integer)
        Dim family = New dsReportsTableAdapters.dtFamilyDetailsTableAdapter
        family.FillByFamilyID(DirectCast(ReportData, dsReports).dtFamilyDetails, familyid)
    End Sub

    ''' <summary>
    ''' Print uses this to skip families with nothing to print; because every child gets an opening
    ''' row, it is False only for a family with no children or after a failed fill.
    ''' </summary>
    Protected Overridable Function HasRecord() As Boolean
        Return DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows.Count > 0
    End Function
    ''' <summary>
    ''' Surname S and first name F give "S_F.pdf"; two families with the same names produce the same
    ''' path, and the later export replaces the earlier file.
    ''' </summary>
    Protected Overridable Function GetFileName() As String
        Return DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("GuardiansSurname") & "_" & DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("GuardiansFirstName") & ".pdf"
    End Function

    ''' <summary>
    ''' Returns Email from the first row without checking IncludeEmail1, and Print sends to it
    ''' whenever it is not blank.
    ''' </summary>
    Protected Overridable Function GetEmail() As String
        Return DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("Email").ToString
    End Function

    ''' <summary>
    ''' CBool on the text "True" or "False" works, but the empty text produced by a DBNull value
    ''' throws a cast error.
    ''' </summary>
    Protected Overridable Function IncludeEmail1() As String
        Dim result As String = ""
        If CBool(DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("IncludeEmail1").ToString) Then
            result = DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("Email").ToString
        End If
        Return result
    End Function

    Protected Overridable Function GetEmail2() As String
        Dim result As String = ""
        ' Email2 is returned only when the include flag's text is exactly "True"; otherwise the
        ' empty result makes Print skip the second send.
        If dbNullCheck(ReportData.Tables("dtFamilyStatementLarge").Rows(0).Item("IncludeEmail2").ToString) = "True" Then
            result = ReportData.Tables("dtFamilyStatementLarge").Rows(0).Item("Email2").ToString
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the flag as raw text, so a DBNull value yields an empty string.
    ''' </summary>
    Protected Overridable Function IncludeEmail2() As String
        Return DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("IncludeEmail2").ToString
    End Function

    ''' <summary>
    ''' Formatted as "First Surname" from the first row; used both for progress messages and for the
    ''' email log.
    ''' </summary>
    Protected Overridable Function GetGuardiansName() As String
        Return DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("GuardiansFirstName") & " " & DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("GuardiansSurname")
    End Function

    Protected Overridable Function GetPartnersName() As String
        Return DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("PartnerFirstName") & " " & DirectCast(ReportData, dsReports).dtFamilyStatementLarge.Rows(0).Item("PartnerSurname")
    End Function

    ''' <summary>
    ''' Lets subclasses raise Progress, since a derived class cannot raise its base class's events
    ''' directly.
    ''' </summary>
    Protected Sub OnProgress(ByVal count As Integer, ByVal name As String)
        RaiseEvent Progress(Me, count, name)
    End Sub

    ''' <summary>
    ''' Same role as OnProgress for the StartingProcess event.
    ''' </summary>
    Protected Sub OnStartingProcess(ByVal max As Integer)
        RaiseEvent StartingProcess(Me, max)
    End Sub

    ''' <summary>
    ''' Raised once per export run with the number of rows from GetSelectedID, before any family is
    ''' processed.
    ''' </summary>
    Public Event StartingProcess(ByVal sender As Object, ByVal max As Integer)
    ''' <summary>
    ''' Carries a running count of processed families, or -1 for the per-child notices from
    ''' Add_OB_To_Dataset_By_FamilyID, with a display name.
    ''' </summary>
    Public Event Progress(ByVal sender As Object, ByVal count As Integer, ByVal name As String)


    ''' <summary>
    ''' Creates EmailFolder if it is missing, then exports Rpt as a PDF to strPDFPath. Export errors
    ''' are shown and not rethrown, and Print skips the email step for that family.
    ''' </summary>
    Private Sub PrintReport(ByVal strPDFPath As String)

        ' A new destination is built for every call, so each family's export writes to its own
        ' path.
        Dim l_Diskopts As New DiskFileDestinationOptions            'object containing the options on the Export destination
        Dim l_FormatOpts As New PdfRtfWordFormatOptions             'object containing the options on the Export format 

        If Not IO.Directory.Exists(EmailFolder) Then
            IO.Directory.CreateDirectory(EmailFolder)
        End If
        l_Diskopts.DiskFileName = strPDFPath

        'set the destination type to export to disk
        With Rpt.ExportOptions
            .ExportDestinationType = ExportDestinationType.DiskFile
            .ExportFormatType = ExportFormatType.PortableDocFormat
            .DestinationOptions = l_Diskopts
            .FormatOptions = l_FormatOpts
        End With

        ' Reset before the attempt so a failed export can never leave the previous family's True
        ' in place.
        mLastExportOk = False
        Try
            ' Export the report to the specified physical m_diskfilename
            Rpt.Export()
            mLastExportOk = True

        Catch ex As Exception

            ' The error text is shown and the run continues with the next family.
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' ExportOption "ToPDF" writes one PDF per selected family, "ToEmail" also mails each PDF, and
    ''' any other value shows all selected families in the viewer form. Setup runs in a fixed order,
    ''' and the report is bound to ReportData once before any family data is loaded. Later fills
    ''' write into that same dataset.
    ''' </summary>
    Public Sub Print(ByVal ExportOption As String)
        Dim i As Integer
        Dim strNewReportPath As String
        Dim emailerrors As Boolean
        Dim errMessage As String
        Dim strPDFfolder As String
        'This subroutine will allow users to print to the screen or print to the printer or export to a file or email the file.
        'The screen layout and printer printout will have different formats.

        strPDFfolder = Me.EmailFolder

        Dim bEnvelopeLayout As Boolean
        Dim isKCC As Boolean
        ' Preschool centres get Text4, AbsCount1 and Text6 hidden in both the export and screen
        ' paths.
        isKCC = clsCentreDetails.CentreType = TypeOfCentre.PreSchool

        ' InitReport must come before SetBPAY, SetLayout and LoadData, which all work on the
        ' report it creates.
        Call InitReport()

        Call SetBPAY()

        Call SetLayout()
        ' Centre details are loaded before the data source is bound; family rows are filled
        ' afterwards into the same ReportData tables.
        Call LoadData()

        'Labels
        Rpt.SetDataSource(ReportData)

        ' Local flag that only decides whether the summary message box is shown at the end.
        emailerrors = False

        If ExportOption = "ToPDF" Or ExportOption = "ToEmail" Then

            'these are the differnt options - Regualar email or intepersoanl email - regulare print or interpersonal print

            Using myreport = rpt

                Dim myTable As DataTable

                myTable = New DataTable
                ' The table returned by GetSelectedID replaces the empty DataTable created on the
                ' line above.
                myTable = GetSelectedID()

                ' The total sent to listeners counts rows with a null SelectedID too, although
                ' those are skipped below.
                RaiseEvent StartingProcess(Me, myTable.Rows.Count)

                ' The visible range uses day-first order, dd/MM/yyyy, unlike the month-first
                ' literals inside the SQL.
                rpt.DataDefinition.FormulaFields("DateRange").Text = "'For " & FromDate.ToString("dd\/MM\/yyyy") & " To " & ToDate.ToString("dd\/MM\/yyyy") & "'"
                ' Bond visibility and the preschool suppressions are set once for the whole run,
                ' since every family shares this report.
                Rpt.ReportDefinition.ReportObjects("fldBond").ObjectFormat.EnableSuppress = Not ShowBond
                Rpt.ReportDefinition.ReportObjects("txtCurrentBond").ObjectFormat.EnableSuppress = Not ShowBond

                Rpt.ReportDefinition.ReportObjects("Text4").ObjectFormat.EnableSuppress = isKCC
                Rpt.ReportDefinition.ReportObjects("AbsCount1").ObjectFormat.EnableSuppress = isKCC
                Rpt.ReportDefinition.ReportObjects("Text6").ObjectFormat.EnableSuppress = isKCC


                ' Each family is filled, exported and optionally mailed before the next one is
                ' loaded, because all families share one dataset and one report.
                For Each myrow As DataRow In myTable.Rows

                    ' A null SelectedID is skipped without advancing the counter.
                    If Not IsDBNull(myrow("SelectedID")) Then
                        Call FillDataByFamilyID(myrow("SelectedID"))  'Fill Sessions and transactions
                        ' The counter is advanced before HasRecord is checked, so skipped empty
                        ' families still use up a number in later progress counts.
                        i += 1
                        Call FillFamilyDetails(myrow("SelectedID")) 'Fill Family related information Postaddress etc.

                        If HasRecord() = True Then 'got to be a better way to do this!!

                            RaiseEvent Progress(Me, i, GetGuardiansName())

                            ' The folder text is joined directly to the file name built from the
                            ' first statement row.
                            strNewReportPath = strPDFfolder & GetFileName()

                            PrintReport(strNewReportPath)

                            ' Mail is attempted only after this family's PDF was written
                            ' successfully.
                            If ExportOption = "ToEmail" AndAlso mLastExportOk Then

                                ' Both addresses are trimmed and lowercased; the first is taken
                                ' from Email whenever it is not blank, and the second only when
                                ' IncludeEmail2 is "True".
                                Dim email1 As String = Trim(GetEmail).ToLower()
                                Dim email2 As String = Trim(GetEmail2).ToLower()

                                Try
                                    ' The Message column is cleared only when exactly one family
                                    ' row matches, so a message from an earlier run does not
                                    ' remain after a successful send.
                                    Dim objRows() As DataRow = FamiliesTable.Select("ID = " & myrow("SelectedID"))


                                    If objRows.Length = 1 Then
                                        objRows(0)("Message") = ""

                                    End If

                                    If email1.Length > 0 Then

                                        ' Sent from the centre's address with the family's PDF as
                                        ' the only attachment and no second attachment list
                                        ' entries.
                                        SendMail(clsCentreDetails.EmailAddress, email1, EmailSubject, EmailMessage, New String() {strNewReportPath}, New String() {})
                                        ' Logged only after SendMail returns; if the first send
                                        ' throws, the second address is not tried for this family.
                                        LogEmail(GetGuardiansName(), email1)

                                    End If

                                    If email2.Length > 0 Then

                                        SendMail(clsCentreDetails.EmailAddress, email2, EmailSubject, EmailMessage, New String() {strNewReportPath}, New String() {})
                                        LogEmail(GetGuardiansName(), email2)

                                    End If

                                Catch ex As Exception
                                    ' Any mail failure marks the run so one summary message is
                                    ' shown after all families are processed.
                                    emailerrors = True
                                    Dim objRows() As DataRow = FamiliesTable.Select("ID = " & myrow("SelectedID"))
                                    If objRows.Length = 1 Then
                                        ' The inner exception's message is preferred because it
                                        ' usually holds the more specific cause.
                                        If ex.InnerException IsNot Nothing Then
                                            objRows(0)("Message") = ex.InnerException.Message
                                            Me.mEmailErrors = True
                                        Else
                                            objRows(0)("Message") = ex.Message
                                        End If
                                    End If
                                End Try

                            End If
                        End If
                    End If

                Next

            End Using
        Else
            'print to screen

            rpt.DataDefinition.FormulaFields("DateRange").Text = "'For " & FromDate.ToString("dd\/MM\/yyyy") & " To " & ToDate.ToString("dd\/MM\/yyyy") & "'"
            ' The screen path applies the same suppressions as the export path before loading all
            ' families at once.
            Rpt.ReportDefinition.ReportObjects("fldBond").ObjectFormat.EnableSuppress = Not ShowBond
            Rpt.ReportDefinition.ReportObjects("txtCurrentBond").ObjectFormat.EnableSuppress = Not ShowBond
            Rpt.ReportDefinition.ReportObjects("Text4").ObjectFormat.EnableSuppress = isKCC
            Rpt.ReportDefinition.ReportObjects("AbsCount1").ObjectFormat.EnableSuppress = isKCC
            Rpt.ReportDefinition.ReportObjects("Text6").ObjectFormat.EnableSuppress = isKCC

            ' Fills all selected families into the dataset already bound to the report, so the
            ' viewer shows every family in one report.
            FillDataAllSelectedFamily()

            ' The viewer receives the live report, which is left open here so the form can keep
            ' using it.
            Dim frm As New frmFamilyStatementsViewer(rpt)
            frm.Show()

        End If

        ' Only the email path ends with the summary message, shown when any family's mail failed.
        If ExportOption <> "ToPDF" Then
            If ExportOption = "ToEmail" Then
                Rpt.Close()
                Rpt.Dispose()
                If emailerrors Then
                    MsgBox("There were errors sending emails please check the message column", , "Email errors")
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Records one successful email in LogFile with LOGTYPE 1, the family name, the address and the
    ''' local time. Errors are swallowed so a logging failure never interrupts the mail loop.
    ''' </summary>
    Protected Sub LogEmail(ByVal FamName As String, ByVal email As String)

        Dim conn As New System.Data.OleDb.OleDbConnection(gblConnectionString)
        Dim Command As New System.Data.OleDb.OleDbCommand
        Dim strCommand As String


        ' The timestamp is built into the SQL text as yyyy/MM/dd HH:mm:ss, while name and address
        ' go in as parameters.
        strCommand = "Insert into LogFile (LOGTYPE,LOGNAME,EMAILADDRESS,LOGDATE) values(1,?,?,'" & _
                Now.ToString("yyyy\/MM\/dd HH:mm:ss") & "')"

        Try
            Command.Connection = conn
            Command.CommandText = strCommand
            ' OleDb binds "?" placeholders by position, so the name must be added before the
            ' address to match LOGNAME and EMAILADDRESS.
            Command.Parameters.AddWithValue("?", FamName)
            Command.Parameters.AddWithValue("?", email)
            conn.Open()
            Command.ExecuteNonQuery()


        Catch ex As Exception

        Finally

            ' Runs on every path, including a failed insert, so no connection is left open.
            conn.Close()
            conn.Dispose()

        End Try


    End Sub

End Class
