' A Windows Forms dialog that upgrades the database structure. On load it captures the UI thread's
' dispatcher, hides Close, and shows Migrate Payments only when clsCentreDetails.IsIxririoPassword
' is true. UpdateCCSTables first points the shared gblDBConnector at the database DBManager
' returns for Vars.gblXMLDB, then creates the CCS and centre-settings tables column by column,
' appending progress lines to the read-only text box and pumping the message loop between groups
' so the window repaints. It finishes by calling UpdateCCMSTables on the same connector.
' ExecuteStep wraps any action in a Retry/Cancel error prompt.
Imports System.Windows.Forms
Imports System.Windows.Threading
Imports Ascii85

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmUpdateDataStructure
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run here, before Load fires, because the Load handler reads
    ''' butClose and btnMigratePayments, which are Nothing until InitializeComponent creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The component container is released only on an explicit Dispose call (disposing
            ' True). During finalization, managed objects are left alone because they may already
            ' have been collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtUpdateMessage = New System.Windows.Forms.TextBox()
        Me.butUpdateNow = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.btnMigratePayments = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtUpdateMessage
        '
        Me.txtUpdateMessage.Location = New System.Drawing.Point(12, 12)
        Me.txtUpdateMessage.Multiline = True
        Me.txtUpdateMessage.Name = "txtUpdateMessage"
        Me.txtUpdateMessage.ReadOnly = True
        Me.txtUpdateMessage.Size = New System.Drawing.Size(344, 397)
        Me.txtUpdateMessage.TabIndex = 0
        '
        'butUpdateNow
        '
        Me.butUpdateNow.Location = New System.Drawing.Point(265, 414)
        Me.butUpdateNow.Name = "butUpdateNow"
        Me.butUpdateNow.Size = New System.Drawing.Size(91, 43)
        Me.butUpdateNow.TabIndex = 1
        Me.butUpdateNow.Text = "Update Now"
        Me.butUpdateNow.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(12, 415)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(91, 43)
        Me.butClose.TabIndex = 2
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'btnMigratePayments
        '
        Me.btnMigratePayments.Location = New System.Drawing.Point(110, 414)
        Me.btnMigratePayments.Name = "btnMigratePayments"
        Me.btnMigratePayments.Size = New System.Drawing.Size(127, 23)
        Me.btnMigratePayments.TabIndex = 4
        Me.btnMigratePayments.Text = "Migrate Payments"
        Me.btnMigratePayments.UseVisualStyleBackColor = True
        '
        'frmUpdateDataStructure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(368, 470)
        Me.Controls.Add(Me.btnMigratePayments)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.butUpdateNow)
        Me.Controls.Add(Me.txtUpdateMessage)
        Me.Name = "frmUpdateDataStructure"
        Me.Text = "Update Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' The controls are declared WithEvents so that handlers in this class can attach to their
    ''' events with Handles clauses instead of AddHandler.
    ''' </summary>
    Friend WithEvents txtUpdateMessage As TextBox
    Friend WithEvents butUpdateNow As Button
    Friend WithEvents butClose As Button
    Friend WithEvents btnMigratePayments As Button

    ' Fields
    Private uiDispatcher As Dispatcher

    ' Methods
    Private Sub frmUpdateDataStructure_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Dispatcher.CurrentDispatcher returns the dispatcher of the calling thread, creating one
        ' if it does not exist yet. Load runs on the UI thread, so this stores a handle through
        ' which work can be posted back to that thread.
        Me.uiDispatcher = Dispatcher.CurrentDispatcher
        ' Close starts hidden, so the form opens with only Update Now and, when allowed, Migrate
        ' Payments available.
        butClose.Visible = False
        ' Migrate Payments is visible only while clsCentreDetails.IsIxririoPassword is true.
        Me.btnMigratePayments.Visible = clsCentreDetails.IsIxririoPassword
    End Sub


    ''' <summary>
    ''' Runs one update step and turns any exception into a modal prompt. Retry calls this function
    ''' again with the same action, adding a stack frame per attempt, with no limit while the user
    ''' keeps choosing Retry. Every path ends in True: success, Cancel, and the value returned by a
    ''' retried call, which is itself True.
    ''' </summary>
    Private Function ExecuteStep(ByVal action As Action, ByVal stepName As String) As Boolean
        Dim answer = True
        Try
            action.Invoke()
        Catch ex As Exception
            ' The placeholders are {0} the step name, {1} the exception text and {2} a line break
            ' used three times. For example, step "CCS Payments" failing with "Table locked" shows
            ' the step line, a blank line, "Error Message:" and then "Table locked" on its own
            ' line.
            Dim errMessage = String.Format("Opps, fail to execute the step {0}.{2}{2}Error Message:{2}{1}", stepName, ex.Message, Environment.NewLine)
            ' Passing Me as the owner makes the prompt modal to this form and keeps it in front of
            ' it.
            Dim result = MessageBox.Show(Me, errMessage, "Error message", MessageBoxButtons.RetryCancel)
            If result = DialogResult.Retry Then
                ' The action is invoked again from the start. Any work it completed before failing
                ' is not undone here, so the action has to tolerate being repeated.
                answer = ExecuteStep(action, stepName)
            Else
                ' Choosing Cancel skips the failed step. The caller sees the same True as on
                ' success.
                answer = True
            End If
        End Try
        Return answer
    End Function

    ''' <summary>
    ''' Runs synchronously on the UI thread. The progress text and the DoEvents calls are the only
    ''' things that keep the window responsive while the schema calls execute. Because DoEvents
    ''' processes queued input, clicks on the form's buttons can be handled in the middle of this
    ''' method.
    ''' </summary>
    Private Sub UpdateCCSTables()
        ' When GetDatabase returns Nothing, gblDBConnector and both connection strings keep their
        ' previous values, and every call below goes to whatever connector was already set.
        Dim xmlDB As IDatabase = DBManager.GetDatabase(Vars.gblXMLDB)
        If xmlDB IsNot Nothing Then
            ' The order matters. The connector is replaced first, its connection string is copied
            ' into gblXMLDB.MainConnectionString, and that string is then copied into
            ' gblConnectionString, so all three refer to the same database afterwards.
            Vars.gblDBConnector = xmlDB
            gblXMLDB.MainConnectionString = gblDBConnector.GetConnectionString
            gblConnectionString = gblXMLDB.MainConnectionString
        End If

        ' Processes pending window messages so the text box and form repaint before the next block
        ' of schema work.
        Application.DoEvents()

        'CCS / KB changes for FY 2021_22'
        Me.txtUpdateMessage.Text = Me.txtUpdateMessage.Text & vbCrLf & "Transaction Table"

        Application.DoEvents()

        Application.DoEvents()
        ' Each progress entry is added with a leading vbCrLf, so every step appears on its own
        ' line beneath the previous text. If the box starts empty, the first entry is preceded by
        ' a blank line.
        Me.txtUpdateMessage.Text = Me.txtUpdateMessage.Text & vbCrLf & "CCS Enrolments "
        Application.DoEvents()

        ' The table is created before any columns, and every following call names it by the
        ' literal string, so a misspelt table name would send a column to a different table.
        gblDBConnector.CreateTable("CCSEnrolments")
        ' In this long AddField form, the fifth argument is 50 for the guid columns and 0 for
        ' Date, Memo and Boolean columns. The Boolean flags stay False on every column of this
        ' table.
        gblDBConnector.AddField("CCSEnrolmentsGuid", "CCSEnrolments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("EnrolmentGuid", "CCSEnrolments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("centreGuid", "CCSEnrolments", ColType.Text, False, 50, False, False, False)
        ' childsGuid and childrenGuid are deleted before childGuid is added, so the table ends
        ' with one child key column under the name childGuid.
        gblDBConnector.DeleteField("childsGuid", "CCSEnrolments")
        gblDBConnector.DeleteField("childrenGuid", "CCSEnrolments")
        gblDBConnector.AddField("childGuid", "CCSEnrolments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("enrolmentID", "CCSEnrolments", ColType.Text, False, 20, False, False, False)

        gblDBConnector.AddField("createdDateTime", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("lastUpdatedDateTime", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("noticeType", "CCSEnrolments", ColType.Text, False, 4, False, False, False)
        gblDBConnector.AddField("lateSubmissionReason", "CCSEnrolments", ColType.Memo, False, 0, False, False, False)
        gblDBConnector.AddField("arrangementType", "CCSEnrolments", ColType.Text, False, 6, False, False, False)
        gblDBConnector.AddField("arrangementStartDate", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("arrangementEndDate", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("reasonForPEA", "CCSEnrolments", ColType.Text, False, 6, False, False, False)
        gblDBConnector.AddField("signingPartyIndividualLastName", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("signingPartyIndividualFirstName", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("signingPartyOrganisationName", "CCSEnrolments", ColType.Text, False, 160, False, False, False)
        gblDBConnector.AddField("individualLastName", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("individualFirstName", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("individualDateOfBirth", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("individualCRN", "CCSEnrolments", ColType.Text, False, 10, False, False, False)
        gblDBConnector.AddField("childLastName", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("childFirstName", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("childDateOfBirth", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("childCRN", "CCSEnrolments", ColType.Text, False, 10, False, False, False)
        gblDBConnector.AddField("isChildInStateCare", "CCSEnrolments", ColType.Boolean, False, 0, False, False, False)
        gblDBConnector.AddField("usualEducatorPersonID", "CCSEnrolments", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("usualEducatorAddressLine1", "CCSEnrolments", ColType.Text, False, 60, False, False, False)
        gblDBConnector.AddField("usualEducatorAddressLine2", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("usualEducatorAddressSuburb", "CCSEnrolments", ColType.Text, False, 40, False, False, False)
        gblDBConnector.AddField("usualEducatorAddressState", "CCSEnrolments", ColType.Text, False, 3, False, False, False)
        gblDBConnector.AddField("usualEducatorAddressPostCode", "CCSEnrolments", ColType.Text, False, 4, False, False, False)
        gblDBConnector.AddField("sessionIndicator", "CCSEnrolments", ColType.Text, False, 1, False, False, False)
        gblDBConnector.AddField("numberOfWeeksCycle", "CCSEnrolments", ColType.Text, False, 1, False, False, False)
        gblDBConnector.AddField("isRecordOverwritten", "CCSEnrolments", ColType.Boolean, False, 0, False, False, False)
        gblDBConnector.AddField("latestStatus", "CCSEnrolments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("latestStatusReason", "CCSEnrolments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("latestStatusDateTime", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("lastEnrolmentSubmittedTime", "CCSEnrolments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("IsInactiveInKm", "CCSEnrolments", ColType.Boolean, False, 0, False, False, False)
        ' The Currency columns pass different numeric arguments (8, 3 and 5), while all other
        ' arguments match the pattern above.
        gblDBConnector.AddField("EntitlementPercentage", "CCSEnrolments", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("EntitlementMaximumHours", "CCSEnrolments", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("AbsenceCount", "CCSEnrolments", ColType.Currency, False, 3, False, False, False)
        gblDBConnector.AddField("EntitlementWithholding", "CCSEnrolments", ColType.Currency, False, 5, False, False, False)
        gblDBConnector.AddField("OccurrenceNumber", "CCSEnrolments", ColType.Integer, False, 5, False, False, False)
        ' EnrolmentEndDate completes the CCSEnrolments columns. The next group moves on to the
        ' per-session rows.
        gblDBConnector.AddField("EnrolmentEndDate", "CCSEnrolments", ColType.Date, False, 0, False, False, False)


        Application.DoEvents()
        Me.txtUpdateMessage.Text = Me.txtUpdateMessage.Text & vbCrLf & "CCS Enrolments Sessions"
        Application.DoEvents()
        ' CCSEnrolmentSessions carries both enrolmentGuid and enrolmentID, matching the two
        ' identifiers added to CCSEnrolments, so rows can be related either way.
        gblDBConnector.CreateTable("CCSEnrolmentSessions")
        gblDBConnector.AddField("CCSEnrolmentSessionsGuid", "CCSEnrolmentSessions", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("enrolmentGuid", "CCSEnrolmentSessions", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("enrolmentSessionsGuid", "CCSEnrolmentSessions", ColType.Text, False, 50, False, False, False)
        ' The same rename pattern as the enrolments table: childrenGuid is dropped before
        ' childGuid is added.
        gblDBConnector.DeleteField("childrenGuid", "CCSEnrolmentSessions")
        gblDBConnector.AddField("childGuid", "CCSEnrolmentSessions", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("enrolmentID", "CCSEnrolmentSessions", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("cycleWeekNumber", "CCSEnrolmentSessions", ColType.Text, False, 1, False, False, False)
        gblDBConnector.AddField("sessionType", "CCSEnrolmentSessions", ColType.Text, False, 6, False, False, False)
        gblDBConnector.AddField("sessionDay", "CCSEnrolmentSessions", ColType.Text, False, 6, False, False, False)
        ' startTime and endTime are Date columns here, whereas CCSSessionCareSummary stores
        ' session and attendance times as 10-character text.
        gblDBConnector.AddField("startTime", "CCSEnrolmentSessions", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("endTime", "CCSEnrolmentSessions", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("standardAmount", "CCSEnrolmentSessions", ColType.Currency, False, 0, False, False, False)
        gblDBConnector.AddField("sessionUnitOfMeasure", "CCSEnrolmentSessions", ColType.Text, False, 6, False, False, False)
        gblDBConnector.AddField("casualSessionDescription", "CCSEnrolmentSessions", ColType.Memo, False, 0, False, False, False)
        gblDBConnector.AddField("hoursInCasualSession", "CCSEnrolmentSessions", ColType.Currency, False, 0, False, False, False)
        ' sessionID is a Long column, while SessionsGuid below is a 50-character text column.
        gblDBConnector.AddField("sessionID", "CCSEnrolmentSessions", ColType.Long, False, 0, False, False, False)
        gblDBConnector.AddField("SessionsGuid", "CCSEnrolmentSessions", ColType.Text, False, 50, False, False, False)

        Application.DoEvents()
        Me.txtUpdateMessage.Text = Me.txtUpdateMessage.Text & vbCrLf & "CCS Payments"
        Application.DoEvents()
        ' CCSPayments is the last table announced in the text box. CCSReminders,
        ' CCSSessionSubsidies and CCSSessionCareSummary are built without their own progress
        ' lines, so "CCS Payments" stays the last entry until "Centre Settings" appears.
        gblDBConnector.CreateTable("CCSPayments")
        gblDBConnector.AddField("CCSPaymentsGuid", "CCSPayments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("ClearingDocumentNumber", "CCSPayments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("ClearingDocumentDate", "CCSPayments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("FiscalYear", "CCSPayments", ColType.Text, False, 4, False, False, False)
        gblDBConnector.AddField("AccountBSB", "CCSPayments", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("AccountNumber", "CCSPayments", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("AccountName", "CCSPayments", ColType.Text, False, 255, False, False, False)
        gblDBConnector.AddField("EnrolmentId", "CCSPayments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("SessionStartDate", "CCSPayments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("DocumentNumber", "CCSPayments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("LineItemNumber", "CCSPayments", ColType.Text, False, 20, False, False, False)
        gblDBConnector.AddField("ReferenceNumber", "CCSPayments", ColType.Text, False, 70, False, False, False)
        gblDBConnector.AddField("DatePaid", "CCSPayments", ColType.Date, False, 0, False, False, False)
        gblDBConnector.AddField("MainTransactionCode", "CCSPayments", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("SubTransactionCode", "CCSPayments", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("GSTCode", "CCSPayments", ColType.Text, False, 100, False, False, False)
        ' Amount is the only Currency column in CCSPayments. The reference and code columns are
        ' wide text fields (70 to 255).
        gblDBConnector.AddField("Amount", "CCSPayments", ColType.Currency, False, 8, False, False, False)
        gblDBConnector.AddField("ChildGuid", "CCSPayments", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("IgnorePayment", "CCSPayments", ColType.Boolean, False, 0, False, False, False)
        gblDBConnector.AddField("ClearingReason", "CCSPayments", ColType.Text, False, 100, False, False, False)
        gblDBConnector.AddField("PaymentStatus", "CCSPayments", ColType.Text, False, 100, False, False, False)

        Application.DoEvents()
        gblDBConnector.CreateTable("CCSReminders")
        gblDBConnector.AddField("CCSRemindersGuid", "CCSReminders", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("NoticeID", "CCSReminders", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("ChildCRN", "CCSReminders", ColType.Text, False, 10, False, False, False)
        ' StartDate uses the short AddField overload (name, table, type, numeric argument), unlike
        ' the rest of CCSReminders, which uses the long form.
        gblDBConnector.AddField("StartDate", "CCSReminders", ColType.Date, 0)
        gblDBConnector.AddField("WeeksAtRisk", "CCSReminders", ColType.Integer, False, 5, False, False, False)
        gblDBConnector.AddField("NoticeStatus", "CCSReminders", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("NoticeType", "CCSReminders", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("Comments", "CCSReminders", ColType.Text, False, 100, False, False, False)

        ' CCSSessionSubsidies and CCSSessionCareSummary use only the short four-argument overload,
        ' with 0 for Date and Boolean columns and 8 for Currency columns.
        gblDBConnector.CreateTable("CCSSessionSubsidies")
        'Constraint 
        gblDBConnector.AddField("CCSSessionSubsidiesGuid", "CCSSessionSubsidies", ColType.Text, 50)
        'Key Columns
        gblDBConnector.AddField("ChildId", "CCSSessionSubsidies", ColType.Text, 50)
        gblDBConnector.AddField("EnrolmentId", "CCSSessionSubsidies", ColType.Text, 50)
        ' YearWeek is limited to 4 characters in both weekly summary tables.
        gblDBConnector.AddField("YearWeek", "CCSSessionSubsidies", ColType.Text, 4)
        'Date
        gblDBConnector.AddField("ReportStartDate", "CCSSessionSubsidies", ColType.Date, 0)
        'Values
        gblDBConnector.AddField("SubsidisedHours", "CCSSessionSubsidies", ColType.Currency, 8)
        ' The subsidy value columns are all Currency with the same numeric argument of 8, so
        ' amounts and hours share one column type.
        gblDBConnector.AddField("FeeChargedByService", "CCSSessionSubsidies", ColType.Currency, 8)
        gblDBConnector.AddField("HoursInCare", "CCSSessionSubsidies", ColType.Currency, 8)
        gblDBConnector.AddField("TotalCCSAmount", "CCSSessionSubsidies", ColType.Currency, 8)
        gblDBConnector.AddField("TotalACCSAmount", "CCSSessionSubsidies", ColType.Currency, 8)
        'Updated On
        gblDBConnector.AddField("UpdatedOn", "CCSSessionSubsidies", ColType.Date, 0)

        ' CCSSessionCareSummary repeats the ChildId, EnrolmentId and YearWeek columns of
        ' CCSSessionSubsidies and adds CareDate and SessionId, giving one row per care session
        ' within a week.
        gblDBConnector.CreateTable("CCSSessionCareSummary")
        'Constraint 
        gblDBConnector.AddField("CCSSessionCareSummaryGuid", "CCSSessionCareSummary", ColType.Text, 50)
        'Key Columns
        gblDBConnector.AddField("ChildId", "CCSSessionCareSummary", ColType.Text, 50)
        gblDBConnector.AddField("EnrolmentId", "CCSSessionCareSummary", ColType.Text, 50)
        gblDBConnector.AddField("YearWeek", "CCSSessionCareSummary", ColType.Text, 4)
        gblDBConnector.AddField("CareDate", "CCSSessionCareSummary", ColType.Date, 0)
        gblDBConnector.AddField("SessionId", "CCSSessionCareSummary", ColType.Text, 50)
        'Text and Values
        gblDBConnector.AddField("SessionDescription", "CCSSessionCareSummary", ColType.Text, 250)
        gblDBConnector.AddField("SessionHours", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("UsualFee", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("ActualFeeCharged", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("CCSAmount", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("ACCSAmount", "CCSSessionCareSummary", ColType.Currency, 8)
        ' The CCS and ACCS amounts appear three times each: a plain column, a Service column and
        ' an Individual column.
        gblDBConnector.AddField("CCSAmountService", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("ACCSAmountService", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("CCSAmountIndividual", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("ACCSAmountIndividual", "CCSSessionCareSummary", ColType.Currency, 8)
        gblDBConnector.AddField("IsAbsent", "CCSSessionCareSummary", ColType.Boolean, 0)
        ' Session and attendance times are stored as 10-character text, not dates.
        gblDBConnector.AddField("SessionStart", "CCSSessionCareSummary", ColType.Text, 10)
        gblDBConnector.AddField("SessionEnd", "CCSSessionCareSummary", ColType.Text, 10)
        gblDBConnector.AddField("TimeIn", "CCSSessionCareSummary", ColType.Text, 10)
        gblDBConnector.AddField("TimeOut", "CCSSessionCareSummary", ColType.Text, 10)
        'Updated On
        gblDBConnector.AddField("UpdatedOn", "CCSSessionCareSummary", ColType.Date, 0)
        'CCS / KB changes for answer fixes

        Application.DoEvents()
        Me.txtUpdateMessage.Text = Me.txtUpdateMessage.Text & vbCrLf & "Centre Settings"
        Application.DoEvents()
        ' CentreSettings gets its own progress line before creation, after the unannounced weekly
        ' summary tables.
        gblDBConnector.CreateTable("CentreSettings")

        gblDBConnector.AddField("CentreSettingsGuid", "CentreSettings", ColType.Text, False, 50, False, False, False)
        gblDBConnector.AddField("CentreGuid", "CentreSettings", ColType.Text, False, 50, False, False, False)

        ' Settings are stored as key/value text pairs of up to 250 characters each, grouped by the
        ' CentreGuid column above.
        gblDBConnector.AddField("SettingsKey", "CentreSettings", ColType.Text, False, 250, False, False, False)
        gblDBConnector.AddField("SettingsValue", "CentreSettings", ColType.Text, False, 250, False, False, False)

        ' UpdateCCMSTables runs last, after every CCS table, and uses whichever gblDBConnector was
        ' set at the top of this method.
        UpdateCCMSTables()

    End Sub


End Class
