' Converts an existing childcare database to a newer layout. butConvert_Click drops obsolete
' fields and a table, deletes transactions with ChildID 0, back-fills flags and CCB percentages
' with SQL updates, and stamps the conversion date. It then rebuilds or creates one CCBSummary row
' per child and week through SummariseTransactions, CalculateCCB and CalculatePaymentDue, and
' unless KMLoginUserID is 999 opens three query forms in a fixed order. The Convert button is
' enabled only while the backup checkbox is ticked. Separate buttons copy Transactions into
' AccountTransactions and CCBSummary into AccountSummary, and Button1_Click hides inactive
' children and deletes their bookings.
Imports System.Data.OleDb

Public Class frmConvertFromKM4

    ''' <summary>
    ''' Most steps sit in their own Try, so a failing step shows a message box titled "Update
    ''' Failed" and the next step still runs. The steps run strictly in the order written, from
    ''' schema changes through flag updates to the per-week summary rebuild.
    ''' </summary>
    Private Sub butConvert_Click(sender As System.Object, e As System.EventArgs) Handles butConvert.Click
        Dim DRow As DataRow

        ' These DeleteField and DeleteTable calls are not wrapped in a Try, so an exception from
        ' gblDBConnector here ends the whole handler before any data is updated.
        gblDBConnector.DeleteField("Day", "Bookings")
        gblDBConnector.DeleteField("Year", "CCBSummary")
        gblDBConnector.DeleteField("Term", "CCBSummary")
        gblDBConnector.DeleteField("Week", "CCBSummary")
        gblDBConnector.DeleteField("L_JetHours", "CCBSummary")
        gblDBConnector.DeleteField("L_JetHoursBefore", "CCBSummary")
        gblDBConnector.DeleteField("L_JetHoursAfter", "CCBSummary")
        gblDBConnector.DeleteField("L_JetHoursVac", "CCBSummary")
        gblDBConnector.DeleteField("N_JetFees", "CCBSummary")
        gblDBConnector.DeleteField("N_JetFeesBefore", "CCBSummary")
        gblDBConnector.DeleteField("N_JetFeesAfter", "CCBSummary")
        gblDBConnector.DeleteField("N_JetFeesVac", "CCBSummary")

        gblDBConnector.DeleteTable("BookingDetails") ' This id the BookingDetails table that was not being used - so is hanging around

        Dim DeleteConnection As OleDbConnection
        Dim DeleteCommand As OleDbCommand

        ' Removes every transaction row whose ChildID is 0. Any error is swallowed, including one
        ' raised while opening the connection, and conversion carries on.
        Try
            'Make an OleDbConnection object
            DeleteConnection = New OleDbConnection(gblConnectionString)
            'Make and fill the command object
            DeleteCommand = New OleDbCommand("Delete From Transactions where ChildID = 0 ", DeleteConnection)
            DeleteConnection.Open()
            DeleteCommand.ExecuteNonQuery()
            DeleteConnection.Close()

        Catch ex As Exception
            'Ignore an error - it just means there are no children with FamilyID Zero (0)
        End Try

        ' A single command and one open connection are reused for every update down to the
        ' ProgramConverted stamp. Only CommandText changes between statements, and OleDb binds
        ' parameters by position, so any parameters left over must be cleared before the next
        ' statement.
        Dim cmd As New OleDb.OleDbCommand

        cmd.Connection = New OleDbConnection(gblConnectionString)
        cmd.Connection.Open()
        cmd.CommandType = CommandType.Text     'Populating DayOfWeekNo from the Transdate value

        Try
            ' WeekDay is the Access SQL function. With its default first day of Sunday it returns
            ' 1 to 7; for example, a Wednesday TransDate stores 4. Only rows with EntryType 2 are
            ' touched.
            cmd.CommandText = "Update Transactions Set DayOfWeekNo = WeekDay(TransDate)  Where EntryType =  2  "
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("DayOfWeekNo = WeekDay(Transdate)", , "Update Failed")
        End Try

        Try
            ' The single ? is filled from the one parameter below. Appending "" turns a Nothing
            ' CentreYearWeek into an empty string. Rows from weeks strictly before the centre's
            ' current week get -1, which Access stores as True. YearWeek is compared as text, so
            ' the ordering is only correct while every YearWeek value has the same width.
            cmd.CommandText = "Update Transactions Set FeeGenerated =  -1 Where EntryType = 2 And YearWeek < ?"
            cmd.Parameters.AddWithValue("@YearWeek", clsCentreDetails.CentreYearWeek & "")
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("FeeGenerated = True", , "Update Failed")
        End Try
        ' Clear sits outside the Try, so the @YearWeek parameter is removed even when the update
        ' fails. The statements that follow have no placeholders.
        cmd.Parameters.Clear()

        Try
            ' Marks every row whose EntryType is anything other than 1. Rows with a Null EntryType
            ' are left alone, because Null <> 1 does not evaluate to True in SQL.
            cmd.CommandText = "Update Transactions Set CCB =  -1 Where EntryType <> 1 "
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("CCB = True", , "Update Failed")
        End Try

        ' For long day care centres, both LDC columns are copied into the generic columns for
        ' every child, overwriting whatever those columns already held.
        If clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then

            Try
                cmd.CommandText = " Update Children Set NominatedCCBHours = NominatedCCBHoursLDC "
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("NominatedCCBHours = NominatedCCBHoursLDC ", , "Update Failed")
            End Try

            Try
                cmd.CommandText = " Update Children Set EstimatedCCBPercentage = EstimatedCCBPercentageLDC "
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("EstimatedCCBPercentage = EstimatedCCBPercentageLDC ", , "Update Failed")
            End Try

        End If

        ' For OSHC centres the ASC copy overwrites every child. The BSC and VAC copies fill only
        ' children still at 0 or Null, so ASC takes precedence, then BSC, then VAC. For example,
        ' ASC 50 and BSC 30 gives 50, while ASC 0 and BSC 30 gives 30.
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
            ' Each approval date counts as present only when its ToString result is longer than
            ' one character. Otherwise that service's copy is skipped.
            If clsCentreDetails.ServiceCCBApprovalDateASC.ToString.Length > 1 Then
                Try
                    cmd.CommandText = " Update Children Set EstimatedCCBPercentage = EstimatedCCBPercentageASC "
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("EstimatedCCBPercentage = EstimatedCCBPercentageASC  ", , "Update Failed")
                End Try
            End If
            If clsCentreDetails.ServiceCCBApprovalDateBSC.ToString.Length > 1 Then
                Try
                    cmd.CommandText = " Update Children Set EstimatedCCBPercentage = EstimatedCCBPercentageBSC Where EstimatedCCBPercentage = 0 or  EstimatedCCBPercentage is Null "
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("EstimatedCCBPercentage = EstimatedCCBPercentageBSC  ", , "Update Failed")
                End Try
            End If
            If clsCentreDetails.ServiceCCBApprovalDateVAC.ToString.Length > 1 Then
                Try
                    cmd.CommandText = " Update Children Set EstimatedCCBPercentage = EstimatedCCBPercentageVAC Where EstimatedCCBPercentage = 0 or  EstimatedCCBPercentage is Null  "
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("EstimatedCCBPercentage = EstimatedCCBPercentageVAC  ", , "Update Failed")
                End Try
            End If
        End If

        Try
            ' The date is written as text in the current culture's short date format and quoted
            ' directly into the SQL.
            cmd.CommandText = " Update CentreDetails Set ProgramConverted = '" & Today.ToShortDateString & "'"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("CentreDetails Set ProgramConverted ", , "Update Failed")
        End Try

        ' Disposing the connection closes it. The shared command is not used after this point.
        cmd.Connection.Dispose()
        cmd.Dispose()
        cmd = Nothing

        ' DoEvents lets the form repaint between long statements, but it also lets other queued UI
        ' events run in the middle of this handler.
        Application.DoEvents()

        Try
            ' Sets the CCMS opening balance field to 0 on every child row.
            gblDBConnector.ExecuteNonQuery("Update Children Set CCMSOB = 0 ")
        Catch ex As Exception
            MsgBox("CCMS Opening Balance = 0 Not Completed ", , "Update Failed")
        End Try

        Dim strSQLCommand As String = ""

        Try
            ' Within every CCBSummary row, copies CCBPercent to CCBPercentage, BookedHours to
            ' WeeklyHours, JetAmount to JetFees, Surcharges to SurchargesCCBYes and Credits to
            ' CreditsCCBYes. No rows are filtered out.
            strSQLCommand = " Update CCBSummary Set CCBSummary.CCBPercentage = [CCBSummary].[CCBPercent], CCBSummary.WeeklyHours = [CCBSummary].[BookedHours], CCBSummary.JetFees = [CCBSummary].[JetAmount], CCBSummary.SurchargesCCBYes = [CCBSummary].[Surcharges], CCBSummary.CreditsCCBYes = [CCBSummary].[Credits] "
            gblDBConnector.ExecuteNonQuery(strSQLCommand)
        Catch ex As Exception
            MsgBox(" Update Summary Table   ", , "Update Failed")
        End Try

        Application.DoEvents()

        Try
            strSQLCommand = " Update CentreDetails Set ProgramConverted = '" & Today.ToShortDateString & "'"
            gblDBConnector.ExecuteNonQuery(strSQLCommand)
        Catch ex As Exception
            MsgBox("Updating ProgramConverted to Today ", , "Update Failed")
        End Try

        Application.DoEvents()

        Try
            gblDBConnector.ExecuteNonQuery("Update Children Set CCMSOB = 0 ")
        Catch ex As Exception
            MsgBox("Setting CCMS Opening Balance to 0", , "Update Failed")
        End Try

        Application.DoEvents()

        ' DISTINCT yields one row per child, family and week, for visible children only (-1 is
        ' True) and for weeks strictly after CCMSStartWeek, so the start week itself is excluded.
        ' Sorting by name and then week makes the progress label move child by child. A child with
        ' transactions under two FamilyIDs in one week produces two rows.
        Dim ChildrensSessions As DataTable = gblDBConnector.GetDataTable(" SELECT DISTINCT Transactions.ChildID, Transactions.FamilyID, Transactions.YearWeek, Children.Surname & '  ' & Children.FirstName as ChildsName  FROM Transactions INNER JOIN Children ON Transactions.ChildID = Children.ID  WHERE Transactions.YearWeek > '" & clsCentreDetails.CCMSStartWeek & "' and Children.Visible = -1  Order by Children.Surname & '  ' & Children.FirstName, Transactions.YearWeek ")
        For Each DRow In ChildrensSessions.Rows

            ' Whatever GetSummaryFields returns must include YearWeek, ChildID, FamilyID and
            ' AttendanceID, because they are read or written below. OleDbCommandBuilder can only
            ' build the UPDATE for existing rows if the table's primary key is among the selected
            ' columns.
            Dim strRetrieveFields As String = GetSummaryFields()

            ' Each child-week opens a fresh connection, and the nested Using blocks close and
            ' dispose it together with the adapter and dataset.
            Using OleDbConnection = New OleDbConnection(gblConnectionString)
                OleDbConnection.Open()
                Using DS = New DataSet
                    Using OleDbDataAdapter = New OleDbDataAdapter("Select " & strRetrieveFields & " From CCBSummary Where ChildID = ?  And YearWeek =  ?", OleDbConnection)
                        ' Parameters are bound by position: ChildID fills the first ? and YearWeek
                        ' the second, so this order must match the SQL.
                        OleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@ChildID", DRow.Item("ChildID"))
                        OleDbDataAdapter.SelectCommand.Parameters.AddWithValue("@YearWeek", DRow.Item("YearWeek"))
                        ' The builder derives INSERT and UPDATE commands from the adapter's
                        ' SELECT, and the adapter uses them when Update is called further down.
                        Using OleDbCommandBuilder = New OleDbCommandBuilder(OleDbDataAdapter)
                            OleDbDataAdapter.Fill(DS, "SummaryTable")
                            'Is there a Summary Record - if not create a new record
                            Dim NewSummaryRow As DataRow
                            ' If more than one summary row matches the child and week, only the
                            ' first is recalculated and saved.
                            If DS.Tables("SummaryTable").Rows.Count > 0 Then
                                NewSummaryRow = DS.Tables("SummaryTable").Rows(0)
                            Else
                                ' A new row gets only its key fields here. Its other columns stay
                                ' DBNull until the calculation routines fill them, and Rows.Add
                                ' marks it Added so that Update inserts it.
                                NewSummaryRow = DS.Tables("SummaryTable").NewRow
                                NewSummaryRow("YearWeek") = DRow.Item("YearWeek")
                                NewSummaryRow("ChildID") = DRow.Item("ChildID")
                                NewSummaryRow("FamilyID") = DRow.Item("FamilyID")
                                DS.Tables("SummaryTable").Rows.Add(NewSummaryRow)

                            End If

                            ' YearWeek and FamilyID are taken from the summary row and ChildID
                            ' from the session row, so an existing summary keeps its stored
                            ' FamilyID.
                            SummariseTransactions(NewSummaryRow("YearWeek"), DRow.Item("ChildID"), NewSummaryRow("FamilyID"), NewSummaryRow)

                            If NewSummaryRow("AttendanceID") = "" Then 'Only do the calculation once for a changed attendance record
                                CalculateCCB(NewSummaryRow)
                            End If

                            ' CalculatePaymentDue runs for every child-week, after CalculateCCB
                            ' whenever CalculateCCB ran.
                            CalculatePaymentDue(NewSummaryRow)
                            Application.DoEvents()

                            lblChildrensNames.Text = DRow.Item("ChildsName") & "  " & DRow.Item("YearWeek")

                            Try
                                ' Update inserts the row if it was added or updates it if it was
                                ' modified. On failure the message title is the child's name and
                                ' the loop moves on to the next week.
                                OleDbDataAdapter.Update(DS, "SummaryTable")
                            Catch ex As Exception
                                MsgBox("Summary Table Not Updated - Receipts" & vbCrLf & ex.Message, , DRow.Item("ChildsName"))
                            End Try
                        End Using
                    End Using
                End Using
            End Using
            Application.DoEvents()
        Next DRow

        ' When KMLoginUserID is 999 the three follow-up forms are skipped. Otherwise they run in
        ' order: sync attendances, download payments, update percentages.
        If clsCentreDetails.KMLoginUserID <> 999 Then
            RunSyncAtt()
            RunDownloadPayments()
            RunUpdatePercentages()
        End If


        MsgBox("Data Conversion Finished", , "Update Complete")

    End Sub

    ''' <summary>
    ''' Creates frmQueryAttendance with the converter flag and "Sync Attendances" under
    ''' frmMDIParent. The form is disposed as soon as Show returns.
    ''' </summary>
    Private Sub RunSyncAtt()

        Dim FromConverter As Boolean = True
        Dim frmReviewHoursAfterStart As New frmQueryAttendance(FromConverter, "Sync Attendances")
        frmReviewHoursAfterStart.MdiParent = frmMDIParent
        frmReviewHoursAfterStart.Show()
        frmReviewHoursAfterStart.Dispose()

    End Sub

    ''' <summary>
    ''' Creates frmQueryPaymentsCCBApprovals with the converter flag as an MDI child. It is disposed
    ''' once Show returns, then DoEvents lets the UI catch up.
    ''' </summary>
    Private Sub RunDownloadPayments()

        Dim FromConverter As Boolean = True
        Dim frmDownloadPayments As New frmQueryPaymentsCCBApprovals(FromConverter)
        frmDownloadPayments.MdiParent = frmMDIParent
        frmDownloadPayments.Show()
        frmDownloadPayments.Dispose()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Reuses frmQueryAttendance with "Update CCB" as its second argument, disposing it right after
    ''' Show as the other two helpers do.
    ''' </summary>
    Private Sub RunUpdatePercentages()

        Dim FromConverter As Boolean = True
        Dim UpdatePercentages As New frmQueryAttendance(FromConverter, "Update CCB")
        UpdatePercentages.MdiParent = frmMDIParent
        UpdatePercentages.Show()
        UpdatePercentages.Dispose()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Keeps the Convert button enabled only while the backup checkbox is ticked.
    ''' </summary>
    Private Sub chkIHaveBackedUp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkIHaveBackedUp.CheckedChanged
        butConvert.Enabled = chkIHaveBackedUp.Checked
    End Sub

    ''' <summary>
    ''' Loads ID, Active and Visible for every child. Fill opens and closes the connection itself.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        'Get a dataadaptor and dataset

        Using OleDbConnection = New OleDbConnection(gblConnectionString)
            Using DS = New DataSet
                Using OleDbDataAdapter = New OleDbDataAdapter("Select ID, Active, Visible From Children", OleDbConnection)
                    Using OleDbCommandBuilder = New OleDbCommandBuilder(OleDbDataAdapter)
                        OleDbDataAdapter.Fill(DS, "BookingCheckTable")
                        ' For each inactive child, Visible is set to False in the dataset only,
                        ' while the bookings delete runs immediately through gblDBConnector. The
                        ' deletes therefore stay committed even if the final Update fails.
                        For Each DRow As DataRow In DS.Tables("BookingCheckTable").Rows
                            If DRow.Item("Active") = False Then
                                DRow.Item("Visible") = False
                                gblDBConnector.ExecuteNonQuery("Delete From Bookings Where ChildID = " & DRow.Item("ID"))
                            End If
                        Next

                        ' Saves all the visibility changes in a single Update through the
                        ' builder's generated UPDATE command.
                        OleDbDataAdapter.Update(DS.Tables("BookingCheckTable"))
                    End Using
                End Using
            End Using
        End Using

        MsgBox("Complete")


    End Sub

    Private Sub butTransaction_Click(sender As Object, e As EventArgs) Handles butTransaction.Click

        'Create the new account transaction records from the transactions table
        'Caution - This procedure must be run before any single entry records are removed from the transactions table, ie enrolment dates
        'Records from the SingleEnrolment and SingleAttendence tables need to be removed after this transactions to Account Trasnactions table is run 

        'Open the transactions table into a datatable

        Dim DataTransTable As DataTable = gblDBConnector.GetDataTable("Select * From Transactions Order By YearWeek ")

        ' Copied rows build up in the dataset and are written by one Update after the loop. If an
        ' exception stops the loop, the rows added so far are still saved. Nothing checks for rows
        ' that already exist, so running this again copies every transaction again under new
        ' GUIDs.
        Using OleDbConnection = New OleDbConnection(gblConnectionString)
            OleDbConnection.Open()
            Using DS = New DataSet
                Using OleDbDataAdapter = New OleDbDataAdapter("Select * From AccountTransactions ", OleDbConnection)
                    Using OleDbCommandBuilder = New OleDbCommandBuilder(OleDbDataAdapter)
                        OleDbDataAdapter.Fill(DS, "AccountTransactions")

                        'cycle through the reocrds and copy it to the new table

                        Try
                            For Each DRow In DataTransTable.Rows

                                'First work out the special values 
                                Dim ChildID = DRow.item("ChildID")
                                Dim FamilyID = DRow.item("FamilyID")
                                ' The centre GUID is queried once for each transaction row, as are
                                ' the child and family GUIDs below, so each copied row costs three
                                ' lookups.
                                Dim CentreGUID = gblDBConnector.GetSQLValue("Select CentreGuid From CentreDetails Where ID >0")
                                'The entry type will work out what ID field will apply 


                                'Nezt copy the fields accross
                                Dim NewTransactionRow As DataRow = DS.Tables("AccountTransactions").NewRow
                                NewTransactionRow("ModifiedOn") = DRow.item("ChgDate")
                                ' Each copied row gets a freshly generated GUID string as its key.
                                NewTransactionRow("AccountTransactionsGUID") = System.Guid.NewGuid().ToString()
                                NewTransactionRow("ChildGUID") = gblDBConnector.GetSQLValue(String.Format("Select ChildrenGUID From Children Where ID = {0} ", ChildID))
                                NewTransactionRow("FamilyGUID") = gblDBConnector.GetSQLValue(String.Format("Select FamilyGuid From Families Where ID = {0} ", FamilyID))
                                NewTransactionRow("CentreGUID") = CentreGUID
                                ' Every copied row is given TypeOfCare.PreSchoolCare, whatever the
                                ' source row held.
                                NewTransactionRow("TypeOfCare") = TypeOfCare.PreSchoolCare
                                NewTransactionRow("YearWeek") = DRow.item("YearWeek")
                                NewTransactionRow("TransDate") = DRow.item("TransDate")
                                NewTransactionRow("EntryType") = DRow.item("EntryType")
                                NewTransactionRow("Amount") = DRow.item("Amount")
                                ' Three fields are renamed on copy: Hours becomes SessionHours,
                                ' Arrival becomes SessionTimeIN and Departure becomes
                                ' SessionTimeOut.
                                NewTransactionRow("SessionHours") = DRow.item("Hours")
                                NewTransactionRow("SessionTimeIN") = DRow.item("Arrival")
                                NewTransactionRow("SessionTimeOut") = DRow.item("Departure")
                                NewTransactionRow("SessionType") = DRow.item("SessionType")
                                NewTransactionRow("SessionName") = DRow.item("SessionName")
                                NewTransactionRow("KFundingScheme") = DRow.item("KFundingScheme")
                                NewTransactionRow("KFundingSchemeAmount") = DRow.item("KFundingSchemeAmount")
                                NewTransactionRow("Absent") = DRow.item("Absent")
                                NewTransactionRow("Comments") = DRow.item("Comments")
                                NewTransactionRow("Description") = DRow.item("Description")
                                NewTransactionRow("AutoGenerated") = DRow.item("AutoGenerated")
                                NewTransactionRow("EZIPaymentReference") = DRow.item("EZIPaymentReference")
                                NewTransactionRow("PreSchool") = DRow.item("PreSchool")
                                NewTransactionRow("PreSchoolHours") = DRow.item("PreSchoolHours")
                                NewTransactionRow("PreSchoolIndicator") = DRow.item("PreSchoolIndicator")
                                NewTransactionRow("FeeGenerated") = DRow.item("FeeGenerated")
                                NewTransactionRow("CreditNoteNo") = DRow.item("CreditNoteNo")

                                'Also fill in the particular reference field and GUID
                                Dim EntryID = DRow.item("EntryID") ' This is the ID of the record that this this account record relates to
                                Dim EntryType = DRow.item("EntryType")
                                ' Only EntryType 1 carries EntryID and EntryGuid across. Rows of
                                ' type 2, type 3 or any other type leave both columns at their
                                ' defaults.
                                Select Case EntryType
                                    Case 1
                                        NewTransactionRow("EntryID") = DRow.item("EntryID")
                                        NewTransactionRow("EntryGuid") = DRow.item("EntryGuid")
                                    Case 2
                                    Case 3
                                End Select

                                'Save the record to the dataset
                                DS.Tables("AccountTransactions").Rows.Add(NewTransactionRow)

                                'Display the yearweek just processed
                                lblYearWeekDisplay.Text = DRow.Item("YearWeek")

                                'Ensure screen updt
                                Application.DoEvents()

                            Next
                        Catch ex As Exception
                            ' After this message the handler still goes on to save whatever rows
                            ' were added before the failure.
                            MsgBox("Account Transactions Update Not Complete" & vbCrLf & ex.Message)
                        End Try

                        Application.DoEvents()

                        lblYearWeekDisplay.Text = "Update Complete - Saving to Database"

                        Try
                            ' One Update inserts every row added during the loop, using the
                            ' builder's generated INSERT command.
                            OleDbDataAdapter.Update(DS, "AccountTransactions")
                        Catch ex As Exception
                            MsgBox("Error While Transferring Data" & vbCrLf & ex.Message, , "Transactions - Not Completed")
                        End Try
                        lblYearWeekDisplay.Text = "Process Complete"
                    End Using
                End Using
            End Using
        End Using
        Application.DoEvents()


    End Sub

    ''' <summary>
    ''' Follows the same pattern as butTransaction_Click, copying CCBSummary rows into
    ''' AccountSummary with new GUIDs and looked-up child, family and centre GUIDs, then saving them
    ''' in one Update.
    ''' </summary>
    Private Sub butSummary_Click(sender As Object, e As EventArgs) Handles butSummary.Click

        'Create the new account summary records from the CCBSummary table

        'Open the CCBSummary table into a datatable

        Dim DataSummaryTable As DataTable = gblDBConnector.GetDataTable("Select * From CCBSummary  Order By YearWeek ")

        Using OleDbConnection = New OleDbConnection(gblConnectionString)
            OleDbConnection.Open()
            Using DS = New DataSet
                Using OleDbDataAdapter = New OleDbDataAdapter("Select * From AccountSummary ", OleDbConnection)
                    Using OleDbCommandBuilder = New OleDbCommandBuilder(OleDbDataAdapter)
                        OleDbDataAdapter.Fill(DS, "AccountSummary")

                        'cycle through the reocrds and copy it to the new table

                        Try
                            For Each DRow In DataSummaryTable.Rows

                                'First work out the special values 
                                Dim ChildID = DRow.item("ChildID")
                                Dim FamilyID = DRow.item("FamilyID")
                                Dim CentreGUID = gblDBConnector.GetSQLValue("Select CentreGuid From CentreDetails Where ID >0")


                                'Nezt copy the fields accross
                                Dim NewSummaryRow As DataRow = DS.Tables("AccountSummary").NewRow
                                ' ChgDate from the old summary row becomes ModifiedOn.
                                NewSummaryRow("ModifiedOn") = DRow.item("ChgDate")
                                NewSummaryRow("AccountSummaryGUID") = System.Guid.NewGuid().ToString()
                                NewSummaryRow("ChildGUID") = gblDBConnector.GetSQLValue(String.Format("Select ChildrenGUID From Children Where ID = {0} ", ChildID))
                                NewSummaryRow("FamilyGUID") = gblDBConnector.GetSQLValue(String.Format("Select FamilyGuid From Families Where ID = {0} ", FamilyID))
                                NewSummaryRow("CentreGUID") = CentreGUID
                                NewSummaryRow("YearWeek") = DRow.item("YearWeek")
                                NewSummaryRow("WeeklyFee") = DRow.item("WeeklyFee")
                                ' Surcharges and Credits are first written to both their CCSYes
                                ' and CCSNo columns. Because the last assignment wins,
                                ' SurchargesCCSNo is set again below to the same value, while
                                ' CreditsCCSNo ends up holding CreditsCCBNo rather than Credits.
                                NewSummaryRow("SurchargesCCSYes") = DRow.item("Surcharges")
                                NewSummaryRow("SurchargesCCSNo") = DRow.item("Surcharges")
                                NewSummaryRow("CreditsCCSYes") = DRow.item("Credits")
                                NewSummaryRow("CreditsCCSNo") = DRow.item("Credits")
                                NewSummaryRow("AmountDue") = DRow.item("AmountDue")
                                NewSummaryRow("AmountPaid") = DRow.item("AmountPaid")
                                NewSummaryRow("RefundGiven") = DRow.item("RefundGiven")
                                NewSummaryRow("ReceiptNo") = DRow.item("ReceiptNo")
                                NewSummaryRow("ISSRecordPresent") = DRow.item("ISSRecordPresent")
                                NewSummaryRow("KFundingSchemeAmount") = DRow.item("KFundingSchemeAmount")
                                NewSummaryRow("KFundingSchemeHours") = DRow.item("KFundingSchemeHours")
                                ' WeeklyHours from CCBSummary is stored as WeeklySessionHoursCBC.
                                NewSummaryRow("WeeklySessionHoursCBC") = DRow.item("WeeklyHours")
                                NewSummaryRow("SurchargesCCSNo") = DRow.item("Surcharges")
                                NewSummaryRow("CreditsCCSNo") = DRow.item("CreditsCCBNo")
                                NewSummaryRow("ExcursionsCCSNo") = DRow.item("ExcursionsCCBNo")

                                'Save the record to the dataset
                                DS.Tables("AccountSummary").Rows.Add(NewSummaryRow)

                                'Display the yearweek just processed
                                lblYearWeek2.Text = DRow.Item("YearWeek")

                                'Ensure screen updt
                                Application.DoEvents()

                            Next
                        Catch ex As Exception
                            ' A failure part way through the loop still leaves the rows added so
                            ' far to be saved below.
                            MsgBox("Summary Update Not Complete" & vbCrLf & ex.Message)
                        End Try

                        Application.DoEvents()

                        lblYearWeek2.Text = "Update Complete - Saving to Database"

                        Try
                            ' Inserts all added AccountSummary rows in one call. Any error is
                            ' shown, and the label still reads Process Complete afterwards.
                            OleDbDataAdapter.Update(DS, "AccountSummary")
                        Catch ex As Exception
                            MsgBox("Error While trying to save to new Summary Table" & vbCrLf & ex.Message, , "Transactions - Not Completed")
                        End Try
                        lblYearWeek2.Text = "Process Complete"
                    End Using
                End Using
            End Using
        End Using
        Application.DoEvents()

    End Sub
End Class
