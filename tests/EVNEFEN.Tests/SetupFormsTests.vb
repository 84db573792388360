Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Janus.Windows.GridEX

''' <summary>
''' The settings, lookup-list, family, children, waiting-list and recycle-bin screens as a user
''' works them: fields typed, buttons pressed, dialogs answered.
''' </summary>
Public Class SetupFormsTests

    ''' <summary>
    ''' xUnit makes a new instance of the class for each fact, so every test starts from a newly
    ''' created database.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
    End Sub

    ''' <summary>The captions of the message boxes Answering answered.</summary>
    Private Shared ReadOnly Shown As New List(Of String)

    ''' <summary>
    ''' Runs action; each dialog it opens is answered: a message box by Yes or OK, a form of the
    ''' program by the next of answers (which fills it in and presses its button).
    ''' </summary>
    Private Shared Sub Answering(action As Action, ParamArray answers() As Action(Of Form))
        ' Answers are used in order, one for each program form that appears. If a program dialog
        ' appears with no answer left, Dequeue throws.
        Dim pending As New Queue(Of Action(Of Form))(answers)
        ' A dialog stays open across several idle events. This set stops the handler from
        ' answering the same form twice.
        Dim answered As New HashSet(Of Form)
        Dim answer As EventHandler =
            Sub(s, e)
                ' Application.Idle also fires inside a modal dialog's own message loop, so each
                ' dialog is seen soon after it opens. The list is copied first because answering a
                ' form can close it and change OpenForms during the loop.
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso Not answered.Contains(x)).ToList()
                    answered.Add(f)
                    ' Forms from the program's own assembly (the one holding frmParent) get the
                    ' next queued answer. Any other modal form, such as a message box, is treated
                    ' as a box to dismiss.
                    If f.GetType().Assembly Is GetType(frmParent).Assembly Then
                        pending.Dequeue()(f)
                    Else
                        ' Shown is Shared, so it collects captions across all tests in the class.
                        ' A test that checks it clears it first.
                        Shown.Add(f.Text)
                        ' "&" is removed so mnemonic captions such as "&Yes" still match. A box
                        ' with neither Yes nor OK is closed instead, which ends a modal form with
                        ' a Cancel result.
                        Dim button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"Yes", "OK"}.Contains(b.Text.Replace("&", "")))
                        If button IsNot Nothing Then button.PerformClick() Else f.Close()
                    End If
                Next
            End Sub
        ' The handler is attached only while action runs, and Finally removes it even if the
        ' action throws.
        AddHandler Application.Idle, answer
        Try
            action()
        Finally
            RemoveHandler Application.Idle, answer
        End Try
        ' Every answer given must have been used. A leftover answer means a dialog the test
        ' expected never opened.
        Assert.Empty(pending)
    End Sub

    ''' <summary>
    ''' The centre, entered on the Centre Details screen (a new database has none).
    ''' </summary>
    Private Shared Sub AddCentre()
        ' The centre screen is filled in as a user would type it. Save runs under Answering so any
        ' box it raises is dismissed.
        Using f As New frmCentreMaint
            f.Show()
            f.txtCentreName.Text = "Little Gums"
            f.txtStreet.Text = "1 Gum St"
            f.txtSuburb.Text = "Springwood" : f.txtState.Text = "QLD" : f.txtPostCode.Text = "4127"
            f.txtEmailAddress.Text = "centre@example.com"
            f.txtCurrentWeek.Text = "2503"
            Answering(Sub() f.btnSave.PerformClick())
        End Using
    End Sub

    Private Shared Function AddFamily(surname As String, ParamArray children() As String) As String
        Dim familyGuid = Guid.NewGuid().ToString()
        ' The family and its children are inserted straight into the tables. The children take the
        ' family's surname and a fixed birth date, and the family guid is returned so callers can
        ' link more rows to it.
        gblDBConnector.ExecuteNonQuery($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, Visible) Values ('{familyGuid}', '{surname}', 'Ann', True)")
        For Each name In children
            gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, DOB, Visible) Values ('{Guid.NewGuid()}', '{familyGuid}', '{name}', '{surname}', #03/04/2021#, True)")
        Next
        Return familyGuid
    End Function

    Private Shared Function Value(sql As String) As String
        ' Interpolation turns Nothing and DBNull into "" and Booleans into "True" or "False". That
        ' is why the tests compare query results as strings.
        Return $"{gblDBConnector.GetSQLValue(sql)}"
    End Function

    Private Shared Sub Tick(grid As GridEX, column As String, ParamArray names() As String)
        For Each row In grid.GetRows()
            ' Only ticks rows whose column text is one of names. Rows already ticked are left as
            ' they are, not cleared.
            If names.Contains(CStr(row.Cells(column).Value)) Then row.Cells("Selected").Value = True
        Next
    End Sub

    ''' <summary>
    ''' A one-message SMTP server on a free local port; Received completes with the message.
    ''' </summary>
    Private NotInheritable Class SmtpSink
        Implements IDisposable
        ''' <summary>
        ''' Port 0 lets the operating system choose a free port. The real port is read from
        ''' LocalEndpoint after Start.
        ''' </summary>
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
        Public ReadOnly Received As Task(Of String)

        Public Sub New()
            listener.Start()
            ' The mail settings are saved under "MailService:Smtp" and made the default.
            ' RegisterEmailServices then re-registers the mail services, so mail the program sends
            ' goes to this listener.
            Dim settings As New clsUserDefaults("MailService:Smtp")
            settings.propUserOption1 = "127.0.0.1"
            settings.propUserOption2 = CStr(DirectCast(listener.LocalEndpoint, IPEndPoint).Port)
            settings.propUserOption3 = "False"
            settings.UpdateDefault()
            clsCentreDetails.EmailDefaultSettings = "MailService:Smtp"
            Bootstrap.RegisterEmailServices()
            ' The server runs on a background task and accepts only one client. Reading
            ' Received.Result blocks until that client sends QUIT or drops the connection.
            Received = Task.Run(
                Function()
                    Dim data As New Text.StringBuilder()
                    Using client = listener.AcceptTcpClient(), stream = client.GetStream(), reader As New StreamReader(stream),
                          writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                        ' A minimal SMTP exchange: first a greeting; DATA gets 354 and then lines
                        ' are collected until a lone "."; every other command gets 250 OK.
                        writer.WriteLine("220 test")
                        Dim line = reader.ReadLine()
                        While line IsNot Nothing AndAlso Not line.StartsWith("QUIT")
                            If line = "DATA" Then
                                writer.WriteLine("354 go on")
                                line = reader.ReadLine()
                                While line <> "."
                                    data.AppendLine(line)
                                    line = reader.ReadLine()
                                End While
                            End If
                            ' When DATA ends, this 250 accepts the message itself. For any other
                            ' command, it is the plain reply.
                            writer.WriteLine("250 OK")
                            line = reader.ReadLine()
                        End While
                        writer.WriteLine("221 bye")
                    End Using
                    ' Only the lines sent after DATA (headers and body) are returned. The envelope
                    ' commands are not, so tests find the recipient in the message headers.
                    Return data.ToString()
                End Function)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the listener releases the port once the test is done with the sink.
            listener.Stop()
        End Sub
    End Class

    <Fact>
    Public Sub CentreDetailsAreSavedAndATestMailSent()
        ' The centre must be saved through the screen first, because the test mail takes the
        ' centre name from it.
        AddCentre()
        Assert.Equal("Little Gums", Value("Select Name From CentreDetails"))
        Assert.Equal("Little Gums", clsCentreDetails.CentreName)
        ' The suburb is stored as a Classifications row that CentreDetails points to by
        ' SuburbGuid, with the postcode held in that row's Text2.
        Assert.Equal("4127", Value("Select Text2 From Classifications Where ClassificationsGuid = (Select SuburbGuid From CentreDetails)"))
        ' The sender name is changed in the table. RefreshCentreDetails then reloads the cached
        ' details, so the From header is expected to carry the new name.
        gblDBConnector.ExecuteNonQuery("Update CentreDetails Set EmailAddressName = 'Gums Office'")
        Answering(Sub() clsCentreDetails.RefreshCentreDetails())

        ' The sink is created before Send is pressed, so the mail settings already point at its
        ' port.
        Using smtp As New SmtpSink(), f As New frmTestMail
            f.Show()
            f.txtTo.Text = "parent@example.com"
            Answering(Sub() f.btnSend.PerformClick())
            ' Blocks until the sink has received the whole message and the client has finished.
            Dim message = smtp.Received.Result
            Assert.Contains("Subject: Test e-mail from Little Gums", message)
            Assert.Contains("From: ""Gums Office""", message)
            Assert.Contains("parent@example.com", message)
        End Using
    End Sub

    <Fact>
    Public Sub StatementMessageIsKeptForTheStatements()
        AddCentre()
        ' Save is pressed without Answering. This save must therefore open no dialog, because a
        ' modal box here would stop the test.
        Using f As New frmStatementMessage
            f.Show()
            f.txtStatementMessage.Text = "Fees are due each Monday."
            f.btnSave.PerformClick()
        End Using
        ' The message is checked both in the table and in clsCentreDetails, the copy the
        ' statements read.
        Assert.Equal("Fees are due each Monday.", Value("Select StatementMessage From CentreDetails"))
        Assert.Equal("Fees are due each Monday.", clsCentreDetails.StatementMessage)
    End Sub

    <Fact>
    Public Sub ClassGetsTwoSessionsAndOneIsDeleted()
        AddCentre()
        Using f As New frmClassList
            f.Show()
            ' A class refused for its empty maximum, then closed, leaves nothing for the next Save.
            Answering(Sub() f.btnAddClass.PerformClick(),
                      Sub(d)
                          ' Save with no short code and no maximum raises a refusal box.
                          ' Answering's handler is still attached inside this nested loop, so it
                          ' dismisses the box before Close is pressed.
                          Dim dialog = DirectCast(d, frmClasses)
                          dialog.txtDescription.Text = "Joeys"
                          dialog.btnSave.PerformClick()
                          dialog.btnClose.PerformClick()
                      End Sub)
            Answering(Sub() f.btnAddClass.PerformClick(),
                      Sub(d)
                          Dim dialog = DirectCast(d, frmClasses)
                          ' The second attempt fills every field the first one left empty, so this
                          ' class is saved.
                          dialog.txtShortCode.Text = "JOE" : dialog.txtDescription.Text = "Joeys" : dialog.txtMaximum.Text = "20"
                          dialog.btnSave.PerformClick()
                      End Sub)
            ' Sessions are added to the class selected in the class grid. Both get the same cost.
            For Each name In {"Morning", "Afternoon"}
                Answering(Sub() f.btnAddSession.PerformClick(),
                          Sub(d)
                              Dim dialog = DirectCast(d, frmSession)
                              dialog.txtName.Text = name : dialog.txtCost.Text = "55"
                              dialog.btnSave.PerformClick()
                          End Sub)
            Next
            Assert.Equal("Joeys", CStr(f.dgvClasses.CurrentRow.Cells("colClassName").Value))
            ' Morning was added first but Afternoon is listed first, so the session grid is
            ' expected to be sorted by name.
            Assert.Equal({"Afternoon", "Morning"}, f.dgvSessions.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colSessionName").Value)).ToArray())

            ' Row 0 is Afternoon, so the delete removes that session and Morning stays.
            f.dgvSessions.CurrentCell = f.dgvSessions.Rows(0).Cells(0)
            Answering(Sub() f.btnDeleteSession.PerformClick())
            Assert.Equal(1, f.dgvSessions.Rows.Count)
        End Using
        ' The deleted session stays in the table with Visible False instead of being removed.
        Assert.Equal("Afternoon", Value("Select Name From Sessions Where Visible = False"))
        ' The join checks that the remaining session is linked to the class by ClassGuid.
        Assert.Equal("Joeys", Value("Select Classifications.Name From Sessions Inner Join Classifications On Sessions.ClassGuid = Classifications.ClassificationsGuid Where Sessions.Name = 'Morning'"))
    End Sub

    <Fact>
    Public Sub EachLookupListTakesANewCode()
        AddCentre()
        Dim lists = {"Age Groups", "Bank Details", "Bonds", "Bond Refunds", "Bus Runs", "Immunisations", "Payments", "Payment Refunds", "Religion", "Waiting List Priorities"}
        Using f As New frmClassificationCodes
            f.Show()
            For Each list In lists
                ' Selecting a list by its text sets which classification type new entries are
                ' saved under.
                f.lbClassificationType.SelectedItem = list
                ' An entry refused for its empty description, then closed, leaves nothing for the next Save.
                Answering(Sub() f.btnAddClass.PerformClick(),
                          Sub(d)
                              ' The dialog's type is not cast, so its controls are looked up by
                              ' name. The Controls indexer searches only direct children, so these
                              ' controls must sit directly on the dialog.
                              DirectCast(d.Controls("btnSave"), Button).PerformClick()
                              DirectCast(d.Controls("btnClose"), Button).PerformClick()
                          End Sub)
                Answering(Sub() f.btnAddClass.PerformClick(),
                          Sub(d)
                              ' Every list gets the same code, "ZZ". The test expects this to be
                              ' accepted because each list is a different type.
                              d.Controls("txtShortCode").Text = "ZZ"
                              d.Controls("txtDescription").Text = "New " & list
                              DirectCast(d.Controls("btnSave"), Button).PerformClick()
                          End Sub)
                Assert.Contains("New " & list, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Description").Value)))
            Next
        End Using
        Dim saved = gblDBConnector.GetDataTable("Select Name, TypeID From Classifications Where Code = 'ZZ' Order By TypeID")
        ' Each of the ten lists must have saved under its own TypeID. Both sides are sorted
        ' ascending, so the order the lists were visited does not matter.
        Assert.Equal({16, 7, 17, 18, 19, 15, 3, 13, 2, 10}.OrderBy(Function(t) t), saved.AsEnumerable().Select(Function(r) CInt(r("TypeID"))))
    End Sub

    <Fact>
    Public Sub ThirdPartyIsAdded()
        Using f As New frmThirdPartyDetails
            f.Show()
            ' Add New and Save run without Answering, so saving a third party must raise no
            ' dialog.
            f.btnAddNew.PerformClick()
            f.txtFirstName.Text = "Tom" : f.txtSurname.Text = "Payer" : f.txtOrganisation.Text = "Acme Pty Ltd"
            f.txtSuburb.Text = "Logan" : f.txtState.Text = "QLD" : f.txtPostCode.Text = "4114"
            f.btnSave.PerformClick()
            ' The grid's name column shows the surname first, then the first name.
            Assert.Equal("Payer Tom", CStr(f.dgvList.CurrentRow.Cells("colName").Value))
        End Using
        Assert.Equal("Acme Pty Ltd", Value("Select Organisation From ThirdParties Where Surname = 'Payer' And Visible = True"))
        ' Ucase makes the check pass whatever case the suburb name was stored in.
        Assert.Equal("LOGAN", Value("Select Ucase(Name) From Classifications Where ClassificationsGuid = (Select SuburbGuid From ThirdParties)"))
    End Sub

    <Fact>
    Public Sub CcmsApprovalIsSynchronisedAndItsProfileSent()
        TestDatabase.CreateCentre()
        ' A new approval ID each run keeps what the service already holds for other runs apart
        ' from this test.
        Dim approvalId = "AP" & Guid.NewGuid().ToString("N").Substring(0, 8)
        clsCentreDetails.ServiceCCBApprovalIDLDC = approvalId
        ' What CCMS holds for the approval.
        Dim service As New CCBApprovalInterface.FaCSIACCBApprovalInterface With {.Url = gblFaCSIA_URL}
        ' The approval service at gblFaCSIA_URL is given one staff member and the fee contact
        ' details for this ID before the form opens.
        service.UpdatePersonnel(New CCBApprovalInterface.UpdatePersonnel_Input With {
            .TransactionId = Guid.NewGuid().ToString(), .CCBApprovalId = approvalId,
            .ListOfUpdateAllPersonnel = {New CCBApprovalInterface.UpdateAllPersonnel With {.SPPersonnelId = "1", .FirstName = "Kim", .LastName = "Lee", .PositionTitle = "Director"}}})
        service.UpdateFees(New CCBApprovalInterface.UpdateFees_Input With {.CCBApprovalId = approvalId,
            .UpdateFeeHeader = New CCBApprovalInterface.UpdateFeeHeader With {.Phone = "07 5555 0000", .Email = "contact@example.com"}})

        Using f As New frmCCMSApprovalCentre
            f.Show()
            ' The form's approval ID box is expected to fill in from
            ' clsCentreDetails.ServiceCCBApprovalIDLDC.
            Assert.Equal(approvalId, f.cmbApprovalID.Text)
            Answering(Sub() f.btnSync.PerformClick())
            ' Sync brings the service's personnel into the grid. Row 0 is checked by joining its
            ' three cells.
            Assert.Equal("Kim Lee Director", String.Join(" ", {"colFirstName", "colLastName", "colPositionTitle"}.Select(Function(c) CStr(f.dgvPersonnel.Rows(0).Cells(c).Value))))
            ' Update sends the form's profile back to the service. The service is then read again
            ' to check the phone and email it now holds.
            Answering(Sub() f.btnUpdate.PerformClick())
        End Using
        ' The profile and contact the window showed are what CCMS now holds.
        Dim profile = service.QueryCCBApproval(New CCBApprovalInterface.QueryCCBApproval_Input With {.CCBApprovalId = approvalId}).Approval.OperationalProfile
        Assert.Equal("Wattle Early Learning 07 5555 0000 contact@example.com", $"{profile.ServiceName} {profile.ContactPhone} {profile.ContactEmail}")
    End Sub

    <Fact>
    Public Sub CentreDetailsKeepsWhatIsTypedOnTheCcmsTab()
        TestDatabase.CreateCentre()
        ' The CCMS settings are switched on and a registration number is preset, so the test can
        ' check what the tab loads.
        gblDBConnector.ExecuteNonQuery("Update CentreDetails Set ShowCCMSToolBar = True, KM_RegoNoLDC = 'R-1'")
        Using f As New frmCentreDetails
            f.Show()
            f.txtMaxNumberOfChildren.Text = "40" : f.txtOpeningTime.Text = "07:00" : f.txtClosingTime.Text = "18:00"
            f.TabControl1.SelectedTab = f.tpCCMS
            Assert.Equal("R-1", f.txtLDCRegoNum.Text)
            ' The care type's four boxes stand in one row under the column headings.
            Assert.Single({f.txtLDCApprID, f.txtLDCApprDate, f.txtLDCRegoNum, f.txtLDCExpDate}.Select(Function(t) t.Top).Distinct())
            f.txtLDCApprID.Text = "AP0000001" : f.txtLDCApprDate.Text = "01/07/2024" : f.txtOrganizationID.Text = "ORG-1"
            f.txtCCMSStartingWeek.Text = "2427" : f.txtPayeeID.Text = "PY-1" : f.txtPayeeName.Text = "payee" : f.txtPayeePassword.Text = "secret"
            Answering(Sub() f.btnSave.PerformClick())
        End Using
        ' The values are checked in clsCentreDetails after saving. The date is formatted
        ' dd/MM/yyyy, so the typed text must come back unchanged.
        Assert.Equal("AP0000001 01/07/2024 ORG-1 2427 PY-1 payee secret",
                     String.Join(" ", clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalDateLDC.ToString("dd/MM/yyyy"), clsCentreDetails.CCMSOrganisationID,
                                 clsCentreDetails.KMStartWeek, clsCentreDetails.CCMSPayeeID, clsCentreDetails.CCMSPayeeUsername, clsCentreDetails.CCMSPayeePassword))
        ' A second form loads from the saved values, showing the fields survive closing and
        ' reopening the screen.
        Using f As New frmCentreDetails
            f.Show()
            Assert.Equal("AP0000001 01/07/2024 PY-1", $"{f.txtLDCApprID.Text} {f.txtLDCApprDate.Text} {f.txtPayeeID.Text}")
        End Using
    End Sub

    <Fact>
    Public Sub CentreDetailsKeepsTheTransportOptionWhenSaved()
        TestDatabase.CreateCentre()
        gblDBConnector.ExecuteNonQuery("Update CentreDetails Set UseTransportOption = True")
        Using f As New frmCentreDetails
            f.Show()
            Assert.True(f.chkUseTransport.Checked)
            f.txtMaxNumberOfChildren.Text = "40" : f.txtOpeningTime.Text = "07:00" : f.txtClosingTime.Text = "18:00"
            Answering(Sub() f.btnSave.PerformClick())
        End Using
        ' BoolCheck turns the stored field into a Boolean, whatever form the database returns it
        ' in.
        Assert.True(BoolCheck(gblDBConnector.GetSQLValue("Select UseTransportOption From CentreDetails")))
    End Sub

    <Fact>
    Public Sub DatabaseMaintenanceTestsTheConnectionAndLinksATypedFile()
        TestDatabase.CreateCentre()
        Dim folder = Path.Combine(Path.GetTempPath(), "evnefen-link-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        gblXMLFileName = Path.Combine(folder, "Company")
        Try
            Using f As New frmDatabaseLocation
                f.Show()
                ' Shown is Shared, so captions from earlier tests are cleared before checking this
                ' one.
                Shown.Clear()
                Answering(Sub() f.btnSaveURL.PerformClick())
                ' Saving the URL before any working address has been given is expected to raise
                ' exactly one log-on error box.
                Assert.Equal({"Error While Trying to Log On"}, Shown)
                Answering(Sub() f.btnManual.PerformClick(),
                          Sub(d)
                              ' The manual link dialog takes a typed path to a database file. The
                              ' file is not created, so the link is checked without a real
                              ' database.
                              DirectCast(d, frmManualDatabaseLink).txtDBPath.Text = Path.Combine(folder, "Other.accdb")
                              DirectCast(d, frmManualDatabaseLink).btnOK.PerformClick()
                          End Sub)
                f.btnSave.PerformClick()
            End Using
            ' The main connection string is the provider string from settings followed directly by
            ' the typed path.
            Assert.Equal(Global.EVNEFEN.My.MySettings.Default.ProviderString & Path.Combine(folder, "Other.accdb"), gblXMLDB.MainConnectionString)
            Assert.Contains(Path.Combine(folder, "Other.accdb"), File.ReadAllText(gblXMLFileName & ".xml"))
        Finally
            ' Runs even if an assertion fails. The global is reset and the folder deleted, so
            ' later tests do not use this link file.
            gblXMLFileName = Nothing
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ManageListKeepsANameTypedInTheGridsNewRow()
        Using f As New frmFamilyList
            f.Show()
            f.cmbListType.SelectedItem = "Email"
            ' The grid's new row is made current and an edit begun, so the name goes into the
            ' editing control as a user's typing would. Save must then commit that pending edit.
            f.dgvList.CurrentCell = f.dgvList.Rows(f.dgvList.NewRowIndex).Cells(0)
            f.dgvList.BeginEdit(True)
            f.dgvList.EditingControl.Text = "Late payers"
            f.btnSave.PerformClick()
            ' Switching to another list type and back reloads the grid, so finding the name shows
            ' it was saved.
            f.cmbListType.SelectedItem = "Statement"
            f.cmbListType.SelectedItem = "Email"
            Assert.Contains("Late payers", f.dgvList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) $"{r.Cells(0).Value}"))
        End Using
        ' Exactly one row, so saving the pending edit added the list once.
        Assert.Equal("1", Value("Select Count(*) From List Where Name = 'Late payers' And Type = 3"))
    End Sub

    <Fact>
    Public Sub UserProfilesShowsAUserAndAddsOneWithFamilyDetails()
        TestDatabase.CreateCentre()
        ' Under Mono the grid clears its selection before it moves or closes, and the form says
        ' "No Record Selected" each time, so closing is answered too.
        Dim f As New frmUsers
        Try
            f.Show()
            ' DoEvents handles the messages Show has queued before the test selects a grid row.
            Application.DoEvents()
            ' Selecting row 1 is expected to load that user, whose login is "sam", into the edit
            ' fields.
            Answering(Sub() f.dgvUsers.Rows(1).Selected = True)
            Assert.Equal("sam", f.txtLoginName.Text)
            Answering(Sub() f.btnAddNew.PerformClick())
            f.txtFirstname_KM.Text = "Kim" : f.txtLastName_KM.Text = "Ng" : f.txtLoginName.Text = "kim" : f.txtLoginPassword.Text = "pw2"
            f.chkFamilyDetails.Checked = True
            Answering(Sub() f.btnSaveKM.PerformClick())
        Finally
            ' Close runs under Answering in Finally, so a box raised while closing is answered and
            ' the form closes even when an assertion failed.
            Answering(Sub() f.Close())
        End Try
        ' The Families permission of the new login is stored as True.
        Assert.Equal("True", Value("Select Families From UserDetails Where Login = 'kim'"))
    End Sub

    <Fact>
    Public Sub FamiliesAreAddedEditedAndDeleted()
        AddCentre()
        Using f As New frmParent
            f.Show()
            f.SyncWithFamilyID()
            For Each name In {"Ash", "Birch"}
                f.btnAddNew.PerformClick()
                f.txtGuardiansFirstName.Text = "Ann" : f.txtGuardiansSurname.Text = name
                f.txtGuardiansSuburb.Text = "Springwood" : f.txtGuardiansState.Text = "QLD" : f.txtGuardiansPostCode.Text = "4127"
                f.txtEmail.Text = name.ToLower & "@example.com"
                f.btnSave.PerformClick()
                ' Each family gets one child through SQL, so deleting a family can be checked to
                ' hide its child too.
                AddFamilyChild(name)
            Next
            ' The grid lists guardians as surname then first name, in surname order.
            Assert.Equal({"Ash Ann", "Birch Ann"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colGuardianName").Value)).ToArray())

            ' The first family, Ash, is made current before its phone, emergency contact and BPay
            ' number are set and saved.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
            f.txtGuardiansMobilePhone.Text = "0400 000 001"
            f.txtEmergenceyContact1.Text = "Gran"
            f.TabControl1.SelectedTab = f.tpBilling
            f.btnAssignBPay.PerformClick()
            f.btnSave.PerformClick()

            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
            ' The second family, Birch, is deleted, and its confirmation box is answered Yes.
            Answering(Sub() f.btnDelete.PerformClick())
            Assert.Equal(1, f.DataGridView1.Rows.Count)
        End Using
        Dim ash = gblDBConnector.GetDataTable("Select * From Families Where GuardiansSurname = 'Ash'").Rows(0)
        Assert.Equal("0400 000 001 Gran ash@example.com", $"{ash("GuardiansMobilePhone")} {ash("EmergenceyContact1")} {ash("EMail")}")
        Assert.Equal(AssignBPayNumber(CLng(ash("ID"))), ash("BPayReferenceNumber"))
        Assert.Equal("Springwood", Value($"Select Name From Classifications Where ClassificationsGuid = '{ash("GuardiansSuburbGuid")}'"))
        ' The deleted family and its child are in the recycle bin.
        Assert.Equal("False False", Value("Select Visible From Families Where GuardiansSurname = 'Birch'") & " " & Value("Select Visible From Children Where Surname = 'Birch'"))
    End Sub

    Private Shared Sub AddFamilyChild(surname As String)
        ' INSERT ... SELECT copies FamilyGuid and surname from the family with that surname. If
        ' several families shared the surname, each would get a child.
        gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, Visible) Select '{Guid.NewGuid()}', FamilyGuid, 'Kid', GuardiansSurname, True From Families Where GuardiansSurname = '{surname}'")
    End Sub

    <Fact>
    Public Sub ChildIsAddedPickedFromTheLookupAndItsImmunisationRecordEmailed()
        AddCentre()
        Dim familyGuid = AddFamily("Cole", "Bea")
        gblDBConnector.ExecuteNonQuery($"Update Families Set EMail = 'cole@example.com' Where FamilyGuid = '{familyGuid}'")
        Using f As New frmChildren
            f.Show()
            f.btnAddNew.PerformClick()
            ' The family is chosen by its guid value, not by the text shown in the combo.
            f.cmbFamily.SelectedValue = familyGuid
            f.txtChildFirstname.Text = "Ben" : f.txtChildSurname.Text = "Cole" : f.txtDOB.Text = "05/06/2022"
            Answering(Sub() f.btnSave.PerformClick())
        End Using
        ' The lookup is given all children, including the one AddFamily made, so the search filter
        ' has something to exclude.
        Dim children = gblDBConnector.GetDataTable("Select * From Children Order By Surname, FirstName")

        Dim picked As DataRow = Nothing
        ' The lookup form is itself shown modally, so Answering hands it to the callback. The
        ' callback works on f directly.
        Using f As New frmLookupSingle("Children Lookup", children, "FirstName", "FirstName", "ChildrenGuid", Guid.Empty)
            ' SelectedRow is read when the form closes, before Using disposes it.
            AddHandler f.Closed, Sub(s, e) picked = f.SelectedRow
            Answering(Sub() f.ShowDialog(),
                      Sub(d)
                          ' Typing in the search box filters the grid to the one matching child
                          ' before Select is pressed.
                          f.txtSearch.Text = "Ben"
                          Assert.Equal(1, f.DataGridView1.Rows.Count)
                          f.btnSelect.PerformClick()
                      End Sub)
        End Using
        Assert.Equal("Ben", picked("Firstname"))

        Using smtp As New SmtpSink(), f As New frmChildrenImmPrintOptions
            f.SingleFamilyGuid = familyGuid
            f.SingleChildGuid = picked("ChildrenGuid").ToString()
            f.ChildsFullName = "Ben Cole"
            Dim result As DialogResult
            ' The options dialog is shown modally. The callback picks e-mail and presses Print,
            ' and the test expects an OK result.
            Answering(Sub() result = f.ShowDialog(),
                      Sub(d)
                          f.rbEmail.Checked = True
                          f.btnPrint.PerformClick()
                      End Sub)
            Assert.Equal(DialogResult.OK, result)
            Assert.Contains("Subject: Immunisation Record for Ben Cole", smtp.Received.Result)
        End Using
        ' The immunisation log records the address the record was sent to, which is the family's
        ' e-mail.
        Assert.Equal("cole@example.com", Value($"Select EmailAddress1 From ImmunisationLog Where ChildrenGuid = '{picked("ChildrenGuid")}'"))
    End Sub

    <Fact>
    Public Sub PendingFamilyAndChildAreWaitListedAndEnrolled()
        AddCentre()
        Using f As New frmWaitingListFamilies
            f.Show()
            f.btnAddNew.PerformClick()
            f.txtParentFirstName.Text = "Dot" : f.txtParentLastName.Text = "Eve" : f.txtParentEmail.Text = "dot@example.com"
            f.btnSave.PerformClick()
        End Using
        ' Only one pending family exists, so this query returns its guid.
        Dim familyGuid = Value("Select WaitingListPendingFamiliesGuid From WaitingListPendingFamilies")
        Using f As New frmWaitingListChildren
            f.Show()
            f.cmbFamily.SelectedValue = familyGuid
            f.txtChildFirstname.Text = "Fay" : f.txtChildSurname.Text = "Eve"
            f.btnSave.PerformClick()
        End Using
        Dim childGuid = Value("Select WaitingListPendingChildrenGuid From WaitingListPendingChildren Where PendingFamilyGuid = '" & familyGuid & "'")
        ' The days it asks for, as the waiting-list entry dialog saves them.
        gblDBConnector.ExecuteNonQuery($"Insert Into WaitingListDays (WaitingListDaysGuid, ChildGuid, DayNumber, ExistingChild) Values ('{Guid.NewGuid()}', '{childGuid}', 2, False)")

        Using f As New frmWaitingList
            f.Show()
            ' FormattedValue is used because colDays shows a count. The one WaitingListDays row
            ' inserted above gives 1.
            Assert.Equal("Pending Eve Fay 1", String.Join(" ", {"colList", "colChildsName", "colDays"}.Select(Function(c) CStr(f.dgvWaitingList.Rows(0).Cells(c).FormattedValue))))
            ' Enrol turns the pending entry into an existing child. The checks below show the
            ' pending family guid is reused as the family's FamilyGuid and both pending tables end
            ' up empty.
            Answering(Sub() f.btnEnrol.PerformClick())
            Assert.Equal("Existing Eve Fay", CStr(f.dgvWaitingList.Rows(0).Cells("colList").Value) & " " & CStr(f.dgvWaitingList.Rows(0).Cells("colChildsName").Value))
        End Using
        Assert.Equal("Eve dot@example.com", Value($"Select GuardiansSurname & ' ' & EMail From Families Where FamilyGuid = '{familyGuid}'"))
        Assert.Equal(familyGuid, Value($"Select FamilyGuid From Children Where ChildrenGuid = '{childGuid}'"))
        Assert.Equal("0 0", Value("Select Count(*) From WaitingListPendingChildren") & " " & Value("Select Count(*) From WaitingListPendingFamilies"))
    End Sub

    <Fact>
    Public Sub ChildrenGoToTheRecycleBinAreRestoredAndTheBinEmptied()
        AddFamily("Gale", "Bea", "Cal")
        Using f As New frmGlobalDeleteChildren
            f.Show()
            ' Both children are ticked, so the delete should hide every visible child.
            Tick(f.GridEX1, "Firstname", "Bea", "Cal")
            Answering(Sub() f.butDelete.PerformClick())
        End Using
        ' Deleting only hides the children (Visible False). They stay in the table for the recycle
        ' bin.
        Assert.Equal("0", Value("Select Count(*) From Children Where Visible = True"))

        Using f As New frmGlobalRestoreChildren
            f.Show()
            Tick(f.GridEX1, "Firstname", "Bea")
            Answering(Sub() f.butRestore.PerformClick())
            ' Every row's tick is set, not just Cal's, so only Cal stays ticked whatever ticks
            ' remain after the restore.
            For Each row In f.GridEX1.GetRows()
                row.Cells("Selected").Value = CStr(row.Cells("Firstname").Value) = "Cal"
            Next
            ' The confirmation is found in OpenForms after the click returns, so it is not shown
            ' modally. Emptying the bin happens when OK is pressed on it.
            f.butEmptyRecycleBin.PerformClick()
            Dim confirm = Application.OpenForms.OfType(Of frmEmptyBinConfirmation)().Single()
            ' This test types "remove" and the next one types "REMOVE". Both are expected to work,
            ' so the word is accepted in either case.
            confirm.txtConfirm.Text = "remove"
            confirm.btnOK.PerformClick()
        End Using
        Assert.Equal("Bea", Value("Select FirstName From Children Where Visible = True"))
        ' Bea was restored and Cal removed for good, so one child row is left.
        Assert.Equal("1", Value("Select Count(*) From Children"))
    End Sub

    <Fact>
    Public Sub DeletedSessionIsRestoredAndAnUnusedClassRemoved()
        Dim joeys = Guid.NewGuid().ToString(), kindy = Guid.NewGuid().ToString()
        ' Two classes, both hidden. Only Kindy gets a session, which is also hidden.
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{joeys}', 'JOE', 'Joeys', 1, False)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{kindy}', 'KIN', 'Kindy', 1, False)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Hours, Visible) Values ('{Guid.NewGuid()}', '{kindy}', 'Morning', 4, False)")

        Using f As New frmRestoreDeletedSessions
            f.Show()
            Tick(f.GridEX1, "SessionName", "Morning")
            Answering(Sub() f.butRestore.PerformClick())
        End Using
        Using f As New frmRestoreClassifications
            f.Show()
            ' Only the class list appears in the restore grid, because every hidden classification
            ' here is a class.
            Assert.Equal({"Classes"}, f.GridEX1.GetRows().Select(Function(r) CStr(r.Cells("ListName").Value)).Distinct())
            Tick(f.GridEX1, "Name", "Joeys", "Kindy")
            f.butEmptyRecycleBin.PerformClick()
            Dim confirm = Application.OpenForms.OfType(Of frmEmptyBinConfirmation)().Single()
            confirm.txtConfirm.Text = "REMOVE"
            confirm.btnOK.PerformClick()
        End Using
        ' The one session is visible again after the restore.
        Assert.Equal("True", Value("Select Visible From Sessions"))
        ' Kindy still has its session, so only Joeys goes.
        Assert.Equal("Kindy", Value("Select Name From Classifications Where TypeID = 1"))
        Assert.Equal("1", Value("Select Count(*) From Classifications Where TypeID = 1"))
    End Sub

    <Fact>
    Public Sub ImmunisationRecordsOfTickedChildrenAreReset()
        AddFamily("Hale", "Ida", "Joe")
        For Each child In {"Ida", "Joe"}
            ' Each child gets one immunisation row through INSERT ... SELECT on its first name.
            gblDBConnector.ExecuteNonQuery($"Insert Into Child_Immunisations (Child_ImmunisationsGuid, ChildGuid, ImmunisationStatus) Select '{Guid.NewGuid()}', ChildrenGuid, 'Yes' From Children Where FirstName = '{child}'")
        Next
        Using f As New frmGlobalImmunisationReset
            f.Show()
            ' Only Ida is ticked. The join at the end expects only Joe's row to be left.
            Tick(f.GridEX1, "Firstname", "Ida")
            Answering(Sub() f.butReset.PerformClick())
        End Using
        Assert.Equal("Joe", Value("Select FirstName From Children Inner Join Child_Immunisations On Children.ChildrenGuid = Child_Immunisations.ChildGuid"))
    End Sub

    ''' <summary>User Profiles: a user saved with Family Details unticked loses that permission.</summary>
    <Fact>
    Public Sub UserProfilesSavedWithFamilyDetailsUntickedRevokesThem()
        TestDatabase.CreateCentre()
        ' sam is given the permission first, so unticking it is a real change to save.
        gblDBConnector.ExecuteNonQuery("Update UserDetails Set Families = True Where Login = 'sam'")
        Dim f As New frmUsers
        Try
            f.Show()
            Application.DoEvents()
            Answering(Sub() f.dgvUsers.Rows(1).Selected = True)
            Assert.Equal("sam", f.txtLoginName.Text)
            f.chkFamilyDetails.Checked = False
            Answering(Sub() f.btnSaveKM.PerformClick())
        Finally
            Answering(Sub() f.Close())
        End Try
        Assert.Equal("False", Value("Select Families From UserDetails Where Login = 'sam'"))
    End Sub

    ''' <summary>File Cleanup's duplicate check: three Transactions rows of an older database share one guid.</summary>
    <Fact>
    Public Sub DuplicateCheckGivesEachOfThreeSharedTransactionsGuidsItsOwn()
        ' Transactions gets a text TransactionsGuid column of length 50, so three rows can be
        ' given one shared value.
        gblDBConnector.AddField("TransactionsGuid", "Transactions", ColType.Text, False, 50, False, False, False)
        Dim sharedGuid = Guid.NewGuid().ToString()
        For i = 1 To 3
            gblDBConnector.ExecuteNonQuery($"Insert Into Transactions (TransactionsGuid, yearweek) Values ('{sharedGuid}', '2503')")
        Next
        Using f As New frmFileCleanup
            f.Show()
            ' CheckForDupGuids is not public, so it is called through reflection on a shown form.
            ' An error inside it comes back as a TargetInvocationException.
            GetType(frmFileCleanup).GetMethod("CheckForDupGuids", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
        End Using
        Dim guids = gblDBConnector.GetDataTable("Select TransactionsGuid From Transactions").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)))
        ' The check passes as long as all three values differ, whichever row keeps the shared
        ' guid.
        Assert.Equal(3, guids.Distinct().Count())
    End Sub

    ''' <summary>File Cleanup's CCS payment fix: a payment entered twice whose reference a fee row also carries.</summary>
    <Fact>
    Public Sub CCSPaymentFixDeletesOnlyTheRepeatedPayment()
        Dim familyGuid = AddFamily("Dunn", "Ava")
        Dim childGuid = Value("Select ChildrenGuid From Children")
        ' Three rows alike in every checked field, including the reference: two of entry type 4
        ' and one of type 2. The expected result "2 4" means one of the two type-4 rows is deleted
        ' and the type-2 row stays.
        For Each entryType In {4, 4, 2}
            TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", childGuid, "FamilyGuid", familyGuid, "YearWeek", "2503", "EntryType", entryType, "Amount", 50, "IsEstimatedFeeRelief", False, "GeneralReference", "PAY-77")
        Next
        Using f As New frmFileCleanup
            f.Show()
            f.FixCCSPayments()
        End Using
        Assert.Equal("2 4", String.Join(" ", gblDBConnector.GetDataTable("Select EntryType From AccountTransactions Order By EntryType").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ''' <summary>The bond import of an older database: a child's bonds of 3 April, with cents, keep their date and total in a bond that the child's bonds window shows and deletes.</summary>
    <Fact>
    Public Sub BondImportKeepsTheDateAndTotalOfTheOldBondsInABondTheWindowShowsAndDeletes()
        ' Bonds gets long ChildID and FamilyID columns and a currency Amount, so rows can be
        ' written in the layout the import reads.
        For Each column In {"ChildID", "FamilyID"}
            gblDBConnector.AddField(column, "Bonds", ColType.Long, False, 0, False, False, False)
        Next
        gblDBConnector.AddField("Amount", "Bonds", ColType.Currency, False, 8, False, False, False)
        AddFamily("Reed", "Max")
        gblDBConnector.ExecuteNonQuery("Update Children Set FamilyID = 1")
        For Each amount In {250.5D, 100.25D}
            ' Two bonds on the same date. The imported bond is expected to keep that date and
            ' carry their sum in Payments: 250.50 + 100.25 = 350.75.
            TestDatabase.Insert("Bonds", "ChildID", CInt(Value("Select ID From Children")), "EntryType", 1, "Amount", amount, "BondsDate", New Date(2021, 4, 3))
        Next
        Using f As New frmBonds
            ' butImport_Click is not public, so it is called through reflection with the import
            ' button as sender. The form is never shown.
            Answering(Sub() GetType(frmBonds).GetMethod("butImport_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.butImport, EventArgs.Empty}))
        End Using
        Dim imported = gblDBConnector.GetDataTable("Select BondsDate, Payments From Bonds Where EntryType = 13").Rows(0)
        Assert.Equal(New Date(2021, 4, 3), CDate(imported("BondsDate")))
        Assert.Equal(350.75D, CDec(imported("Payments")))
        ' Opened with the child's guid, the window shows that child's bonds. Only the imported
        ' bond is expected.
        Using f As New frmBonds(Guid.Parse(Value("Select ChildrenGuid From Children")))
            f.Show()
            Assert.Single(f.GridEX1.GetRows())
            ' Delete asks for a reason in a bond dialog. The callback types one and saves, and the
            ' grid should then be empty.
            Answering(Sub() f.butDelete.PerformClick(),
                      Sub(d)
                          DirectCast(d, frmBondAdd).txtReason.Text = "Entered twice"
                          DirectCast(d, frmBondAdd).butSave.PerformClick()
                      End Sub)
            Assert.Empty(f.GridEX1.GetRows())
        End Using
    End Sub

End Class
