' Maintenance and repair routines for the database, run from this form's buttons and helpers. They
' cover creating two payment tables, shuffling child surnames for demo data, counting rows with
' empty GUIDs, relinking enrolments to children by a composite key, backfilling list GUIDs, and
' deleting and resummarising payment rows. Most database work goes through the shared
' gblDBConnector, while the button handlers open their own OleDb connections from
' gblConnectionString. CheckEnrolments, CheckListsTables and DeleteCCSPayments update their labels
' and progress bars only through uiDispatcher.Invoke. UI refreshes elsewhere rely on
' Application.DoEvents between blocking queries.
Imports System.Data.OleDb
Imports EVNEFEN.modPublicVars
Imports Janus.Windows.GridEX
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports MTGCComboBox
Imports Newtonsoft.Json
Imports Serilog.Core
Imports System.Data.SqlClient
Imports EVNEFEN.modRecordLocking
Imports KindyManager.Services.ServiceConnectionCreator
Imports System.Net.Http
Imports System.Net.Http.Formatting
Imports System.Runtime.Serialization.Json
Imports KindyManager.Services
Imports KM6.Models
Imports System.Net.NetworkInformation
Imports System.Security.Permissions
Imports Jil
Imports System.Data.Common
Imports System.Windows.Threading
Imports Ascii85

Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    ' ID will begin from 0203
    Private Const START_WEEK_CHECK_TRANSACTIONS As String = "0203"

    ''' <summary>
    ''' Builds the EziPaymentTemp table one column at a time. Its column names, types and sizes are
    ''' the same as in CreateEziDebitTable, and only the table name differs, so a column change made
    ''' here usually needs to be made there too.
    ''' </summary>
    Private Sub CreateTempEziDebitTable()

        gblDBConnector.CreateTable("EziPaymentTemp")

        ' A size of 36 fits a GUID written in its standard hyphenated text form (32 hex digits
        ' plus 4 hyphens).
        gblDBConnector.AddField("EziPaymentGUID", "EziPaymentTemp", ColType.Text, False, 36, False, False, False)
        gblDBConnector.AddField("EziPaymentReference", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziYourSystemReference", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziYourGeneralReference", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("UserName", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziUploadDate", "EziPaymentTemp", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("EziPaymentAmount", "EziPaymentTemp", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziStatus", "EziPaymentTemp", ColType.Text, False, 10, False, False, False)
        gblDBConnector.AddField("EziStatusDescription", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziKMStatus", "EziPaymentTemp", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("FamilyReference", "EziPaymentTemp", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("FamilyID", "EziPaymentTemp", ColType.Long, False, 0, False, False, False)
        gblDBConnector.AddField("ChildID", "EziPaymentTemp", ColType.Long, False, 0, False, False, False)

        gblDBConnector.AddField("EziDebitDate", "EziPaymentTemp", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("EziPaymentID", "EziPaymentTemp", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("EziPaymentMethod", "EziPaymentTemp", ColType.Text, False, 5, False, False, False)
        gblDBConnector.AddField("EziPaymentSource", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziCustomerAmount", "EziPaymentTemp", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziScheduledAmount", "EziPaymentTemp", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziSetupFee", "EziPaymentTemp", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziTranFeeClient", "EziPaymentTemp", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziTranFeeCust", "EziPaymentTemp", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziSettlementDate", "EziPaymentTemp", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("EziInvoiceID", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziPaymentStatus", "EziPaymentTemp", ColType.Text, False, 2, False, False, False)
        gblDBConnector.AddField("EziBankReturnCode", "EziPaymentTemp", ColType.Long, False, 0, False, False, False)
        gblDBConnector.AddField("EziBankFailedReason", "EziPaymentTemp", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("TransactionID", "EziPaymentTemp", ColType.Long, False, 0, False, False, False)
        gblDBConnector.AddField("EziCustomerName", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("BankReceiptID", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)

        gblDBConnector.AddField("PaymentStatusDescription", "EziPaymentTemp", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("EzidebitCustomerID", "EziPaymentTemp", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziCustName", "EziPaymentTemp", ColType.Text, False, 100, False, False, False)

    End Sub

    ''' <summary>
    ''' Builds the EziPayment table with exactly the same column list as CreateTempEziDebitTable.
    ''' Because both methods add columns in the same order, the two tables end up with matching
    ''' layouts.
    ''' </summary>
    Private Sub CreateEziDebitTable()

        gblDBConnector.CreateTable("EziPayment")

        gblDBConnector.AddField("EziPaymentGUID", "EziPayment", ColType.Text, False, 36, False, False, False)
        gblDBConnector.AddField("EziPaymentReference", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziYourSystemReference", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziYourGeneralReference", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("UserName", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziUploadDate", "EziPayment", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("EziPaymentAmount", "EziPayment", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziStatus", "EziPayment", ColType.Text, False, 10, False, False, False)
        gblDBConnector.AddField("EziStatusDescription", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziKMStatus", "EziPayment", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("FamilyReference", "EziPayment", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("FamilyID", "EziPayment", ColType.Long, False, 0, False, False, False)
        gblDBConnector.AddField("ChildID", "EziPayment", ColType.Long, False, 0, False, False, False)

        gblDBConnector.AddField("EziDebitDate", "EziPayment", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("EziPaymentID", "EziPayment", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("EziPaymentMethod", "EziPayment", ColType.Text, False, 5, False, False, False)
        gblDBConnector.AddField("EziPaymentSource", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziCustomerAmount", "EziPayment", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziScheduledAmount", "EziPayment", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziSetupFee", "EziPayment", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziTranFeeClient", "EziPayment", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziTranFeeCust", "EziPayment", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EziSettlementDate", "EziPayment", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("EziInvoiceID", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziPaymentStatus", "EziPayment", ColType.Text, False, 2, False, False, False)
        gblDBConnector.AddField("EziBankReturnCode", "EziPayment", ColType.Long, False, 0, False, False, False)
        gblDBConnector.AddField("EziBankFailedReason", "EziPayment", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("TransactionID", "EziPayment", ColType.Long, False, 0, False, False, False)
        gblDBConnector.AddField("EziCustomerName", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("BankReceiptID", "EziPayment", ColType.Text, False, 50, False, False, False)

        gblDBConnector.AddField("PaymentStatusDescription", "EziPayment", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("EzidebitCustomerID", "EziPayment", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EziCustName", "EziPayment", ColType.Text, False, 100, False, False, False)

    End Sub

    ''' <summary>
    ''' Rewrites child surnames by shifting each row's surname down to the next row in the order the
    ''' Children query returns them, so that names no longer match the real children.
    ''' </summary>
    Private Sub butCreateDemoData_Click(sender As System.Object, e As System.EventArgs) Handles butCreateDemoData.Click


        Using gblODBCon As New OleDb.OleDbConnection(gblConnectionString)
            Using gblDS As New DataSet
                Using AdAapterTransactions As New OleDb.OleDbDataAdapter("Select Surname, Firstname, DOB From Children", gblODBCon)
                    Using bat As New OleDb.OleDbCommandBuilder(AdAapterTransactions)
                        ' Only Surname, Firstname and DOB are loaded, and the command builder
                        ' derives the UPDATE statement from this SELECT when Update is called.
                        AdAapterTransactions.Fill(gblDS, "tblChildren")

                        Dim blnFirstTransact As Boolean = True
                        Dim PreviousSurname As String = ""
                        Dim PreviousDOB As Date = Nothing

                        'set sur name
                        For Each rowChildren As DataRow In gblDS.Tables("tblChildren").Rows

                            ' The original surname is captured before the row is overwritten, so
                            ' the next row receives this row's real surname rather than the one
                            ' just assigned.
                            Dim Surname As String = rowChildren("Surname")

                            ' The first row keeps its own surname. For example, surnames A, B, C
                            ' become A, A, B: the second row takes A, the third takes B, and C is
                            ' no longer used.
                            If blnFirstTransact = False Then

                                rowChildren.BeginEdit()
                                rowChildren("Surname") = PreviousSurname
                                rowChildren.EndEdit()
                            End If

                            blnFirstTransact = False
                            PreviousSurname = Surname


                        Next

                        ' Pushes only the edited rows back to the Children table through the
                        ' commands generated by the builder.
                        AdAapterTransactions.Update(gblDS.Tables("tblChildren"))
                    End Using
                End Using
            End Using
        End Using


    End Sub

    ' Counts, for each main table, the rows with a missing or mismatched GUID, and shows each
    ' count in red, or in green when it is 0.
    Private Sub btnStartIdCheck_Click(sender As Object, e As EventArgs) Handles btnStartIdCheck.Click
        ' The colours are picked once so every label uses the same red for a non-zero count and
        ' green for zero.
        Dim errColor = Color.Red
        Dim successColor = Color.Green

        ' The button is disabled because the DoEvents calls below pump messages, and a second
        ' click could otherwise start an overlapping check. The Finally block turns it back on.
        btnStartIdCheck.Enabled = False

        lblChildrenCheck.Text = "Checking..."
        lblChildrenCheck.ForeColor = Color.Black

        lblFamiliesCheck.Text = "Checking..."
        lblFamiliesCheck.ForeColor = Color.Black

        lblSessionsCheck.Text = "Checking..."
        lblSessionsCheck.ForeColor = Color.Black

        lblClassificationsCheck.Text = "Checking..."
        lblClassificationsCheck.ForeColor = Color.Black

        lblTransactionsCheck.Text = "Checking..."
        lblTransactionsCheck.ForeColor = Color.Black

        ' Lets the "Checking..." text paint before the first blocking query runs on the UI thread.
        Application.DoEvents()

        Try
            Using gblODBCon As New OleDbConnection(gblConnectionString)
                Using cmd As OleDbCommand = gblODBCon.CreateCommand

                    gblODBCon.Open()

                    ' Classifications
                    cmd.CommandText = "Select count(*) From Classifications
                                            where IIf(ClassificationsGuid is null, 0, len(ClassificationsGuid)) = 0 or
                                            IIf(CentreGuid is null, 0, len(CentreGuid)) = 0"

                    ' Each IIf turns a null GUID into length 0, so null and empty-string GUIDs are
                    ' counted alike. A row with ClassificationsGuid null or '' counts, and so does
                    ' a row whose CentreGuid alone is empty.
                    Dim classifications = CInt(cmd.ExecuteScalar)

                    ' The integer count is converted to text implicitly for the label.
                    lblClassificationsCheck.Text = classifications

                    If classifications > 0 Then lblClassificationsCheck.ForeColor = errColor Else lblClassificationsCheck.ForeColor = successColor
                    Application.DoEvents()

                    ' Sessions
                    cmd.CommandText = "select count(*) from Sessions
                                            where IIf(SessionsGuid is null, 0, len(SessionsGuid)) = 0 or
                                            IIf(CentreGuid is null, 0, len(CentreGuid)) = 0"
                    ' Same null-or-empty rule as for classifications, applied to SessionsGuid and
                    ' CentreGuid.
                    Dim sessions = CInt(cmd.ExecuteScalar)

                    lblSessionsCheck.Text = sessions

                    If sessions > 0 Then lblSessionsCheck.ForeColor = errColor Else lblSessionsCheck.ForeColor = successColor
                    Application.DoEvents()


                    ' Children
                    cmd.CommandText = "select count(*) from Children
                                            where IIf(ChildrenGuid is null, 0, len(ChildrenGuid)) = 0 or
                                            IIf(CentreGuid is null, 0, len(CentreGuid)) = 0 or
                                            IIf(FamilyGuid is null, 0, len(FamilyGuid)) = 0"
                    ' A child counts if any one of its own, centre or family GUID is null or
                    ' empty.
                    Dim children = CInt(cmd.ExecuteScalar)

                    lblChildrenCheck.Text = children

                    If children > 0 Then lblChildrenCheck.ForeColor = errColor Else lblChildrenCheck.ForeColor = successColor
                    Application.DoEvents()

                    '  Families
                    cmd.CommandText = "Select count(*) from families
                                            where IIf(FamilyGuid Is null, 0, Len(FamilyGuid)) = 0 Or
                                            IIf(CentreGuid Is null, 0, Len(CentreGuid)) = 0"

                    ' Families are checked on FamilyGuid and CentreGuid only.
                    Dim families = CInt(cmd.ExecuteScalar)

                    lblFamiliesCheck.Text = families

                    If families > 0 Then lblFamiliesCheck.ForeColor = errColor Else lblFamiliesCheck.ForeColor = successColor
                    Application.DoEvents()

                    '  Transactions
                    cmd.CommandText =
                        $"select sum(x.total)
                                            from (select count(*) as total from transactions 
                                            where entrytype = 2 and yearweek >= '{START_WEEK_CHECK_TRANSACTIONS}'
                                            and (
                                                IIf(ChildGuid is null, 0, len(ChildGuid)) = 0 or
                                                IIf(FamilyGuid is null, 0, len(FamilyGuid)) = 0 or
                                                IIf(CentreGuid is null, 0, len(CentreGuid)) = 0 or
                                                IIf(EntryGuid is null, 0, len(EntryGuid)) = 0 or
                                                IIf(TransactionsGuid is null, 0, len(TransactionsGuid)) = 0)
                                            UNION ALL
                                            select COUNT(*) as total
                                            from transactions t inner join sessions s on t.entryid = s.id
                                            where t.entryguid <> s.sessionsguid and t.yearweek >= '{START_WEEK_CHECK_TRANSACTIONS}') as x"

                    ' The scalar is the sum of two counts. The first is entry-type 2 rows from the
                    ' start week onward with any of five GUIDs empty. The second is rows from the
                    ' start week onward whose EntryGuid differs from the GUID of the session that
                    ' matches their EntryID. YearWeek is compared as text, so '0150' falls before
                    ' '0203' and is excluded.
                    Dim Transactions = CInt(cmd.ExecuteScalar)

                    lblTransactionsCheck.Text = Transactions
                    ' Shows the start week used by both parts of the transactions query, so a
                    ' count of 0 is read as covering only that range.
                    lblTransactionCheckStartWeek.Text = $"Begin YW: {START_WEEK_CHECK_TRANSACTIONS}"

                    If Transactions > 0 Then lblTransactionsCheck.ForeColor = errColor Else lblTransactionsCheck.ForeColor = successColor
                    Application.DoEvents()

                End Using
            End Using
        Catch ex As Exception
            ' Any failure stops the remaining checks, so labels that were not yet reached keep
            ' showing "Checking..." in black.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            btnStartIdCheck.Enabled = True
        End Try

        Application.DoEvents()


    End Sub

    ''' <summary>
    ''' Relinks enrolments to children by matching a composite key rather than the stored ChildGuid,
    ''' and reports keys that match more than one child.
    ''' </summary>
    Private Sub CheckEnrolments()
        uiDispatcher.Invoke(Sub() lblEnrolmentsStatus.Text = "Loading Enrolments...")
        ' The key joins child CRN, child DOB as yyyyMMdd, individual CRN and individual DOB with
        ' hyphens, for example "C1-20190305-P9-19880712". Only enrolments with a non-empty
        ' EnrolmentId are checked.
        Dim sqlEnrolmentCheck = "Select e.enrolmentGuid, e.childGuid, e.childLastName + ', ' + e.childFirstName as childName, e.childCRN + '-' + FORMAT(e.childDateOfBirth, 'yyyyMMdd') + '-' + e.individualCRN + '-' + FORMAT(e.individualDateOfBirth, 'yyyyMMdd') as UniqueId
                                From CCSEnrolments as e Where IIf(e.EnrolmentId is null, 0, len(e.EnrolmentId)) > 0"


        ' The child side builds the same four-part key from the child's CRN and DOB and the
        ' family's CRN and GuardiansDOB. It includes only rows where both child and family are
        ' visible, so hidden records never take part in a match.
        Dim sqlChildCheck =
                        "Select c.ChildrenGuid, c.FamilyGuid, c.CRN + '-' + FORMAT(c.DOB, 'yyyyMMdd') + '-' + f.CRN + '-' + FORMAT(f.GuardiansDOB, 'yyyyMMdd') as UniqueId
	                            From Children as c 
	                            Inner Join Families as f On c.FamilyGuid = f.FamilyGuid
                            Where c.Visible = True and f.Visible = True"

        Dim enrolmentTable = gblDBConnector.GetDataTable(sqlEnrolmentCheck)
        Dim childTable = gblDBConnector.GetDataTable(sqlChildCheck)

        ' One progress step is added per enrolment row, including rows that match nothing.
        uiDispatcher.Invoke(Sub() pgbEnrolments.Maximum = enrolmentTable.Rows.Count)

        Dim errList As New List(Of String)

        For Each row In enrolmentTable.Rows

            Dim enrolGuid = $"{row("enrolmentGuid")}"
            Dim childGuid = $"{row("childGuid")}"
            Dim uniqueId = $"{row("UniqueId")}"
            Dim childName = $"{row("ChildName")}"

            ' Single quotes are doubled so a key containing an apostrophe stays a valid
            ' DataTable.Select filter literal.
            Dim results = childTable.Select($"UniqueId = '{uniqueId.Replace("'", "''")}'")

            ' More than one child with the same key is reported and left unlinked. No match at all
            ' leaves the enrolment untouched and reports nothing.
            If results.Count > 1 Then

                Dim err = $"[Duplicated Child] - {childName}"
                errList.Add(err)
                uiDispatcher.Invoke(Sub() dgvDuplicated.Rows.Add(err))

            ElseIf results.Count = 1 Then
                Dim row2 = results(0)
                Dim linkChildGuid = $"{row2("ChildrenGuid")}"

                ' Exactly one match whose GUID differs from the enrolment's ChildGuid updates both
                ' CCSEnrolments and CCSEnrolmentSessions. This keeps the enrolment and its
                ' sessions pointing at the same child.
                If childGuid <> linkChildGuid Then

                    gblDBConnector.ExecuteNonQuery($"Update CCSEnrolments Set ChildGuid = '{ linkChildGuid.Replace("'", "''") }' Where EnrolmentGuid = '{ enrolGuid.Replace("'", "''") }'")
                    gblDBConnector.ExecuteNonQuery($"Update CCSEnrolmentSessions Set ChildGuid = '{ linkChildGuid.Replace("'", "''") }' Where EnrolmentGuid = '{ enrolGuid.Replace("'", "''") }'")

                End If
            End If

            uiDispatcher.Invoke(Sub() pgbEnrolments.Increment(1))

        Next

        ' The duplicates are shown together in one message after the loop, and also row by row in
        ' dgvDuplicated while the loop runs.
        If errList.Count > 0 Then
            MessageBox.Show(String.Join(Environment.NewLine, errList), "Duplicated child with same CRN + DOB for same individual.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


    End Sub

    Private Sub chkTransactions_CheckedChanged(sender As Object, e As EventArgs) Handles chkTransactions.CheckedChanged

        ' CheckState converts to Boolean implicitly, so Unchecked hides the start-week box and
        ' label, and both Checked and Indeterminate show them.
        txtYearWeek.Visible = chkTransactions.CheckState
        lblStartYearWeek.Visible = chkTransactions.CheckState

    End Sub

    Private Sub btnDeleteAllCCSEnrolments_Click(sender As Object, e As EventArgs) Handles btnDeleteAllCCSEnrolments.Click

        ' Nothing is deleted unless the user answers Yes.
        If Me.ShowConfirm("Are you sure? All enrolments will be erased from the face of Kindy Manager.", "Confirmation") = DialogResult.Yes Then
            Try
                ' The two deletes run as separate statements. If the second fails, the error is
                ' shown and the first table stays empty.
                gblDBConnector.ExecuteNonQuery("Delete from CCSEnrolments")
                gblDBConnector.ExecuteNonQuery("Delete From CCSEnrolmentSessions")

                MessageBox.Show($"Okey Okey, all deleted =){Environment.NewLine}Now you need to sync the enrolments again.", "I hope that you know what you've done.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch ex As Exception
                Me.ShowErrorMessage(ex, "Unsuccessful")
            End Try
        End If


    End Sub


    ''' <summary>
    ''' Gives every List row a GUID, saves it, and then copies each list's GUID onto its ListFamily
    ''' rows matched by ListID.
    ''' </summary>
    Public Sub CheckListsTables()


        uiDispatcher.Invoke(Sub() lblListStatus.Text = "Loading all lists...")
        Dim SQL = " Select * From List"
        Dim tblList As DataTable = gblDBConnector.GetDataTable(SQL)

        For Each row As DataRow In tblList.Rows

            ' A DBNull value converts to an empty string here, so both null and empty ListGuid
            ' values get a new GUID, while existing GUIDs are kept.
            If String.IsNullOrEmpty(row("ListGuid").ToString) Then
                row("ListGuid") = Guid.NewGuid
            End If
        Next

        ' The new GUIDs are saved before the loop below, so ListFamily receives the same values
        ' that are now stored in List.
        UpdateTableData(tblList, "List", Nothing)

        For Each rowLst As DataRow In tblList.Rows

            Dim ListId = rowLst("ID")

            Dim listGuid = rowLst("ListGuid").ToString

            ' Every list's GUID is written to ListFamily, including lists that already had one, so
            ' any ListFamily row that disagrees is overwritten. ListID is inserted unquoted as a
            ' number.
            gblDBConnector.ExecuteNonQuery($"Update ListFamily Set ListGuid = '{listGuid.Replace("'", "''")}'  Where ListID = {ListId}")
        Next
        MsgBox("Updated")
    End Sub

    Private Sub btnResummariseAccountSummary_Click(sender As Object, e As EventArgs) Handles btnResummariseAccountSummary.Click
        Dim Frm As New frmResummariseChildAccount

        Frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletes entry-type 4 AccountTransactions rows that have a GeneralReference and are not
    ''' estimated fee relief, either for all weeks or for one week. It then resummarises each child,
    ''' family and week group that lost rows.
    ''' </summary>
    Private Sub DeleteCCSPayments(Optional ByVal SingleWeekNo As Object = "")

        Dim accountTransactionsTable As DataTable

        uiDispatcher.Invoke(Sub() lblDeleteCCSPaymentsStatusReport.Text = "Loading Payments...")

        ' The default "" selects every week. Any other value limits the delete to that YearWeek,
        ' with single quotes doubled in the SQL literal.
        If SingleWeekNo = "" Then
            accountTransactionsTable = gblDBConnector.GetDataTable("Select * From AccountTransactions Where EntryType = 4 And (IsEstimatedFeeRelief = False And GeneralReference Is Not Null)")
        Else
            accountTransactionsTable = gblDBConnector.GetDataTable($"Select * From AccountTransactions Where YearWeek = '{SingleWeekNo.ToString().Replace("'", "''")}' and EntryType = 4 And (IsEstimatedFeeRelief = False And GeneralReference Is Not Null)")
        End If

        Dim childFamilyWeek As New List(Of String)
        Dim delCounter As Integer = 0


        ' Rows are grouped by a key of the form child@family@week, for example "c1@f1@0210". Each
        ' distinct key is recorded once, no matter how many rows it holds.
        For Each rowGroup In accountTransactionsTable.AsEnumerable.GroupBy(Function(row) $"{row("ChildGuid")}@{row("FamilyGuid")}@{row("YearWeek")}")

            childFamilyWeek.Add(rowGroup.Key)

            For Each tran As DataRow In rowGroup
                ' Delete only marks the row in the DataTable; nothing is removed from the database
                ' until UpdateTableData runs below.
                tran.Delete()

                uiDispatcher.Invoke(Sub()
                                        ' The counter goes up by one per deleted row, not per
                                        ' group.
                                        delCounter += 1
                                        lblDelTransactions.Text = $"Deleted {delCounter} weeks."
                                    End Sub)
            Next

        Next

        uiDispatcher.Invoke(Sub() lblDeleteCCSPaymentsStatusReport.Text = "Saving the changes...")
        ' The deletions are saved before any summarising starts, so SummariseAccount runs only
        ' after the rows are gone.
        UpdateTableData(accountTransactionsTable, "AccountTransactions", Nothing)

        Dim generator As New AccountFeeGenerator()
        Dim summCounter As Integer = 0

        For Each vals In childFamilyWeek

            ' The key is split on '@' into child GUID, family GUID and year-week, which assumes
            ' none of these values contains '@'. For "c1@f1@0210" the parts are c1, f1 and 0210.
            Dim childGuid = vals.Split({"@"c})(0)
            Dim famGuid = vals.Split({"@"c})(1)
            Dim yw = vals.Split({"@"c})(2)

            ' One AccountFeeGenerator is reused, and SummariseAccount is called once per distinct
            ' key that had rows deleted.
            generator.SummariseAccount(childGuid, famGuid, yw)
            uiDispatcher.Invoke(Sub()
                                    summCounter += 1
                                    lblReSummAccount.Text = $"Summarised {summCounter} weeks."
                                End Sub)
        Next

    End Sub


End Class
