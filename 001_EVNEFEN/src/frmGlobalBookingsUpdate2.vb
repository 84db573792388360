' Regenerates weekly fee transactions from each child's booking template over a chosen range of
' year-weeks, for the children selected in grdChildren. On load, LoadGrid builds the child list,
' then LoadBookingsForSelectedWeek loads every booking joined to its session and classification,
' fills per-day hour totals into that list, and wraps the bookings in bs1. grdChildren_Click
' filters bs1 to feed grdDays. butUpdate_Click validates the From and To weeks. Then, for each
' selected child, it deletes non-generated fee rows and walks the weeks. In each week without a
' generated fee it inserts one Transactions row per template booking and marks the child's
' Comments, and afterwards the button turns into Close.
Option Explicit On

Imports System.Data.OleDb
Imports Janus.Windows.GridEX

Public Class frmGlobalBookingsUpdate2

    Private ds As DataSet
    Private dtListOfChildren As DataTable
    Private dtBookings As DataTable
    Private TransactionFields As String
    Private SelectedChildID As Long
    Private SelectedWeekNo As String
    ''' <summary>
    ''' Holds the Bookings and Sessions tables reloaded on each Update run; the session lookup for
    ''' each new transaction row reads its Sessions table.
    ''' </summary>
    Private dsBookingsDataSet As New DataSet
    ''' <summary>
    ''' Holds the BookingsDisplay table that bs1 is built over; it is emptied and refilled each time
    ''' LoadBookingsForSelectedWeek runs.
    ''' </summary>
    Private dsGridData As New DataSet
    Private dtBookingsDisplay As New DataTable
    Private dtSessionsDisplay As New DataTable
    Private dtTemplate As New DataTable
    ''' <summary>
    ''' Stays Nothing until LoadBookingsForSelectedWeek creates it; grdChildren_Click filters it to
    ''' one child and binds it to grdDays.
    ''' </summary>
    Private bs1 As BindingSource
    Private bs2 As BindingSource


    ''' <summary>
    ''' The order matters: LoadGrid creates dtListOfChildren, and LoadBookingsForSelectedWeek loops
    ''' over that table to fill its hour columns.
    ''' </summary>
    Private Sub frmGlobalBookingsUpdate2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call LoadGrid()
        Call LoadBookingsForSelectedWeek()
    End Sub

    ''' <summary>
    ''' Builds the children list bound to grdChildren, with only rows whose Visible column equals
    ''' -1, ordered by surname then first name, and the full name joined with the &amp; operator.
    ''' </summary>
    Private Sub LoadGrid()

        dtListOfChildren = gblDBConnector.GetDataTable("Select Children.Surname & ' ' & Children.FirstName AS ChildsFullName, Children.ID as ChildID From Children Where Visible = -1 Order by Surname, Firstname ")

        'Add columns to contain the Fee Hours for each day of the week, blank for the moment
        dtListOfChildren.Columns.Add("MonHours", System.Type.GetType("System.Decimal"))
        dtListOfChildren.Columns.Add("TueHours", System.Type.GetType("System.Decimal"))
        dtListOfChildren.Columns.Add("WedHours", System.Type.GetType("System.Decimal"))
        dtListOfChildren.Columns.Add("ThuHours", System.Type.GetType("System.Decimal"))
        dtListOfChildren.Columns.Add("FriHours", System.Type.GetType("System.Decimal"))
        dtListOfChildren.Columns.Add("SatHours", System.Type.GetType("System.Decimal"))
        dtListOfChildren.Columns.Add("SunHours", System.Type.GetType("System.Decimal"))
        'Add COLUMN TO hold the statutus of the transaction generation 
        dtListOfChildren.Columns.Add("Comments", System.Type.GetType("System.String"))
        ' The grid binds to this same table object, so hour and Comments values written into its
        ' rows later show up in grdChildren.
        grdChildren.DataSource = dtListOfChildren

    End Sub

    ''' <summary>
    ''' Rebuilds BookingsDisplay from every booking of every child, not one child or week, then sums
    ''' each child's session hours per weekday into the child list, and recreates bs1 over the new
    ''' table.
    ''' </summary>
    Private Sub LoadBookingsForSelectedWeek()

        'READ THE Bookings for the selected child and week into the BookingsDisplay when the Selected Child is changed.
        'get the day of the week from ther week no allocated in the SetUpPane

        If dsGridData.Relations.Contains("ChildSession") Then
            ' The relation is removed before the tables, because a DataSet refuses to remove a
            ' table that a relation still uses.
            dsGridData.Relations.Remove("ChildSession")
        End If

        ' Clearing the old table first lets this method run again, since Tables.Add throws on a
        ' second table with the same name.
        If dsGridData.Tables.Contains("BookingsDisplay") Then
            dsGridData.Tables.Remove("BookingsDisplay")
        End If

        If dsGridData.Tables.Contains("SessionsDisplay") Then
            dsGridData.Tables.Remove("SessionsDisplay")
        End If

        'READ the bookings TEMPLATE dataTABLE FOR THE CHILD ID AND DAY OF WEEK NO SELECTED AND SORT OUT BY 
        dtBookingsDisplay = gblDBConnector.GetDataTable(" SELECT Children.Surname, Children.FirstName, " _
         & " Classifications.Code as ClassCode, Classifications.Name AS ClassName, " _
         & " Bookings.DayOfWeekNo, Bookings.ChildID, Bookings.TypeOfCare, Bookings.SessionType, Bookings.Jet, Bookings.KFundingScheme, Bookings.SessionID, Bookings.PreSchoolHours, Bookings.PreSchoolIndicator, " _
         & " Sessions.Name AS SessName, Sessions.Hours, Sessions.Cost, Sessions.Start, Sessions.Finish " _
         & " FROM ((Bookings INNER JOIN Sessions ON Bookings.SessionID = Sessions.ID) INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID)" _
         & " INNER JOIN Children ON Bookings.ChildID = Children.ID " _
         & " ORDER BY Children.Surname, Children.FirstName, Bookings.DayOfWeekNo ")

        'ADD THE DISPLAY DAY COLUMN TO THE BOOKINGS DISPLAY  TABLE
        dtBookingsDisplay.Columns.Add("DisplayDay", System.Type.GetType("System.String"))

        ' The name must be BookingsDisplay because the Contains/Remove checks above and the
        ' BindingSource data member below both look it up by that name.
        dtBookingsDisplay.TableName = "BookingsDisplay"

        'FILL IN THE DISPLAY DAY
        Dim strDay As String

        For Each row As DataRow In dtBookingsDisplay.Rows

            strDay = row("DayOfWeekNo").ToString

            ' DayOfWeekNo values 2 to 8 map to Mon through Sun, for example 4 gives "Wed". Value 1
            ' has an empty branch, and any other value matches no case, so DisplayDay stays DBNull
            ' for those rows.
            Select Case strDay
                Case 1
                Case 2
                    row("DisplayDay") = "Mon"
                Case 3
                    row("DisplayDay") = "Tue"
                Case 4
                    row("DisplayDay") = "Wed"
                Case 5
                    row("DisplayDay") = "Thu"
                Case 6
                    row("DisplayDay") = "Fri"
                Case 7
                    row("DisplayDay") = "Sat"
                Case 8
                    row("DisplayDay") = "Sun"
            End Select
        Next

        dsGridData.Tables.Add(dtBookingsDisplay)


        ' Each child's totals come from the bookings already loaded in dtBookingsDisplay, so this
        ' loop does no further database reads.
        For Each drChild As DataRow In dtListOfChildren.Rows
            Dim lngChildID As Long = CLng(drChild("ChildID"))
            'Add to the children table the Fee Hours for each day of the week, 

            Dim dtForChildDate As Date = clsYearWeekDates.GetMondayDateFromYW(SelectedWeekNo)

            ' Compute sums Hours over this child's rows for one weekday number. For example, two
            ' Monday sessions of 3.5 and 4 hours give MonHours 7.5. With no matching rows, the Sum
            ' returns DBNull and the cell stays blank. Only day numbers 2 to 6 are summed here.
            drChild("MonHours") = dtBookingsDisplay.Compute("Sum(Hours)", String.Concat("DayOfWeekNo = 2 and ChildID = ", lngChildID))
            dtForChildDate = dtForChildDate.AddDays(1)
            drChild("TueHours") = dtBookingsDisplay.Compute("Sum(Hours)", String.Concat("DayOfWeekNo = 3 and ChildID = ", lngChildID))
            dtForChildDate = dtForChildDate.AddDays(1)
            drChild("WedHours") = dtBookingsDisplay.Compute("Sum(Hours)", String.Concat("DayOfWeekNo = 4 and ChildID = ", lngChildID))
            dtForChildDate = dtForChildDate.AddDays(1)
            drChild("ThuHours") = dtBookingsDisplay.Compute("Sum(Hours)", String.Concat("DayOfWeekNo = 5 and ChildID = ", lngChildID))
            dtForChildDate = dtForChildDate.AddDays(1)
            drChild("FriHours") = dtBookingsDisplay.Compute("Sum(Hours)", String.Concat("DayOfWeekNo = 6 and ChildID = ", lngChildID))

            drChild("ChildID") = lngChildID
            ' Comments is reset to an empty string so that a later Update run sees it blank and
            ' can write "Updated" into it.
            drChild("Comments") = ""
        Next

        ' A new BindingSource is created each time because the table it pointed to has just been
        ' replaced; any filter set by an earlier click is lost.
        bs1 = New BindingSource(dsGridData, "BookingsDisplay")

        grdChildren.Refresh()

    End Sub



    ''' <summary>
    ''' Toggles between selecting every grid row and none. The selection is cleared first in both
    ''' branches, so the Deselect path needs nothing more than the caption change.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles butSelectAll.Click
        Dim row As GridEXRow

        grdChildren.SelectedItems.Clear()

        If butSelectAll.Text = "Select All" Then
            ' Each row is selected by its Position, which is how grdChildren's SelectedItems
            ' collection identifies rows.
            For Each row In grdChildren.GetRows
                row.GridEX.SelectedItems.Add(row.Position)
            Next
            butSelectAll.Text = "Deselect All"
        Else
            butSelectAll.Text = "Select All"
        End If

        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub butUpdate_Click(sender As System.Object, e As System.EventArgs) Handles butUpdate.Click
        'This routine ONLY Updates Bookings for the selected child/children
        'YOU MUST SELECT THE CHILD/CHILDREN BEFORE PRESSING THIS BUTTON
        'GENERATE The Bookings
        'DELETE NON_gENERATED FEES 

        If butUpdate.Text = "Close" Then
            ' After a completed run the caption is Close, so a second press only closes the form.
            Me.Close()
            Exit Sub
        End If


        ' Both week texts must pass ValidateYearWeek before anything is deleted or written; a
        ' failure exits with the button still enabled.
        If clsYearWeekDates.ValidateYearWeek(txtFromWeek.Text) = False Then
            MsgBox("Week Number is not a Valid Week Number", vbOKOnly, "From Week Number")
            Exit Sub
        End If

        Dim FromWeekNo As String
        FromWeekNo = txtFromWeek.Text

        Dim TransDate As String

        TransDate = txtFromWeek.Text

        Dim ToWeek As String

        If clsYearWeekDates.ValidateYearWeek(txtToWeek.Text) = False Then
            MsgBox("Week Number is not a Valid Week Number", vbOKOnly, "To Week Number")
            Exit Sub
        End If

        ToWeek = txtToWeek.Text

        ' The button stays disabled for the whole run because the DoEvents calls below let the
        ' form process clicks while work is in progress.
        butUpdate.Enabled = False


        'Read Data until selected Week is greater than To Week
        'move to next day for the Transaction

        Dim drWeekBookings As DataRow

        Dim lngChildID As Long

        Dim dtBookings As New DataTable
        Dim dtSessions As New DataTable

        ' Old tables are removed so the freshly filled ones can be added under the same names on a
        ' repeated run.
        If dsBookingsDataSet.Tables.Contains("Bookings") Then
            dsBookingsDataSet.Tables.Remove("Bookings")
        End If

        If dsBookingsDataSet.Tables.Contains("Sessions") Then
            dsBookingsDataSet.Tables.Remove("Sessions")
        End If


        'Load the Bookings and Sessions Table.. Changes reside in this data set until committed
        Dim adp1 As New OleDbDataAdapter("Select * From Bookings ", gblConnectionString)
        ' Sessions are limited to classifications with TypeID = 1, and the ID is aliased to
        ' SessionID so the row filter used for each booking can match on that name.
        Dim adp2 As New OleDbDataAdapter("Select Sessions.ID as SessionID, Sessions.Name as SessName,Classifications.Name as ClassName, Hours, Start,Finish,Cost,TypeOfCare " _
                                         & " from Sessions,Classifications " _
                                         & " where Classifications.ID = Sessions.ClassID and Classifications.TypeID = 1", gblConnectionString)
        adp1.Fill(dtBookings)
        dtBookings.TableName = "Bookings"
        dsBookingsDataSet.Tables.Add(dtBookings)

        adp2.Fill(dtSessions)
        dtSessions.TableName = "Sessions"
        dsBookingsDataSet.Tables.Add(dtSessions)

        ' Grid rows whose Comments equals "Updated" are painted light green, and those equal to
        ' "Some Days Generated" yellow; the conditions are added once per run that passes
        ' validation.
        Dim formatRedSuburb As New Janus.Windows.GridEX.GridEXFormatCondition(grdChildren.RootTable.Columns("Comments"), Janus.Windows.GridEX.ConditionOperator.Equal, "Updated")
        formatRedSuburb.FormatStyle.BackColor = Color.LightGreen
        grdChildren.RootTable.FormatConditions.Add(formatRedSuburb)

        Dim formatYellowSuburb As New Janus.Windows.GridEX.GridEXFormatCondition(grdChildren.RootTable.Columns("Comments"), Janus.Windows.GridEX.ConditionOperator.Equal, "Some Days Generated")
        formatYellowSuburb.FormatStyle.BackColor = Color.Yellow
        grdChildren.RootTable.FormatConditions.Add(formatYellowSuburb)

        lblProcessing.Visible = True
        lblProcessing.Text = "Processing . . ."
        ProgressBar1.Visible = True

        ProgressBar1.Minimum = 0
        ' The maximum is the total row count, and the loop steps the bar once per row whether or
        ' not the row is selected, so it ends full.
        ProgressBar1.Maximum = grdChildren.RowCount
        ProgressBar1.Value = 0
        Application.DoEvents()

        For Each row As GridEXRow In grdChildren.GetRows
            ProgressBar1.Value += 1
            Application.DoEvents()
            ' Only rows selected in grdChildren are processed; the rest just advance the progress
            ' bar.
            If row.Selected Then

                'Delete Existing Fees
                lngChildID = CLng(row.Cells("ChildID").Value)

                ' Only fee rows with FeeGenerated = 0 are deleted, and only in weeks that hold no
                ' generated row; weeks with a generated row are kept as they are.
                Dim strDelete As String = "Delete From Transactions Where ChildID = " & lngChildID _
                                          & "  and YearWeek Between ? and ? and FeeGenerated = 0 and EntryType = " & CInt(EntryTypes.Fees) _
                                          & "  and YearWeek Not In (Select T2.YearWeek From Transactions As T2 Where T2.ChildID = ? and T2.FeeGenerated = -1)"


                ' A separate connection is opened for each child's delete and disposed in Finally,
                ' so it is closed even if the delete throws.
                Dim cn As New OleDbConnection(gblConnectionString)
                Try
                cn.Open()

                Dim cmd As New OleDbCommand(strDelete, cn)
                ' OleDb parameters are positional, so the names are ignored and FromWeek, ToWeek
                ' and ChildID must be added in the order of the three ? marks.
                cmd.Parameters.AddWithValue("@FromWeek", FromWeekNo)
                cmd.Parameters.AddWithValue("@ToWeek", ToWeek)
                cmd.Parameters.AddWithValue("@ChildID", lngChildID)
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                Finally
                cn.Dispose()
                End Try

                'get the User's template for the week day selected
                Dim dtTemplate As DataTable = gblDBConnector.GetDataTable("Select b.*, 
                                                                                c.ChildrenGuid, f.Id as FamilyId, f.FamilyGuid, s.SessionsGuid
                                                                                From (((Bookings b 
	                                                                                Inner Join Children c On b.ChildID = c.Id)
	                                                                                Inner Join Families f on c.FamilyId = f.Id)
	                                                                                Inner Join Sessions s On b.SessionId = s.Id) 
                                                                                Where b.ChildID = " & lngChildID)
                ' TransDate is reset here so each child's week walk starts again at the From week
                ' rather than where the previous child stopped.
                TransDate = txtFromWeek.Text

                Application.DoEvents()

                    Using cn1 As OleDbConnection = New OleDbConnection(gblConnectionString)
                        Using ds As DataSet = New DataSet
                            ' The adapter's SELECT gives the dataset a Transactions table with the
                            ' real column layout, so NewRow produces matching rows, and
                            ' OleDbCommandBuilder derives the INSERT used by Update from it.
                            Using adpTrans As OleDbDataAdapter = New OleDbDataAdapter("Select * From Transactions Where ID = 0", cn1)
                                Using CmdB As OleDbCommandBuilder = New OleDbCommandBuilder(adpTrans)
                                    adpTrans.Fill(ds, "Transactions")

                                    ' Weeks are compared as strings, which orders correctly while
                                    ' both texts have the same length. For example, From 1801 to
                                    ' 1803 with a three-row template inserts up to nine rows. If
                                    ' From sorts after To, no week is processed.
                                    While TransDate <= ToWeek
                                        ' Each week is checked; a week that already holds a generated fee is skipped.
                                        Dim NoOfGeneratedFees As Integer = CInt(NumCheck(gblDBConnector.GetSQLValue(" Select Count(ID) as NoOfGenerateFess From Transactions Where ChildID = " _
                                                                     & lngChildID & "  and YearWeek = '" & Replace(TransDate, "'", "''") & "' and FeeGenerated = -1 ")))
                                        'No fees generated
                                        If NoOfGeneratedFees <= 0 Then
                                        'did it so that both Care and NonCare Bookings could be made in the same transaction
                                        For Each drWeekBookings In dtTemplate.Rows
                                            'NO MORE IN THE BOOKING RECORD
                                            If NumCheck(drWeekBookings("DayOfWeekNo")) = 0 Then

                                                ' The message shows the child's name. Exit While
                                                ' ends this child's whole week walk, and rows
                                                ' already added for the current week are not saved,
                                                ' because Update has not run for them before the
                                                ' dataset is disposed.
                                                MsgBox(row.Cells("ChildsFullName").Value, vbOKOnly, "Check Childs Template")
                                                Exit While
                                            End If

                                            ' Each template booking becomes one fee row for this
                                            ' week, carrying the child's, family's and session's
                                            ' IDs and GUIDs.
                                            Dim drTemp As DataRow = ds.Tables("Transactions").NewRow
                                            drTemp("YearWeek") = TransDate
                                            drTemp("ChildID") = lngChildID
                                            drTemp("FamilyID") = drWeekBookings("FamilyId")
                                            drTemp("Jet") = drWeekBookings("Jet")

                                            drTemp("EntryType") = EntryTypes.Fees
                                            'CALCULATE THE TRANSACTION DATE FROM THE Selected Year WEEK and the SELECTED Day oF THE WEEK FOR THIS BOOKING
                                            drTemp("TransDate") = clsYearWeekDates.GetDateFromYearWeekPlusDay(TransDate, CLng(drWeekBookings("DayOfWeekNo")))
                                            drTemp("DayOfWeekNo") = drWeekBookings("DayOfWeekNo")
                                            drTemp("KFundingScheme") = drWeekBookings("KFundingScheme")
                                            drTemp("EntryID") = drWeekBookings("SessionID")
                                            drTemp("SessionType") = drWeekBookings("SessionType")
                                            drTemp("PreSchoolHours") = drWeekBookings("PreSchoolHours")
                                            drTemp("PreSchoolIndicator") = drWeekBookings("PreSchoolIndicator")
                                            drTemp("ChildGuid") = drWeekBookings("ChildrenGuid")
                                            drTemp("FamilyGuid") = drWeekBookings("FamilyGuid")
                                            drTemp("EntryGuid") = drWeekBookings("SessionsGuid")
                                            ' Every inserted row gets its own newly generated
                                            ' GUID.
                                            drTemp("TransactionsGuid") = Guid.NewGuid.ToString
                                            drTemp("CentreGuid") = clsCentreDetails.CentreGUID

                                            'TRY to retrieve the DataRow(s) from the Sessions table via the Bookings.SessionID
                                            'If this returns zero rows then the bookings has an error and is not connected to a Session
                                            Dim drSessioninfo As DataRow
                                            Dim drSessionInformation As DataRow() = dsBookingsDataSet.Tables("Sessions").Select(String.Concat("SessionID  = ", drWeekBookings("SessionID").ToString))
                                            'only if the booking row (should always be the case) is connected to a session
                                            If drSessionInformation.Length > 0 Then
                                                drSessioninfo = drSessionInformation(0)

                                                drTemp("TOC") = NumCheck(drSessioninfo("TypeOfCare"))
                                                ' The approval ID is looked up from the session's
                                                ' TypeOfCare, passed through NumCheck and CInt
                                                ' first.
                                                drTemp("CCBApprovalID") = GetCCBAprovalID(CInt(NumCheck(drSessioninfo("TypeOfCare"))))
                                                drTemp("SessionName") = drSessioninfo("SessName")
                                                drTemp("Hours") = drSessioninfo("Hours")
                                                drTemp("Arrival") = drSessioninfo("Start")
                                                drTemp("Departure") = drSessioninfo("Finish")
                                                drTemp("Amount") = drSessioninfo("Cost")
                                            End If
                                            ds.Tables("Transactions").Rows.Add(drTemp)

                                            lblProcessing.Text = "Processing  . . . " & row.Cells("ChildsFullName").Value & "  " & TransDate
                                            lblProcessing.Update()
                                            Application.DoEvents()

                                        Next

                                        ' Update inserts only the rows added since the previous
                                        ' call. Accepted rows become Unchanged, so later weeks
                                        ' sharing this dataset do not insert them again.
                                        adpTrans.Update(ds, "Transactions")

                                        ' The child's row in dtListOfChildren is found by ChildID.
                                        ' An existing comment is not overwritten.
                                        Dim drListChild As DataRow = dtListOfChildren.Select("ChildID = " & lngChildID)(0)
                                        ' The first week that inserts rows marks the child; weeks
                                        ' skipped because they already hold a generated fee leave
                                        ' Comments unchanged.
                                        If dbNullCheck(drListChild("Comments")) = "" Then
                                            drListChild("Comments") = "Updated"
                                        End If
                                        End If
                                        ' The week advances by one whether this week was generated
                                        ' or skipped, which is what ends the While loop.
                                        TransDate = clsYearWeekDates.AddToYW(TransDate, 1)
                                        Application.DoEvents()

                                    End While

                                End Using
                            End Using

                        End Using

                    End Using

            End If

        Next

        ' Reached after every grid row has been visited; the button is re-enabled with the Close
        ' caption.
        lblProcessing.Text = "Update Complete"
        butUpdate.Enabled = True
        butUpdate.Text = "Close"

    End Sub


    ''' <summary>
    ''' Runs on each keystroke but acts only once four characters are present, then shows the Monday
    ''' of that year-week in lblFromDate.
    ''' </summary>
    Private Sub txtFromWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFromWeek.TextChanged

        If txtFromWeek.Text.Length = 4 Then
            ' This is a string comparison, so for example "1830" is rejected and the box cleared,
            ' while "1801" passes.
            If txtFromWeek.Text > "1826" Then
                MsgBox("Week can't be Greater than 1826")
                txtFromWeek.Text = ""
            Else
                lblFromDate.Text = CStr(GetMondayDateFromYW(txtFromWeek.Text))
            End If
        End If

    End Sub

    Private Sub txtToWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtToWeek.TextChanged

        If txtToWeek.Text.Length = 4 Then
            If txtToWeek.Text > "1826" Then
                MsgBox("Week can't be Greater than 1826")
                txtToWeek.Text = ""
            Else
                ' Six days are added to the Monday of the To week, so the two labels together show
                ' the range from the From week's Monday to the To week's Sunday.
                lblToDate.Text = CStr(DateAdd("d", 6, DateCheck(GetMondayDateFromYW(txtToWeek.Text))))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the clicked child's bookings in grdDays; clicks that land on no row are ignored.
    ''' </summary>
    Private Sub grdChildren_Click(sender As System.Object, e As System.EventArgs) Handles grdChildren.Click
        'Change the display of days for the selected child
        Dim drSel As GridEXRow

        drSel = grdChildren.GetRow

        If drSel Is Nothing Then
            Exit Sub
        End If

        ' The filter keeps only BookingsDisplay rows with this ChildID, and rebinding grdDays to
        ' bs1 makes the day grid show them with their DisplayDay names.
        bs1.Filter = "ChildID = " & drSel.Cells("ChildID").Value

        grdDays.DataSource = bs1

    End Sub

End Class
