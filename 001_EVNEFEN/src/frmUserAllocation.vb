''' <summary>
''' Joins each CCMS personnel member of the centre's approvals (Approvals_Users) to the Kindy
''' Manager user who acts for them (KMUserID).
''' </summary>
Public Class frmUserAllocation
    Private ds As New DataSet

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim users As DataTable = gblDBConnector.GetDataTable("Select ID, Firstname + ' ' + Surname as UserName From UserDetails Order By Surname, Firstname")
        colKMUser.DataSource = users
        colKMUser.DisplayMember = "UserName"
        colKMUser.ValueMember = "ID"
        Try
            Dim personnel As DataTable = gblDBConnector.GetDataTable("Select * From Approvals_Users Order By CCBApprovalID, LastName, FirstName")
            personnel.TableName = "Approvals_Users"
            ds.Tables.Add(personnel)
            dgvPersonnel.DataSource = personnel
        Catch ex As Exception
            ' The table comes from CCMS; databases that never synchronised CCMS personnel lack it.
            MsgBox("No CCMS personnel have been downloaded (User Profiles - Synchronise).", , "User Allocation")
            btnSave.Enabled = False
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        dgvPersonnel.EndEdit()
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "Select * From Approvals_Users", "Approvals_Users").Update(ds)
        ds.AcceptChanges()
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
