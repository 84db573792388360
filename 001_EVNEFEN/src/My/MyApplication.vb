Imports System.IO
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
    Partial Class MyApplication

        ''' <summary>
        ''' Startup runs in this order: it reads the XML settings file and proves the database can
        ''' be opened. If it cannot, it lets the user locate or create a database, then checks the
        ''' schema version and loads the centre details. After that it shows the login and finally
        ''' adds any missing columns. Each later step depends on the status string set by the
        ''' earlier ones.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As System.Object, ByVal e As StartupEventArgs) Handles Me.Startup
            ' This holds "Yes", "No" or whatever the location dialog returns. It starts at "No",
            ' so any path that never reaches a working database ends at the "Database Not Found"
            ' message below.
            Dim DBConnectionString As String = "No"

            gblXMLFileName = FindXMLFileName()


            ' When the XML read fails, nothing else is attempted here, so the status stays "No".
            If ReadCompanyXMLFile() = False Then
                ' new format file read failed
            Else
                ' A string compared with "" treats Nothing as empty, so only a non-empty location
                ' gets the connection test.
                If Vars.gblXMLDB.DatabaseLocation > "" AndAlso Vars.gblXMLDB.DatabaseLocation <> Nothing Then
                    ' The connection is opened and closed only to prove that the connection string
                    ' works. Any exception sends the user to the location dialog instead.
                    Try
                        Dim TestConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection(Vars.gblXMLDB.MainConnectionString)
                        TestConnection.Open()
                        TestConnection.Close()
                        DBConnectionString = "Yes"

                    Catch ex As Exception
                        Dim frm As frmDatabaseLocation = New frmDatabaseLocation
                        frm.ShowDialog()
                        ' If the dialog reports "No", the block below shows the same dialog a
                        ' second time.
                        DBConnectionString = frm.LocateDatabase


                    End Try
                End If

                ' This is reached when the location was empty, or when the location dialog
                ' returned "No".
                If DBConnectionString = "No" Then
                    Dim frm As frmDatabaseLocation = New frmDatabaseLocation
                    frm.ShowDialog()
                    DBConnectionString = frm.LocateDatabase

                    ' The new-database path builds the structure first, then asks for centre
                    ' details. Default classifications are created only when the user confirmed
                    ' with "OK", and an error there is shown without stopping startup.
                    If frm.NewDatabase = "Yes" Then
                        ' This instance is used only at the end of this block, to stamp the
                        ' version once the structure and details exist.
                        Dim ds As DataStructure = New DataStructure

                        frmUpdateDataStructure.ShowDialog() 'Create Database Structure


                        Dim NewCentre As frmNewCentreDetails = New frmNewCentreDetails()
                        NewCentre.ShowDialog()
                        Dim Result As String = NewCentre.UserSelection
                        NewCentre.Dispose()
                        If Result = "OK" Then
                            Try
                                CreateDefaultClassications()
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If

                        ' Both flags are set to success whatever the centre-details dialog
                        ' returned, so the version check and detail load below still run.
                        gblDatabaseConnectionSuccessful = True
                        DBConnectionString = "Yes"

                        ' The global connection string is saved to the "KMConnection" setting.
                        My.Settings("KMConnection") = gblConnectionString

                        ds.UpdateDBVersion()

                    End If

                End If
            End If

            If DBConnectionString = "Yes" Then
                Dim ds As DataStructure = New DataStructure
                ' The result "No CentreDetails" makes the structure update run before the centre
                ' details are asked for. The version is then stamped so this branch is not taken
                ' again for the same result.
                If ds.CheckDBVersion = "No CentreDetails" Then
                    Dim NewCentre As frmNewCentreDetails = New frmNewCentreDetails()
                    frmUpdateDataStructure.ShowDialog() ' Update Database Structure
                    NewCentre.ShowDialog()
                    Dim Result As String = NewCentre.UserSelection
                    NewCentre.Dispose()

                    ds.UpdateDBVersion()
                End If

                If ds.CheckDBVersion() = "No" Then
                End If

            End If

            If DBConnectionString = "No" Then
                MsgBox("No Database Selected or Created", MsgBoxStyle.OkOnly, "Database Not Found")
            Else
                ' The flag is cleared first so that, if the refresh returns no value, it stays
                ' False.
                gblCentreDetailsLoaded = False

                Try
                    gblCentreDetailsLoaded = clsCentreDetails.RefreshCentreDetails()
                Catch ex As Exception
                    ' On failure the caption is marked and the stored version is wound back before
                    ' the message is shown. The exception is then rethrown wrapped with the
                    ' original as its inner exception, so startup does not continue.
                    gblMainFormCaption = "Kindy Manager - Childcare Management System" & " (" & clsCentreDetails.CentreName & ") Database Needs Updating - Restart KM"
                    DataStructure.WindBackDBVersion()
                    MessageBox.Show($"The program could not load the centre details, the database might need to be updated. {ex.Message}", "Error on load", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Throw New ApplicationException("KM could not load the details, please check the log.", ex)
                End Try
            End If

            ' The login is shown only when the centre details loaded. Cancelling it sets e.Cancel,
            ' which stops the application from starting.
            If gblCentreDetailsLoaded = True Then
                Dim fDlg As FrmLogin = New FrmLogin()

                If fDlg.ShowDialog() = DialogResult.Cancel Then
                    e.Cancel = True
                End If
                fDlg.Dispose()
            Else
                If Debugger.IsAttached Then
                    '////////////////////backdoor///////////////////////////////////////////
                    clsCentreDetails.AuthorisedPersonnelID = "q"
                    clsCentreDetails.KMLoginPassword = "w"
                    clsCentreDetails.KMLoginUserID = 999
                    clsCentreDetails.AuthorisedPersonnelFirstName = "admin"
                    clsCentreDetails.AuthorisedPersonnelLastName = "admin"

                    '/////////////////////////////////////////////////////////////////
                End If
            End If
            ' Column updates run only when a database was reached and the login was not cancelled.
            If DBConnectionString <> "No" AndAlso Not e.Cancel Then
                CheckforUpdates(clsCentreDetails.DatabaseVersion)
            End If
        End Sub
        ''' <summary>
        ''' Each threshold adds its column only when the stored version is below it. Because the
        ''' checks are cumulative, an old database receives every missing column. For example,
        ''' version 7.15 skips the first check, since 7.15 &lt; 7.15 is false, but gets LastDay and
        ''' reasonForPEA. New checks belong before the final version stamp.
        ''' </summary>
        Private Sub CheckforUpdates(DBVersion As Decimal)
            Dim CheckVersion As Decimal = 7.15
            Dim CheckVersion1 As Decimal = 7.16
            Dim CheckVersion2 As Decimal = 7.17

            If clsCentreDetails.DatabaseVersion < CheckVersion Then
                Vars.gblDBConnector.AddField("KindyHubFlag", "Children", ColType.Boolean, 0)
            End If

            If clsCentreDetails.DatabaseVersion < CheckVersion1 Then
                Vars.gblDBConnector.AddField("LastDay", "Children", ColType.Date, 0)
            End If

            If clsCentreDetails.DatabaseVersion < CheckVersion2 Then
                Vars.gblDBConnector.AddField("reasonForPEA", "CCSEnrolments", ColType.Text, 10)
            End If

            ' The version is stamped on every call, even when no column was added.
            Vars.gblDBConnector.ExecuteNonQuery("update CentreDetails set DatabaseVersion = " & DefaultDatabaseVersion)


        End Sub
        ''' <summary>
        ''' This builds a query from the centre's services, group and postcode and sends it to the
        ''' messages web service. Each returned message is then inserted into or updated in the
        ''' local KMMessages table. gblMessagesFound starts True and becomes False if any single
        ''' message or the whole fetch fails.
        ''' </summary>
        Private Sub RetreiveKMMessages()
            Dim MyWS As New WS_Messages.Service
            Dim MySet As New DataTable
            Dim Messages As DataTable
            Dim Message As DataRow
            Dim MSQLConnection As OleDb.OleDbConnection = Nothing
            Dim cmdObj As OleDb.OleDbCommand
            gblMessagesFound = True

            Try
                MSQLConnection = New OleDb.OleDbConnection(gblConnectionString)
                MSQLConnection.Open()
                strSQL = "SELECT * FROM tblMessages"
                ' The window covers seven days inclusive. For example, on 10 March the filter runs
                ' from 03/04 to 03/10 in MM/dd/yyyy form.
                strSQL &= " WHERE DatePosted Between '" & Format(Now.Date.AddDays(-6), "MM/dd/yyyy") & "' AND  '" & Format(Now.Date, "MM/dd/yyyy") & "'"

                ' This parenthesis is closed after the group and postcode clauses, so the date
                ' filter applies to every OR branch.
                strSQL &= " AND (tblMessages.Category = 'All' "

                ' Centre type 0 uses the LDC service, 2 uses OCC, and 1 checks BSC, ASC and VAC
                ' separately. Any other value adds only the 'All', group and postcode branches.
                Select Case clsCentreDetails.CentreType
                    Case 0
                        ' A service's 'Single' and 'Other' clauses are appended only when this
                        ' expiry comparison holds.
                        If DateCheck(clsCentreDetails.ServiceExpiryDateLDC) > Format(Now, "dd/MM/yyyy") Then
                            strSQL &= " OR (tblMessages.Category = 'Single' AND tblMessages.CentreID   = '" & Replace(clsCentreDetails.ServiceCCBApprovalIDLDC, "'", "''") & "')"
                            strSQL &= " OR (tblMessages.Category = 'Other'  AND tblMessages.ExpiryDate = '" & Format(clsCentreDetails.ServiceExpiryDateLDC, "MM/dd/yyyy") & " ')"
                        End If
                    Case 2
                        If DateCheck(clsCentreDetails.ServiceExpiryDateOCC) > Format(Now, "dd/MM/yyyy") Then
                            strSQL &= " OR (tblMessages.Category = 'Single' AND tblMessages.CentreID   = '" & Replace(clsCentreDetails.ServiceCCBApprovalIDOCC, "'", "''") & " ')"
                            strSQL &= " OR (tblMessages.Category = 'Other'  AND tblMessages.ExpiryDate = '" & Format(clsCentreDetails.ServiceExpiryDateOCC, "MM/dd/yyyy") & " ')"
                        End If
                    Case 1
                        If DateCheck(clsCentreDetails.ServiceExpiryDateBSC) > Format(Now, "dd/MM/yyyy") Then
                            strSQL &= " OR (tblMessages.Category = 'Single' AND tblMessages.CentreID   = '" & Replace(clsCentreDetails.ServiceCCBApprovalIDBSC, "'", "''") & " ')"
                            strSQL &= " OR (tblMessages.Category = 'Other'  AND tblMessages.ExpiryDate = '" & Format(clsCentreDetails.ServiceExpiryDateBSC, "MM/dd/yyyy") & " ')"
                        End If
                        If DateCheck(clsCentreDetails.ServiceExpiryDateASC) > Format(Now, "dd/MM/yyyy") Then
                            strSQL &= " OR (tblMessages.Category = 'Single' AND tblMessages.CentreID   = '" & Replace(clsCentreDetails.ServiceCCBApprovalIDASC, "'", "''") & " ')"
                            strSQL &= " OR (tblMessages.Category = 'Other'  AND tblMessages.ExpiryDate = '" & Format(clsCentreDetails.ServiceExpiryDateASC, "MM/dd/yyyy") & " ')"
                        End If

                        If DateCheck(clsCentreDetails.ServiceExpiryDateVAC) > Format(Now, "dd/MM/yyyy") Then
                            strSQL &= " OR (tblMessages.Category = 'Single' AND tblMessages.CentreID   = '" & Replace(clsCentreDetails.ServiceCCBApprovalIDVAC, "'", "''") & " ')"
                            strSQL &= " OR (tblMessages.Category = 'Other'  AND tblMessages.ExpiryDate = '" & Format(clsCentreDetails.ServiceExpiryDateVAC, "MM/dd/yyyy") & " ')"
                        End If
                End Select

                ' The group and postcode branches apply to every centre type. The postcode is
                ' matched when it lies between a message's PCFrom and PCTo.
                If clsCentreDetails.GroupCode > "" Then strSQL &= " OR (tblMessages.Category = 'Other'  AND tblMessages.GroupID    = '" & Replace(clsCentreDetails.GroupCode, "'", "''") & " ')"
                If clsCentreDetails.PostCode > "" Then strSQL &= " OR (tblMessages.Category = 'Other'  AND '" & Replace(clsCentreDetails.PostCode, "'", "''") & "' Between tblMessages.PCFrom and tblMessages.PCTo )"
                strSQL &= ")"
                ' The whole SQL text goes to the web service, and only the first returned table is
                ' used.
                Messages = MyWS.GetMessages(strSQL).Tables(0)

                For Each Message In Messages.Rows
                    ' Each message has its own Try, so a failure on one still lets the remaining
                    ' messages be processed.
                    Try
                        strSQL = "SELECT * FROM KMMessages"
                        strSQL &= " WHERE MessageID = '" & Message.Item("MessageID").ToString.Replace("'", "''") & "'"
                        Dim MyAdaptor As New OleDb.OleDbDataAdapter(strSQL, gblConnectionString)
                        ' MySet is reused for every message, so it is cleared after each one.
                        ' Without that, one existing message would keep Rows.Count above zero, and
                        ' later new messages would wrongly take the UPDATE path.
                        MyAdaptor.Fill(MySet)
                        MyAdaptor.Dispose()

                        If MySet.Rows.Count > 0 Then
                            ' The update rewrites only Category, DatePosted, Subject and Message.
                            ' GroupID, CentreID, ExpiryDate and the postcode range are written
                            ' only on insert.
                            strSQL = "UPDATE KMMessages SET Category = '" & Message.Item("Category").ToString.Replace("'", "''") & "'"
                            strSQL &= ", DatePosted = '" & Format(Message.Item("DatePosted"), "MM/dd/yyyy HH:mm:ss") & "'"
                            strSQL &= ", Subject = '" & Message.Item("Subject").ToString.Replace("'", "''") & "'"
                            strSQL &= ", Message = '" & Message.Item("Message").ToString.Replace("'", "''") & "'"
                            strSQL &= " WHERE MessageID = '" & Message.Item("MessageID").ToString.Replace("'", "''") & "'"
                            cmdObj = New OleDb.OleDbCommand(strSQL, MSQLConnection)

                        Else
                            strSQL = "INSERT INTO KMMessages"
                            strSQL &= "(MessageID,Category,DatePosted,Subject,Message,GroupID,CentreID,ExpiryDate,PCFrom,PCTo)"
                            strSQL &= " VALUES("
                            strSQL &= "'" & Message.Item("MessageID").ToString.Replace("'", "''") & "'"                           'ID
                            strSQL &= ",'" & Message.Item("Category").ToString.Replace("'", "''") & "'"
                            strSQL &= ",'" & Format(Message.Item("DatePosted"), "MM/dd/yyyy HH:mm:ss") & "'"
                            strSQL &= ",'" & Message.Item("Subject").ToString.Replace("'", "''") & "'"   'Subject
                            strSQL &= ",'" & Message.Item("Message").ToString.Replace("'", "''") & "'"  'Message
                            strSQL &= ",'" & Message.Item("GroupID").ToString.Replace("'", "''") & "'"   'GroupID
                            strSQL &= ",'" & Message.Item("CentreID").ToString.Replace("'", "''") & "'"
                            ' A missing expiry is written as SQL NULL rather than as formatted
                            ' text.
                            If IsDBNull(Message.Item("ExpiryDate")) Then
                                strSQL &= ",NULL"
                            Else
                                strSQL &= ",'" & Format(Message.Item("ExpiryDate"), "MM/dd/yyyy HH:mm:ss") & "'"
                            End If
                            ' The postcode bounds are trimmed before they are stored.
                            strSQL &= ",'" & Message.Item("PCFrom").ToString.Trim.Replace("'", "''") & "'"
                            strSQL &= ",'" & Message.Item("PCTo").ToString.Trim.Replace("'", "''") & "'"
                            strSQL &= ")"
                            cmdObj = New OleDb.OleDbCommand(strSQL, MSQLConnection)

                        End If
                        cmdObj.ExecuteNonQuery()
                        MySet.Clear()

                    Catch
                        MySet.Clear()
                        gblMessagesFound = False
                        ' Leaving the Catch here moves on to the next message rather than ending
                        ' the loop.
                        Exit Try
                    End Try
                Next
                Messages.Dispose()
                MSQLConnection.Close()
                MSQLConnection.Dispose()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error While Trying to Open Messages")
                gblMessagesFound = False
            Finally
                ' This disposes the connection when an exception skipped the close and dispose
                ' above.
                If MSQLConnection IsNot Nothing Then MSQLConnection.Dispose()
            End Try
        End Sub


    End Class

End Namespace
