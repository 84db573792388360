' Runs the main MDI window: it locks the session after inactivity, opens the child screens from
' the menus and toolbar, applies the centre's background colour and checks for a newer program
' version. Inactivity tracking works by sharing the lastActivity tick count between a thread-local
' mouse hook and a timer. MouseHookProc feeds ResetTimer on every mouse message, and TimerTick
' compares the current time against that count. StartHook has to have installed the hook for any
' activity to be recorded, and ResetTimer records nothing until mTimer exists. Most menu handlers
' first require gblDatabaseConnectionSuccessful, then reuse one live instance of each screen
' instead of opening duplicates.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports KindyManager.Services
Imports EVNEFEN.WS_Messages
Imports Ascii85
Imports System.Net.WebRequestMethods
Imports KindyManager.Database
Imports File = System.IO.File
Imports Microsoft.Extensions.Logging
Imports System.Drawing.Imaging
Imports EVNEFEN.ObvaLin.AI.HttpClients


Partial Public Class frmMDIParent
    Inherits System.Windows.Forms.Form

#Region " Child Forms "
    Public AllForms As New clsFormsCollection



#End Region

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Puts this window in the shared Instance member right after the designer controls exist,
        ' so code holding no reference can still reach the main form through the class.
        Instance = Me
        ' Subscribes to unhandled exceptions for the whole AppDomain, so exceptions from any
        ' thread, not just the UI thread, reach GlobalExceptionHandler.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf GlobalExceptionHandler
    End Sub

#Region "Error Handling"

    Public NoCommonWealthFunding As Boolean = False
    Private Sub GlobalExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)

    End Sub
#End Region

