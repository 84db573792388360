Imports Janus.Windows.GridEX

''' <summary>
''' Adds one surcharge (Classifications, TypeID 4) on a date for every ticked child through
''' CreditAndSurchargeManagement, and rebuilds the week's account summary. A CCS eligible surcharge
''' is only added for a child booked on that date.
''' </summary>
Public Class frmGlobalSurchargesCCS

    ''' <summary>
    ''' The visible children plus Selected and Result columns. btnUpdate writes each child's outcome
    ''' into Result.
    ''' </summary>
    Private mData As DataTable
    ''' <summary>
    ''' Binding the surcharge list in Load raises SelectedIndexChanged. This flag keeps
    ''' SetDefaultAmount from running until the date is set; Load then calls it once.
    ''' </summary>
    Private loadComplete As Boolean
    ''' <summary>
    ''' One generator is reused to rebuild each child's week summary after a surcharge is added.
    ''' </summary>
    Private mAccountGenerator As New AccountFeeGenerator

    Private Sub frmGlobalSurchargesCCS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SubsidyValue and CCSEligible are fetched so they can be read back later through
        ' SelectedItem.
        cmbSurcharge.DataSource = gblDBConnector.GetDataTable("Select ClassificationsGuid, Code, Name, SubsidyValue, CCSEligible From Classifications Where TypeID = " & CInt(TypeOfClassification.SurchargeType) & " Order By Name")
        cmbSurcharge.DisplayMember = "Name"
        cmbSurcharge.ValueMember = "ClassificationsGuid"

        dtpSurchargeDate.Value = Today
        loadComplete = True
        SetDefaultAmount()
        LoadChildren()
    End Sub

    Private Sub cmbSurcharge_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSurcharge.SelectedIndexChanged
        If loadComplete Then SetDefaultAmount()
    End Sub

    ''' <summary>
    ''' The amount starts at the surcharge's own value (SubsidyValue), which may be changed.
    ''' </summary>
    Private Sub SetDefaultAmount()
        ' With no surcharge selected, for example an empty list, the amount box is left as it is.
        If cmbSurcharge.SelectedIndex < 0 Then Return
        ' The value is formatted to two decimals; for example, 12.5 shows as "12.50".
        txtAmount.Text = Format(DecCheck(CType(cmbSurcharge.SelectedItem, DataRowView)("SubsidyValue")), "0.00")
    End Sub

    Private Sub LoadChildren()
        ' ChildrenGuid is aliased to ChildGuid, the name btnUpdate reads from each row.
        mData = gblDBConnector.GetDataTable("Select Surname, FirstName, ChildrenGuid as ChildGuid, FamilyGuid From Children Where Visible = " & gblDBConnector.GetBool(True) & " Order By Surname, FirstName")
        mData.Columns.Add("Selected", GetType(Boolean))
        mData.Columns.Add("Result", GetType(String))
        For Each dr As DataRow In mData.Rows
            dr("Selected") = False
        Next
        mData.AcceptChanges()
        GridEX1.DataSource = mData
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        If cmbSurcharge.SelectedIndex < 0 Then
            MsgBox("Select the Surcharge", MsgBoxStyle.OkOnly, "Global Surcharges")
            Exit Sub
        End If
        Dim amount As Decimal
        ' The amount comes from the text box, so it may differ from SubsidyValue. Text that
        ' doesn't parse stops the run before any record is written.
        If Not Decimal.TryParse(txtAmount.Text, amount) Then
            MsgBox("The Amount is not a Valid Amount", MsgBoxStyle.OkOnly, "Global Surcharges")
            Exit Sub
        End If

        Dim surcharge As DataRow = CType(cmbSurcharge.SelectedItem, DataRowView).Row
        Dim surchargeDate As Date = dtpSurchargeDate.Value.Date
        ' Every surcharge in the run has the same date, so its year-week is worked out once and
        ' used for each summary.
        Dim yearWeek As String = clsYearWeekDates.GetYWFromDate(surchargeDate)
        Dim count As Integer = 0

        GridEX1.UpdateData()
        For Each Row As GridEXRow In GridEX1.GetRows
            If Not BoolCheck(Row.Cells("Selected").Value) Then Continue For
            Dim dr As DataRow = CType(Row.DataRow, DataRowView).Row
            Dim childGuid As String = String.Format("{0}", dr("ChildGuid"))
            Dim familyGuid As String = String.Format("{0}", dr("FamilyGuid"))

            ' Booking eligibility is checked only when the surcharge is CCS eligible. A child
            ' without a booking is skipped with the reason written in Result; other surcharges are
            ' added without this check.
            If BoolCheck(surcharge("CCSEligible")) AndAlso Not CreditAndSurchargeManagement.CanAddSurchargeWithCCSEligibility(childGuid, surchargeDate) Then
                dr("Result") = "Not Added - No Booking On This Date"
                Continue For
            End If

            ' A failure for one child puts the exception message in its Result and the loop goes
            ' on with the next child. The count includes only children that reached "Added".
            Try
                ' The description is the first 75 characters of the surcharge name. Blank comments
                ' are stored as Nothing; other comments are trimmed.
                CreditAndSurchargeManagement.AddSurchargeRecord(New SurchargeItem With {
                    .ChildGuid = childGuid,
                    .FamilyGuid = familyGuid,
                    .TransDate = surchargeDate,
                    .Amount = amount,
                    .EntryGuid = String.Format("{0}", surcharge("ClassificationsGuid")),
                    .Description = Mid(String.Format("{0}", surcharge("Name")), 1, 75),
                    .Comments = If(String.IsNullOrWhiteSpace(txtComments.Text), Nothing, txtComments.Text.Trim)})
                mAccountGenerator.SummariseAccount(childGuid, familyGuid, yearWeek)
                dr("Result") = "Added"
                count += 1
            Catch ex As Exception
                dr("Result") = ex.Message
            End Try
        Next

        lblProcessing.Text = String.Format("Surcharge Added for {0} Children", count)
    End Sub

End Class
