Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Sets the estimated CCB percentage (Children.EstimatedCCBPercentage, used by the older fee
''' generation) of every ticked child.
''' </summary>
Public Class frmGlobalCCBPercentageUpdate

    ''' <summary>
    ''' Grid source; rebuilt from the database after each update.
    ''' </summary>
    Private mData As DataTable

    Private Sub frmGlobalCCBPercentageUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadChildren()
    End Sub

    Private Sub LoadChildren()
        ' The current percentage is listed so the result can be seen after the reload.
        mData = gblDBConnector.GetDataTable("Select Surname + ' ' + FirstName as ChildsName, ChildrenGuid, EstimatedCCBPercentage From Children Where Visible = " & gblDBConnector.GetBool(True) & " Order By Surname, FirstName")
        ' The tick column exists only in memory; it starts False and AcceptChanges leaves the rows
        ' unchanged.
        mData.Columns.Add("Selected", GetType(Boolean))
        For Each dr As DataRow In mData.Rows
            dr("Selected") = False
        Next
        mData.AcceptChanges()
        GridEX1.DataSource = mData
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' True when the label reads "Select All"; any other label unticks every row.
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Dim percentage As Decimal
        ' Accepts 0 through 100 inclusive; any other value or text that isn't a number stops here
        ' before the database is touched.
        If Not Decimal.TryParse(txtPercentage.Text, percentage) OrElse percentage < 0 OrElse percentage > 100 Then
            MsgBox("The Percentage must be between 0 and 100", MsgBoxStyle.OkOnly, "Global CCB Percentage Update")
            Exit Sub
        End If

        ' Commits any cell still being edited, so the last tick is seen.
        GridEX1.UpdateData()
        Dim count As Integer = 0
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For Each Row As GridEXRow In GridEX1.GetRows
                If BoolCheck(Row.Cells("Selected").Value) Then
                    Dim cmd As New OleDbCommand("Update Children Set EstimatedCCBPercentage = ? Where ChildrenGuid = ?", cn)
                    cmd.Parameters.AddWithValue("@EstimatedCCBPercentage", percentage)
                    cmd.Parameters.AddWithValue("@ChildrenGuid", String.Format("{0}", Row.Cells("ChildrenGuid").Value))
                    ' Adds the rows affected; a guid that matches no child adds 0.
                    count += cmd.ExecuteNonQuery()
                End If
            Next
        End Using

        ' The reload clears every tick and shows the new percentages.
        LoadChildren()
        butSelectAll.Text = "Select All"
        lblProcessing.Text = String.Format("{0} Children Updated", count)
    End Sub

End Class
