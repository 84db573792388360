''' <summary>
''' Edits one child's waiting-list entry: the applied and required dates, the priority and comments,
''' plus the child's day and session rows in WaitingListDays. ShowWaitingListDialog builds the form,
''' fills the child, priority and session lists, copies values from the passed row according to
''' caller and action, then shows the form modally. Saving has two stages: SaveChildDetails writes
''' dates, priority and comments to Children or WaitingListPendingChildren, and only if that
''' succeeds does butSave_Click check the day rows and send the grid's table through a data adapter.
''' Panel4 is enabled only while ValidateChildDetails finds a child, both dates and a priority, and
''' the change handlers recheck this after each edit. SelectedChildGuid is shared by most methods
''' and keys every query, insert and update.
''' </summary>
Public Class frmWaitingListEntry

    ''' <summary>
    ''' Holds only the WaitingListDays table. It is the DataSet given to the adapter's Update in
    ''' butSave_Click.
    ''' </summary>
    Dim dsWaitingList As New DataSet()
    Dim dtWaitingListDays As DataTable
    ''' <summary>
    ''' Filled from the passed row on the Modify and children paths, and used to preselect
    ''' cmbPriority.
    ''' </summary>
    Dim WaitListPriorityGuid As String
    ''' <summary>
    ''' GUID of the child being edited. On the pending path it is a WaitingListPendingChildrenGuid,
    ''' because LoadChildrenCombo aliases that column to ChildrenGUID.
    ''' </summary>
    Private SelectedChildGuid As String
    Private SelectedChildAppliedDate As Date
    Private SelectedChildRequiredDate As Date
    Private SelectedChildsName As String
    Private SelectedPriorityName As String
    Private SelectedChildComments As String
    Dim dsSessions As New DataSet
    Dim dtSessions As DataTable
    Dim dr As DataRow
    Dim ds As DataSet
    Dim dtChildrensCombo As DataTable
    Dim drNewChild As DataRow
    Dim dtPriorityCombo As DataTable
    Dim dtNewPriority As DataRow
    ''' <summary>
    ''' Holds the Action argument; the code compares it with "Add", "Modify" and "ADD".
    ''' </summary>
    Private UserOption As String
    ''' <summary>
    ''' Holds the CalledFrom argument: "CalledFromWaitingList", "FromPendingWaitingList" or
    ''' "CalledFromChildren".
    ''' </summary>
    Private WasCalledFrom As String
    ''' <summary>
    ''' Set by SaveChildDetails and read by butSave_Click, so day rows are saved only after the
    ''' child's details have been written.
    ''' </summary>
    Private ChildDetailsSaved As Boolean

    ''' <summary>
    ''' UserOption and WasCalledFrom must be set before the lists load, because LoadChildrenCombo
    ''' picks its query from them. The lists must be bound before any SelectedValue is assigned.
    ''' drchild must have a ChildrenGuid column, and the Modify and children paths also read
    ''' Surname, Firstname and the WaitList columns.
    ''' </summary>
    Public Shared Function ShowWaitingListDialog(drchild As DataRow, CalledFrom As String, Action As String, Optional PriorityName As String = "") As DialogResult

        Dim child As New frmWaitingListEntry()

        child.UserOption = Action
        child.WasCalledFrom = CalledFrom
        ' Set before LoadChildrenCombo because the CalledFromChildren query filters on this GUID.
        child.SelectedChildGuid = String.Format("{0}", drchild("ChildrenGuid"))

        child.cmbChild.Visible = True

        ' Each list gets a blank first row. The initial selection therefore has an empty value,
        ' which cmbChild_SelectedIndexChanged skips.
        child.LoadChildrenCombo()
        child.LoadPriorityCombo()
        child.LoadSessionsCombo()

        'get the child details

        'Call from WaitingList Module
        If child.WasCalledFrom = "CalledFromWaitingList" Then

            If child.UserOption = "Add" Then

                ' This value is recomputed after all branches, so it only matters until then.
                child.Panel4.Enabled = child.ValidateChildDetails()
                child.SelectedChildGuid = String.Format("{0}", drchild("ChildrenGuid"))

                'Get Days For The Selected Child

                child.LoadDaysForSelectedChild()

            End If

            If child.UserOption = "Modify" Then

                child.SelectedChildsName = String.Format("{0}", drchild("Surname")) & " " & String.Format("{0}", drchild("Firstname"))
                child.SelectedChildGuid = String.Format("{0}", drchild("ChildrenGuid"))
                ' A date that DateCheck cannot give stays at the default Date. The "> Nothing"
                ' tests below then show an empty text box.
                child.SelectedChildAppliedDate = DateCheck(drchild("WaitListDateApplied"))
                child.SelectedChildRequiredDate = DateCheck(drchild("WaitListDateRequired"))
                child.WaitListPriorityGuid = String.Format("{0}", drchild("WaitListPriorityGuid"))
                child.SelectedChildComments = dbNullCheck(drchild("WaitListComments"))

                child.cmbChild.Enabled = False
                ' Assigning SelectedValue raises cmbChild_SelectedIndexChanged, which reloads
                ' dates, priority and comments from the database. The lines after it then put the
                ' row's dates and priority back, so those come from the row. The comments box
                ' keeps the value loaded by the handler.
                child.cmbChild.SelectedValue = child.SelectedChildGuid
                ' IIf evaluates both branches and returns an Object. A default date gives "", and
                ' any other date is converted to its text form.
                child.txtDateApplied.Text = IIf(child.SelectedChildAppliedDate > Nothing, child.SelectedChildAppliedDate, "")
                child.txtDateRequired.Text = IIf(child.SelectedChildRequiredDate > Nothing, child.SelectedChildRequiredDate, "")
                child.cmbPriority.SelectedValue = child.WaitListPriorityGuid

            End If

        End If

        'Call from Module to manage pending WaitingList 
        If child.WasCalledFrom = "FromPendingWaitingList" Then

            If child.UserOption = "Add" Then

                child.Panel4.Enabled = child.ValidateChildDetails()

            End If

            If child.UserOption = "Modify" Then
                'Get the child details from the grid 

                child.SelectedChildsName = String.Format("{0}", drchild("Surname")) & " " & String.Format("{0}", drchild("Firstname"))
                child.SelectedChildGuid = String.Format("{0}", drchild("ChildrenGuid"))
                child.SelectedChildAppliedDate = DateCheck(drchild("WaitListDateApplied"))
                child.SelectedChildRequiredDate = DateCheck(drchild("WaitListDateRequired"))
                child.WaitListPriorityGuid = String.Format("{0}", drchild("WaitListPriorityGuid"))
                child.SelectedChildComments = dbNullCheck(drchild("WaitListComments"))

                child.cmbChild.Enabled = False
                child.cmbChild.SelectedValue = child.SelectedChildGuid
                child.txtDateApplied.Text = IIf(child.SelectedChildAppliedDate > Nothing, child.SelectedChildAppliedDate, "")
                child.txtDateRequired.Text = IIf(child.SelectedChildRequiredDate > Nothing, child.SelectedChildRequiredDate, "")
                child.cmbPriority.SelectedValue = child.WaitListPriorityGuid

            End If

        End If

        ' This branch runs for any Action. The child list holds only this child, so the selection
        ' is fixed.
        If child.WasCalledFrom = "CalledFromChildren" Then
            'Called from Childrens, valid data and not need to choose day to be added : already know it

            'Get the child details from the grid

            child.SelectedChildsName = String.Format("{0}", drchild("Surname")) & " " & String.Format("{0}", drchild("Firstname"))
            child.SelectedChildGuid = String.Format("{0}", drchild("ChildrenGuid"))
            child.SelectedChildAppliedDate = DateCheck(drchild("WaitListDateApplied"))
            child.SelectedChildRequiredDate = DateCheck(drchild("WaitListDateRequired"))
            child.WaitListPriorityGuid = String.Format("{0}", drchild("WaitListPriorityGuid"))
            child.SelectedChildComments = dbNullCheck(drchild("WaitListComments"))

            ' SelectedValue is set before the combo is disabled; the handler reload described
            ' above applies here too.
            child.cmbChild.SelectedValue = child.SelectedChildGuid
            child.cmbChild.Enabled = False
            child.txtDateApplied.Text = IIf(child.SelectedChildAppliedDate > Nothing, child.SelectedChildAppliedDate, "")
            child.txtDateRequired.Text = IIf(child.SelectedChildRequiredDate > Nothing, child.SelectedChildRequiredDate, "")
            child.cmbPriority.SelectedValue = child.WaitListPriorityGuid

        End If

        ' Rechecked once every branch has filled the fields. LoadDaysForSelectedChild then binds
        ' the grid to whatever SelectedChildGuid ends up as.
        child.Panel4.Enabled = child.ValidateChildDetails()
        child.LoadDaysForSelectedChild()

        ' ShowDialog blocks until the form closes. A form shown this way is not disposed on close,
        ' so it is disposed here. The result is OK once a save sets DialogResult.
        Dim result As DialogResult = child.ShowDialog()
        child.Dispose()
        Return result
    End Function
    Private Sub frmWaitingListEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Builds the child list query from caller and action, with the later If blocks overriding the
    ''' earlier default. The pending Add query lists pending children with no day rows (the LEFT
    ''' JOIN leaves WaitingListDays.Id null). The pending Modify query lists every pending child,
    ''' once per matching day row.
    ''' </summary>
    Private Sub LoadChildrenCombo()
        Dim strSQL As String

        If WasCalledFrom = "FromPendingWaitingList" Then

            If UserOption = "Add" Then

                strSQL = "Select   WaitingListPendingChildren.ChildLastName, 
                                          WaitingListPendingChildren.ChildFirstName, 
                                          WaitingListPendingChildren.WaitingListPendingChildrenGuid as ChildrenGUID, 
                                          ChildLastName + ' ' + ChildFirstName AS ChildsName,
                                          WaitingListDays.ID
                                 From     WaitingListPendingChildren LEFT Join WaitingListDays On WaitingListPendingChildren.WaitingListPendingChildrenGuid = WaitingListDays.ChildGuid
                                 WHERE    WaitingListDays.Id Is null
                                 Order By WaitingListPendingChildren.ChildLastName, WaitingListPendingChildren.ChildFirstName "


            End If

            If UserOption = "Modify" Then
                strSQL = "Select   WaitingListPendingChildren.ChildLastName, 
                                          WaitingListPendingChildren.ChildFirstName, 
                                          WaitingListPendingChildren.WaitingListPendingChildrenGuid as ChildrenGUID, 
                                          ChildLastName + ' ' + ChildFirstName AS ChildsName,
                                          WaitingListDays.ID
                                 From     WaitingListPendingChildren LEFT Join WaitingListDays On WaitingListPendingChildren.WaitingListPendingChildrenGuid = WaitingListDays.ChildGuid
                                 Order By WaitingListPendingChildren.ChildLastName, WaitingListPendingChildren.ChildFirstName "


            End If

        Else

            ' Default for the non-pending callers: visible children with no WaitingListDays rows.
            strSQL = "Select Distinct Children.Surname, Children.FirstName, Children.ChildrenGUID,  Children.Surname + ' ' + Children.Firstname as Childsname 
                                 FROM     Children Left Join WaitingListDays On Children.ChildrenGuid = WaitingListDays.ChildGuid
                                 WHERE    Children.Visible = True And WaitingListDays.Id is null
                                 ORDER BY Children.Surname, Children.FirstName "
        End If

        If WasCalledFrom = "CalledFromWaitingList" Then
            If UserOption = "ADD" Then
                strSQL = "Select Distinct Children.Surname, Children.FirstName, Children.ChildrenGUID,  Children.Surname + ' ' + Children.Firstname as Childsname 
                                 FROM     Children Left Join WaitingListDays On Children.ChildrenGuid = WaitingListDays.ChildGuid
                                 WHERE    Children.Visible = True And WaitingListDays.Id is null
                                 ORDER BY Children.Surname, Children.FirstName "
            End If
            ' For Modify from the waiting list, only visible children that already have day rows
            ' are listed.
            If UserOption = "Modify" Then
                strSQL = "Select Distinct Children.Surname, Children.FirstName, Children.ChildrenGUID,  Children.Surname + ' ' + Children.Firstname as Childsname 
                                 FROM     Children Left Join WaitingListDays On Children.ChildrenGuid = WaitingListDays.ChildGuid
                                 WHERE    Children.Visible = True And WaitingListDays.Id is not null
                                 ORDER BY Children.Surname, Children.FirstName "

            End If

        End If

        If WasCalledFrom = "CalledFromChildren" Then

            ' Lists just the given child. Single quotes in the GUID are doubled to fit the quoted
            ' SQL literal.
            strSQL = " Select Distinct Children.Surname, Children.FirstName, Children.ChildrenGUID,  Children.Surname + ' ' + Children.Firstname as Childsname " &
                     " FROM     Children " &
                     " WHERE    Children.ChildrenGUID = '" & Replace(SelectedChildGuid, "'", "''") & "'" &
                     " ORDER BY Children.Surname, Children.FirstName "

        End If

        ' The blank row goes at index 0 and AcceptChanges marks it Unchanged. The combo can then
        ' show no selection, with a DBNull value.
        dtChildrensCombo = Vars.gblDBConnector.GetDataTable(strSQL)
        drNewChild = dtChildrensCombo.NewRow()
        dtChildrensCombo.Rows.InsertAt(drNewChild, 0)
        dtChildrensCombo.AcceptChanges()
        cmbChild.DataSource = dtChildrensCombo
        cmbChild.DisplayMember = "Childsname"
        ' The query aliases the column as ChildrenGUID. DataTable column lookup ignores case, so
        ' this member matches it.
        cmbChild.ValueMember = "ChildrenGuid"
    End Sub

    ''' <summary>
    ''' Loads the day rows for SelectedChildGuid and binds them to the grid. Any unsaved edits in
    ''' the previous table are dropped.
    ''' </summary>
    Private Sub LoadDaysForSelectedChild()

        ' The old table is removed first because DataSet.Tables.Add throws on a duplicate table
        ' name. This also keeps dsWaitingList holding a single WaitingListDays table for the
        ' adapter update.
        If dsWaitingList.Tables.Contains("WaitingListDays") Then
            dsWaitingList.Tables.Remove("WaitingListDays")
        End If

        dtWaitingListDays = Vars.gblDBConnector.GetDataTable("Select *  From WaitingListDays Where ChildGuid = '" & Replace(SelectedChildGuid, "'", "''") & "'")
        dtWaitingListDays.TableName = "WaitingListDays"
        dsWaitingList.Tables.Add(dtWaitingListDays)
        grdDaysRequired.DataSource = dtWaitingListDays

    End Sub

    ''' <summary>
    ''' Fills the grid's session drop-down with sessions whose class has the class classification
    ''' type. Because dsSessions already holds SessionsTable after one call, this may run only once
    ''' per form.
    ''' </summary>
    Private Sub LoadSessionsCombo()
        dtSessions = Vars.gblDBConnector.GetDataTable("Select Sessions.Name as SessName,Classifications.Code as ClassName, Hours, Start,Finish,Cost, Sessions.SessionsGuid, Classifications.TypeOfCare from Sessions,Classifications  where Classifications.ClassificationsGUID = Sessions.ClassGUID and Classifications.TypeID = " & TypeOfClassification.ClassType & "  Order By Classifications.Name, Sessions.Name ")
        dtSessions.TableName = "SessionsTable"
        dtSessions.Columns.Add("SessionName", GetType(String))
        For Each r As DataRow In dtSessions.Rows
            ' Builds a display name, e.g. class code "3Y" and session "Morning" give "3Y -
            ' Morning".
            r("SessionName") = r("ClassName") & " - " & r("SessName")
        Next
        ' Marks the computed SessionName values as unchanged data.
        dtSessions.AcceptChanges()
        dsSessions.Tables.Add(dtSessions)
        grdDaysRequired.DropDowns("DropDownSessions").SetDataBinding(dsSessions, "SessionsTable")

        Me.grdDaysRequired.DropDowns("DropDownSessions").AutoSizeColumns()

    End Sub

    ''' <summary>
    ''' Priorities come from Classifications of the waiting-list priority type, ordered by Code,
    ''' with a blank first row. Choosing that blank row leaves cmbPriority.Text empty, which fails
    ''' ValidateChildDetails.
    ''' </summary>
    Private Sub LoadPriorityCombo()

        dtPriorityCombo = Vars.gblDBConnector.GetDataTable("SELECT ClassificationsGuid, Name as PriorityName FROM Classifications WHERE TypeID = " & TypeOfClassification.WaitingListPriorityType & " ORDER BY Code")
        dtNewPriority = dtPriorityCombo.NewRow()
        dtPriorityCombo.Rows.InsertAt(dtNewPriority, 0)

        cmbPriority.DataSource = dtPriorityCombo
        cmbPriority.DisplayMember = "PriorityName"
        cmbPriority.ValueMember = "ClassificationsGuid"

    End Sub
    ''' <summary>
    ''' Writes one day row directly. An empty GUID means insert with a new GUID; otherwise the
    ''' matching row is updated. OLE DB parameters are positional, so the AddWithValue order must
    ''' follow the "?" order; the names are ignored. The update also filters on ChildGuid, so only
    ''' the current child's row can change.
    ''' </summary>
    Private Sub SaveToDB(strWaitingListDaysGUID As String, DayCode As Integer, SessionGuid As String)
        Dim sqlConn As New OleDb.OleDbConnection(gblConnectionString)
        Dim sqlCmd As OleDb.OleDbCommand
        Dim strSQL As String

        sqlConn.Open()

        If strWaitingListDaysGUID = "" Then
            strWaitingListDaysGUID = Guid.NewGuid.ToString
            strSQL = "INSERT INTO WaitingListDays "
            strSQL = strSQL & "     (ChildGuid,                  DayNumber,        SessionGuid,      ExistingChild,  WaitingListDaysGUID) "
            ' ExistingChild is always stored as True by this insert.
            strSQL = strSQL & "          VALUES (?, ?, ?, True ,     ? )"
            sqlCmd = New OleDb.OleDbCommand(strSQL, sqlConn)
            ' A Nothing GUID is sent as an empty string.
            sqlCmd.Parameters.AddWithValue("@ChildGuid", If(SelectedChildGuid, ""))
            sqlCmd.Parameters.AddWithValue("@DayNumber", DayCode)
            sqlCmd.Parameters.AddWithValue("@SessionGuid", If(SessionGuid, ""))
            sqlCmd.Parameters.AddWithValue("@WaitingListDaysGUID", strWaitingListDaysGUID)
        Else
            strSQL = "UPDATE WaitingListDays "
            strSQL = strSQL & "Set DayNumber = ?, "
            strSQL = strSQL & "SessionGuid = ? WHERE WaitingListDaysGUID = ? AND ChildGuid = ?"
            sqlCmd = New OleDb.OleDbCommand(strSQL, sqlConn)
            sqlCmd.Parameters.AddWithValue("@DayNumber", DayCode)
            sqlCmd.Parameters.AddWithValue("@SessionGuid", If(SessionGuid, ""))
            sqlCmd.Parameters.AddWithValue("@WaitingListDaysGUID", strWaitingListDaysGUID)
            sqlCmd.Parameters.AddWithValue("@ChildGuid", If(SelectedChildGuid, ""))
        End If

        sqlCmd.ExecuteNonQuery()
        sqlConn.Close()
        sqlConn = Nothing
        ' Setting DialogResult on a modal form closes it with that result.
        Me.DialogResult = DialogResult.OK


    End Sub
    ''' <summary>
    ''' Adds an empty day row for the current child. The user fills DayNumber and SessionGuid in the
    ''' grid. The row reaches the database only through butSave_Click. Nothing happens while no
    ''' child is chosen. dtWaitingListDays must already be loaded, which ShowWaitingListDialog does.
    ''' </summary>
    Private Sub butInsert_Click(sender As Object, e As EventArgs) Handles butInsert.Click

        If SelectedChildGuid <> "" Then

            Dim NewWaitingListDaysRow As DataRow = dtWaitingListDays.NewRow()

            NewWaitingListDaysRow("ChildGuid") = SelectedChildGuid
            NewWaitingListDaysRow("ModifiedOn") = Date.Now
            NewWaitingListDaysRow("ModifiedBy") = clsCentreDetails.KMLoginFullName
            NewWaitingListDaysRow("WaitingListDaysGuid") = Guid.NewGuid.ToString
            NewWaitingListDaysRow("ExistingChild") = True


            dtWaitingListDays.Rows.Add(NewWaitingListDaysRow)


        End If

    End Sub
    ''' <summary>
    ''' Saves child details first and stops if that fails; SaveChildDetails has already shown the
    ''' message. It then validates every day row and writes the table only when no row has errors.
    ''' </summary>
    Private Sub butSave_Click(sender As Object, e As EventArgs) Handles butSave.Click
        Dim Connection As IDbConnection
        SaveChildDetails()
        If Not ChildDetailsSaved Then
            Exit Sub
        End If

        If IsNothing(dtWaitingListDays) Then
            Exit Sub
        End If
        ' Select("") returns an array of current rows, so deleting inside the loop does not break
        ' the enumeration, and rows deleted earlier are skipped.
        For Each drow As DataRow In dtWaitingListDays.Select("")

            ' Clears errors left by an earlier save attempt, so only this pass's problems show.
            drow.ClearErrors()

            Dim daynumber As String = String.Format("{0}", drow("DayNumber"))
            Dim sessionguid As String = String.Format("{0}", drow("SessionGuid"))

            ' A row with neither a day nor a session is treated as an untouched blank row and
            ' removed. A row with only one of the two is kept and flagged.
            If String.IsNullOrEmpty(daynumber) AndAlso String.IsNullOrEmpty(sessionguid) Then
                drow.Delete()
            Else

                If String.IsNullOrEmpty(daynumber) Then
                    drow.SetColumnError("DayNumber", "Day Not Selected")
                End If

                If String.IsNullOrEmpty(sessionguid) Then
                    drow.SetColumnError("SessionGuid", "Session Not Selected")
                End If

                If drow.HasErrors Then
                    drow.RowError = "Error here.."
                End If
            End If

        Next

        ' One flagged row blocks the whole save, and the form stays open showing the errors.
        If Not dtWaitingListDays.HasErrors Then

            Connection = Vars.gblDBConnector.GetDbConnection
            ' Update sends the WaitingListDays table's pending inserts, changes and deletes to the
            ' database.
            Vars.gblDBConnector.BuildDataAdapter(Connection, "Select * from WaitingListDays", "WaitingListDays").Update(dsWaitingList)
            Connection.Close()
            ' Marks the rows unchanged so a later save does not send them again.
            dsWaitingList.AcceptChanges()

            ' Closes the modal form with OK.
            Me.DialogResult = DialogResult.OK

        End If
    End Sub


    ''' <summary>
    ''' Marks the grid's current row deleted. The database row goes only when butSave_Click runs the
    ''' adapter update.
    ''' </summary>
    Private Sub butDelete_Click(sender As Object, e As EventArgs) Handles butDelete.Click
        Dim row As Janus.Windows.GridEX.GridEXRow = grdDaysRequired.GetRow()
        If row IsNot Nothing AndAlso row.DataRow IsNot Nothing Then
            DirectCast(row.DataRow, DataRowView).Row.Delete()
        End If
    End Sub

    ''' <summary>
    ''' A deleted row leaves the grid's view, so RowCount shrinks and the next row moves to index i.
    ''' Stepping i back keeps the loop on that position. For example, with 3 rows the loop keeps
    ''' reading index 0 until RowCount is 0. Rows with no DataRow are passed over.
    ''' </summary>
    Private Sub butDeleteAll_Click(sender As Object, e As EventArgs) Handles butDeleteAll.Click
        Dim row As Janus.Windows.GridEX.GridEXRow
        Dim i As Integer = 0
        Do While i < grdDaysRequired.RowCount
            row = grdDaysRequired.GetRow(i)
            i = i + 1

            If row IsNot Nothing AndAlso row.DataRow IsNot Nothing Then
                DirectCast(row.DataRow, DataRowView).Row.Delete()
                i = i - 1
            End If
        Loop
    End Sub

    Private Sub dtpWaitingListApplied_ValueChanged(sender As Object, e As EventArgs) Handles dtpWaitingListApplied.ValueChanged
        ' The text box, not the picker, is what ValidateChildDetails and SaveChildDetails read.
        txtDateApplied.Text = dtpWaitingListApplied.Value.ToShortDateString
        Panel4.Enabled = ValidateChildDetails()
    End Sub

    Private Sub dtpWaitingListRequired_ValueChanged(sender As Object, e As EventArgs) Handles dtpWaitingListRequired.ValueChanged
        txtDateRequired.Text = dtpWaitingListRequired.Value.ToShortDateString
        Panel4.Enabled = ValidateChildDetails()
    End Sub

    Private Sub cmbPriority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPriority.SelectedIndexChanged
        Panel4.Enabled = ValidateChildDetails()
    End Sub

    ''' <summary>
    ''' Validation runs before the new child's details load, so it reflects the fields as they were.
    ''' After loading, Panel4 and the grid are enabled only when applied date, required date and
    ''' priority are all present, because those checks are nested.
    ''' </summary>
    Private Sub cmbChild_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChild.SelectedIndexChanged


        Panel4.Enabled = ValidateChildDetails()

        If String.IsNullOrEmpty(cmbChild.SelectedValue.ToString) = False Then

            SelectedChildGuid = String.Format("{0}", cmbChild.SelectedValue)

            Dim dt As DataTable


            If WasCalledFrom = "FromPendingWaitingList" Then

                ' Pending-child columns are aliased to the Children column names so the code below
                ' reads both result shapes the same way.
                dt = Vars.gblDBConnector.GetDataTable("Select ID, WaitingListPendingChildrenGuid as ChildrenGuid, PriorityGuid as WaitListPriorityGuid , ChildLastName as Surname, ChildFirstName as FirstName, DateApplied as WaitListDateApplied, DateRequired  as WaitListDateRequired, WaitingListComments as WaitListComments From WaitingListPendingChildren Where WaitingListPendingChildrenGuid =  '" & Replace(SelectedChildGuid, "'", "''") & "'")

            Else

                dt = Vars.gblDBConnector.GetDataTable("Select WaitListDateApplied, WaitListDateRequired, WaitListComments, WaitListPriorityGuid From Children Where ChildrenGuid = '" & Replace(SelectedChildGuid, "'", "''") & "'")

            End If

            If dt.Rows.Count > 0 Then
                Dim dtDate As Date = Nothing
                Dim dr As DataRow = dt.Select.FirstOrDefault()
                ' Fields are cleared first so nothing from the previously selected child remains.
                txtDateApplied.Text = ""
                txtDateRequired.Text = ""
                cmbPriority.SelectedIndex = -1
                If dr IsNot Nothing AndAlso Not String.IsNullOrEmpty(String.Format("{0}", dr("WaitListDateApplied"))) Then

                    dtDate = DateCheck(dr("WaitListDateApplied"))
                    txtDateApplied.Text = dtDate.ToShortDateString
                    If Not String.IsNullOrEmpty(String.Format("{0}", dr("WaitListDateRequired"))) Then

                        dtDate = DateCheck(dr("WaitListDateRequired"))
                        txtDateRequired.Text = dtDate.ToShortDateString
                        If Not String.IsNullOrEmpty(String.Format("{0}", dr("WaitListPriorityGuid"))) Then
                            Dim waitlistpriorityguid As String = String.Format("{0}", dr("WaitListPriorityGuid"))
                            cmbPriority.SelectedValue = waitlistpriorityguid
                            Panel4.Enabled = True
                            grdDaysRequired.Enabled = True
                        End If
                    End If

                End If
                ' Comments are copied whether or not the dates were found.
                txtComments.Text = String.Format("{0}", dr("WaitListComments"))

            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the child value, both date texts and the priority text are non-blank.
    ''' It does not parse the dates; SaveChildDetails does.
    ''' </summary>
    Private Function ValidateChildDetails() As Boolean

        If String.IsNullOrWhiteSpace(cmbChild.SelectedValue.ToString) Then
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtDateApplied.Text) Then
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtDateRequired.Text) Then
            Return False
        End If

        If String.IsNullOrWhiteSpace(cmbPriority.Text) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Saves the details without using the ChildDetailsSaved flag.
    ''' </summary>
    Private Sub butSaveChildDetails_Click(sender As Object, e As EventArgs)
        SaveChildDetails()
    End Sub

    ''' <summary>
    ''' The flag is cleared first, so every early exit leaves it False for butSave_Click. For Add
    ''' the child comes from the combo; otherwise SelectedChildGuid keeps the value from the passed
    ''' row.
    ''' </summary>
    Private Sub SaveChildDetails()
        ChildDetailsSaved = False

        If UserOption = "Add" Then
            If Not String.IsNullOrEmpty(cmbChild.SelectedValue) Then
                SelectedChildGuid = cmbChild.SelectedValue.ToString
            Else
                MsgBox("No Child Selected", , "Child")
                Exit Sub
            End If
        End If

        Dim appliedDate As Date
        ' A DateCheck result above the default Date counts as a valid date. CDate then converts
        ' the text itself.
        If DateCheck(txtDateApplied.Text) > Nothing Then
            appliedDate = CDate(txtDateApplied.Text)
        Else
            MsgBox("Invalid Date", , "Date Applied")
            Exit Sub
        End If

        Dim requiredDate As Date
        If DateCheck(txtDateRequired.Text) > Nothing Then
            requiredDate = CDate(txtDateRequired.Text)
        Else
            MsgBox("Invalid Date", , "Date Required")
            Exit Sub

        End If

        Dim priorityGuid As String = ""
        If Not String.IsNullOrEmpty(cmbPriority.SelectedValue) Then
            priorityGuid = cmbPriority.SelectedValue.ToString
        Else
            MsgBox("No Priority Selected", , "Child")
            Exit Sub
        End If

        ' Pending children store these values in WaitingListPendingChildren under different column
        ' names. Other callers update the Children row. Text goes in as SQL literals: quotes in
        ' GUIDs are doubled, comments pass through EscapeToSql, and dates through SqlDate.
        If WasCalledFrom = "FromPendingWaitingList" Then
            Vars.gblDBConnector.ExecuteNonQuery("Update WaitingListPendingChildren Set  DateApplied  = " & SqlDate(appliedDate) & ",  DateRequired = " & SqlDate(requiredDate) & ", PriorityGuid = '" & Replace(priorityGuid, "'", "''") & "' ,  WaitingListComments = '" & txtComments.Text.EscapeToSql() & "'  Where WaitingListPendingChildrenGuid = '" & Replace(SelectedChildGuid, "'", "''") & "'")

        Else
            Vars.gblDBConnector.ExecuteNonQuery("Update Children Set  WaitListDateApplied =  " & SqlDate(appliedDate) & ",  WaitListDateRequired = " & SqlDate(requiredDate) & ", WaitListPriorityGuid = '" & Replace(priorityGuid, "'", "''") & "' ,  WaitListComments = '" & txtComments.Text.EscapeToSql() & "'  Where ChildrenGuid = '" & Replace(SelectedChildGuid, "'", "''") & "'")

        End If

        ' On the Modify and children paths the combo already holds the same GUID. Panel4 and the
        ' grid are then enabled so days can be edited.
        SelectedChildGuid = cmbChild.SelectedValue
        ChildDetailsSaved = True
        Panel4.Enabled = True
        grdDaysRequired.Enabled = True
    End Sub

    Private Sub cmbChild_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbChild.SelectedValueChanged

    End Sub


End Class
