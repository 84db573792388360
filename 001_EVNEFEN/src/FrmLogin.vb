Imports System.Data.OleDb

''' <summary>
''' Logs a user of UserDetails in: the login and password must match one row. The logged in user
''' (names, ID, supervisor flag, password and last message seen) is kept in clsCentreDetails for the
''' rest of the program. Cancel leaves DialogResult.Cancel, which ends the program at start-up.
''' FrmLogin(True) is the lock shown after a spell without use: it has no Cancel and only a login
''' closes it.
''' </summary>
Public Class FrmLogin

    Private ReadOnly IsLock As Boolean

    Public Sub New()
        Me.New(False)
    End Sub

    Public Sub New(ByVal lockScreen As Boolean)
        InitializeComponent()
        IsLock = lockScreen
    End Sub

    Private Sub FrmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblCentreName.Text = clsCentreDetails.CentreName
        If IsLock Then
            Me.CancelButton = Nothing
            btnCancel.Visible = False
            Me.Text = "Locked - Login"
        End If
    End Sub

    Private Sub FrmLogin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If IsLock AndAlso e.CloseReason = CloseReason.UserClosing AndAlso Me.DialogResult <> DialogResult.OK Then e.Cancel = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim user As DataRow = FindUser(Trim(txtLogin.Text), txtPassword.Text)
        If user Is Nothing Then
            MsgBox("The login or password is not correct.", MsgBoxStyle.Exclamation, "Login")
            txtPassword.Clear()
            txtPassword.Focus()
            Exit Sub
        End If
        SetLoggedInUser(user, txtPassword.Text)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>The UserDetails row whose Login and Password1 match, or Nothing.</summary>
    Private Shared Function FindUser(ByVal login As String, ByVal password As String) As DataRow
        If login = "" OrElse password = "" Then Return Nothing
        Using cn As New OleDbConnection(gblConnectionString),
              da As New OleDbDataAdapter("Select * From UserDetails Where Login = ? And Password1 = ?", cn)
            da.SelectCommand.Parameters.AddWithValue("@Login", login)
            da.SelectCommand.Parameters.AddWithValue("@Password1", password)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Using
    End Function

    Private Shared Sub SetLoggedInUser(ByVal user As DataRow, ByVal password As String)
        clsCentreDetails.KMLoginUserID = CInt(user("ID"))
        clsCentreDetails.KMLoginFirstName = user("Firstname").ToString
        clsCentreDetails.KMLoginLastName = user("Surname").ToString
        clsCentreDetails.KMLoginPassword = password
        clsCentreDetails.KMSupervisor = BoolCheck(user("Supervisor"))
        clsCentreDetails.KMLoginUserLastMessageTimeStamp = CLng(Val(user("LastMessageTimeStamp").ToString))
        clsCentreDetails.CCSLoginPersonnelId = user("CCSPersonnelId").ToString
        clsCentreDetails.IsIxririoPassword = UCase(password) = "IXRIRIO"
        clsCentreDetails.SetMainCaption()
    End Sub

End Class
