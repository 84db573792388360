' Lets the user pick classes and print a waiting list of the children booked into sessions of
' those classes. OnLoad fills the class list box from the Classifications table, and the print
' button builds the report from whichever rows are selected there. Two queries, one for existing
' children and one for pending children, each return one row per child per waiting-list day. These
' rows are folded into one row per child, with Mon to Fri flags, in a dsWaitingList table. The
' combined table is passed to a Crystal report shown in a modal viewer, and a formula field
' carries a caption describing the chosen sort.
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Public Class frmWaitingListReport
    ''' <summary>
    ''' Holds the class and priority tables loaded in OnLoad.
    ''' </summary>
    Dim ReportData As New DataSet

    Dim ReportTable As DataTable


    ''' <summary>
    ''' The class list must be filled here before printing, because the report filter is built only
    ''' from the rows selected in lbClasses.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        'Populate class listing
        Dim dtbClasses As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        dtbClasses.TableName = "Class"
        ReportData.Tables.Add(dtbClasses)
        ' Binding the DataTable makes each list item a DataRowView, so
        ' CreateReportDataByDateApplied can read ClassificationsGUID from the selected items.
        lbClasses.DataSource = dtbClasses
        lbClasses.DisplayMember = "Name"
        'Add priority codes
        Dim dtbPriorities As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.WaitingListPriorityType & " order by Name")
        dtbPriorities.TableName = "Priorities"
        ReportData.Tables.Add(dtbPriorities)

    End Sub


    ''' <summary>
    ''' Every sort option goes through this one method, and the radio buttons choose the ordering
    ''' inside it.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        CreateReportDataByDateApplied()
    End Sub

    Private Sub CreateReportDataByDateApplied()
        Dim mOrderByText As String = "Order By Date Applied"
        Dim mWhereClause As String = "" 'Used to filter by classes selected
        Dim mClassGuids As String = ""
        ' Each selected GUID is quoted, with any embedded quote doubled, and the trailing comma is
        ' trimmed after the loop; two selections give 'g1','g2'.
        For Each drwViews As DataRowView In lbClasses.SelectedItems
            mClassGuids &= "'" & Convert.ToString(drwViews.Item("ClassificationsGUID")).Replace("'", "''") & "',"
        Next
        mClassGuids = mClassGuids.TrimEnd(",")
        ' Nothing is printed when no class is selected, as the IN list would be empty.
        If mClassGuids = "" Then Exit Sub
        mWhereClause &= " ClassGuid in (" & mClassGuids & ")"


        Dim mOrderBy As String = ""

        ' If no radio button is checked, mOrderBy stays empty, so rows come back in no set order
        ' while the caption keeps its initial "Order By Date Applied".
        If rdoDateApplied.Checked Then
            mOrderBy = " ORDER BY WaitListDateApplied, " & _
                " Children.Surname, Children.FirstName "
            mOrderByText = "Order By Date Applied"

        ElseIf rdoPriority.Checked Then
            mOrderBy = " ORDER BY Classifications.Name, " & _
                " Children.Surname, Children.FirstName "
            mOrderByText = "Order By Priority"
        ElseIf rdoDateRequired.Checked Then
            mOrderBy = " ORDER BY WaitListDateRequired, " & " Children.Surname, Children.FirstName "
            mOrderByText = "Order By Date Required"
        End If
        Dim ds As New DataSet
        Dim mSQL As String = ""
        Dim dtb As DataTable = Nothing
        Dim dtbWaitingList As New dsWaitingList.dtWaitingListDataTable
        'Add existing children that are on the waiting list
        Dim mChildGuid As String = ""
        Dim blnFirstTime As Boolean = True
        Dim mNewRow As DataRow = Nothing
        ' The query returns one row per child per WaitingListDays entry. The LEFT JOIN on the
        ' priority keeps children who have no priority, and their Priority is then null.
        If chkExisting.Checked Then
            mSQL = "Select Children.Surname, " & _
                  "Children.FirstName, " & _
                  "Children.WaitListDateApplied, " & _
                  "Children.WaitListDateRequired, " & _
                  "Children.WaitListPriorityGuid, " & _
                  "Children.WaitListComments, " & _
                  "Children.ChildrenGUID, " & _
                  "Surname+' '+Firstname+' ('+Families.GuardiansSurname+' '+Families.GuardiansFirstName+')' AS ChildsName, " & _
                  "Families.GuardiansSurname, " & _
                  "Families.GuardiansFirstName, " & _
                  "Classifications.Name as Priority, " & _
                  "WaitingListDays.DayNumber, " & _
                  "Classifications_1.Name AS ClassName, " & _
                  "Classifications_1.ClassificationsGUID AS ClassGuid, " & _
                  "Classifications_1.Code + ' - ' + Sessions.Name as SessionName" & vbNewLine _
                   & "                     FROM((WaitingListDays INNER JOIN ((Families INNER JOIN Children ON Families.FamilyGUID = Children.FamilyGuid) LEFT JOIN Classifications On Children.WaitListPriorityGuid = Classifications.ClassificationsGUID) On WaitingListDays.ChildGuid = Children.ChildrenGUID) INNER JOIN Sessions On WaitingListDays.SessionGuid = Sessions.SessionsGUID) INNER JOIN Classifications As Classifications_1 On Sessions.ClassGUID = Classifications_1.ClassificationsGUID " & vbNewLine _
                   & "                     Where  " & mWhereClause & mOrderBy



            dtb = gblDBConnector.GetDataTable(mSQL)
            ' Folds consecutive rows that share a child GUID into one output row. Only adjacent
            ' rows are merged, so the grouping relies on the ORDER BY keeping each child's rows
            ' together. For rows A-Mon, A-Wed, B-Fri, child A is added with Mon and Wed when B's
            ' first row arrives, and B is added after the loop.
            For Each drwRow As DataRow In dtb.Rows

                ' A new GUID means the previous child's row is complete. The very first row has no
                ' previous child to add, which is why blnFirstTime is checked.
                If mChildGuid <> drwRow("ChildrenGuid") Then
                    If blnFirstTime Then
                        blnFirstTime = False
                    Else
                        dtbWaitingList.Rows.Add(mNewRow)
                    End If
                    mChildGuid = drwRow("ChildrenGuid")
                    mNewRow = dtbWaitingList.NewRow
                    mNewRow("DateApplied") = Format(DateCheck(drwRow("WaitListDateApplied")), "")
                    mNewRow("DateRequired") = Format(DateCheck(drwRow("WaitListDateRequired")), "")
                    ' The "(E)" prefix marks existing children, and "(P)" marks pending ones in
                    ' the second section.
                    mNewRow("ChildsName") = "(E) " & drwRow("ChildsName")
                    mNewRow("SessionName") = drwRow("SessionName")
                    mNewRow("Comments") = drwRow("WaitListComments")
                End If

                ' Day numbers 1 to 5 set the matching weekday flag, and any other value sets
                ' nothing, so a child ends up with flags only for the days listed in its rows.
                Select Case NumCheck(drwRow("DayNumber"))
                    Case 1
                        mNewRow("Mon") = True
                    Case 2
                        mNewRow("Tue") = True
                    Case 3
                        mNewRow("Wed") = True
                    Case 4
                        mNewRow("Thu") = True
                    Case 5
                        mNewRow("Fri") = True
                End Select
                ' Priority is overwritten on every row, so the child's last row decides it.
                mNewRow("Priority") = drwRow("Priority")
            Next
            ' The last child is never added inside the loop, because rows are only added when the
            ' GUID changes. If blnFirstTime is still true, the query returned no rows.
            If Not blnFirstTime Then
                dtbWaitingList.Rows.Add(mNewRow)
            End If


        End If
        'Add additional children from waiting list, currently in waiting list
        If chkPending.Checked Then
            'Create SQL Statement To retrieve Pending Children on Waiting List
            If rdoDateApplied.Checked Then
                ' Priority ordering sorts pending children by priority name. The caption then
                ' describes this last ordering.
                mOrderBy = " ORDER BY WaitingListPendingChildren.DateApplied "
                mOrderByText = "Order By Date Applied"
            ElseIf rdoDateRequired.Checked Then
                mOrderBy = " ORDER BY WaitingListPendingChildren.DateRequired "
                mOrderByText = "Order By Date Required"
            Else

                mOrderBy = " ORDER BY Classifications.Name "
                mOrderByText = "Order By Priority"
            End If

            mSQL = " Select [ChildLastName] +' '+[ChildFirstName]+' ('+[WaitingListPendingFamilies].[ParentLastName]+' '+[WaitingListPendingFamilies].[ParentFirstName]+')' AS ChildsName, " _
            & "Classifications.Name AS Priority, " _
            & "WaitingListDays.DayNumber, " _
            & "Classifications_1.Name AS ClassName, " _
            & "Classifications_1.ClassificationsGUID AS ClassGuid, " _
            & "Classifications_1.Code+' - '+Sessions.Name AS SessionName, " _
            & "WaitingListPendingChildrenGuid, " _
            & "WaitingListPendingChildren.DateApplied , " _
            & "WaitingListPendingChildren.DateRequired, " _
            & "WaitingListPendingChildren.WaitingListComments" & vbNewLine _
             & "                          FROM(WaitingListPendingFamilies INNER JOIN (((WaitingListDays INNER JOIN Sessions On WaitingListDays.SessionGuid = Sessions.SessionsGUID) INNER JOIN Classifications As Classifications_1 On Sessions.ClassGUID = Classifications_1.ClassificationsGUID) INNER JOIN WaitingListPendingChildren On WaitingListDays.ChildGuid = WaitingListPendingChildren.WaitingListPendingChildrenGuid) On WaitingListPendingFamilies.WaitingListPendingFamiliesGuid = WaitingListPendingChildren.PendingFamilyGuid) LEFT JOIN Classifications On WaitingListPendingChildren.PriorityGuid = Classifications.ClassificationsGUID" & vbNewLine _
             & "                          Where  " & mWhereClause & mOrderBy
            Dim dtbWaitingListPending As DataTable = gblDBConnector.GetDataTable(mSQL)

            ' These resets stop the grouping from carrying over from the first section. Without
            ' them, the first pending row would add the last existing child's row to the table a
            ' second time.
            mChildGuid = ""
            blnFirstTime = True
            mNewRow = Nothing
            For Each drwRow As DataRow In dtbWaitingListPending.Rows

                ' Pending children are grouped on WaitingListPendingChildrenGuid in the same way,
                ' which relies on the pending ORDER BY keeping each child's rows together.
                If mChildGuid <> drwRow("WaitingListPendingChildrenGuid") Then
                    If blnFirstTime Then
                        blnFirstTime = False
                    Else
                        dtbWaitingList.Rows.Add(mNewRow)
                    End If
                    mChildGuid = drwRow("WaitingListPendingChildrenGuid")
                    mNewRow = dtbWaitingList.NewRow
                    ' Pending dates are stored straight from DateCheck, without the Format call
                    ' used for existing children.
                    mNewRow("DateApplied") = DateCheck(drwRow("DateApplied"))
                    mNewRow("DateRequired") = DateCheck(drwRow("DateRequired"))
                    mNewRow("ChildsName") = "(P) " & drwRow("ChildsName")
                    mNewRow("SessionName") = drwRow("SessionName")
                    mNewRow("Comments") = drwRow("WaitingListComments")
                End If

                Select Case NumCheck(drwRow("DayNumber"))
                    Case 1
                        mNewRow("Mon") = True
                    Case 2
                        mNewRow("Tue") = True
                    Case 3
                        mNewRow("Wed") = True
                    Case 4
                        mNewRow("Thu") = True
                    Case 5
                        mNewRow("Fri") = True
                End Select
                mNewRow("Priority") = drwRow("Priority")
            Next
            If Not blnFirstTime Then
                dtbWaitingList.Rows.Add(mNewRow)
            End If
        End If
        ' No sort is set on the default view, so the copy keeps insertion order: all existing
        ' children first, in their query order, then pending children.
        Dim dtbWaitingListOrdered As DataTable = dtbWaitingList.DefaultView.ToTable
        ' The copy is given this name so the report can bind the table by it.
        dtbWaitingListOrdered.TableName = "dtWaitingList"
        ds.Tables.Add(dtbWaitingListOrdered)
        'Instantiate Crystal Report 
        Dim oReport As ReportDocument
        oReport = New crtWaitingListByDateApplied
        oReport.SetDataSource(ds)
        ' Formula text must be a Crystal string literal, so the centre name is wrapped in single
        ' quotes and any embedded quote is doubled.
        oReport.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' The caption reflects the last section that set mOrderByText, which is the pending
        ' section when that box is checked.
        oReport.DataDefinition.FormulaFields("txtReportSelection").Text = "' - " & mOrderByText & "'"
        Try
            ' If constructing or showing the viewer throws, Dispose is skipped and only the error
            ' message is shown.
            Dim oReportForm = New frmReportsViewer(oReport, "Waiting List Report")
            oReportForm.ShowDialog()
            oReportForm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
