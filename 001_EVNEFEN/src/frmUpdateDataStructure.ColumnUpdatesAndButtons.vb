' Schema-upgrade helpers and the update-button workflow for the frmUpdateDataStructure form. Each
' column helper first checks that its table exists, then reads one row so it can inspect the
' column's MaxLength or DataType. It issues ALTER TABLE only while the column is still below its
' target, so running it again changes nothing. Failures are appended to txtUpdateMessage and
' skipped rather than raised. The Update Now button runs the two table-update steps through
' ExecuteStep, then awaits version-gated data fixes keyed on CentreDetails.DatabaseVersion.
Imports VALLANOR.CCS.Client
Imports KindyManager.Services
Imports Serilog
Imports Serilog.Events
Imports Microsoft.Extensions.Logging
Imports CCS.CcsLib.StatusUpdates

Partial Public Class frmUpdateDataStructure
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Widens the GUID columns of the pending waiting-list tables to VarChar(50). The children
    ''' table is inspected only inside the families-table check, so it is skipped whenever
    ''' WaitingListPendingFamilies is missing. Each table has its own Try, so an error on the
    ''' families table does not stop the children table.
    ''' </summary>
    Private Sub UpdatePendingWaitingListColumns()
        If (gblDBConnector.TablesExists("WaitingListPendingFamilies")) Then
            Try
                ' Top 1 keeps the read cheap: only the column schema is needed, not the data.
                ' MaxLength and DataType come from the DataColumn objects filled by this query.
                Dim dtPendingFamilies As DataTable = gblDBConnector.GetDataTable("Select top 1 * from WaitingListPendingFamilies")
                ' Example: a column at VarChar(36) gives 36 < 50, so it is altered; once it is 50
                ' the test fails and nothing runs. A DataColumn whose MaxLength is unset reports
                ' -1, which also passes this test.
                If dtPendingFamilies.Columns("WaitingListPendingFamiliesGuid").MaxLength < 50 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table WaitingListPendingFamilies Alter Column WaitingListPendingFamiliesGuid VarChar(50)")
                End If
                If dtPendingFamilies.Columns("ParentSuburbGuid").MaxLength < 50 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table WaitingListPendingFamilies Alter Column ParentSuburbGuid VarChar(50)")
                End If
            Catch ex As Exception
                ' The exception text and a skip notice go to the on-screen log and execution
                ' continues, so one bad table does not abort the rest of the update.
                txtUpdateMessage.Text += vbCrLf & ex.Message
                txtUpdateMessage.Text += vbCrLf & "Fail to update Column ParentSuburbGuid in WaitingListPendingFamilies... skipping.."
            End Try
            If (gblDBConnector.TablesExists("WaitingListPendingChildren")) Then
                Try
                    Dim dtPendingChildren As DataTable = gblDBConnector.GetDataTable("Select top 1 * from WaitingListPendingChildren")
                    If dtPendingChildren.Columns("WaitingListPendingChildrenGuid").MaxLength < 50 Then
                        gblDBConnector.ExecuteNonQuery("Alter Table WaitingListPendingChildren Alter Column WaitingListPendingChildrenGuid VarChar(50)")
                    End If
                    If dtPendingChildren.Columns("PendingFamilyGuid").MaxLength < 50 Then
                        gblDBConnector.ExecuteNonQuery("Alter Table WaitingListPendingChildren Alter Column PendingFamilyGuid VarChar(50)")
                    End If
                    If dtPendingChildren.Columns("PriorityGuid").MaxLength < 50 Then
                        gblDBConnector.ExecuteNonQuery("Alter Table WaitingListPendingChildren Alter Column PriorityGuid VarChar(50)")
                    End If
                Catch ex As Exception
                    txtUpdateMessage.Text += vbCrLf & ex.Message
                    txtUpdateMessage.Text += vbCrLf & "Fail to update Columns ParentSuburbGuid in WaitingListPendingChildren... skipping.."
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Comments is widened to 200 only when it is currently under 50, so a column already at, say,
    ''' 100 is left at 100.
    ''' </summary>
    Private Sub UpdateAccountTransactionCommentsColumn()
        If (gblDBConnector.TablesExists("AccountTransactions")) Then
            ' Update Account Transactions Comments Column to Lenght of 200
            Try
                Dim dtAccountTransaction As DataTable = gblDBConnector.GetDataTable("Select top 1 * from AccountTransactions")
                If dtAccountTransaction.Columns("Comments").MaxLength < 50 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table AccountTransactions Alter Column Comments VarChar(200)")
                End If
                ' This check is on the type rather than the length: any ExcursionGuid column not
                ' read as String is converted to VarChar(50).
                If dtAccountTransaction.Columns("ExcursionGuid").DataType IsNot GetType(String) Then
                    gblDBConnector.ExecuteNonQuery("Alter Table AccountTransactions Alter Column ExcursionGuid VarChar(50)")
                End If
            Catch ex As Exception
                txtUpdateMessage.Text += vbCrLf & ex.Message
                txtUpdateMessage.Text += vbCrLf & "Fail to update Column Comments at AccountTransactions... skipping.."
            End Try
        End If
    End Sub

    Private Sub UpdateRefundsDescriptionColumnLength()
        If (gblDBConnector.TablesExists("Refunds")) Then
            Try
                Dim dtRefunds As DataTable = gblDBConnector.GetDataTable("Select top 1 * from Refunds")
                ' Description jumps straight to 250 characters when it is under 50; lengths from
                ' 50 to 249 are left unchanged.
                If dtRefunds.Columns("Description").MaxLength < 50 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table Refunds Alter Column Description VarChar(250)")
                End If
            Catch ex As Exception
                txtUpdateMessage.Text += vbCrLf & ex.Message
                txtUpdateMessage.Text += vbCrLf & "Fail to update Column Description at Refunds table... skipping.."
            End Try
        End If
    End Sub

    Private Sub UpdateAccountTransactionSignNameColumns()
        If (gblDBConnector.TablesExists("AccountTransactions")) Then
            Try
                Dim dtAT As DataTable = gblDBConnector.GetDataTable("Select top 1 * from AccountTransactions")
                ' This test uses <= 100 rather than < 50, so a column at exactly 100 is widened to
                ' 255, while one already at 255 is skipped. Each of the three sign-name columns is
                ' tested and altered independently.
                If dtAT.Columns("SignInIdentifyName").MaxLength <= 100 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table AccountTransactions Alter Column SignInIdentifyName VarChar(255)")
                End If
                If dtAT.Columns("SignOutIdentifyName").MaxLength <= 100 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table AccountTransactions Alter Column SignOutIdentifyName VarChar(255)")
                End If
                If dtAT.Columns("SignAbsentIdentifyName").MaxLength <= 100 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table AccountTransactions Alter Column SignAbsentIdentifyName VarChar(255)")
                End If
            Catch ex As Exception
                txtUpdateMessage.Text += vbCrLf & ex.Message
                txtUpdateMessage.Text += vbCrLf & "Fail to update Column Sign Names at AccountTransactions... skipping.."
            End Try
        End If
    End Sub

    Private Sub UpdateInclusionSupportPaymentColumns()
        If (gblDBConnector.TablesExists("ISCasePaymentType")) Then
            ' Update ISCasePaymentType Balance, Hours, and Tolerance Columns to Lenght of 20
            Try
                Dim dtAT As DataTable = gblDBConnector.GetDataTable("Select top 1 * from ISCasePaymentType")
                ' Balance, Hours and Tolerance are text columns here; a column at exactly 10
                ' qualifies and becomes VarChar(20). A failure on any one of them skips the
                ' remaining ones in this Try.
                If dtAT.Columns("Balance").MaxLength <= 10 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table ISCasePaymentType Alter Column Balance VarChar(20)")
                End If
                If dtAT.Columns("Hours").MaxLength <= 10 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table ISCasePaymentType Alter Column Hours VarChar(20)")
                End If
                If dtAT.Columns("Tolerance").MaxLength <= 10 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table ISCasePaymentType Alter Column Tolerance VarChar(20)")
                End If
            Catch ex As Exception
                txtUpdateMessage.Text += vbCrLf & ex.Message
                txtUpdateMessage.Text += vbCrLf & "Fail to update Column Balance at ISCasePaymentType... skipping.."
            End Try
        End If
    End Sub

    Private Sub UpdateEziDebitTransactionsColumnsSize()
        If (gblDBConnector.TablesExists("EziDebitTransactions")) Then
            ' Update EziDebitTransactions Columns Size
            Try
                Dim dtEDT As DataTable = gblDBConnector.GetDataTable("Select top 1 * from EziDebitTransactions")
                ' The threshold of <= 100 matters because the rebuild in
                ' RecreateEziDebitTransactions creates this column as VarChar(100). That column
                ' passes this test, so this method widens it again whenever it runs after a
                ' rebuild.
                If dtEDT.Columns("EziBankFailedReason").MaxLength <= 100 Then
                    gblDBConnector.ExecuteNonQuery("Alter Table EziDebitTransactions Alter Column EziBankFailedReason VarChar(255)")
                End If
            Catch ex As Exception
                txtUpdateMessage.Text += vbCrLf & ex.Message
                txtUpdateMessage.Text += vbCrLf & "Fail to update Column Lenghts at EziDebitTransactions... skipping.."
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Converts the EziDebitTransactions amount columns from text to Currency by copying the table
    ''' out, recreating it and copying it back. The rebuild runs only when UploadedAmount is still
    ''' read as String, so a second run does nothing. Errors are shown through ShowErrorMessage
    ''' rather than the text log. Steps that completed before an error stay in place; if the error
    ''' follows the DROP, the rows remain only in EziDebitTransactions_tmp.
    ''' </summary>
    Private Sub RecreateEziDebitTransactions()
        If (gblDBConnector.TablesExists("EziDebitTransactions")) Then
            ' Update Ezi Debit Transaction Columns from String to Currency
            Try
                Dim dtEDT As DataTable = gblDBConnector.GetDataTable("Select top 1 * from EziDebitTransactions")
                If dtEDT.Columns("UploadedAmount").DataType Is GetType(String) Then
                    gblDBConnector.ExecuteNonQuery("CREATE TABLE EziDebitTransactions_tmp (
	                        ID Long NOT NULL IDENTITY(1,1) PRIMARY KEY, 
	                        ModifiedOn DateTime, 
	                        ModifiedBy VarChar(50), 
	                        ChildGuid VarChar(50), 
	                        FamilyGuid VarChar(50), 
	                        FamilyEziReference VarChar(50), 
	                        KMStatus VarChar(50), 
	                        UploadedAmount Currency, 
	                        UploadedDate DateTime, 
	                        EziKmReference VarChar(50), 
	                        EziDebitDate DateTime, 
	                        EziSettlementDate DateTime, 
	                        EziPaymentStatus VarChar(50), 
	                        EziPaymentMethod VarChar(50), 
	                        EziPaymentId VarChar(50), 
	                        EziInvoiceId VarChar(50), 
	                        EziBankFailedReason VarChar(100), 
	                        EziBankReceiptId VarChar(50), 
	                        EziBankReturnCode VarChar(50), 
	                        EziScheduledAmount Currency, 
	                        EziPaymentAmount Currency, 
	                        KMReceiptId VarChar(50)
                        )")
                    ' Select * copies columns by position, so the temp table's column order has to
                    ' match the existing table's column order exactly.
                    gblDBConnector.ExecuteNonQuery("Insert Into EziDebitTransactions_tmp Select * From EziDebitTransactions")
                    gblDBConnector.ExecuteNonQuery("DROP TABLE EziDebitTransactions")
                    ' The table is recreated under its original name with the same definition as
                    ' the temp table, so the second positional copy lines up column for column.
                    gblDBConnector.ExecuteNonQuery("CREATE TABLE EziDebitTransactions (
	                    ID Long NOT NULL IDENTITY(1,1) PRIMARY KEY, 
	                    ModifiedOn DateTime, 
	                    ModifiedBy VarChar(50), 
	                    ChildGuid VarChar(50), 
	                    FamilyGuid VarChar(50), 
	                    FamilyEziReference VarChar(50), 
	                    KMStatus VarChar(50), 
	                    UploadedAmount Currency, 
	                    UploadedDate DateTime, 
	                    EziKmReference VarChar(50), 
	                    EziDebitDate DateTime, 
	                    EziSettlementDate DateTime, 
	                    EziPaymentStatus VarChar(50), 
	                    EziPaymentMethod VarChar(50), 
	                    EziPaymentId VarChar(50), 
	                    EziInvoiceId VarChar(50), 
	                    EziBankFailedReason VarChar(100), 
	                    EziBankReceiptId VarChar(50), 
	                    EziBankReturnCode VarChar(50), 
	                    EziScheduledAmount Currency, 
	                    EziPaymentAmount Currency, 
	                    KMReceiptId VarChar(50)
                    )")
                    gblDBConnector.ExecuteNonQuery("Insert Into EziDebitTransactions Select * From EziDebitTransactions_tmp")
                    gblDBConnector.ExecuteNonQuery("DROP TABLE EziDebitTransactions_tmp")
                End If
            Catch ex As Exception
                Me.ShowErrorMessage(ex, "Unsuccessful")
            End Try
        End If
    End Sub

    Private Sub butClose_Click(sender As System.Object, e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the centre's default mail setting from the legacy names to "MailService:Smtp".
    ''' String.Format turns a null or DBNull result into an empty string, and an empty value is
    ''' migrated as well. Any other value, including "MailService:Smtp" itself, is left alone, so a
    ''' second run changes nothing.
    ''' </summary>
    Private Sub UpdateDefaultMailType()
        Dim mailTypes As New List(Of String) From
            {
                "UseCentre",
                "UseMailJet",
                "UseSendGrid"
            }
        Dim previousMailType = String.Format("{0}", gblDBConnector.GetSQLValue("Select top 1 EmailDefaultSettings From CentreDetails"))
        If (String.IsNullOrEmpty(previousMailType) OrElse mailTypes.Contains(previousMailType)) Then
            ' The UserDefaults rows are matched on the old value before CentreDetails is
            ' overwritten. Example: "UseMailJet" rows become "MailService:Smtp". The in-memory
            ' clsCentreDetails is then updated so the running session sees the new value without a
            ' reload.
            gblDBConnector.ExecuteNonQuery(String.Format("Update UserDefaults Set UserCurrentLocation = '{0}' Where UserCurrentLocation = '{1}'", "MailService:Smtp", previousMailType))
            gblDBConnector.ExecuteNonQuery(String.Format("Update CentreDetails Set EmailDefaultSettings = '{0}'", "MailService:Smtp"))
            clsCentreDetails.EmailDefaultSettings = "MailService:Smtp"
        End If
    End Sub

    Private Sub UpdateDefaultSchoolAge()
        ' The Boolean comparison is formatted as "True" or "False" into the SQL. Every child row
        ' is set, to True only when the centre type is OSHC.
        gblDBConnector.ExecuteNonQuery(String.Format("Update Children Set IsSchoolAge = {0} ", clsCentreDetails.CentreType = TypeOfCentre.OSHC))
    End Sub

    ''' <summary>
    ''' Thresholds are compared against the stored DatabaseVersion with a strict &lt;, so a database
    ''' already at a threshold skips that task. For example, version 7.01 runs the 7.02 task and
    ''' later ones but not the mail-type migration.
    ''' </summary>
    Private Const MIGRATE_PAYMENTS_MIN_DB_VERSION As Decimal = 7D
    Private Const MIGRATE_MAIL_TYPE_DB_VERSION As Decimal = 7.01D
    Private Const IS_SCHOOLAGE_FLAG_DB_VERSION As Decimal = 7.02D
    Private Const INCLUDE_SIGNATURES_MIN_DB_VERSION As Decimal = 7.04D
    Private Const FIX_INVALID_CCS_PAYMENTS As Decimal = 7.06D
    Private Const SESSION_STILL_VISIBLE As Decimal = 7.07D
    Private Const CLASSIFICATIONS_VISIBLE As Decimal = 7.12D

    ''' <summary>
    ''' Both table-update steps finish before the version-gated tasks run, because those tasks read
    ''' and modify the upgraded tables. Afterwards the Close button is shown and Update Now is
    ''' disabled, so the sequence runs once per form instance.
    ''' </summary>
    Private Async Sub butUpdateNow_Click(sender As System.Object, e As System.EventArgs) Handles butUpdateNow.Click

        Me.ExecuteStep(AddressOf UpdateKMTables, "Update Database")
        Me.ExecuteStep(AddressOf UpdateCCSTables, "Update Database")

        Await ExecutePostDatabaseUpdateTasks()

        butClose.Visible = True
        butUpdateNow.Enabled = False

    End Sub

    Private Async Function ExecutePostDatabaseUpdateTasks() As Task
        ' The version is read after the table-update steps have run. Each later block checks it
        ' independently, so one database can receive several fixes in a single pass.
        Dim currentVersion = DecCheck(gblDBConnector.GetSQLValue("Select top 1 DatabaseVersion From CentreDetails"))
        Dim restartRequired As Boolean = False
        If currentVersion < CLASSIFICATIONS_VISIBLE Then
            gblDBConnector.ExecuteNonQuery("Update Classifications Set Visible = True")
        End If
        ' This threshold is a literal rather than one of the named constants. Databases below
        ' 6.629 get the CCS estimate switched on.
        If currentVersion < 6.629 Then
            gblDBConnector.ExecuteNonQuery("Update CentreDetails Set EstimateCCS = True")
        End If

        If currentVersion < MIGRATE_PAYMENTS_MIN_DB_VERSION Then
            '7
            txtUpdateMessage.Text += vbCrLf & "Migrating Payment Methods"
            ' Payment migration is awaited before the mail-type step, so its messages and changes
            ' complete first.
            Await MigratePayments()
            restartRequired = True
        End If
        If currentVersion < MIGRATE_MAIL_TYPE_DB_VERSION Then
            '7.01
            txtUpdateMessage.Text += vbCrLf & "Migrating Mail Types"
            UpdateDefaultMailType()
            restartRequired = True
        End If
        If currentVersion < IS_SCHOOLAGE_FLAG_DB_VERSION Then
            '7.02
            txtUpdateMessage.Text += vbCrLf & "Updating Default School Age"
            UpdateDefaultSchoolAge()
            restartRequired = False
        End If
        If currentVersion < INCLUDE_SIGNATURES_MIN_DB_VERSION Then
            '7.04
            txtUpdateMessage.Text += vbCrLf & "Setting Include Signature Default Value"
            gblDBConnector.ExecuteNonQuery("Update CentreDetails Set IncludeSignatureOnReports = True")
        End If
        If currentVersion < SESSION_STILL_VISIBLE Then
            '7.07
            txtUpdateMessage.Text += vbCrLf & "Setting Session Visible Default Value"
            gblDBConnector.ExecuteNonQuery("Update Sessions Set Visible = True")
            ' The enum value is concatenated into the SQL as its numeric form. This limits the
            ' classification update to disability-type rows, although rows below 7.12 have already
            ' been made visible by the first block.
            gblDBConnector.ExecuteNonQuery("Update Classifications Set Visible = True Where TypeID = " & ClassificationTypeEnum.Disability)
        End If
        ' This 7.06 check sits after the 7.07 check. The order does not matter because every block
        ' is guarded on its own condition.
        If currentVersion < FIX_INVALID_CCS_PAYMENTS Then
            '7.06
            Await MaintenanceRoutines.FixInvalidCCSPaymentsRecords(
            Sub(statusUpdate)
                ' Each progress message from the maintenance routine is passed through
                ' uiDispatcher.Invoke before it is appended to txtUpdateMessage.
                uiDispatcher.Invoke(Sub() txtUpdateMessage.Text += vbCrLf & statusUpdate.Message)
            End Sub)
        End If

        If restartRequired Then
            Utils.Restart()
        End If
    End Function

#Region "Migrate from Ezi codes to Kindy codes"

    ''' <summary>
    ''' Runs the payment migration on demand, with no version check, so it can be triggered outside
    ''' the Update Now sequence.
    ''' </summary>
    Private Async Sub Button1_Click(sender As Object, e As EventArgs) Handles btnMigratePayments.Click
        Await MigratePayments()
    End Sub

#End Region

End Class
