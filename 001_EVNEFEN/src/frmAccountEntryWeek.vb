' Edits one child's attendance transactions for a single year-week and care type. The constructor
' fetches the family's entitlement for the week. OnLoad then loads the week's rows into a shared
' DataSet and fills the grid drop-downs: sessions, third parties, absence reasons, the week's
' seven days, excursions and additional fees. It also fills the child, family and enrolment
' summary. Grid edit handlers fill times, hours and amounts as cells change. OK runs CheckData and
' then SaveToDb, which writes the table back, syncs FeeGenerated into the booking rows, removes
' repeated bookings and rebuilds the account summaries. Delete and remove-fee actions depend on
' whether a row was already uploaded to CCS or ISS.
Imports Janus.Windows.GridEX
Imports KindergartenManager.KindyManager.BL.Models.Metadata

Public Class frmAccountEntryWeek
    ''' <summary>
    ''' Set from the constructor argument and re-read from the Children row on load; FamilyGUID is
    ''' only filled from that row, so it stays Guid.Empty when the child is not found.
    ''' </summary>
    Dim ChildGUID As Guid
    Dim FamilyGUID As Guid
    ''' <summary>
    ''' Year-week key used to fetch the rows, stamped on inserted rows and used in every SQL filter
    ''' below.
    ''' </summary>
    Dim strYearWeek As String
    Dim mMondayDate As Date
    Dim mSundayDate As Date
    Dim mAttendanceID As String = ""

    ''' <summary>
    ''' First of the child's enrolments valid on mFirstDay, chosen in LoadSummaryData; Nothing when
    ''' none is valid, which leaves the enrolment boxes blank.
    ''' </summary>
    Dim mEnrolment As clsAccountGenerator.EnrolmentSearchFields
    ''' <summary>
    ''' TransDate of the first loaded row that has one, else the Monday of the week; used to pick
    ''' the enrolment and ISS case ID.
    ''' </summary>
    Dim mFirstDay As Date
    ''' <summary>
    ''' ISS case ID for the enrolment on mFirstDay; stays Nothing when no enrolment matches.
    ''' </summary>
    Dim IsCaseID As String

    Dim mChildRow As DataRow

    Dim EstimatedValues As clsEstimatedCCBFields
    Dim HasHealthCareCard As Boolean
    Dim mTypeOfCare As TypeOfCare
    ''' <summary>
    ''' Both are passed to SetChildEntitlementForWeek in the constructor and displayed at the end of
    ''' OnLoad; they stay 0 unless that call sets them.
    ''' </summary>
    Dim LocalFamilyPercentage As Decimal = 0D
    Dim LocalFamilyMaximumHours As Decimal = 0D
    ''' <summary>
    ''' Kept as a field so CellValueChanged can read SubsidyValue for the fee the user picks.
    ''' </summary>
    Dim dtAdditionalFees As DataTable
    Dim dg As New clsAccountGenerator
    ''' <summary>
    ''' Holds the AccountTransactions, Sessions and Excursions tables; the grid binds to
    ''' AccountTransactions, so every edit stays pending here until SaveToDb writes it.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' Set by SaveToDb's Catch so the OK and Delete All handlers keep the form open after a failed
    ''' save.
    ''' </summary>
    Private mSaveFailed As Boolean

    Public Sub New(childGuidValue As Guid, yearweek As String, careType As TypeOfCare)
        InitializeComponent()
        mTypeOfCare = careType
        ChildGUID = childGuidValue
        strYearWeek = yearweek
        Dim absence As Decimal
        ' Runs before OnLoad, so the entitlement text boxes filled at the end of OnLoad show this
        ' call's results; absence only receives the call's last argument.
        clsCCSCalculator.SetChildEntitlementForWeek(childGuidValue.ToString(), yearweek, LocalFamilyPercentage, LocalFamilyMaximumHours, absence)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)


        ' The table must be named AccountTransactions because CheckData, SaveToDb, the delete
        ' checks and RefreshAccountReport all look it up by that name.
        Dim dt As DataTable = dg.GetDataEntryDetail(strYearWeek, ChildGUID, mTypeOfCare)
        dt.TableName = "AccountTransactions"
        ds.Tables.Add(dt)

        'init data
        Me.Text = "Sessions for Selected Week No: " & strYearWeek.ToString
        mMondayDate = GetMondayDateFromYW(strYearWeek)
        mSundayDate = mMondayDate.AddDays(6)
        ' Assigning Nothing to a Date gives DateTime.MinValue, so the test below detects that no
        ' row had a TransDate and falls back to the Monday.
        mFirstDay = Nothing
        For Each row As DataRow In dt.Rows
            If Not IsDBNull(row("TransDate")) Then
                mFirstDay = CDate(row("TransDate"))
                Exit For
            End If
        Next
        If mFirstDay = Nothing Then
            mFirstDay = mMondayDate
        End If

        ' Only visible sessions of TypeID 1 classifications for this care type are offered;
        ' CellValueChanged later searches this same table by SessionsGuid.
        dt = Vars.gblDBConnector.GetDataTable("Select Sessions.ID as SessionID, Sessions.SessionsGuid as SessionsGuid, Sessions.Name as SessName,Classifications.Name as ClassName, Classifications.Code & ' - ' & Sessions.Name As SessionDescription, Hours, Start,Finish,Cost" &
                                         " from Sessions,Classifications " &
                                         " where Classifications.ClassificationsGUID = Sessions.ClassGuid and Classifications.TypeID = 1 and Classifications.TypeOfCare =  " & mTypeOfCare & " and Sessions.Visible = True " &
                                         " Order By Classifications.Name, Sessions.Name ")
        dt.TableName = "Sessions"
        dt.PrimaryKey = {dt.Columns("SessionID")}
        ' SessionName is built here as class name, a dash, then session name, e.g. class Kinder
        ' and session AM give "Kinder - AM".
        dt.Columns.Add("SessionName", GetType(String))

        For Each r As DataRow In dt.Rows
            r("SessionName") = r("ClassName") & " - " & r("SessName")
        Next
        ' AcceptChanges leaves the lookup table with no pending changes after the SessionName
        ' fill.
        dt.AcceptChanges()

        ds.Tables.Add(dt)

        grdTransactions.DropDowns("DropDownSessions").SetDataBinding(ds, dt.TableName)
        grdTransactions.DropDowns("DropDownSessions").AutoSizeColumns()


        dt = Vars.gblDBConnector.GetDataTable("Select  ThirdPartiesGuid as ThirdPartyGuid, organisation as ThirdPartyName from ThirdParties ")
        grdTransactions.DropDowns("DropDownThirdParty").DataSource = dt

        ' Each metadata list gets a blank first entry so a reason can be cleared; CheckData treats
        ' an AbsenceReason that trims to empty as no reason.
        Dim reasons = modCCSMetadata.GetReasonsForChange
        reasons.Insert(0, New clsMetadataValue(" ", " "))
        Dim absences = modCCSMetadata.GetAbsenceReasons
        absences.Insert(0, New clsMetadataValue(" ", " "))

        grdTransactions.DropDowns("DropDownAbsenceReasons").DataSource = absences
        grdTransactions.DropDowns("DropDownAbsenceReasons").AutoSizeColumns()


        ' Builds the date drop-down so TransDate can only be picked within this week, each day
        ' shown as day/month/year plus the weekday abbreviation.
        Dim dateDataTable As New DataTable
        dateDataTable.Columns.Add(New DataColumn("Value", GetType(Date)))
        dateDataTable.Columns.Add(New DataColumn("Text"))
        dateDataTable.TableName = "dates"

        Dim aDay As Date = mMondayDate
        ' The <= test includes Sunday, giving exactly seven rows from Monday.
        While aDay <= mMondayDate.AddDays(6)
            Dim r As DataRow = dateDataTable.NewRow
            r("Value") = aDay
            r("Text") = aDay.ToString("dd/MM/yy (ddd)")
            aDay = aDay.AddDays(1)

            dateDataTable.Rows.Add(r)
        End While
        grdTransactions.DropDowns("DropDownTransDate").DataSource = dateDataTable
        grdTransactions.DropDowns("DropDownTransDate").AutoSizeColumns()

        dt = Vars.gblDBConnector.GetDataTable("Select ClassificationsGUID As ExcursionGuid, Name as ExcursionName from Classifications " &
                                         " where TypeID = 11 and Visible = -1 Order By Name ")
        dt.TableName = "Excursions"
        dt.AcceptChanges()
        ds.Tables.Add(dt)

        grdTransactions.DropDowns("DropDownExcursion").SetDataBinding(ds, dt.TableName)
        grdTransactions.DropDowns("DropDownExcursion").AutoSizeColumns()

        ' SubsidyValue from this query is used in CellValueChanged to prefill the fee amount.
        dtAdditionalFees = Vars.gblDBConnector.GetDataTable(String.Format("Select ClassificationsGuid, Code, Code + ' - ' + Name as Name, SubsidyValue From Classifications Where TypeID = {0} " &
            " and Visible = -1 " &
            " Order By Name", 21))
        grdTransactions.DropDowns("ddAdditionalFees").DataSource = dtAdditionalFees

        ' The grid binds straight to the DataSet table, so grid edits change the rows and their
        ' RowState, which CheckData and SaveToDb rely on.
        grdTransactions.DataSource = ds.Tables("AccountTransactions")

        'Get Child & Family GUID 
        dt = Vars.gblDBConnector.GetDataTable("Select * from Children where ChildrenGuid = '" & ChildGUID.ToString & "'")
        If dt.Rows.Count = 1 Then
            Guid.TryParse(dt.Rows(0)("ChildrenGuid"), ChildGUID)
            Guid.TryParse(dt.Rows(0)("FamilyGUID"), FamilyGUID)

            txtChildName.Text = dt.Rows(0)("Surname").ToString.ToUpper & " " & dt.Rows(0)("FirstName")
            txtFamilyName.Text = Vars.gblDBConnector.GetSQLValue("Select GuardiansSurname + ' ' + GuardiansFirstName from Families where FamilyGuid = '" & FamilyGUID.ToString & "'")
            mChildRow = dt.Rows(0)

        End If
        ' Must run after FamilyGUID and mFirstDay are set, since the funding-scheme check and the
        ' enrolment choice use them.
        LoadSummaryData()

        txtFamilyPercentage.Text = LocalFamilyPercentage
        txtFamilyMaximumHours.Text = LocalFamilyMaximumHours

        ' The entitlement boxes are editable only when IsIxririoPassword is set.
        txtFamilyPercentage.Enabled = clsCentreDetails.IsIxririoPassword
        txtFamilyMaximumHours.Enabled = clsCentreDetails.IsIxririoPassword

        If clsCentreDetails.KioskType = "kindymanager" Then
            grdTransactions.RootTable.Columns("KioskLock").Visible = True
        End If

        grdTransactions.RootTable.SortKeys.Clear()
        grdTransactions.RootTable.SortKeys.Add("TransDate", Janus.Windows.GridEX.SortOrder.Ascending)
        ' Only rows with FeeGenerated = True are shown; Remove Fee and Delete All set it to False,
        ' which hides rows without removing them from the table.
        grdTransactions.RootTable.ApplyFilter(New GridEXFilterCondition(grdTransactions.RootTable.Columns("FeeGenerated"), ConditionOperator.Equal, True))

        Me.grdTransactions.RootTable.Columns("ISHours").Visible = clsCentreDetails.EnableInclusionSupport
        Me.grdTransactions.RootTable.Columns("ISCaseClaimID").Visible = clsCentreDetails.EnableInclusionSupport
        lblISSCaseID.Visible = clsCentreDetails.EnableInclusionSupport
        txtISSCaseID.Visible = clsCentreDetails.EnableInclusionSupport

        RefreshAccountReport()

    End Sub


    ''' <summary>
    ''' Runs after a cell edit: stamps the current user's name, cut to 50 characters by Mid, then
    ''' recomputes signed hours or clears times.
    ''' </summary>
    Private Sub GridEX1_CellEdited(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdTransactions.CellEdited
        Dim UserName As String
        UserName = Mid(clsCentreDetails.KMLoginFirstName & " " & clsCentreDetails.KMLoginLastName, 1, 50)
        grdTransactions.SetValue(grdTransactions.RootTable.Columns("UserName"), UserName)
        If e.Column.Key = "SignedTimeIn" OrElse
            e.Column.Key = "SignedTimeOut" Then

            Dim tsSignedTimeIn As TimeSpan = TimeSpan.Zero,
                tsSignedTimeOut As TimeSpan = TimeSpan.Zero

            ' Times parse as hours:minutes, e.g. 8:30; text that does not parse and a literal 0:00
            ' both leave TimeSpan.Zero and are cleared to DBNull.
            TimeSpan.TryParseExact(String.Format("{0}", grdTransactions.GetValue("SignedTimeIn")), "%h':'%m", Nothing, tsSignedTimeIn)
            TimeSpan.TryParseExact(String.Format("{0}", grdTransactions.GetValue("SignedTimeOut")), "%h':'%m", Nothing, tsSignedTimeOut)

            If tsSignedTimeIn = TimeSpan.Zero Then
                grdTransactions.SetValue("SignedTimeIn", DBNull.Value)
            End If
            If tsSignedTimeOut = TimeSpan.Zero Then
                grdTransactions.SetValue("SignedTimeOut", DBNull.Value)
            End If

            ' Hours are set only when both times are present, e.g. 8:30 in and 15:00 out give 6.5.
            If tsSignedTimeIn = TimeSpan.Zero OrElse tsSignedTimeOut = TimeSpan.Zero Then
                grdTransactions.SetValue("SignedHours", DBNull.Value)
            Else
                Dim hours As Double = (tsSignedTimeOut - tsSignedTimeIn).TotalHours
                grdTransactions.SetValue("SignedHours", hours)
            End If

            Return
        End If

        ' Together with grdTransactions_EditingCell, this keeps absent rows free of signed times;
        ' it clears them whenever the Absent cell is edited, ticked or unticked.
        If e.Column.Key = "Absent" Then
            'if marked the child as absent remove the signed in/out times and hours
            grdTransactions.SetValue("SignedHours", DBNull.Value)
            grdTransactions.SetValue("SignedTimeIn", DBNull.Value)
            grdTransactions.SetValue("SignedTimeOut", DBNull.Value)
        End If

    End Sub

    ''' <summary>
    ''' Picking a session fills its times, cost and hours; picking an additional fee fills its
    ''' amount.
    ''' </summary>
    Private Sub GridEX1_CellValueChanged(sender As Object, e As ColumnActionEventArgs) Handles grdTransactions.CellValueChanged
        Dim row As GridEXRow = grdTransactions.GetRow
        Dim strUserName As String = Mid(clsCentreDetails.KMLoginFirstName + "  " & clsCentreDetails.KMLoginLastName & "'", 1, 50)

        If e.Column.Key = "EntryGuid" Then
            Dim s As String = grdTransactions.GetValue(e.Column)
            Dim r As DataRow
            Dim foundRows() As DataRow
            ' EntryGuid holds a SessionsGuid, so the session is found by string match in the
            ' Sessions table; no match leaves the row unchanged.
            foundRows = ds.Tables("Sessions").Select("SessionsGuid  =" & Chr(39) & s & Chr(39))
            If foundRows.Length > 0 Then
                r = foundRows(0)
                ' Signed in and out times are prefilled from the session only for the session with
                ' exactly this name.
                If (r("SessName") = "COVID-19 service update") Then
                    grdTransactions.SetValue("SignedTimeIn", String.Format("{0:HH':'mm}", r("Start")))
                    grdTransactions.SetValue("SignedTimeOut", String.Format("{0:HH':'mm}", r("Finish")))
                End If
                grdTransactions.SetValue("SessionTimes", String.Format("{0:HH':'mm} - {1:HH':'mm}", r("Start"), r("Finish")))
                grdTransactions.SetValue("Amount", r("Cost"))

                ' Added for the data help to send to DB
                row.DataRow("SessionTimeIn") = r("Start")
                row.DataRow("SessionTimeOut") = r("Finish")
                row.DataRow("SessionHours") = r("Hours")

                ' With BCP support on, each session pick also sets the BCP fee at minus the cost,
                ' e.g. a cost of 85 gives -85; CheckData only refuses amounts above 0 without a
                ' fee and a fee with amount 0.
                If CentreSettingsHelper.IsBCPSupportEnabled Then
                    Dim bcpPaymentSupportTypeId = ClassificationsManager.GetBcpPaymentSupportTypeId
                    grdTransactions.SetValue("AdditionalFeeGuid", bcpPaymentSupportTypeId)
                    grdTransactions.SetValue("AdditionalFeeAmount", DecCheck(r("Cost")) * -1D)
                End If
            End If

        ElseIf e.Column.Key = "AdditionalFeeGuid" Then
            ' Starts from the current amount. No matching fee clears it, a fee with non-zero
            ' SubsidyValue replaces it, and a fee with SubsidyValue 0 keeps what the user typed;
            ' e.g. picking a fee with SubsidyValue 10 sets 10.
            Dim additionalFeeAmount As Object = DecCheck(grdTransactions.GetValue("AdditionalFeeAmount"))
            Dim additionalFeeGuid As String = String.Format("{0}", grdTransactions.GetValue("AdditionalFeeGuid"))
            Dim r As DataRow = dtAdditionalFees.Select($"ClassificationsGuid = '{additionalFeeGuid}'").FirstOrDefault
            If r Is Nothing Then
                additionalFeeAmount = DBNull.Value
            Else
                If DecCheck(r("SubsidyValue")) <> 0D Then
                    additionalFeeAmount = r("SubsidyValue")
                End If
            End If

            grdTransactions.SetValue("AdditionalFeeAmount", additionalFeeAmount)
        End If
    End Sub

    ''' <summary>
    ''' Fills the read-only summary: funding-scheme column visibility, enrolment ID and dates,
    ''' absence count and ISS case details, all for mFirstDay.
    ''' </summary>
    Private Sub LoadSummaryData()

        txtEnrolmentID.Enabled = False


        txtAbsToDate.Enabled = False
        txtISSCaseID.Enabled = False

        If Not clsCentreDetails.KFundingScheme Then
            'Only If funding schemes is active are we going to show it.
            grdTransactions.RootTable.Columns("KFundingScheme").Visible = False
        Else
            ' The KFundingScheme column shows only when the scheme is on and the family has a
            ' health care number.
            If GetData("HealthCareNo", "Families", "FamilyGuid = '" & FamilyGUID.ToString() & "'").Length > 0 Then
                grdTransactions.RootTable.Columns("KFundingScheme").Visible = True
            Else
                grdTransactions.RootTable.Columns("KFundingScheme").Visible = False
            End If

        End If

        ''Select first enrolment which is valid for the date range
        Dim EnrolmentsList As List(Of clsAccountGenerator.EnrolmentSearchFields) = clsAccountGenerator.GetChildEnrolmentsByChildGuid(ChildGUID)


        ' Picks the first enrolment, in list order, that is valid on mFirstDay.
        mEnrolment = EnrolmentsList.FirstOrDefault(Function(t) t.IsValidForThisDate(mFirstDay))

        If mEnrolment IsNot Nothing Then
            ''Grab the Case ID 
            IsCaseID = clsAccountGenerator.GetISSCaseID(mEnrolment.EnrolmentId, mFirstDay, mTypeOfCare)
            ' Case days and dates are looked up only when a non-blank case ID came back.
            If Trim(IsCaseID) <> "" Then
                lblCaseDays.Text = clsAccountGenerator.getISSDaysApproved(IsCaseID, mEnrolment.EnrolmentId)
                lblCaseDate.Text = clsAccountGenerator.getISSStartEnd(IsCaseID, mEnrolment.EnrolmentId)
            End If

        End If
        If mEnrolment IsNot Nothing Then
            txtEnrolmentID.Text = $"{mEnrolment.EnrolmentId} {mEnrolment.ArrangementType}"

            ' An enrolment with no effective end date shows "til now" as its end.
            Dim toDateString As String = If(mEnrolment.GetEffectiveEnrolmentEndDate.HasValue,
                                           String.Format("{0:dd/MM/yyyy}", mEnrolment.GetEffectiveEnrolmentEndDate),
                                           "til now")
            txtEnrolmentStartDate.Text = $"{mEnrolment.ArrangementStartDate:dd/MM/yyyy} - {toDateString}"
        End If

        ' Null-conditional access lets this line run with no enrolment, passing Nothing to
        ' NumCheck.
        txtAbsToDate.Text = NumCheck(mEnrolment?.EnrolmentDataRow?("AbsenceCount"))

        txtISSCaseID.Text = IsCaseID
    End Sub


    ''' <summary>
    ''' Adds the row straight to the bound table with the fields the grid does not ask for.
    ''' EmptyAdded False makes CheckData treat it as a manual entry, and FeeGenerated True keeps it
    ''' visible through the grid filter.
    ''' </summary>
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        'Create a blank record
        Dim r As DataRow = ds.Tables("AccountTransactions").NewRow
        r("KFundingScheme") = False
        r("ChildGuid") = ChildGUID.ToString
        r("EntryType") = CInt(EntryTypes.Fees)
        r("YearWeek") = strYearWeek
        r("EmptyAdded") = False
        r("FamilyGuid") = FamilyGUID.ToString
        r("TypeOfCare") = mTypeOfCare
        r("FeeGenerated") = True
        r("ModifiedOn") = Today.ToString
        r("ModifiedBy") = clsCentreDetails.KMLoginFullName
        ds.Tables("AccountTransactions").Rows.Add(r)
    End Sub

    ''' <summary>
    ''' Saves only after validation passes, and closes only if SaveToDb flagged no failure, so the
    ''' user keeps their edits after an error.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If CheckData() Then
            SaveToDb()
            If Not mSaveFailed Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the pending rows, then syncs the booking rows, then recalculates fee relief and
    ''' summaries; an exception at any step stops the later steps, sets mSaveFailed and shows the
    ''' error.
    ''' </summary>
    Private Sub SaveToDb()
        mSaveFailed = False
        Try
            Dim cn As IDbConnection = Vars.gblDBConnector.GetDbConnection()
            ' Each added or modified row gets full date-times in t.SignedTimeIn and
            ' t.SignedTimeOut, built from its TransDate day plus the HH:mm text, e.g. that day at
            ' 08:30; an empty or unparseable time gives DBNull.
            For Each r As DataRow In ds.Tables("AccountTransactions").Rows
                If r.RowState = DataRowState.Modified OrElse r.RowState = DataRowState.Added Then
                    r("t.SignedTimeIn") = DateTimeUtils.ParseFormattedDateOrDefault($"{r("TransDate"):dd/MM/yyyy} {r("SignedTimeIn")}", DBNull.Value, "dd/MM/yyyy HH:mm")
                    r("t.SignedTimeOut") = DateTimeUtils.ParseFormattedDateOrDefault($"{r("TransDate"):dd/MM/yyyy} {r("SignedTimeOut")}", DBNull.Value, "dd/MM/yyyy HH:mm")
                End If
            Next

            ' The adapter covers the AccountTransactions table and applies the DataSet's inserts,
            ' updates and deletes by RowState; rows CheckData accepted are Unchanged and are not
            ' written here.
            Dim da As IDbDataAdapter = Vars.gblDBConnector.BuildDataAdapter(cn, "select * from AccountTransactions", "AccountTransactions")
            da.Update(ds)
            cn.Close()


            ' Marks every row unchanged so the form's rows no longer read as pending after the
            ' save.
            ds.AcceptChanges()
            'Now Set WeeklyBookings for Kindymanager
            Dim sql As String =
                    $"Select Id, AccountTransactionsGuid, TransDate, FeeGenerated, EntryType
