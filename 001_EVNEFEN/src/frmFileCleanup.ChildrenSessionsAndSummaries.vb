' Repairs the GUID link columns of the Children, WaitingListDays, Sessions, Refunds and
' AccountSummary tables, and deletes CCBSummary rows whose child no longer exists. Most passes
' follow the same pattern. Each opens its own connection from gblConnectionString and loads rows
' together with subquery lookups into related tables. It fills the gaps in memory while advancing
' a progress bar and label and calling Application.DoEvents, then writes everything back in one
' adapter Update. The CentreGuid values come from clsCentreDetails.CentreGUID. Children and
' refunds copy Families.FamilyGuid, so their results depend on family GUIDs already being set.
Imports System.Data.OleDb
Imports System.Math
Imports CCSServiceProxy.CCS_DataService
Imports KindyManager.Services
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.My.Resources

Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two passes in order: children first, then the waiting-list days of existing children.
    ''' The second query is built only after the first Update has saved the new child GUIDs, so its
    ''' GuidFromChildren lookup can see them.
    ''' </summary>
    Public Sub CheckChildren(Optional CalledFromOutside As Boolean = False)
        Dim sSQL As String
        Dim ds As New DataSet

        ' FGuid and FId are read from Families by FamilyID. A non-empty FId with an empty FGuid
        ' means the family row exists but has no GUID yet.
        sSQL = "Select c.ID, c.Surname, c.FirstName, c.ChildrenGUID, c.FamilyId, c.CentreGuid, c.Visible, c.FamilyGuid,
 		            (Select f.FamilyGuid From Families f Where f.ID = c.FamilyID) as FGuid,
                    (Select f.ID         From Families f Where f.ID = c.FamilyID) as FId
                    From Children c
                    Where c.FamilyGuid is null Or 
                            IIf(c.ChildrenGuid is null, 0, len(c.ChildrenGuid)) = 0 Or 
                            IIf(CentreGuid is null, 0, len(CentreGuid)) = 0 or
                            IIf(FamilyGuid is null, 0, len(FamilyGuid)) = 0 
                    Order By c.Surname, c.FirstName"

        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Using da As New OleDbDataAdapter(sSQL, cn)
                ' The builder derives UPDATE commands from the adapter's SELECT, so it needs the
                ' ID key in the column list. The lookup columns FGuid and FId are only read, never
                ' set.
                Dim cb As New OleDbCommandBuilder(da)
                da.Fill(ds, "Children")
                ' When CalledFromOutside is True, the first pass leaves pgbChildren and
                ' lblChildsName untouched. The waiting-list pass below still updates them in
                ' either case.
                If CalledFromOutside Then
                Else
                    pgbChildren.Maximum = ds.Tables("Children").Rows.Count
                    pgbChildren.Value = 0
                End If

                For Each mydatarow As DataRow In ds.Tables("Children").Rows
                    ' Shows a message box once for every such child but does not stop the loop, so
                    ' the row is still processed.
                    If dbNullCheck(mydatarow("FGuid")) = "" AndAlso dbNullCheck(mydatarow("FId")) <> "" Then
                        MsgBox("Need To Select Families first", , "Family ID")
                    End If
                    If dbNullCheck(mydatarow("ChildrenGuid")) = "" Then mydatarow("ChildrenGuid") = Guid.NewGuid
                    If dbNullCheck(mydatarow("FamilyGuid")) = "" Then mydatarow("FamilyGuid") = mydatarow("FGuid")
                    ' Unlike the other fixes, CentreGuid is always overwritten with the current
                    ' centre's GUID, even when it already holds a value.
                    mydatarow("CentreGuid") = clsCentreDetails.CentreGUID
                    ' A child whose family has no GUID is hidden by setting Visible to 0. Its
                    ' FamilyGuid stays empty because the copy above had nothing to copy.
                    If dbNullCheck(mydatarow("FGuid")) = "" Then mydatarow("Visible") = 0
                    If CalledFromOutside Then
                    Else
                        pgbChildren.Value += 1
                        lblChildsName.Text = Trim(dbNullCheck(mydatarow("Surname"))) & "  " & Trim(dbNullCheck(mydatarow("Firstname")))
                    End If
                    Application.DoEvents()
                Next mydatarow
                ' Nothing reaches the database before this call. An exception inside the loop
                ' leaves the Children table as it was.
                da.Update(ds, "Children")
            End Using
        End Using

        sSQL = "  SELECT WaitingListDays.ID, WaitingListDays.ExistingChild, WaitingListDays.WaitingListDaysGUID, WaitingListDays.PriorityGuid, WaitingListDays.ChildGuid, WaitingListDays.ChildID, WaitingListDays.SessionGuid, WaitingListDays.SessionID, WaitingListDays.CentreGuid, DayNumber, "
        sSQL &= "  (SELECT Children.ChildrenGUID From Children Where WaitingListDays.ChildID = Children.ID) As GuidFromChildren, "
        sSQL &= "  (SELECT Children.Surname + ' ' + Children.Firstname From Children Where WaitingListDays.ChildID = Children.ID) As NameOfChild, "
        sSQL &= "  (SELECT Classifications.ClassificationsGUID From  Classifications Where WaitingListDays.PriorityGuid = Classifications.ID) as GuidFromClassifications, "
        sSQL &= "  (SELECT Sessions.SessionsGUID From Sessions Where WaitingListDays.SessionID = Sessions.ID) as GuidFromSessions "
        sSQL &= " FROM WaitingListDays "
        ' Only rows flagged ExistingChild with a null or zero-length ChildGuid are loaded. Rows
        ' that already carry a child GUID keep their other GUIDs unchanged.
        sSQL &= " WHERE WaitingListDays.ExistingChild  = True and IIf(WaitingListDays.ChildGuid is null, 0, len(WaitingListDays.ChildGuid)) = 0 "
        ds = New DataSet
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Using da As New OleDbDataAdapter(sSQL, cn)
                Dim cb As New OleDbCommandBuilder(da)
                da.Fill(ds, "WaitingDays")
                pgbChildren.Maximum = ds.Tables("WaitingDays").Rows.Count
                pgbChildren.Value = 0
                For Each mydatarow As DataRow In ds.Tables("WaitingDays").Rows
                    mydatarow("CentreGuid") = clsCentreDetails.CentreGUID
                    If dbNullCheck(mydatarow("WaitingListDaysGUID")) = "" Then mydatarow("WaitingListDaysGUID") = Guid.NewGuid.ToString
                    If dbNullCheck(mydatarow("PriorityGuid")) = "" Then
                        mydatarow("PriorityGuid") = mydatarow("GuidFromClassifications")
                        ' DayNumber is lowered only alongside a PriorityGuid repair and only when
                        ' it is above zero. For example, 3 becomes 2 and 0 stays 0, so a row whose
                        ' PriorityGuid is already set keeps its day.
                        If NumCheck(mydatarow("DayNumber")) > 0 Then
                            mydatarow("DayNumber") = NumCheck(mydatarow("DayNumber")) - 1
                        End If
                    End If
                    ' If the child has no GUID in Children either, this copies the empty lookup
                    ' value and the row stays empty.
                    If dbNullCheck(mydatarow("ChildGuid")) = "" Then mydatarow("ChildGuid") = mydatarow("GuidFromChildren")
                    If dbNullCheck(mydatarow("SessionGuid")) = "" Then mydatarow("SessionGuid") = mydatarow("GuidFromSessions")

                    pgbChildren.Value += 1
                    lblChildsName.Text = Trim(dbNullCheck((mydatarow("NameOfChild"))))
                    Application.DoEvents()
                Next mydatarow
                da.Update(ds, "WaitingDays")
            End Using
        End Using

        pgbChildren.Value = pgbChildren.Maximum
        lblChildsName.Text = "Complete"

    End Sub

    Public Sub CheckSessions()


        Dim sSQL As String
        sSQL = "Select s.ID, s.Name, s.SessionsGUID, s.CentreGuid, s.ClassGuid, s.ClassId,
                                    (Select c.ClassificationsGUID From Classifications c Where c.ID = s.ClassId) as xClassGuid
                                From Sessions s"
        ' For a new centre, the query skips the Classifications lookup and returns null ClassId
        ' and xClassGuid. The ClassGuid fix below then never applies.
        If IsNewCentre Then
            sSQL = "Select s.ID, s.Name, s.SessionsGUID, s.CentreGuid, s.ClassGuid, null as ClassId, null as xClassGuid
                                From Sessions s"
        End If

        Dim ds As New DataSet
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Using da As New OleDbDataAdapter(sSQL, cn)
                Dim cb As New OleDbCommandBuilder(da)
                da.Fill(ds, "Sessions")
                pgbSessions.Maximum = ds.Tables("Sessions").Rows.Count
                pgbSessions.Value = 0
                For Each mydatarow As DataRow In ds.Tables("Sessions").Rows
                    ' Formatting DBNull with "{0}" yields an empty string, so these checks treat
                    ' null and zero-length values alike.
                    If String.IsNullOrEmpty(String.Format("{0}", mydatarow("SessionsGuid"))) Then mydatarow("SessionsGuid") = String.Format("{0}", Guid.NewGuid)
                    ' ClassGuid is filled only when it is empty and the classification lookup
                    ' found a value, so a null lookup never overwrites an existing GUID.
                    If String.IsNullOrEmpty(String.Format("{0}", mydatarow("ClassGuid"))) And Not String.IsNullOrEmpty(String.Format("{0}", mydatarow("xClassGuid"))) Then mydatarow("ClassGuid") = mydatarow("xClassGuid")
                    ' Unlike CheckChildren, an existing CentreGuid is kept here.
                    If String.IsNullOrEmpty(String.Format("{0}", mydatarow("CentreGuid"))) Then mydatarow("CentreGuid") = clsCentreDetails.CentreGUID

                    pgbSessions.Increment(1)
                    lblSessions.Text = Trim(dbNullCheck(mydatarow("Name")))
                    Application.DoEvents()
                Next mydatarow
                da.Update(ds, "Sessions")
            End Using
        End Using
        lblSessions.Text = "Complete"
    End Sub

    Private Sub CheckRefunds()
        Dim sSQL As String
        ' FGuid comes from Families by FamilyID, and cRefundTypeGuid from Classifications by the
        ' numeric RefundType.
        sSQL = " Select r.ID, r.RefundsGuid, r.FamilyGuid, r.RefundTypeGuid,
                               ( Select f.FamilyGuid          From Families        f Where f.ID = r.FamilyID)   as FGuid,
                               ( Select c.ClassificationsGuid From Classifications c Where c.ID = r.RefundType) as cRefundTypeGuid
                                From Refunds r"
        Dim ds As New DataSet
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Using da As New OleDbDataAdapter(sSQL, cn)
                Dim cb As New OleDbCommandBuilder(da)
                da.Fill(ds, "Refunds")
                pgbRefunds.Maximum = ds.Tables("Refunds").Rows.Count
                pgbRefunds.Value = 0
                For Each mydatarow As DataRow In ds.Tables("Refunds").Rows
                    If dbNullCheck(mydatarow("RefundsGuid")) = "" Then mydatarow("RefundsGuid") = Guid.NewGuid
                    ' Whenever the lookups return a value, they replace FamilyGuid and
                    ' RefundTypeGuid even if those already hold one. An empty lookup keeps the
                    ' stored value.
                    If dbNullCheck(mydatarow("FGuid")) <> "" Then mydatarow("FamilyGuid") = mydatarow("FGuid")
                    If dbNullCheck(mydatarow("cRefundTypeGuid")) <> "" Then mydatarow("RefundTypeGuid") = mydatarow("cRefundTypeGuid")

                    pgbRefunds.Increment(1)
                    ' Shows progress as a count, for example "3 / 10" after the third of ten
                    ' refunds.
                    lblRefunds.Text = String.Format("{0} / {1}", pgbRefunds.Value, pgbRefunds.Maximum)
                    Application.DoEvents()
                Next mydatarow
                da.Update(ds, "Refunds")
            End Using
        End Using
        lblRefunds.Text = "Complete"
    End Sub

    Private Function FetchTableGuid(tableName As String, guidColumn As String, whereClause As String) As String
        ' The three arguments are pasted into the SQL text unchanged. For example, ("Families",
        ' "FamilyGuid", "ID = 5") gives "SELECT FamilyGuid FROM Families WHERE ID = 5".
        Dim sSQL As String = String.Format("SELECT {0} FROM {1} WHERE {2}", guidColumn, tableName, whereClause)
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Using cm As OleDbCommand = cn.CreateCommand
                cm.CommandText = sSQL
                ' ExecuteScalar returns the first column of the first row. With no rows it returns
                ' Nothing, and a null value returns DBNull; both format to an empty string.
                FetchTableGuid = String.Format("{0}", cm.ExecuteScalar)
            End Using
        End Using
    End Function

    Private Sub CheckCCBSummary()
        ' Uses gblDBConnector instead of an adapter, so each delete below is sent at once rather
        ' than batched. All child IDs are loaded once and searched in memory.
        Dim datatable = Vars.gblDBConnector.GetDataTable("Select ID, FamilyID, ChildID, YearWeek From CCBSummary Order by YearWeek ")
        Dim childTable = Vars.gblDBConnector.GetDataTable("Select ID From Children")

        Dim FamilyID As Long = 0
        Dim ChildID As Long = 0
        Dim RefundsWithNoFamily As Integer = 0

        pgbCCBSummary.Value = 0
        pgbCCBSummary.Maximum = datatable.Rows.Count
        For Each mydatarow As DataRow In datatable.Rows
            ' A null FamilyID or ChildID makes the conversion to Long throw, which ends the pass.
            FamilyID = mydatarow("FamilyID")
            ChildID = mydatarow("ChildID")

            ' The in-memory table is not changed by the delete. A missing child with three summary
            ' rows therefore adds three to RefundsWithNoFamily and sends the same delete three
            ' times, and the later deletes remove nothing.
            Dim rows = childTable.Select("ID = " & ChildID)
            If rows.Length <= 0 Then
                RefundsWithNoFamily += 1
                Vars.gblDBConnector.ExecuteNonQuery("Delete From CCBSummary Where ChildID = " & ChildID)
            End If

            pgbCCBSummary.Value += 1
            lblCCBSummary.Text = RefundsWithNoFamily & "   " & mydatarow("YearWeek")
            Application.DoEvents()
        Next mydatarow
        lblCCBSummary.Text = "Complete"
    End Sub

    Private Sub CheckAccountsSummary()
        Try
            ' The column list comes from GetAccountSummaryFields. It has to include YearWeek,
            ' ChildGuid and FamilyGuid, which the loop reads by name.
            Dim sFieldList As String = GetAccountSummaryFields()
            Using cn As New OleDbConnection(gblConnectionString)
                cn.Open()
                Using ds As New DataSet
                    Using da As New OleDbDataAdapter(String.Concat("Select ", sFieldList, " From AccountSummary Order By YearWeek"), cn)
                        Using cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(da)
                            da.Fill(ds, "SummaryTable")

                            Dim ChildGuid As Object = Nothing
                            Dim FamilyGuid As Object = Nothing
                            Dim YearWeek As Object = Nothing
                            ' This pass shares pgbCCBSummary and lblCCBSummary with
                            ' CheckCCBSummary.
                            pgbCCBSummary.Value = 0
                            pgbCCBSummary.Maximum = ds.Tables("SummaryTable").Rows.Count

                            For Each accountDR As DataRow In ds.Tables("SummaryTable").Rows
                                YearWeek = accountDR("YearWeek")
                                ChildGuid = accountDR("ChildGuid")
                                FamilyGuid = accountDR("FamilyGuid")
                                ' Guid.Parse throws on a null or malformed ChildGuid or
                                ' FamilyGuid. The outer Catch then reports it and exits before
                                ' Update, so none of this pass's row changes are saved.
                                SummariseAccountTransactions(YearWeek, Guid.Parse(ChildGuid), Guid.Parse(accountDR("FamilyGuid")), accountDR)
                                CalculateAccountPaymentDue(accountDR)
                                Application.DoEvents()
                                pgbCCBSummary.Value += 1
                                lblCCBSummary.Text = accountDR("YearWeek")
                            Next
                            ' An Update failure is reported here and not rethrown.
                            Try
                                da.Update(ds, "SummaryTable")
                            Catch ex As Exception
                                MsgBox(String.Concat("Summary Table Not Updated ", vbCrLf, ex.Message), , "Account Summary")
                            End Try
                        End Using
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox(String.Concat("Summary Table Not Updated ", vbCrLf, ex.Message), , "Account Summary")
            Exit Sub
        End Try
        ' This line is skipped when the outer Catch runs, so the label reads "Complete" only when
        ' the pass finished.
        lblCCBSummary.Text = "Complete"
    End Sub
End Class
