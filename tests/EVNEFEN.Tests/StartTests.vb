''' <summary>
''' The program's start: the database check of a new, an older and a current database, the new
''' centre with its first user, and the login's accept and refuse.
''' </summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Tick fires on the test thread's message loop, which is the same loop that runs the dialogs
    ''' the program shows.
    ''' </summary>
    Private ReadOnly answerer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Holds the caption of each message box answered, so a test can check which messages appeared.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)

    ''' <summary>
    ''' Each test starts with a new database. The timer starts answering dialogs before any form is
    ''' shown.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        AddHandler answerer.Tick, AddressOf AnswerDialogs
        answerer.Start()
    End Sub

    ''' <summary>
    ''' Disposing the timer ends its ticks, so this instance does not answer a later test's dialogs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
    End Sub

    ''' <summary>
    ''' Answers message boxes (keeping their captions) and runs the structure update when its
    ''' window shows, then closes it, as the user does.
    ''' </summary>
    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        ' The timer is stopped during a pass because a click can run code that shows another
        ' dialog and pumps messages; a tick could otherwise re-enter this handler.
        answerer.Stop()
        ' ToList copies the open forms, because clicking buttons and closing forms change the
        ' collection.
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            If form.GetType().Name = "MessageBoxForm" Then
                messages.Add(form.Text)
                form.Controls.OfType(Of Button)().First().PerformClick()
            End If
            Dim update = TryCast(form, frmUpdateDataStructure)
            If update IsNot Nothing AndAlso update.Visible Then
                ' The update runs only while its button is enabled, and the window is closed once
                ' its close button shows. A tick that finds neither leaves the form for the next
                ' tick.
                If update.butUpdateNow.Enabled Then update.butUpdateNow.PerformClick()
                If update.butClose.Visible Then update.butClose.PerformClick()
            End If
        Next
        ' The timer restarts after the pass, so dialogs opened by these clicks are answered on a
        ' later tick.
        answerer.Start()
    End Sub

    ''' <summary>
    ''' The login form is shown modeless so the test keeps control. Clicking OK runs the check and
    ''' sets DialogResult, which is read before the form is disposed.
    ''' </summary>
    Private Shared Function TryLogIn(login As String, password As String) As DialogResult
        Using dlg As New FrmLogin
            dlg.Show()
            dlg.txtLogin.Text = login
            dlg.txtPassword.Text = password
            dlg.btnOK.PerformClick()
            Return dlg.DialogResult
        End Using
    End Function

    <Fact>
    Public Sub CreateNewMakesAnEmptyDatabaseAndPointsTheCompanyAtIt()
        ' The folder name is unique, and the Finally block deletes it even when an assertion
        ' fails.
        Dim folder = Path.Combine(Path.GetTempPath(), "evnefen-start-" & Guid.NewGuid().ToString("N"))
        Try
            Using dlg As New frmDBName
                dlg.Show()
                dlg.txtDBName.Text = "Sunshine"
                dlg.txtFolder.Text = folder
                dlg.btnCreate.PerformClick()
                ' NewDBCreated holds text, so it is compared with "Yes" rather than with a
                ' Boolean.
                Assert.Equal("Yes", dlg.NewDBCreated)
                Assert.Equal(Path.Combine(folder, "Sunshine.accdb"), dlg.dblocation)
            End Using
            Assert.True(File.Exists(Path.Combine(folder, "Sunshine.accdb")))
            ' Creating the database also points gblXMLDB at the new file, and CheckDBVersion reads
            ' from there.
            Assert.Equal(Path.Combine(folder, "Sunshine.accdb"), gblXMLDB.DatabaseLocation)
            ' The new file has no CentreDetails row, so the check reports "No CentreDetails"
            ' rather than "Yes" or "No".
            Assert.Equal("No CentreDetails", New DataStructure().CheckDBVersion())
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub NewDatabaseTakesTheCentreAndItsFirstUserWhoThenLogsIn()
        ' One DataStructure serves the check both before and after the centre is saved.
        Dim ds As New DataStructure
        Assert.Equal("No CentreDetails", ds.CheckDBVersion())

        Using form As New frmNewCentreDetails
            form.Show()
            ' On a database without centre details, the form shows the first-user group.
            Assert.True(form.grpFirstUser.Visible)
            form.txtCentreName.Text = "Sunshine Childcare"
            form.txtPhone.Text = "0732114455"
            form.txtFirstName.Text = "Jane"
            form.txtSurname.Text = "Smith"
            form.txtLogin.Text = "jane"
            form.txtPassword.Text = "Secret1"
            form.btnSave.PerformClick()
            Assert.Equal("OK", form.UserSelection)
        End Using
        ' The version is written after the centre is saved, as in the program's new-centre path,
        ' so the next check gives "Yes".
        ds.UpdateDBVersion()

        Assert.Equal("Yes", ds.CheckDBVersion())
        Assert.True(clsCentreDetails.RefreshCentreDetails())
        Assert.Equal("Sunshine Childcare", clsCentreDetails.CentreName)
        ' The phone typed as 0732114455 is read back formatted as (07) 3211 4455.
        Assert.Equal("(07) 3211 4455", clsCentreDetails.Phone)
        Assert.True(clsCentreDetails.ShowCCSToolbar)

        Assert.Equal(DialogResult.OK, TryLogIn("jane", "Secret1"))
        Assert.Equal("Jane Smith", clsCentreDetails.KMLoginFullName)
        ' The centre's first user comes back as a supervisor.
        Assert.True(clsCentreDetails.KMSupervisor)
        Assert.False(clsCentreDetails.IsIxririoPassword)
        Assert.Contains("Logged On As: Jane", gblMainFormCaption)
    End Sub

    <Fact>
    Public Sub OlderDatabaseIsBroughtUpToTheProgramsVersion()
        ' A centre row at version 7.1 makes the database older than the program.
        gblDBConnector.ExecuteNonQuery("Insert Into CentreDetails (CentreDetailsGUID, Name, DatabaseVersion) Values ('" & Guid.NewGuid().ToString() & "', 'Old Centre', 7.1)")

        ' The first check reports "No". While it runs, the answerer drives the structure update,
        ' which raises the stored version to DefaultDatabaseVersion, so a second check gives
        ' "Yes".
        Assert.Equal("No", New DataStructure().CheckDBVersion())
        Assert.Equal(DefaultDatabaseVersion, DecCheck(gblDBConnector.GetSQLValue("Select DatabaseVersion From CentreDetails")))
        Assert.Equal("Yes", New DataStructure().CheckDBVersion())
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPassword()
        ' The user row is written directly with Secret1. The login below tries secret2, which
        ' differs in both case and digit.
        gblDBConnector.ExecuteNonQuery("Insert Into UserDetails (Firstname, Surname, Login, Password1, Supervisor) Values ('Jane', 'Smith', 'jane', 'Secret1', False)")
        ' KMLoginUserID is reset to 0, so the last assertion shows the refused login set no user.
        clsCentreDetails.KMLoginUserID = 0

        Assert.NotEqual(DialogResult.OK, TryLogIn("jane", "secret2"))
        ' The refusal shows a message box captioned Login, which AnswerDialogs records.
        Assert.Contains("Login", messages)
        Assert.Equal(0, clsCentreDetails.KMLoginUserID)
    End Sub

End Class