,EntryGuid, SignedTimeIn, SignedTimeOut, KFundingScheme, ChildGuid, FamilyGuid
,TypeOfCare, ModifiedOn, ModifiedBy, Amount, SessionHours, SessionTimeIn, SessionTimeOut
,SessionType, SessionName, Absent, ExcursionGuid, ExcursionCost
,PreSchool, PreSchoolHours, PreSchoolIndicator, KioskLock, ThirdPartyGuid, ThirdPartyAmount
,AbsenceReason, AbsenceDocumentHeld, LatestAttendanceUploadToGovDate, LatestPaymentReceivedFromGovDate
,ISHours, AdditionalFeeGuid, AdditionalFeeAmount
                                            From AccountTransactions
                                            Where ChildGuid = '{ChildGUID}' 
                                                And YearWeek = '{strYearWeek}'
                                                And EntryType = 2
                                                Order By TransDate, FeeGenerated "

            Using cnb As New OleDb.OleDbConnection(modPublicVars.gblConnectionString)
                Using cmdBookings As New OleDb.OleDbDataAdapter(sql, cnb)
                    Using cb As New OleDb.OleDbCommandBuilder(cmdBookings)
                        ' OverwriteChanges makes the built update and delete commands match on the
                        ' key alone, so rows changed since the fill are still overwritten.
                        cb.ConflictOption = ConflictOption.OverwriteChanges

                        Using bookings As New DataSet()
                            cmdBookings.Fill(bookings, "WeeklyBookings")
                            Using dt As DataTable = bookings.Tables("WeeklyBookings")
                                dt.PrimaryKey = {dt.Columns("ID")}
                                Dim accountTransactionsGuid As String

                                Dim lastDate As DateTime = Nothing
                                Dim lastEntryGuid As String = ""

                                Dim row As Integer = 0
                                ' An index loop is used because Delete only marks a fetched row as
                                ' Deleted and leaves it in Rows until Update, so the count does
                                ' not shrink.
                                While row < dt.Rows.Count
                                    Dim weeklyBookingsRow As DataRow = dt.Rows(row)
                                    If weeklyBookingsRow.RowState <> DataRowState.Deleted Then
                                        ' Because rows are sorted by date, a row with the same
                                        ' TransDate and EntryGuid as the last kept row is a repeat
                                        ' and is deleted; lastDate and lastEntryGuid track only
                                        ' kept rows.
                                        If DateCheck(weeklyBookingsRow("TransDate")) = lastDate And weeklyBookingsRow("EntryGuid") = lastEntryGuid Then
                                            'if MYOB import app and double entering in KM then delete both entries because KM will calc
                                            'problem with this approach is legit double bookings on MYOB but thats OK because we only process AM / PM once
                                            'i.e. you cant have 2 FDC, 2 OSHC etc in the same am or pm
                                            weeklyBookingsRow.Delete()
                                        Else
                                            lastDate = DateCheck(weeklyBookingsRow("TransDate"))
                                            lastEntryGuid = String.Format("{0}", weeklyBookingsRow("EntryGuid"))

                                            accountTransactionsGuid = weeklyBookingsRow("AccountTransactionsGUID").ToString
                                            ' Copies FeeGenerated from the form row with the same
                                            ' GUID. This writes the False flag from Remove Fee and
                                            ' Delete All, which CheckData left out of the first
                                            ' Update. Booking rows with no form match keep their
                                            ' value.
                                            Dim dataRowAccount As DataRow = ds.Tables("AccountTransactions").Select("AccountTransactionsGUID = '" & accountTransactionsGuid & "'").FirstOrDefault
                                            If dataRowAccount IsNot Nothing Then
                                                If dataRowAccount("AccountTransactionsGUID").ToString = accountTransactionsGuid Then
                                                    weeklyBookingsRow("FeeGenerated") = dataRowAccount("FeeGenerated").ToString
                                                End If
                                            End If
                                        End If
                                    End If

                                    row += 1
                                End While

                            End Using

                            'Update the bookings table with the children that have accounts
                            cmdBookings.Update(bookings, "WeeklyBookings")

                        End Using         'End Data set

                    End Using

                End Using

            End Using

            ' Fee relief is recalculated from this week, and after the child's repeated summaries
            ' are removed, the account is summarised again for each year-week the calculation
            ' returns.
            Dim ccsCalculationResult = clsCCSCalculator.CalculateFeeRelief(ChildGUID.ToString, strYearWeek)
            Dim feeCalculator As New AccountFeeGenerator
            feeCalculator.DeleteDublicatedAccountSummary(ChildGUID.ToString)
            For Each row As FeeReliefCalculationResult In ccsCalculationResult
                feeCalculator.SummariseAccount(ChildGUID.ToString(), FamilyGUID.ToString, row.YearWeek)
            Next

        Catch ex As Exception
            mSaveFailed = True
            ShowErrorMessage(Me, ex, "Unsuccessful")
        End Try

    End Sub

    ''' <summary>
    ''' Walks the non-deleted rows, refusing the first row with a third-party or additional-fee
    ''' mismatch or a missing date, and fills GUIDs, centre and descriptions. Returns False at the
    ''' first bad row, so earlier rows keep the changes made here.
    ''' </summary>
    Private Function CheckData() As Boolean
        Dim toInsert As Boolean

        For iRow As Integer = 0 To ds.Tables("AccountTransactions").Rows.Count - 1
            toInsert = False
            Dim r As DataRow = ds.Tables("AccountTransactions").Rows(iRow)

            If r.RowState = DataRowState.Deleted Then
                Continue For
            End If

            ' if absence reason specified mark them as absent
            If Not String.IsNullOrEmpty(r("AbsenceReason").ToString().Trim()) Then
                r("Absent") = True
            End If

            ' Third Party Check
            Dim ThirdPartyGuid As Guid,
                ThirdPartyAmount As Decimal = DecCheck(r("ThirdPartyAmount").ToString)
            Guid.TryParse(r("ThirdPartyGuid").ToString, ThirdPartyGuid)
            If ThirdPartyGuid = Guid.Empty AndAlso ThirdPartyAmount > 0 Then
                MsgBox("Third Party not selected for amount entered")
                Return False
            ElseIf ThirdPartyGuid <> Guid.Empty AndAlso ThirdPartyAmount = 0 Then
                MsgBox("Third Party Amount required")
                Return False
            End If

            ' Same pairing rule for the additional fee, e.g. a fee with amount 0 is refused, and
            ' so is an amount of 12 with no fee.
            Dim additionalFeeAmount As Decimal = DecCheck(r("AdditionalFeeAmount"))
            Dim additionalFeeGuid As Guid
            Guid.TryParse(String.Format("{0}", r("AdditionalFeeGuid")), additionalFeeGuid)
            If additionalFeeGuid = Guid.Empty AndAlso additionalFeeAmount > 0 Then
                MsgBox("Additional Fee not selected for amount entered")
                Return False
            ElseIf additionalFeeGuid <> Guid.Empty AndAlso additionalFeeAmount = 0 Then
                MsgBox("Additional Fee Amount required")
                Return False
            End If

            ' New rows get their own GUID here, which SaveToDb later uses to match booking rows
            ' back to these rows; the family and child GUIDs are overwritten on every row.
            If String.IsNullOrEmpty(String.Format("{0}", r("AccountTransactionsGUID"))) Then r("AccountTransactionsGUID") = Guid.NewGuid
            r("FamilyGUID") = FamilyGUID
            r("ChildGUID") = ChildGUID

            If Not String.IsNullOrEmpty(String.Format("{0}", r("EntryGuid"))) AndAlso String.IsNullOrEmpty(String.Format("{0}", r("EntryGuid"))) Then
                Dim sessionGuid As String = String.Format("{0}", r("EntryGuid"))
                Dim sessionRow = ds.Tables("Sessions").Rows.Find(sessionGuid)
                If sessionRow IsNot Nothing Then
                    r("EntryGuid") = sessionRow("SessionsGuid")
                End If
            End If

            r("CentreGUID") = clsCentreDetails.CentreGUID
            ' The first three branches call AcceptChanges, marking the row Unchanged so the first
            ' Update in SaveToDb does not write it; a FeeGenerated False row reaches the database
            ' only through the booking pass.
            If IsDBNull(r("TransDate")) AndAlso r("EmptyAdded") Then
                'don't worry if this row is totally empty with no guid
                'user cound have cancelled inserting a row
                r.AcceptChanges()
                GoTo ContinueIRow
            ElseIf r("EmptyAdded") AndAlso IsDBNull(r("EntryGuid")) Then
                'Just an empty row whose fee has been generated (default in SQL table = true)

                r.AcceptChanges()
                GoTo ContinueIRow
            ElseIf r("FeeGenerated") = False Then
                'just fees not needed to regenerate for this day 
                r.AcceptChanges()
                GoTo ContinueIRow
            ElseIf Not r("EmptyAdded") OrElse
                    r("EmptyAdded") AndAlso Not IsDBNull(r("EntryGuid")) Then
                'If the entry was created manually then set the comments to reflect this
                'BUT not if for some reason an "empty record" has been saved with an entryguid
                If IsDBNull(r("TransDate")) Then
                    MsgBox("Invalid Date", vbOKOnly)
                    Return False
                End If

                Dim dt1 As Date = CDate(r("TransDate"))
                If r.RowState = DataRowState.Added Then
                    'If ID Is Nothing then the record is new
                    r("Comments") = "Manual Entry"
                End If
                'r.Bookings.Count() might be 0 but there could be a keyed-in entry guid
                If DBNullCheck(r("EntryGuid")) > "" Then
                    ' EntryGuid must name an existing session here, since the first result row is
                    ' read directly for Description and SessionName.
                    Dim dt As New DataTable
                    Using cnSession As New OleDb.OleDbConnection(modPublicVars.gblConnectionString)
                        Using cmdSession As New OleDb.OleDbCommand("Select Classifications.Code & ' - ' & Sessions.Name as TransDesc, Sessions.Name as SessionName " &
                                                                      "From Sessions INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid " &
                                                                      "WHERE Sessions.SessionsGuid = ?", cnSession)
                            ' OleDb binds the ? placeholder by position, so the parameter's name
                            ' plays no part.
                            cmdSession.Parameters.AddWithValue("@SessionsGuid", String.Format("{0}", r("EntryGuid")))
                            Using daSession As New OleDb.OleDbDataAdapter(cmdSession)
                                daSession.Fill(dt)
                            End Using
                        End Using
                    End Using
                    r("Description") = dt.Rows(0)("TransDesc")
                    r("SessionName") = dt.Rows(0)("SessionName")

                End If

                If Not r("Session").ToString.Contains("ISS") AndAlso
                        r("Session").ToString.Contains("FSF") Then
                End If

                If toInsert Then
                    Dim transDate As DateTime = DateCheck(r("TransDate"))

                    Dim enrolmentGuid As Guid
                    Guid.TryParse(DBNullCheck(r("EnrolmentGuid")), enrolmentGuid)

                    Dim enrolmentId As String = GetData("EnrolmentID", "CCSEnrolments", "EnrolmentGuid = '" & enrolmentGuid.ToString() & "'")

                    IsCaseID = clsAccountGenerator.GetISSCaseID(enrolmentId, transDate, mTypeOfCare)
                    If IsCaseID = "" Then
                        MsgBox("No Case ID was found for " & dt1 & " for this Type of care. " & ControlChars.CrLf &
                               "Check Start / End Dates for your ISS Case IDs", MsgBoxStyle.Information)
                        Return False
                    Else
                        r("ISCaseID") = IsCaseID
                    End If
                End If

                ' Rows with pre-school hours above 0 and no indicator default to Inhouse.
                If Not IsDBNull(r("PreSchoolHours")) Then
                    If CDec(r("PreSchoolHours")) > 0D Then
                        If IsDBNull(r("PreschoolIndicator")) OrElse DBNullCheck(r("PreschoolIndicator")) = "" Then
                            r("PreschoolIndicator") = "Inhouse"
                        End If
                    End If
                End If

                r("FamilyGuid") = FamilyGUID.ToString
                r("TypeOfCare") = mTypeOfCare

            End If
' The label sits just before Next, so each GoTo moves on to the next row.
ContinueIRow:
        Next
        Return True
    End Function
    ''' <summary>
    ''' Closes without saving; edits held in ds are not written.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows without a GUID (never saved) and users with the Ixririo password skip every check
    ''' below.
    ''' </summary>
    Private Function RecordCanBeDeleted(gridRow As GridEXRow) As Boolean
        ' The order of checks matters: an ISS upload always blocks deletion, while bookings under
        ' another care type allow it before the CCS and fee-relief checks run.
        Dim isUploadedToIss As Boolean = gridRow.DataRow("ISHoursUploadedDate") IsNot DBNull.Value,
            isUploadedToCcs As Boolean = gridRow.DataRow("LatestAttendanceUploadToGovDate") IsNot DBNull.Value

        If Not String.IsNullOrEmpty($"{gridRow.DataRow("AccountTransactionsGuid")}") AndAlso
            Not clsCentreDetails.IsIxririoPassword Then

            If isUploadedToIss Then
                ShowErrorMessage(Me, "Attendance can not be deleted. The attendance were uploaded to ISS, cancel the claim first to delete the attendance.", "Unsuccessful")

                Return False
            End If
            ' Any EntryType 2 row for this child and week under a different care type allows
            ' deletion at once.
            If DecCheck(Vars.gblDBConnector.GetSQLValue($"Select Count(*) From AccountTransactions Where EntryType = 2 And ChildGuid = '{ChildGUID}' And Yearweek = '{strYearWeek}' And TypeOfCare <> {CInt(mTypeOfCare)} ")) <> 0D Then
                Return True
            End If

            ' Fee relief payments count as present when this week's EntryType 4 rows with a
            ' GeneralReference sum to non-zero.
            Dim feeForReliefPayments As Boolean = DecCheck(Vars.gblDBConnector.GetSQLValue($"Select Sum(Amount) From AccountTransactions Where EntryType = 4 And ChildGuid = '{ChildGUID}' And Yearweek = '{strYearWeek}' And GeneralReference Is not null")) <> 0D

            ' Select skips rows already deleted, so a CCS-uploaded row is blocked only when it is
            ' the last uploaded one; with two uploaded rows the first can be deleted, then the
            ' second cannot.
            If isUploadedToCcs AndAlso ds.Tables("AccountTransactions").Select("LatestAttendanceUploadToGovDate Is Not Null").Count = 1 Then
                ShowErrorMessage(Me, "The attendance is the latest attendance uploaded to CCS. If you need to delete all the attendances, withdrawn the Session Report and wait the payment be processed before delete all attendances.", "Unsuccessful")
                Return False
            End If

            ' Likewise, with fee relief payments the last row that has a GUID cannot be deleted.
            If feeForReliefPayments AndAlso ds.Tables("AccountTransactions").Select("AccountTransactionsGuid Is Not Null").Count = 1 Then
                ShowErrorMessage(Me, "There are Fee Relief payments made, wait until Government withdrawn the payments to delete all records.", "Unsuccessful")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Deletes from the bound table only; the delete reaches the database when OK runs SaveToDb.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim row As GridEXRow = grdTransactions.GetRow
        If row IsNot Nothing AndAlso row.RowType = RowType.Record AndAlso RecordCanBeDeleted(row) Then
            row.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Does not delete rows: it sets FeeGenerated False on the grid rows, then validates, saves and
    ''' closes, so the grid filter hides them and the booking pass writes the flag.
    ''' </summary>
    Private Sub btnDeleteAll_Click(sender As Object, e As EventArgs) Handles btnDeleteAll.Click
        For Each row As GridEXRow In grdTransactions.GetRows
            ' Skips rows that do not wrap a DataRowView, since the underlying DataRow is needed.
            If row Is Nothing OrElse row.DataRow Is Nothing OrElse Not TypeOf row.DataRow Is DataRowView Then Continue For
            Dim transRow As DataRow = DirectCast(row.DataRow, DataRowView).Row

            ' These two skips match the empty-row branches in CheckData, so those rows keep their
            ' flag.
            If IsDBNull(transRow("TransDate")) AndAlso transRow("EmptyAdded") Then
                Continue For
            End If

            If transRow("EmptyAdded") AndAlso IsDBNull(transRow("EntryGuid")) Then
                Continue For
            End If

            transRow("FeeGenerated") = False
        Next

        If CheckData() Then
            SaveToDb()
            If Not mSaveFailed Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Remove Fee needs a row uploaded to neither CCS nor ISS; Delete is disabled only by an ISS
    ''' upload, with the CCS rules left to RecordCanBeDeleted.
    ''' </summary>
    Private Sub grdTransactions_SelectionChanged(sender As Object, e As EventArgs) Handles grdTransactions.SelectionChanged
        Dim row As GridEXRow = grdTransactions.GetRow
        If row IsNot Nothing AndAlso row.RowType = RowType.Record Then
            Dim isUploadedToCcs As Boolean = row.DataRow("LatestAttendanceUploadToGovDate") IsNot DBNull.Value,
                isUploadedToIss As Boolean = row.DataRow("ISHoursUploadedDate") IsNot DBNull.Value

            btnRemoveFee.Enabled = Not isUploadedToCcs AndAlso Not isUploadedToIss
            btnDelete.Enabled = Not isUploadedToIss
        End If
    End Sub

    ''' <summary>
    ''' Acts only on rows that already have a GUID; unsaved rows are ignored without a message.
    ''' Refetch lets the grid filter hide the row once FeeGenerated is False.
    ''' </summary>
    Private Sub btnRemoveFee_Click(sender As Object, e As EventArgs) Handles btnRemoveFee.Click
        Dim row As GridEXRow = grdTransactions.GetRow
        If row IsNot Nothing AndAlso row.RowType = RowType.Record Then
            Dim isUploadedToCcs As Boolean = row.DataRow("LatestAttendanceUploadToGovDate") IsNot DBNull.Value,
                isUploadedToIss As Boolean = row.DataRow("ISHoursUploadedDate") IsNot DBNull.Value

            If Not String.IsNullOrEmpty($"{row.DataRow("AccountTransactionsGuid")}") Then
                If Not isUploadedToCcs AndAlso Not isUploadedToIss Then
                    row.DataRow("FeeGenerated") = False
                    grdTransactions.Refetch()
                Else
                    ShowErrorMessage(Me, "Fee can not be removed. The attendance were uploaded to CCS and/or ISS.", "Unsuccessful")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blocks editing the signed times on absent rows, so CellEdited has no hours to recompute for
    ''' them.
    ''' </summary>
    Private Sub grdTransactions_EditingCell(sender As Object, e As EditingCellEventArgs) Handles grdTransactions.EditingCell
        If e.Column.Key = "SignedTimeIn" OrElse
            e.Column.Key = "SignedTimeOut" Then
            If BoolCheck(grdTransactions.GetValue("Absent")) Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the status checklist: CCS upload comes from the loaded rows, CCS payments from this
    ''' week's EntryType 4 rows in the database, and ISS upload only when inclusion support is on
    ''' and some row has ISHours above 0.
    ''' </summary>
    Private Sub RefreshAccountReport()

        chkAccountReport.Items.Clear()
        With ds.Tables("AccountTransactions")

            Dim hasAttendanceUploadedToCcs As Boolean = .Select("LatestAttendanceUploadToGovDate Is Not Null").Count > 0,
                hasPaymentReceivedFromCcs As Boolean = DecCheck(Vars.gblDBConnector.GetSQLValue($"Select Count(*) From AccountTransactions Where EntryType = 4 And ChildGuid = '{ChildGUID}' And YearWeek = '{strYearWeek}' And LatestPaymentReceivedFromGovDate Is not null")) > 0

            chkAccountReport.Items.Add("CCS Attendances Uploaded", hasAttendanceUploadedToCcs)
            chkAccountReport.Items.Add("CCS Payments Received", hasPaymentReceivedFromCcs)

            If clsCentreDetails.EnableInclusionSupport AndAlso .Select("ISHours > 0").Count > 0 Then
                Dim hasAttendanceUploadedToIss As Boolean = .Select("ISHoursUploadedDate is not null").Count > 0
                chkAccountReport.Items.Add("ISS Hours Uploaded", hasAttendanceUploadedToIss)
            End If
        End With

        ' The two CCS items are always added, so the list is always visible.
        chkAccountReport.Visible = chkAccountReport.Items.Count > 0
    End Sub

End Class
