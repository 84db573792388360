' Lets the user point the application at an Access .accdb database, either by browsing, by typing
' a path or by creating a new one. Each choice builds a connection string from
' My.Settings.ProviderString plus the file path, puts it in gblConnectionString and gblXMLDB, and
' can persist it through WriteCompanyXMLFile. The form also tests the web service at gblFaCSIA_URL
' with a Ping call, signing in with credentials read from CentreDetails. Ctrl+F10 reveals hidden
' maintenance buttons. These drop tables or load sample rows from a spreadsheet into Families and
' Children.
Imports System
Imports System.Web
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens
Imports EVNEFEN.CCMSDiagnosticInterface

Public Class frmDatabaseLocation

    Public AutoCreateDB As Boolean = False
    ''' <summary>
    ''' Holds "Yes" or "No" as text. btnCreateNew_Click copies the new-database dialog's result
    ''' here, and a successful browse resets it to "No".
    ''' </summary>
    Public NewDatabase As String = "No"
    ''' <summary>
    ''' Becomes "Yes" only after a successful browse in btnFindDB_Click. It stays "No" when the path
    ''' comes from the manual-entry dialog.
    ''' </summary>
    Public LocateDatabase As String = "No"
    Dim SystemSourceCode As String
    ''' <summary>
    ''' Path of the chosen database file, set by browse, manual entry or the new-database dialog. It
    ''' starts empty, so saving before any choice in this session stores an empty DatabaseLocation.
    ''' </summary>
    Dim dbLocation As String = ""

    ''' <summary>
    ''' keyData carries the modifier bits OR'd with the key, so an exact match needs Ctrl alone with
    ''' F10. Ctrl+Shift+F10 does not reveal the buttons.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = (System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10) Then
            btnImport.Visible = True
            butNewOwner.Visible = True
        End If

        ' Always passed on to the base class, so normal key handling still runs after the buttons
        ' are shown.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmDatabaseLocation_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form's controls as soon as it closes, so callers must not reuse the
        ' instance.
        Dispose()
    End Sub
    Private Sub frmLocalSettings_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
    Private Sub frmLocalSettings_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Shows the currently active connection and service URL from the globals, not from the
        ' saved XML.
        txtConnectionString.Text = gblConnectionString
        txtFaCSIA_URL.Text = gblFaCSIA_URL
    End Sub

    ''' <summary>
    ''' Saves only if the text box names an .accdb file, then copies the globals into gblXMLDB and
    ''' writes them out.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim IsAccess As Integer
        ' InStr uses a case-sensitive compare here, so only ".ACCDB" and ".accdb" are accepted. A
        ' path ending ".Accdb" fails both checks and shows the warning.
        IsAccess = InStr(1, txtConnectionString.Text, ".ACCDB")
        If IsAccess = 0 Then
            IsAccess = InStr(1, txtConnectionString.Text, ".accdb")
        End If

        If IsAccess = 0 Then

            MsgBox("    Looks like you have not selected a Kindy Manager Database, Please locate before saving...   ", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If
        ' Takes the connection string from the global rather than the text box. Text typed
        ' straight into the box is only saved if browse or manual entry also set the global.
        gblXMLDB.mainconnectionString = gblConnectionString
        gblXMLDB.DatabaseLocation = dbLocation
        gblXMLDB.DatabaseType = "ACCDB"
        ' The button is disabled only when the write reports success, so a failed write can be
        ' retried.
        If WriteCompanyXMLFile() Then
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub btnFindDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDB.Click

        Dim myStream As Stream

        ' Clearing first means a cancelled dialog leaves the box empty, and Save will then refuse
        ' with its warning.
        txtConnectionString.Text = Nothing
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = "C:\KMData"

        ' The filter lists the same .ACCDB entry twice, then all files. FilterIndex 1 selects the
        ' first entry.
        openFileDialog1.Filter = "Kindy Manager Databases (*.ACCDB)|*.ACCDB|Kindy Manager Databases (*.ACCDB)|*.ACCDB|All files (*.*)|*.*"

        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True
        openFileDialog1.AutoUpgradeEnabled = False

        Try
            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Opening the file for read with FileShare.ReadWrite checks that it exists and is
                ' readable even while another program has it open. Any failure is caught below and
                ' shown as a message.
                myStream = New FileStream(openFileDialog1.FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                If Not (myStream Is Nothing) Then

                    ' The provider setting and the path are joined with no separator, so the
                    ' setting must hold everything that comes before the file path in the
                    ' connection string.
                    txtConnectionString.Text = My.Settings.ProviderString + openFileDialog1.FileName
                    gblConnectionString = txtConnectionString.Text
                    dbLocation = openFileDialog1.FileName
                    gblXMLDB.mainconnectionString = gblConnectionString
                    gblXMLDB.DatabaseLocation = dbLocation
                    ' DatabaseName keeps just the file part; for example, a file named
                    ' Centre.accdb under C:\KMData yields "Centre.accdb".
                    gblXMLDB.DatabaseName = System.IO.Path.GetFileName(dbLocation)
                    btnSave.Enabled = True
                    myStream.Close()
                    LocateDatabase = "Yes"
                    NewDatabase = "No"

                End If
            End If

        Catch Ex As Exception
            MsgBox(Ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Despite the button name, nothing is saved here. The handler sends a Ping to the service at
    ''' gblFaCSIA_URL, which comes from the global and not from the text box, and reports the reply.
    ''' </summary>
    Private Sub btnSaveURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveURL.Click

        Dim oHostAgency As FaCSIADiagnosticInterface
        Dim inPing As CCMSDiagnosticInterface.Ping_Input
        Dim outPing As CCMSDiagnosticInterface.Ping_Output

        oHostAgency = New FaCSIADiagnosticInterface
        inPing = New CCMSDiagnosticInterface.Ping_Input
        outPing = New CCMSDiagnosticInterface.Ping_Output

        inPing.PingRequest = "Test Request - CCMS Diagnostic "
        ' This second assignment replaces the first, so the request text sent is "Test Request".
        inPing.PingRequest = "Test Request"
        inPing.AgreementScheduleId() = ""
        oHostAgency.Url = gblFaCSIA_URL

        Dim CCMSUsername As String

        Dim CCMSPassword As String

        ' Logon name and password are read from CentreDetails rows with ID > 0. If either is empty
        ' the test stops before any network call.
        CCMSUsername = gblDBConnector.GetSQLValue("Select CCMSLogonID  From CentreDetails Where ID > 0")
        CCMSPassword = gblDBConnector.GetSQLValue("Select CCMSPassword From CentreDetails Where ID > 0")

        If CCMSUsername = "" Then
            MsgBox("User Name Not Provided", , "Error While Trying to Log On")
            Exit Sub
        End If

        If CCMSPassword = "" Then
            MsgBox("Password Not Provided", , "Error While Trying to Log On")
            Exit Sub
        End If

        Dim token As UsernameToken
        Dim pol As Policy

        Dim intPasswordOption As PasswordOption
        ' The password goes in plain text inside the UsernameToken. The
        ' UsernameOverTransportAssertion policy below relies on the transport, such as HTTPS, to
        ' protect it.
        intPasswordOption = PasswordOption.SendPlainText

        token = New UsernameToken(CCMSUsername, CCMSPassword, intPasswordOption)

        pol = New Policy
        Dim ass As UsernameOverTransportAssertion
        ass = New UsernameOverTransportAssertion
        pol.Assertions.Add(ass)

        ' Policy and credential must both be set on the proxy before Ping is called, so the
        ' outgoing message carries the token.
        oHostAgency.SetPolicy(pol)
        oHostAgency.SetClientCredential(token)
        SetProxy(oHostAgency)
        Try
            outPing = oHostAgency.Ping(inPing)
            ' The response's PingRequest field is shown as the host's response time.
            MsgBox("Time of Host Computer Response was  " + outPing.PingRequest, , "Found Host Computer")
        Catch ex As Exception
            ' Any failure, such as network, URL or authentication, lands here and is shown with
            ' the same connection advice.
            MsgBox(ex.Message + vbLf + "Please check that you are connected to the Internet " + vbLf + "Please check that you have the correct URL address", , "No Reponse from CCMS Computer")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the new-database dialog modally, copies its result flag and path, then writes the XML
    ''' file and closes this form. This happens whether or not the dialog created anything.
    ''' </summary>
    Private Sub btnCreateNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        Dim dbName As New frmDBName
        dbName.ShowDialog()

        NewDatabase = dbName.NewDBCreated
        dbLocation = dbName.dblocation
        ' Values are read from the dialog before Dispose, since its fields are not used
        ' afterwards.
        dbName.Dispose()

        gblXMLDB.mainconnectionString = gblXMLDB.mainconnectionString
        WriteCompanyXMLFile()
        Me.Close()
    End Sub

    Private Sub btnManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManual.Click
        Dim frm As New frmManualDatabaseLink
        Try
            ' Prefills the dialog with the stored path. The empty Catch swallows any error from
            ' reading it and leaves the box blank.
            frm.txtDBPath.Text = gblXMLDB.DatabaseLocation

        Catch ex As Exception

        End Try

        ' Unlike browsing, this path does not check that the file exists and does not update
        ' gblXMLDB's connection string or location. btnSave_Click sets those from the globals.
        If frm.ShowDialog = DialogResult.OK Then
            txtConnectionString.Text = My.Settings.ProviderString + frm.txtDBPath.Text
            gblConnectionString = txtConnectionString.Text
            dbLocation = frm.txtDBPath.Text
            gblXMLDB.DatabaseName = System.IO.Path.GetFileName(dbLocation)
            btnSave.Enabled = True
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the Families and Children tables into a DataSet that is disposed when the handler
    ''' ends. No rows are changed or written back.
    ''' </summary>
    Private Sub butConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConvert.Click


        Using cn As New OleDbConnection
            cn.ConnectionString = gblConnectionString

            Using ds1 As New DataSet
                Using da1 As New OleDbDataAdapter("Select * From Families ", cn)
                    Using dt1 As New DataTable
                        Using dt2 As New DataTable
                            ' Fill opens and closes the connection itself, so no explicit Open is
                            ' needed.
                            da1.Fill(dt1)
                            ds1.Tables.Add(dt1)
                        End Using
                    End Using
                End Using

                Using da2 As New OleDbDataAdapter("Select * From Children", cn)
                    Using dt2 As New DataTable
                        da2.Fill(dt2)
                        ds1.Tables.Add(dt2)
                    End Using
                End Using

            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Loads visible children in surname and first-name order, all transactions, and bookings from
    ''' week '1301' on. Then it works through each child's bookings and transactions in memory.
    ''' </summary>
    Private Sub ConvertBookings()

        Dim Hours As Decimal
        Dim ChildID As Long

        Dim sday As String
        Dim cost As Decimal
        Dim arrival As Integer
        Dim departure As Integer
        Dim Att(0 To 13) As Integer
        Dim dayindex As Integer
        Dim crn As String = ""
        Dim XferType As Integer
        Dim absent As Boolean

        Dim ds1 As New DataSet

        Dim myConnection As New OleDbConnection()
        myConnection.ConnectionString = gblConnectionString


        ' GetBool supplies the database's literal for true, which is concatenated into the SQL
        ' text.
        Using da2 As New OleDbDataAdapter("Select * From Children Where Visible =  " + gblDBConnector.GetBool(True) + " Order by Surname, Firstname ", myConnection)
            Using dt2 As New DataTable
                da2.Fill(dt2)

                Using da1 As New OleDbDataAdapter("Select * From Transactions", myConnection)
                    Using dt1 As New DataTable
                        da1.Fill(dt1)
                        ds1.Tables.Add(dt1)

                        ' YearWeek is compared as text, so the filter relies on every value having
                        ' the same four-digit width to sort correctly.
                        Using da As New OleDbDataAdapter(" SELECT ChildID, BookingDetails.Date, BookingDetails.YearWeek, BookingDetails.DayOfWeekNo, BookingDetails.TypeOfCare, BookingDetails.SessionID, BookingDetails.PreSchoolHours, BookingDetails.PreSchoolIndicator, BookingDetails.Arrival, BookingDetails.Departure, BookingDetails.SessionType, BookingDetails.Jet, BookingDetails.Absent, BookingDetails.AbsencesID  FROM BookingDetails  Where YearWeek >= '1301' ", myConnection)
                            Using dt As New DataTable
                                da.Fill(dt)

                                For Each row As DataRow In dt2.Rows

                                    ChildID = NumCheck(row("ID"))

                                    ' DataTable.Select filters the already-loaded rows in memory,
                                    ' so no extra query is sent per child.
                                    Dim bkRows() As DataRow = dt.Select(" ChildID =  " & CStr(ChildID))

                                    Dim tranRows() As DataRow = dt1.Select(" ChildID =  " & CStr(ChildID))

                                    If bkRows.Length > 0 Then

                                        Dim AR As Integer
                                        Dim TD As Date

                                        For AR = 1 To tranRows.Length

                                            ' Delete only marks a row for deletion, or removes it
                                            ' outright if it was never saved. Rows whose
                                            ' FeeGenerated flag equals the database's false
                                            ' literal are affected.
                                            If tranRows(AR)("FeeGenerated") = gblDBConnector.GetBool(False) Then
                                                tranRows(AR).Delete()
                                            End If

                                        Next

                                        TD = bkRows(AR)("Date")

                                        ' The new row takes its fields from the booking.
                                        ' FeeGenerated is reset to false and the day name is
                                        ' derived from the booking date by GetDayOfWeek.
                                        Dim newRow As DataRow = dt1.NewRow()

                                        newRow("YearWeek") = bkRows(AR)("YearWeek")
                                        newRow("ChildID") = ChildID
                                        newRow("FamilyID") = bkRows(AR)("FamilyID")
                                        newRow("Jet") = bkRows(AR)("Jet").Value
                                        newRow("EntryType") = CInt(EntryTypes.Fees)
                                        newRow("TransDate") = TD
                                        newRow("DayDisplayOrder") = bkRows(AR)("DayDisplayOrder")
                                        newRow("DayOfWeekStr") = GetDayOfWeek(TD)
                                        newRow("Arrival") = bkRows(AR)("Arrival")
                                        newRow("Departure") = bkRows(AR)("Departure")
                                        newRow("Hours") = bkRows(AR)("Hours")
                                        newRow("EntryID") = bkRows(AR)("SessionID").Value
                                        newRow("PreSchoolHours") = bkRows(AR)("PreSchoolHours").Value
                                        newRow("PreSchoolIndicator") = bkRows(AR)("PreSchoolIndicator").Value
                                        newRow("TOC") = bkRows(AR)("TypeOfCare").Value
                                        newRow("FeeGenerated") = gblDBConnector.GetBool(False)

                                    End If

                                Next

                            End Using
                        End Using

                    End Using
                End Using

            End Using
        End Using

    End Sub

    ''' <summary>
    ''' After confirmation, drops four tables in a fixed order on one open connection. The message
    ''' tells the user to run the database update to rebuild them.
    ''' </summary>
    Private Sub butNewOwner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewOwner.Click

        If MsgBox("Are You Sure? " & vbCrLf & "This will Delete Several Table and " & vbCrLf & "You will need to run Fatabase Update", MsgBoxStyle.OkCancel, "Confirm") = MsgBoxResult.Ok Then

            Dim myConnection As New OleDbConnection(gblConnectionString)
            myConnection.Open()
            Dim DelAttCCMS As New OleDbCommand("DROP TABLE CCMSAttendance", myConnection)
            Dim DelSesCCMS As New OleDbCommand("DROP TABLE CCMSSessions", myConnection)

            Dim UpSQL As New OleDbCommand("DROP TABLE Transactions", myConnection)
            Dim Up2SQL As New OleDbCommand("DROP TABLE CCBSummary", myConnection)

            ' ExecuteNonQuery throws if a table is already missing, and that stops any drops that
            ' follow in this sequence.
            DelAttCCMS.ExecuteNonQuery()
            DelSesCCMS.ExecuteNonQuery()
            UpSQL.ExecuteNonQuery()
            Up2SQL.ExecuteNonQuery()

        End If

    End Sub

    Private Sub butImportFromSampleXL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImportFromSampleXL.Click
        Dim FileToOpen As String = ""

        ' Offers only .xlsx files and starts in the sample-data folder.
        Dim openFileDialog1 As New OpenFileDialog With {.DefaultExt = "Excell |*.xlsx", .Filter = "Excell |*.xlsx", .Title = "Open Sample Data", .InitialDirectory = "M:\CCMS\Sample Data"}
        openFileDialog1.ShowDialog()


        FileToOpen = openFileDialog1.FileName

        Dim oE As New Microsoft.Office.Interop.Excel.Application


        ' Reads from the worksheet named "sheet1" in the chosen workbook.
        Dim oXB As Microsoft.Office.Interop.Excel.Worksheet = oE.Workbooks.Open(FileToOpen).Worksheets("sheet1")

        Dim ID As Object = Nothing
        Dim FirstName As Object = Nothing
        Dim Surname As Object = Nothing
        Dim DOB As Object = Nothing
        Dim CRN As Object = Nothing
        Dim B_F As Object = Nothing
        Dim M_F As Object = Nothing
        Dim SamID As Object = Nothing


        Dim CRNfound As Boolean

        Using myConnection As New OleDbConnection(gblConnectionString)

            Using myDataSet As New DataSet
                Using da As New OleDbDataAdapter("Select * From Families", myConnection)
                    Using cbs As New OleDbCommandBuilder(da)
                        Dim dt As New DataTable
                        dt.TableName = "Families"

                        da.Fill(dt)
                        myDataSet.Tables.Add(dt)

                        Dim i As Integer = 0

                        ' Rows 2 to 13 are read, which is twelve data rows under a header row.
                        ' Columns 1 to 4 map to CRN, first name, surname and DOB of a guardian.
                        For i = 2 To 13

                            ID = oXB.Cells(i, 1).Value
                            FirstName = oXB.Cells(i, 2).Value
                            Surname = oXB.Cells(i, 3).Value
                            DOB = oXB.Cells(i, 4).Value

                            ' A family is added only when no row already has this guardian
                            ' surname. Two sheet rows with the same surname produce one family.
                            If myDataSet.Tables("Families").Select("GuardiansSurname = '" & Surname.ToString.Replace("'", "''") & "'").Length = 0 Then

                                Dim nRow As DataRow = myDataSet.Tables("Families").NewRow

                                nRow("GuardiansSurname") = Surname
                                nRow("GuardiansFirstName") = FirstName
                                nRow("GuardiansDOB") = DOB
                                nRow("CRN") = ID
                                ' -1 is the numeric value Access stores for True.
                                nRow("Visible") = -1

                                myDataSet.Tables("Families").Rows.Add(nRow)
                            End If

                            ' The update runs after every row, and AcceptChanges then clears the
                            ' row state. A later row's surname check then finds families added
                            ' earlier in this loop.
                            da.Update(myDataSet.Tables("Families"))
                            myDataSet.AcceptChanges()

                        Next

                    End Using

                End Using


                Dim dtFam As DataTable
                ' Families is re-read through gblDBConnector so that newly inserted families carry
                ' their database-assigned IDs.
                dtFam = gblDBConnector.GetDataTable("Select * From Families")

                Using da As New OleDbDataAdapter("Select * From Children", myConnection)

                    Using cbs As New OleDbCommandBuilder(da)

                        Dim dt As New DataTable
                        dt.TableName = "Children"
                        da.Fill(dt)
                        myDataSet.Tables.Add(dt)

                        Dim i As Integer = 0
                        Dim yRows() As DataRow
                        For i = 2 To 13

                            ID = oXB.Cells(i, 1).Value
                            FirstName = oXB.Cells(i, 2).Value
                            Surname = oXB.Cells(i, 3).Value
                            DOB = oXB.Cells(i, 4).Value
                            CRN = oXB.Cells(i, 5).Value
                            B_F = oXB.Cells(i, 6).Value
                            M_F = oXB.Cells(i, 7).Value
                            SamID = oXB.Cells(i, 8).Value


                            yRows = myDataSet.Tables("Families").Select("GuardiansSurname = '" & Surname.ToString.Replace("'", "''") & "'")
                            ' This lookup against the fresh table replaces the one on the line
                            ' above, so FamID comes from stored data.
                            yRows = dtFam.Select("GuardiansSurname = '" & Surname.ToString.Replace("'", "''") & "'")

                            If yRows.Length > 0 Then

                                Dim FamID As Long
                                ' When several families share the surname, the first match
                                ' supplies the FamilyID.
                                FamID = CLng(yRows(0)("ID"))

                                Dim nRow As DataRow = myDataSet.Tables("Children").NewRow

                                ' Child fields come from columns 7, 6, 8 and 5, which hold
                                ' surname, first name, DOB and CRN. Rows with no matching family
                                ' are skipped.
                                nRow("Surname") = M_F
                                nRow("FirstName") = B_F
                                nRow("DOB") = SamID
                                nRow("CRN") = CRN
                                nRow("Visible") = -1
                                nRow("Active") = -1
                                nRow("FamilyID") = FamID

                                myDataSet.Tables("Children").Rows.Add(nRow)
                            End If

                            da.Update(myDataSet.Tables("Children"))
                            myDataSet.AcceptChanges()

                        Next

                    End Using

                End Using


            End Using

        End Using

        ' Closes the Excel instance started for the import.
        oE.Quit()

    End Sub

    Private Sub butDeactivateCCMS_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the session subsidy family selector as a modal dialog.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmSessionSubsidyFamilySelector
        frm.ShowDialog()

    End Sub
End Class