#Region "Locking Functions"

    ''' <summary>
    ''' Shows the login form modally with its control box removed, so the title-bar buttons can't
    ''' close it. The returned result is not checked. Once the dialog returns, the window caption is
    ''' rebuilt from gblMainFormCaption after clsCentreDetails.SetMainCaption(False) runs.
    ''' </summary>
    Private Sub UserInactivity()
        Dim dlg As New FrmLogin(True)
        dlg.ControlBox = False
        Dim ans = dlg.ShowDialog()
        clsCentreDetails.SetMainCaption(False)
        Me.Text = gblMainFormCaption

    End Sub
    Private Sub LaunchInactive()
        ' Invoke runs UserInactivity on this form's UI thread and blocks the caller until the
        ' login dialog closes, so TimerTick resumes only after the user has dealt with the lock.
        Invoke(New Lock(AddressOf UserInactivity))

    End Sub
    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs)
        'locking function
        If Now.Ticks - lastActivity > 24000000000 Then
            ' The timer is stopped while the modal login is shown, so later ticks can't stack a
            ' second login dialog on top of the first.
            mTimer.Enabled = False
            LaunchInactive()
            ' Resetting the activity time after the dialog closes gives a fresh 40-minute window.
            ' Without it, the next tick would lock again straight away.
            lastActivity = Now.Ticks
            mTimer.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Updates the shared last-activity tick count that TimerTick measures against. It does nothing
    ''' while mTimer is Nothing, so activity before the timer exists is not recorded.
    ''' </summary>
    Private Shared Sub ResetTimer()
        If Not mTimer Is Nothing Then
            lastActivity = Now.Ticks
        End If
    End Sub
    ''' <summary>
    ''' Windows hook type identifiers: 7 selects a mouse hook and 2 a keyboard hook. Only the mouse
    ''' hook is installed below, so keyboard activity does not reset the idle time.
    ''' </summary>
    Private WH_MOUSE As Integer = 7
    Private WH_KEYBOARD As Integer = 2


    ''' <summary>
    ''' Callback that Windows invokes for each mouse message on this thread. Shared, because
    ''' ResetTimer and the hook handle are shared state.
    ''' </summary>
    Public Shared Function MouseHookProc(nCode As Integer, wParam As IntPtr, lParam As IntPtr) As Integer
        ' By the Windows hook rules, a negative code must be passed straight on without
        ' processing.
        If (nCode < 0) Then
            Return Win32.CallNextHookEx(hHook, nCode, wParam, lParam)
        End If

        ' Any mouse message counts as activity. The event is then always passed to the next hook
        ' in the chain, so other hooks still see it.
        ResetTimer()
        Return Win32.CallNextHookEx(hHook, nCode, wParam, lParam)
    End Function


    ''' <summary>
    ''' Acts as a toggle on hHook. When no hook is held it installs one; when a hook is held it
    ''' removes it and clears the handle. A second call therefore turns tracking off.
    ''' </summary>
    Private Sub StartHook()

        If (hHook.Equals(0)) Then

            ' The delegate is kept in a field rather than a local, so the garbage collector can't
            ' reclaim it while native code still calls through it.
            hookproc = New Win32.CallBack(AddressOf MouseHookProc)
            ' A zero module handle plus the current native thread id installs a thread-local hook,
            ' so only mouse messages for this application's UI thread are seen.
            hHook = Win32.SetWindowsHookEx(WH_MOUSE, hookproc, IntPtr.Zero, AppDomain.GetCurrentThreadId())

            If hHook.Equals(0) Then
            End If
        Else
            If (Win32.UnhookWindowsHookEx(hHook).Equals(False)) Then
                MsgBox("UnhookWindowsHookEx Failed")
            Else
                ' Clearing the handle only after a successful unhook lets the next call install a
                ' fresh hook. On failure the old handle is kept.
                hHook = 0
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The centre's chosen background colour (ARGB), as Centre Details saved it; 0 when none.
    ''' </summary>
    Private ReadOnly Property gblBackGroundColour As Integer
        Get
            Return CInt(clsCentreDetails.BackGroundColour)
        End Get
    End Property

    ''' <summary>
    ''' The CCMS sample data is imported from its Excel sheet on the Database Location screen.
    ''' </summary>
    Private Sub ImportSampleDataForCCS()
        Using frm As New frmDatabaseLocation
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' In an MDI parent the visible background is the MdiClient control, not the form itself, so
    ''' the form's colour is copied onto that control. A stored colour of 0 leaves every colour as
    ''' designed. Any exception is swallowed, so a bad colour value never stops the caller.
    ''' </summary>
    Public Sub SetBackColor()
        Try
            ' Set Backcolor to the color you choose.
            If gblBackGroundColour <> 0 Then
                Me.BackColor = Color.FromArgb(gblBackGroundColour)

                For Each ctl As Control In Me.Controls
                    Try
                        ' If the type of control is MdiClient.
                        If TypeOf ctl Is MdiClient Then

                            ' Set the BackColor.
                            ctl.BackColor = Me.BackColor
                        End If
                    Catch ex As InvalidCastException
                        Exit Sub
                    End Try
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

