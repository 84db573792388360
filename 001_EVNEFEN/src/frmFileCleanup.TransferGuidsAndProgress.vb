' Maintenance routines for the file cleanup form. They merge inclusion support hours into child
' bookings, remove duplicated payments, copy every table from one Access file into another, fill
' empty or repeated guid columns, and save a per-child flag from a grid. The background routines
' report through UpdateLabel, SetProgress, IncrementProgress and SetProgressAsMarquee, which
' marshal onto uiDispatcher so they can run off the UI thread; the button handlers touch controls
' directly and call Application.DoEvents instead. Routines that change account transactions save
' the table first, then call AccountFeeGenerator.SummariseAccount once per collected child, family
' and year-week triple.
Imports System.Windows.Threading
Imports EVNEFEN.My
Imports EVNEFEN.My.MyExtensions
Imports EVNEFEN.My.MyExtensions.FormExtensions
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Office.Interop
Imports System.Math

Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on entry type 2 rows for any child and year-week that has a row whose session name
    ''' contains ISS. Pairs are matched per child, date and type of care, ISS hours are copied onto
    ''' the ordinary booking, and zero-amount ISS rows are deleted. All edits are saved in one batch
    ''' before the affected accounts are summarised.
    ''' </summary>
    Private Sub CheckInclusionSupport()

        uiDispatcher.Invoke(Sub()
                                lblInclusionSupportStatus.Text = "Loading ISS bookings..."
                            End Sub)

        Dim accountTransactions As DataTable

        ' Child and year-week are joined as one concatenated string, and Distinct stops a row
        ' appearing once for every ISS row of its week.
        accountTransactions = Vars.gblDBConnector.GetDataTable(
$"Select Distinct t.* 
                    From AccountTransactions as t
                    Inner Join AccountTransactions t2 On t.ChildGuid + '@' + t.YearWeek = t2.ChildGuid + '@' + t2.YearWeek 
                    Where t2.SessionName like '%ISS%' And t.EntryType = 2")

        uiDispatcher.Invoke(Sub() lblInclusionSupportStatus.Text = "Locating duplicated payments...")

        ' Keys take the form child@date@care, so a row is only paired with rows of the same child,
        ' the same day and the same type of care.
        Dim query = From row In accountTransactions.AsEnumerable()
                    Group By key = String.Format("{0}@{1}@{2}", row.Item("ChildGuid"), row.Item("TransDate"), row.Item("TypeOfCare")) Into Group

        Dim transactionsDups As New List(Of Tuple(Of String, String, String))

        Dim accountFeeGenerator As New AccountFeeGenerator

        For Each transGroup In query

            Select Case transGroup.Group.Count
                ' Only a group of exactly two rows is merged; groups of one or of three or more
                ' skip this step but still go through the deletion below.
                Case 2
                    ' DBNull session names become "" through String.Format before the ISS test. If
                    ' both rows are ISS, or neither is, one lookup returns Nothing and no merge
                    ' happens.
                    Dim childAccBooking As DataRow = transGroup.Group.FirstOrDefault(Function(row) Not BookingManager.IsISSSession(String.Format("{0}", row.Item("SessionName"))))
                    Dim isAccBooking As DataRow = transGroup.Group.FirstOrDefault(Function(row) BookingManager.IsISSSession(String.Format("{0}", row.Item("SessionName"))))
                    If childAccBooking IsNot Nothing AndAlso isAccBooking IsNot Nothing Then

                        ' ISHours takes the smaller of the two session lengths; for example, an
                        ' ISS session of 5 hours and a booking of 8 hours give 5.
                        childAccBooking.Item("ISHours") = Min(DecCheck(isAccBooking.Item("SessionHours")), DecCheck(childAccBooking.Item("SessionHours")))
                        childAccBooking.Item("ModifiedBy") = "(File CleanUp)"
                        childAccBooking.Item("ModifiedOn") = DateTime.Now
                        ' ISHours is read back after it is assigned, so the note records the
                        ' merged figure, not the old value.
                        childAccBooking.Item("Comments") = $"IS Hours merged from session ({isAccBooking.Item("SessionName")} - {childAccBooking.Item("ISHours")} hrs) on {DateTime.Now:dd/MM/yy HH:mm}"

                    End If

                Case Else
            End Select

            ' Every group runs this step, whatever its size, so a lone zero-amount ISS row is also
            ' deleted.
            For Each transaction In transGroup.Group.Where(Function(row) BookingManager.IsISSSession(String.Format("{0}", row.Item("SessionName"))))
                If DecCheck(transaction.Item("Amount")) = 0D Then
                    transaction.Delete()
                End If
            Next

            ' The Original version gives the values as loaded, even for rows just edited. If every
            ' row in the group was deleted, each lookup yields Nothing and all three fields format
            ' to empty strings.
            Dim transactionDetail = New With {.ChildGuid = String.Format("{0}", transGroup.Group.FirstOrDefault(Function(r) r.RowState <> DataRowState.Deleted)?.Item("ChildGuid", DataRowVersion.Original)),
                                              .FamilyGuid = String.Format("{0}", transGroup.Group.FirstOrDefault(Function(r) r.RowState <> DataRowState.Deleted)?.Item("FamilyGuid", DataRowVersion.Original)),
                                              .YearWeek = String.Format("{0}", transGroup.Group.FirstOrDefault(Function(r) r.RowState <> DataRowState.Deleted)?.Item("YearWeek", DataRowVersion.Original))}

            ' Checking for an existing triple keeps the list unique, so each account is summarised
            ' only once even when several groups share a child and week.
            If Not transactionsDups.Any(Function(tr) tr.Item1 = transactionDetail.ChildGuid AndAlso
                                              tr.Item2 = transactionDetail.FamilyGuid AndAlso
                                              tr.Item3 = transactionDetail.YearWeek) Then

                transactionsDups.Add(New Tuple(Of String, String, String)(transactionDetail.ChildGuid, transactionDetail.FamilyGuid, transactionDetail.YearWeek))

            End If

            uiDispatcher.Invoke(Sub()
                                    lblInclusionSupportStatus.Text = "Saving the changes..."
                                End Sub)

        Next

        ' Sends the edits and deletions in one batch keyed on AccountTransactionsGuid. This comes
        ' before the summary loop, so accounts are summarised only after the changes are written.
        DatabaseUtils.UpdateTableData(accountTransactions, "AccountTransactions", New String() {"AccountTransactionsGuid"})

        uiDispatcher.Invoke(Sub() lblInclusionSupportStatus.Text = "Summarising accounts...")

        For Each familyElemts In transactionsDups

            accountFeeGenerator.SummariseAccount(familyElemts.Item1, familyElemts.Item2, familyElemts.Item3)

        Next
        uiDispatcher.Invoke(Sub() lblInclusionSupportStatus.Text = "Transition completed...")

    End Sub

    ''' <summary>
    ''' Copies every non-system table row by row from the file in txtOriginalDatabase into the file
    ''' in txtDestinationDatabase. The destination's table list and column list drive the copy, and
    ''' the command builder produces the inserts.
    ''' </summary>
    Private Sub butStartTransfer_Click(sender As Object, e As EventArgs) Handles butStartTransfer.Click

        Dim ConNew As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source=" & txtDestinationDatabase.Text)

        ' ConOld is never opened here; each adapter Fill opens and closes it itself.
        Dim ConOld As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source=" & txtOriginalDatabase.Text)

        Dim DT As DataTable

        Dim TableName As String = ""

        Dim FieldName As String = ""

        ConNew.Open()

        DT = ConNew.GetSchema("Tables")

        ' ProgressBar1 counts tables, and ProgressBar2 counts the rows of the current table.
        ProgressBar1.Maximum = DT.Rows.Count

        ProgressBar1.Value = 0

        For Each RW As DataRow In DT.Rows

            TableName = RW.Item("Table_Name")

            ProgressBar1.Value += 1

            ListBox1.Items.Add(TableName)

            ' Any table name containing MSys is listed as a system table and not copied.
            If TableName.Contains("MSys") Then

                ListBox2.Items.Add(TableName & " System Table")

            Else

                Try

                    Dim dtaOld As New DataSet

                    Dim cmdOld As New OleDb.OleDbDataAdapter("Select * From " & TableName, ConOld)

                    cmdOld.Fill(dtaOld, TableName)

                    Dim dtaNew As New DataSet

                    Dim builder As OleDb.OleDbCommandBuilder
                    Dim cmdNew As New OleDb.OleDbDataAdapter("Select * From " & TableName, ConNew)

                    cmdNew.Fill(dtaNew, TableName)

                    builder = New OleDb.OleDbCommandBuilder(cmdNew)

                    ' Columns come from the destination schema. A column found only in the old
                    ' table is ignored; a column found only in the new one throws on DR(FieldName)
                    ' and is logged below.
                    Dim dtParameters As DataTable = ConNew.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, TableName, Nothing})

                    ProgressBar2.Maximum = dtaOld.Tables(TableName).Rows.Count

                    ProgressBar2.Value = 0

                    For Each DR As Object In dtaOld.Tables(TableName).Rows

                        ProgressBar2.Value += 1

                        Dim NewRow As DataRow = dtaNew.Tables(TableName).NewRow

                        For Each Y As Object In dtParameters.Rows

                            Try

                                FieldName = Y.Item("Column_Name")

                                NewRow(FieldName) = DR(FieldName)

                            Catch ex As Exception

                                ' A failing column is logged and left at its default in the new
                                ' row; the rest of the row is still copied.
                                ListBox2.Items.Add(ex.Message)

                            End Try

                        Next

                        ' Keeps the form repainting, since the whole copy runs on the UI thread.
                        Application.DoEvents()

                        dtaNew.Tables(TableName).Rows.Add(NewRow)

                    Next
                    cmdNew.Update(dtaNew, TableName)
                    ' Clearing after each saved table means ListBox2 holds column messages only
                    ' for the table being worked on.
                    ListBox2.Items.Clear()
                Catch ex As Exception
                    ' Any failure while filling or saving the table lands here, not only a missing
                    ' table, and the loop goes on to the next table.
                    MsgBox(TableName & "  Doesnt Exist", MsgBoxStyle.OkOnly, "Continue")
                End Try

            End If
        Next

        ConNew.Close()

        ConOld.Close()

        MsgBox("Transfer Complete", MsgBoxStyle.OkOnly, "All Done")

    End Sub

    ''' <summary>
    ''' Sets up a transfer by renaming the current database file and creating an empty one at its
    ''' old path. The renamed file becomes the source and the new file the destination.
    ''' </summary>
    Private Sub butOriginalDatabase_Click(sender As Object, e As EventArgs) Handles butOriginalDatabase.Click

        Dim ExistingDB As String = Vars.gblXMLDB.DatabaseLocation

        Dim DBName As String

        Dim DestinationDB As String

        DBName = Vars.gblXMLDB.DatabaseName

        ' The last six characters are cut and "_.ACCDB" is added; for example, a path ending
        ' Data.accdb (10 characters) keeps "Data" and becomes Data_.ACCDB.
        DestinationDB = Mid(Vars.gblXMLDB.DatabaseLocation, 1, Len(Vars.gblXMLDB.DatabaseLocation) - 6) & "_.ACCDB"

        Dim ACCName As String

        ACCName = Mid(Vars.gblXMLDB.DatabaseName, 1, Len(Vars.gblXMLDB.DatabaseName) - 6) & "_.ACCDB"

        Try

            ' RenameFile takes a bare file name, so the new name is built from DatabaseName and
            ' not from the full path.
            My.Computer.FileSystem.RenameFile($"{ExistingDB}", $"{ACCName}")

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Check File Name")

            ' Leaving on failure means no new database is created over a file that was not
            ' renamed.
            Exit Sub

        End Try

        AccessDB.CreateDatabase(ExistingDB)

        txtOriginalDatabase.Text = DestinationDB

        txtDestinationDatabase.Text = ExistingDB

    End Sub

    Private Sub butNewDatabase_Click(sender As Object, e As EventArgs) Handles butNewDatabase.Click

        frmUpdateDataStructure.Show()

    End Sub

    Private Sub UcDatabaseCleanupRoutines1_Load(sender As Object, e As EventArgs) Handles UcDatabaseCleanupRoutines1.Load

    End Sub

#Region "Database Cleanup Routines"

    ''' <summary>
    ''' Adds one grid row per visible child, ordered by surname, with the child's guid, name, last
    ''' fee date and KindyHubFlag.
    ''' </summary>
    Private Sub butRefreshChildren_Click(sender As Object, e As EventArgs) Handles butRefreshChildren.Click


        Dim accountTransactions As DataTable
        Dim dsDBData As DataSet

        dsDBData = New DataSet
        Dim sql As String = "Select Surname + ' ' + FirstName as ChildName, Children.ChildrenGuid, KindyHubFlag from Children Where Visible = " & Vars.gblDBConnector.GetBool(True) & " order by Surname, Firstname "
        Dim dtResults As DataTable = Vars.gblDBConnector.GetDataTable(sql)

        ' Rows are ordered by TransDate, and the per-child lookup below takes the last match as
        ' the latest fee date.
        Dim sqlStatement As String = "select TransDate, ChildGuid  from AccountTransactions where EntryType = " & EntryTypes.Fees & " order by TransDate"
        accountTransactions = Vars.gblDBConnector.GetDataTable(sqlStatement)


        dtResults.TableName = "Children"
        dsDBData.Tables.Add(dtResults)

        For Each chId As DataRow In dsDBData.Tables("Children").Rows

            GridEX1.AddItem()

            Dim gridRow As Janus.Windows.GridEX.GridEXRow = GridEX1.GetRow(GridEX1.RowCount - 1)

            gridRow.BeginEdit()

            gridRow.Cells("ChildrenGuid").Value = chId.Item("ChildrenGuid")

            gridRow.Cells("ChildsName").Value = chId.Item("ChildName").ToString

            Dim accountTransaction = accountTransactions.Select($"ChildGuid = '{chId.Item("ChildrenGuid")}'").LastOrDefault

            If Not IsNothing(accountTransaction) Then

                ' The escaped slash prints a literal "/" whatever the culture's date separator is.
                gridRow.Cells("LastAtt").Value = CDate(accountTransaction.Item("TransDate")).ToString("dd\/MM\/yyyy")

            End If

            gridRow.Cells("Selected").Value = chId.Item("KindyHubFlag")

            gridRow.EndEdit()

        Next

        GridEX1.Refresh()


    End Sub

    ''' <summary>
    ''' Writes each grid row's Selected value back to Children.KindyHubFlag through one command on
    ''' one open connection, turning saved rows green. The button stays disabled until the loop
    ''' ends.
    ''' </summary>
    Private Sub butUpdateKindyHub_Click(sender As Object, e As EventArgs) Handles butUpdateKindyHub.Click

        butUpdateKindyHub.Enabled = False

        Dim gRow As New Janus.Windows.GridEX.GridEXFormatStyle

        Dim gRowOld As New Janus.Windows.GridEX.GridEXFormatStyle

        Dim sNow As String

        Dim sSQLStatement As String = ""

        Dim sConnection As OleDb.OleDbCommand

        Dim sChildGuid As String

        ' The command starts with empty text; its text and parameters are reset for each row.
        sConnection = New OleDb.OleDbCommand(sSQLStatement, New OleDb.OleDbConnection(gblConnectionString))

        sConnection.Connection.Open()

        sConnection.CommandType = CommandType.Text

        For Each Row As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows()

            sChildGuid = CStr(GridEX1.GetRows(Row.Position).Cells("ChildrenGuid").Value)

            ' Rows whose guid cell converts to Nothing are skipped and not coloured.
            If Not IsNothing(sChildGuid) Then

                sSQLStatement = "Update Children Set KindyHubFlag = ? Where ChildrenGuid  = ?"

                sConnection.CommandText = sSQLStatement

                sConnection.Parameters.Clear()

                ' OleDb binds parameters by position, not by name, so these two must be added in
                ' the order of the ? marks.
                sConnection.Parameters.AddWithValue("@KindyHubFlag", Row.Cells("Selected").Value)

                sConnection.Parameters.AddWithValue("@ChildrenGuid", sChildGuid)

                sConnection.ExecuteNonQuery()

                ' One style object is shared by every saved row.
                gRowOld.BackColor = Color.Green

                GridEX1.GetRow(Row.Position).RowStyle = gRowOld

            End If

            Application.DoEvents()

        Next

        sConnection.Connection.Dispose()

        sConnection.Dispose()

        MsgBox("Update Complete")

        butUpdateKindyHub.Enabled = True

    End Sub


#End Region

#Region "From file Clean up"


    ''' <summary>
    ''' For each repeated payment reference, keeps the last row and deletes the others. The
    ''' deletions are saved, and the account of each processed row is then summarised with progress
    ''' shown.
    ''' </summary>
    Public Sub FixCCSPayments()

        UpdateLabel(lblCCSPayments, "Loading duplicated payments...")

        SetProgressAsMarquee(pgbCCSPayments)

        ' The inner query finds references used more than once by EntryType 4 payments, excluding
        ' estimated relief and the "(Do Not Estimate Fee Relief)" marker. The outer query then
        ' returns the same kind of rows carrying such a reference, so no other entry is deleted.
        Dim sql As String = $"Select Id, AccountTransactionsGuid, ChildGuid, FamilyGuid, YearWeek, GeneralReference
                                        From AccountTransactions
                                        Where EntryType = 4
                                         And IsEstimatedFeeRelief = False
                                         And GeneralReference In (
	                                        Select GeneralReference
	                                        From AccountTransactions
	                                        Where EntryType = 4
	                                         And IsEstimatedFeeRelief = False
	                                         And GeneralReference <> '{"(Do Not Estimate Fee Relief)"}'
	                                        Group By GeneralReference
	                                        having count(*) > 1)"

        Dim transactionsTable As DataTable = Vars.gblDBConnector.GetDataTable(sql)

        If transactionsTable.Rows.Count = 0 Then

            UpdateLabel(lblCCSPayments, "Nothing to be processed...")
            SetProgress(pgbCCSPayments, 1, 1)

            Exit Sub

        End If

        UpdateLabel(lblCCSPayments, $"Found {transactionsTable.Rows.Count} record(s)...")

        Dim trans As New List(Of Tuple(Of String, String, String))

        For Each transaction As DataRow In transactionsTable.Rows

            If transaction.RowState = DataRowState.Deleted Then Continue For

            ' The fields are read before any Delete, because a deleted row's current values can no
            ' longer be read.
            Dim generalRef As String = $"{transaction.Item("GeneralReference")}"
            Dim childGuid As String = $"{transaction.Item("ChildGuid")}"
            Dim familyGuid As String = $"{transaction.Item("FamilyGuid")}"
            Dim yearWeek As String = $"{transaction.Item("YearWeek")}"

            ' Select skips rows already deleted. With three rows sharing a reference, the first
            ' visit deletes the first two and keeps the third; the second row is then skipped, and
            ' the third finds only itself.
            Dim dups As DataRow() = transactionsTable.Select($"GeneralReference = '{generalRef}'")

            For i As Integer = 0 To dups.Count - 2

                dups(i).Delete()

            Next
            ' A triple is added for every row visited, so the same account can be summarised more
            ' than once.
            trans.Add(New Tuple(Of String, String, String)(childGuid, familyGuid, yearWeek))

        Next

        UpdateLabel(lblCCSPayments, "Updating Transactions...")

        ' The deletions are written before summarising, so the summaries run after the table
        ' changes.
        DatabaseUtils.UpdateTableData(transactionsTable, "AccountTransactions", Nothing)

        ' Sets the maximum to the number of summaries and resets the bar to zero.
        SetProgress(pgbCCSPayments, trans.Count)

        Dim currentCount As Integer = 0

        Dim accountFeeGenerator As New AccountFeeGenerator

        For Each trnsaction In trans

            currentCount += 1

            UpdateLabel(lblCCSPayments, $"Summarising account {currentCount} of {trans.Count}")

            accountFeeGenerator.SummariseAccount(trnsaction.Item1, trnsaction.Item2, trnsaction.Item3)

            IncrementProgress(pgbCCSPayments, 1)

        Next

        UpdateLabel(lblCCSPayments, "All done")

    End Sub

    ''' <summary>
    ''' Gives a new guid string to every row whose FieldName value dbNullCheck reports as "" and
    ''' saves through the command builder. ID is selected as well, so the builder has a key for its
    ''' updates. The table and field names go straight into the SQL text.
    ''' </summary>
    Public Sub CheckNewGuidFields(TableName As String, FieldName As String)

        UpdateLabel(lblCheckNewGuids, $"{TableName}")

        Using MyDN As New OleDb.OleDbConnection(modPublicVars.gblConnectionString)

            Using DsT As New DataSet

                Using SqlDa As New OleDb.OleDbDataAdapter($"Select ID, {FieldName} From {TableName} ", MyDN)

                    Using CB As New OleDb.OleDbCommandBuilder(SqlDa)

                        SqlDa.Fill(DsT, $"{TableName}")

                        For Each DRA As DataRow In DsT.Tables($"{TableName}").Rows

                            If dbNullCheck(DRA.Item($"{FieldName}")) = "" Then

                                DRA.BeginEdit()

                                DRA.Item($"{FieldName}") = System.Guid.NewGuid.ToString()

                                DRA.EndEdit()

                            End If

                        Next

                        SqlDa.Update(DsT.Tables($"{TableName}"))

                    End Using

                End Using

            End Using

        End Using

        UpdateLabel(lblCheckNewGuids, "All done")

    End Sub


    ''' <summary>
    ''' Ordering by TransactionsGuid puts repeated guids next to each other, so each row only needs
    ''' comparing with the one before it. An empty or repeated guid is replaced and counted in Dups.
    ''' </summary>
    Private Sub CheckForDupGuids()

        Dim holdGuid As String = ""

        Dim count As Integer = 0

        Dim iCount As Integer = 0

        UpdateLabel(lblCheckNewGuids, "Account Transactions Dups")

        Using MyDN As New OleDb.OleDbConnection(gblConnectionString)

            Using DsT As New DataSet

                Using cmDA As New OleDb.OleDbDataAdapter("Select *  From Transactions Order By TransactionsGuid ", MyDN)

                    Using CB As New OleDb.OleDbCommandBuilder(cmDA)

                        cmDA.Fill(DsT, "Transactions")

                        For Each DRA As DataRow In DsT.Tables("Transactions").Rows

                            ' For guids A, A, A, the second and third rows match the held A and
                            ' both are renewed, while the first keeps its value.
                            If dbNullCheck(DRA.Item("TransactionsGuid")) = "" OrElse holdGuid = DRA.Item("TransactionsGuid").ToString Then

                                DRA.BeginEdit()

                                DRA.Item("TransactionsGuid") = System.Guid.NewGuid.ToString()

                                DRA.EndEdit()

                                count += 1

                            End If

                            UpdateLabel(lblCheckNewGuids, "Account Transactions " + iCount.ToString + " " _
                                        + " of " + DsT.Tables("Transactions").Rows.Count.ToString() + " " _
                                        + "(Dups=" + count.ToString() + " ) ")

                            ' The guid as read, so a third copy still matches after the second is renewed.
                            holdGuid = DRA.Item("TransactionsGuid", DataRowVersion.Original).ToString

                            Application.DoEvents()

                            iCount += 1

                        Next

                        ' All renewed guids are saved in one update after the loop.
                        cmDA.Update(DsT.Tables("Transactions"))
                        System.Windows.Forms.Application.DoEvents()

                    End Using

                End Using

            End Using

        End Using

        UpdateLabel(lblCheckNewGuids, "All done")

    End Sub




#End Region

#Region "Subs For Async Processing"

    ''' <summary>
    ''' Dispatcher.Invoke waits until the delegate has run on the dispatcher's thread, so the caller
    ''' continues only after the label has changed.
    ''' </summary>
    Public Sub UpdateLabel(label As Label, message As String)

        uiDispatcher.Invoke(Sub() label.Text = message)

    End Sub
    ''' <summary>
    ''' Value is assigned first, so currentValue must fit the range the bar has before the new
    ''' maximum is applied.
    ''' </summary>
    Public Sub SetProgress(pgb As ProgressBar, maxValue As Integer, Optional currentValue As Integer = 0)
        uiDispatcher.Invoke(Sub()
                                pgb.Value = currentValue
                                pgb.Minimum = 0
                                pgb.Maximum = maxValue

                            End Sub)
    End Sub

    ''' <summary>
    ''' The new value must stay within the bar's Maximum.
    ''' </summary>
    Public Sub IncrementProgress(pgb As ProgressBar, value As Integer)

        uiDispatcher.Invoke(Sub() pgb.Value += value)

    End Sub

    ''' <summary>
    ''' The bar's style is not changed; the bar is shown full by setting Value equal to a Maximum of
    ''' 7, until a later SetProgress resets it.
    ''' </summary>
    Public Sub SetProgressAsMarquee(pgb As ProgressBar)

        uiDispatcher.Invoke(Sub()
                                pgb.Minimum = 0
                                pgb.Maximum = 7
                                pgb.Value = 7
                            End Sub)
    End Sub

#End Region


End Class