#Region "Menu Items"

    ''' <summary>
    ''' Looks for an open Database Location child whose Tag is "LocalSettings" and brings it
    ''' forward. Only when none is found is a new child created.
    ''' </summary>
    Private Sub SetDatabaseLocationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetDatabaseLocationToolStripMenuItem.Click
        Dim CheckForm As frmDatabaseLocation = Nothing
        For Each ChildForm As Form In Me.MdiChildren
            If TypeOf ChildForm Is frmDatabaseLocation Then
                If ChildForm.Tag.ToString = "LocalSettings" Then
                    CheckForm = DirectCast(ChildForm, frmDatabaseLocation)
                    Exit For
                End If
            End If
        Next

        If CheckForm Is Nothing Then
            CheckForm = New frmDatabaseLocation
            CheckForm.MdiParent = Me
            CheckForm.StartPosition = FormStartPosition.CenterParent
            With CheckForm
                .BringToFront()
                .Show()
            End With

        Else
            CheckForm.BringToFront()

        End If
    End Sub
    ''' <summary>
    ''' Refuses to open until a database connection has succeeded. Every child form passes the type
    ''' test, so a Tag of "CentreDetails" alone selects the form that is cast to frmCentreMaint.
    ''' </summary>
    Private Sub CentreDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CentreDetailsToolStripMenuItem.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If
        Dim CheckForm As frmCentreMaint = Nothing
        For Each ChildForm As Form In Me.MdiChildren
            If TypeOf ChildForm Is Form Then
                If ChildForm.Tag.ToString = "CentreDetails" Then
                    CheckForm = DirectCast(ChildForm, frmCentreMaint)
                    Exit For
                End If
            End If
        Next

        If CheckForm Is Nothing Then
            CheckForm = New frmCentreMaint

            CheckForm.MdiParent = Me
            ' A new Centre Details child is docked to fill the MDI area without a border, so it
            ' looks like part of the main window rather than a floating form.
            CheckForm.Dock = DockStyle.Fill
            CheckForm.FormBorderStyle = FormBorderStyle.None
            CheckForm.StartPosition = FormStartPosition.CenterParent
            With CheckForm
                .BringToFront()
                .Show()
            End With

        Else
            CheckForm.BringToFront()

        End If
    End Sub
    ''' <summary>
    ''' Single-instance pattern used by most handlers below. A live instance is brought to the
    ''' front. A reference that is Nothing, or one disposed because the form was closed, is replaced
    ''' by a new MDI child.
    ''' </summary>
    Private Sub CreateAttendanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCreateAttendance.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If

        If IsNothing(Screen_CreateAttendance) = False Then
            If Screen_CreateAttendance.IsDisposed = False Then
                Screen_CreateAttendance.BringToFront()
            Else
                Screen_CreateAttendance = New frmCreateAttendance
                Screen_CreateAttendance.MdiParent = Me
                Screen_CreateAttendance.Show()
            End If
        Else
            Screen_CreateAttendance = New frmCreateAttendance
            Screen_CreateAttendance.MdiParent = Me
            Screen_CreateAttendance.Show()
        End If
    End Sub
    ''' <summary>
    ''' Same single-instance pattern for the Database Location screen, here without the database
    ''' check, since this screen is reached before any connection exists.
    ''' </summary>
    Private Sub DatabaseLocationToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If IsNothing(Screen_DatabaseLocation) = False Then
            If Screen_DatabaseLocation.IsDisposed = False Then
                Screen_DatabaseLocation.BringToFront()
            Else
                Screen_DatabaseLocation = New frmDatabaseLocation
                Screen_DatabaseLocation.MdiParent = Me
                Screen_DatabaseLocation.Show()
            End If
        Else
            Screen_DatabaseLocation = New frmDatabaseLocation
            Screen_DatabaseLocation.MdiParent = Me
            Screen_DatabaseLocation.Show()
        End If
    End Sub
    ''' <summary>
    ''' Needs a database connection, then reuses or recreates the one Enrolments screen.
    ''' </summary>
    Private Sub CreateEnrolmentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateEnrolmentsToolStripMenuItem.Click

        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If


        If IsNothing(Screen_Enrolments) = False Then
            If Screen_Enrolments.IsDisposed = False Then
                Screen_Enrolments.BringToFront()
            Else
                Screen_Enrolments = New frmEnrolments
                Screen_Enrolments.MdiParent = Me
                Screen_Enrolments.Show()
            End If
        Else
            Screen_Enrolments = New frmEnrolments
            Screen_Enrolments.MdiParent = Me
            Screen_Enrolments.Show()
        End If
    End Sub
    ''' <summary>
    ''' Needs a database connection, then reuses or recreates the screen that builds database
    ''' components.
    ''' </summary>
    Private Sub BuildDatabaseComponentsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If
        If IsNothing(Screen_DBComponents) = False Then
            If Screen_DBComponents.IsDisposed = False Then
                Screen_DBComponents.BringToFront()
            Else
                Screen_DBComponents = New frmCreateDBComponents
                Screen_DBComponents.MdiParent = Me
                Screen_DBComponents.Show()
            End If
        Else
            Screen_DBComponents = New frmCreateDBComponents
            Screen_DBComponents.MdiParent = Me
            Screen_DBComponents.Show()
        End If
    End Sub
    ''' <summary>
    ''' Needs a database connection, then reuses or recreates the Cancel Enrolments screen.
    ''' </summary>
    Private Sub CancelEnrolmentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelEnrolmentsToolStripMenuItem.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If

        If IsNothing(Screen_CancelEnrolments) = False Then
            If Screen_CancelEnrolments.IsDisposed = False Then
                Screen_CancelEnrolments.BringToFront()
            Else
                Screen_CancelEnrolments = New frmEnrolmentsCancel
                Screen_CancelEnrolments.MdiParent = Me
                Screen_CancelEnrolments.Show()
            End If
        Else
            Screen_CancelEnrolments = New frmEnrolmentsCancel
            Screen_CancelEnrolments.MdiParent = Me
            Screen_CancelEnrolments.Show()
        End If
    End Sub
    ''' <summary>
    ''' Needs a database connection, then reuses or recreates the Update Enrolments screen.
    ''' </summary>
    Private Sub UpdateEnrolmentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateEnrolmentsToolStripMenuItem.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If


        If IsNothing(Screen_UpdateEnrolments) = False Then
            If Screen_UpdateEnrolments.IsDisposed = False Then
                Screen_UpdateEnrolments.BringToFront()
            Else
                Screen_UpdateEnrolments = New frmUpdateEnrolments
                Screen_UpdateEnrolments.MdiParent = Me
                Screen_UpdateEnrolments.Show()
            End If
        Else
            Screen_UpdateEnrolments = New frmUpdateEnrolments
            Screen_UpdateEnrolments.MdiParent = Me
            Screen_UpdateEnrolments.Show()
        End If
    End Sub
    ''' <summary>
    ''' Toolbar entry point for querying attendance. It follows the same connection check and
    ''' single-instance pattern.
    ''' </summary>
    Private Sub QueryAttendanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsbQueryAttendance.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If

        If IsNothing(Screen_QueryAttendance) = False Then
            If Screen_QueryAttendance.IsDisposed = False Then
                Screen_QueryAttendance.BringToFront()
            Else
                Screen_QueryAttendance = New frmQueryAttendance
                Screen_QueryAttendance.MdiParent = Me
                Screen_QueryAttendance.Show()
            End If
        Else
            Screen_QueryAttendance = New frmQueryAttendance
            Screen_QueryAttendance.MdiParent = Me
            Screen_QueryAttendance.Show()

        End If
    End Sub
    ''' <summary>
    ''' Toolbar entry point for the payments and approvals query screen. It follows the same
    ''' connection check and single-instance pattern.
    ''' </summary>
    Private Sub tsbPayments_Click(sender As Object, e As EventArgs) Handles tsbPayments.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If
        If IsNothing(Screen_QueryPaymentsCCBApprovals) = False Then
            If Screen_QueryPaymentsCCBApprovals.IsDisposed = False Then
                Screen_QueryPaymentsCCBApprovals.BringToFront()
            Else
                Screen_QueryPaymentsCCBApprovals = New frmQueryPaymentsCCBApprovals
                Screen_QueryPaymentsCCBApprovals.MdiParent = Me
                Screen_QueryPaymentsCCBApprovals.Show()
            End If
        Else
            Screen_QueryPaymentsCCBApprovals = New frmQueryPaymentsCCBApprovals
            Screen_QueryPaymentsCCBApprovals.MdiParent = Me
            Screen_QueryPaymentsCCBApprovals.Show()
        End If
    End Sub
    Private Sub tsbVacancies_Click(sender As Object, e As EventArgs) Handles tsbVacancies.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If
        ' Uses the Visual Basic default form instance. Accessing it after the form was closed and
        ' disposed yields a new instance, so reopening works without a stored reference.
        With frmVaccancies
            .MdiParent = Me
            .Show()
        End With
    End Sub
    ''' <summary>
    ''' Second route to Centre Details. It uses the Screen_CentreDetails reference, not a Tag
    ''' search, and leaves the form's own size and border.
    ''' </summary>
    Private Sub CentreDetailsToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", , "Database Needs to be Updated")
            Exit Sub
        End If

        If IsNothing(Screen_CentreDetails) = False Then
            If Screen_CentreDetails.IsDisposed = False Then
                Screen_CentreDetails.BringToFront()
            Else
                Screen_CentreDetails = New frmCentreMaint
                Screen_CentreDetails.MdiParent = Me
                Screen_CentreDetails.Show()
            End If
        Else
            Screen_CentreDetails = New frmCentreMaint
            Screen_CentreDetails.MdiParent = Me
            Screen_CentreDetails.Show()
        End If
    End Sub
    ''' <summary>
    ''' Opens the single-enrolment screen with no database connection check.
    ''' </summary>
    Private Sub CreateASingleEnrolmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateASingleEnrolmentToolStripMenuItem.Click
        If IsNothing(Screen_EnrolmentsSingle) = False Then
            If Screen_EnrolmentsSingle.IsDisposed = False Then
                Screen_EnrolmentsSingle.BringToFront()
            Else
                Screen_EnrolmentsSingle = New frmEnrolmentsSingle
                Screen_EnrolmentsSingle.MdiParent = Me
                Screen_EnrolmentsSingle.Show()
            End If
        Else
            Screen_EnrolmentsSingle = New frmEnrolmentsSingle
            Screen_EnrolmentsSingle.MdiParent = Me
            Screen_EnrolmentsSingle.Show()
        End If
    End Sub
    ''' <summary>
    ''' Reuses or recreates the one screen for retrieving messages.
    ''' </summary>
    Private Sub KindyManagerToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If IsNothing(Screen_RetrieveKMMessages) = False Then
            If Screen_RetrieveKMMessages.IsDisposed = False Then
                Screen_RetrieveKMMessages.BringToFront()
            Else
                Screen_RetrieveKMMessages = New FrmRetrieveKMMessages
                Screen_RetrieveKMMessages.MdiParent = Me
                Screen_RetrieveKMMessages.Show()
            End If
        Else
            Screen_RetrieveKMMessages = New FrmRetrieveKMMessages
            Screen_RetrieveKMMessages.MdiParent = Me
            Screen_RetrieveKMMessages.Show()
        End If
    End Sub
    Private Sub FamilyStatementsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Default form instance again, so a closed statement screen is recreated on the next
        ' access.
        With frmFamilyStatements
            .MdiParent = Me
            .Show()
        End With
    End Sub
    ''' <summary>
    ''' Reuses or recreates the one CCMS payments report screen.
    ''' </summary>
    Private Sub FeeReliefToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If IsNothing(Screen_Report_CCMSPayments) = False Then
            If Screen_Report_CCMSPayments.IsDisposed = False Then
                Screen_Report_CCMSPayments.BringToFront()
            Else
                Screen_Report_CCMSPayments = New frmCCMSPayments
                Screen_Report_CCMSPayments.MdiParent = Me
                Screen_Report_CCMSPayments.Show()
            End If
        Else
            Screen_Report_CCMSPayments = New frmCCMSPayments
            Screen_Report_CCMSPayments.MdiParent = Me
            Screen_Report_CCMSPayments.Show()
        End If
    End Sub
    Private Sub EnrolmentAdvanceToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Default form instance for the enrolment advance screen.
        With frmCCMSEnrolmentAdv
            .MdiParent = Me
            .Show()
        End With
    End Sub
    ''' <summary>
    ''' Reuses or recreates the one CCMS enrolments report screen.
    ''' </summary>
    Private Sub CCMSEnrolmentsToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        If IsNothing(Screen_Report_CCMSEnrollments) = False Then
            If Screen_Report_CCMSEnrollments.IsDisposed = False Then
                Screen_Report_CCMSEnrollments.BringToFront()
            Else
                Screen_Report_CCMSEnrollments = New frmCCMSEnrollments
                Screen_Report_CCMSEnrollments.MdiParent = Me
                Screen_Report_CCMSEnrollments.Show()
            End If
        Else
            Screen_Report_CCMSEnrollments = New frmCCMSEnrollments
            Screen_Report_CCMSEnrollments.MdiParent = Me
            Screen_Report_CCMSEnrollments.Show()
        End If
    End Sub
    ''' <summary>
    ''' Reuses or recreates the one screen for enrolment contact details.
    ''' </summary>
    Private Sub ContactDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If IsNothing(Screen_Report_CCMSEnrollmentsConectDet) = False Then
            If Screen_Report_CCMSEnrollmentsConectDet.IsDisposed = False Then
                Screen_Report_CCMSEnrollmentsConectDet.BringToFront()
            Else
                Screen_Report_CCMSEnrollmentsConectDet = New frmCCMSEnrolmentsContactDet
                Screen_Report_CCMSEnrollmentsConectDet.MdiParent = Me
                Screen_Report_CCMSEnrollmentsConectDet.Show()
            End If
        Else
            Screen_Report_CCMSEnrollmentsConectDet = New frmCCMSEnrolmentsContactDet
            Screen_Report_CCMSEnrollmentsConectDet.MdiParent = Me
            Screen_Report_CCMSEnrollmentsConectDet.Show()
        End If
    End Sub

    Private Sub EziCustomersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomersToolStripMenuItem.Click
        ' Default form instance for the customers screen. This handler has no database connection
        ' check.
        With frmEziPayment
            .MdiParent = Me
            .Show()
        End With
    End Sub
    Private Sub UploadPaymentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadPaymentsToolStripMenuItem.Click
        ' Default form instance for the payment upload screen.
        With frmEziUploadPayment
            .MdiParent = Me
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' The remittance screen is only opened once both payee credentials are stored in Centre
    ''' Details. Either one null or empty stops it with a message.
    ''' </summary>
    Private Sub CCMSRemittanceToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Check if Payee Username & Password is Setup

        If String.IsNullOrEmpty(clsCentreDetails.CCMSPayeeUsername) OrElse String.IsNullOrEmpty(clsCentreDetails.CCMSPayeePassword) Then
            MsgBox("Payee Username or Password is Missing. Please enter them in the Centre Details.", , "Missing Data")
            Exit Sub
        End If

        With frmRemittance
            .MdiParent = Me
            .Show()
        End With

    End Sub
#End Region

#Region "Program Version"


    ''' <summary>
    ''' Returns the executable's last write time, formatted by DateTime.ToString in the current
    ''' culture. Any error accessing the file gives an empty string.
    ''' </summary>
    Private Function GetExeModifiedDate() As String
        Dim modDate As String = ""
        Try
            Dim fileInf As New IO.FileInfo(Application.ExecutablePath)
            modDate = fileInf.LastWriteTime.ToString

        Catch ex As Exception


        End Try
        Return modDate
    End Function

    Private Sub CheckProgramVersion()

        ' When CCMS is deactivated, the remote version lookup is skipped entirely.
        If clsCentreDetails.DeactivateCCMS Then
            'its disabled would have already been asked before this
            Exit Sub
        End If
        Try
            Dim ns As WS_Messages.Service
            ns = New WS_Messages.Service
            ' The proxy is set on the web service client before its first call.
            SetProxy(ns)
            Dim DS As DataSet = ns.GetCustomerRecord("SELECT [Version],Comment from [tblVersion]")
            ' Only the first row of the first table is read, with column 0 as the published
            ' version and column 1 as its release comment.
            Dim Version As Decimal = DS.Tables(0).Rows(0)(0)
            Dim Comment As String = DS.Tables(0).Rows(0)(1)
            ' Bare line feeds become CR/LF pairs, so the comment shows its line breaks in the
            ' Windows dialog.
            Comment = Comment.Replace(vbLf, vbCrLf)
            ''compared to current version to see if need upgrading
            Dim ProgVersion As Decimal = GetProgramVersion()
            ' Local version 1.5 against published 1.6 opens the new-version dialog. Equal or newer
            ' local versions do not. A local version of 0 or less never opens it either.
            If ProgVersion > 0 AndAlso ProgVersion < Version Then
                Dim MyPop As New frmNewVersion(Comment)
                MyPop.ShowDialog()
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

#End Region

End Class
