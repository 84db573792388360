Imports System.Data.OleDb
Public Class frmGlobalAssignBpayCodes
    Private cnFamiliyConnection As OleDbConnection
    Private adpFamilyDataApt As OleDbDataAdapter
    Private dsFamilyDataSet As DataSet
    Private cbFamilies As OleDbCommandBuilder

    Private Sub frmGlobalAssignBpayCodes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cnFamiliyConnection = New OleDbConnection(gblConnectionString)
        ' Only rows with Visible = -1 are loaded, ordered by guardian name; ID is aliased FamilyID
        ' for the loop, and FamilyName is a display-only column.
        adpFamilyDataApt = New OleDbDataAdapter("Select ID as FamilyID, BPayReferenceNumber, GuardiansSurname & ' ' & GuardiansFirstName as FamilyName From Families Where Visible = -1 Order By GuardiansSurname, GuardiansFirstName", cnFamiliyConnection)

        ' The builder derives the UPDATE command from this SELECT, so the SELECT must keep the
        ' table's key column.
        cbFamilies = New OleDbCommandBuilder(adpFamilyDataApt)
        dsFamilyDataSet = New DataSet
        adpFamilyDataApt.Fill(dsFamilyDataSet, "dtFamilies")
        grdFamilies.DataSource = dsFamilyDataSet.Tables("dtFamilies")
        ' The loop adds one step per row, so the bar reaches Maximum exactly at the end.
        pgbFamilies.Maximum = dsFamilyDataSet.Tables("dtFamilies").Rows.Count
    End Sub

    Private Sub butUpdate_Click(sender As Object, e As EventArgs) Handles butUpdate.Click
        Dim intFamilyID As Integer
        Dim strBPayNumber As String = ""
        Dim drRows As DataRow

        ' Nothing here re-enables the button, so codes are assigned once per opening of the form.
        butUpdate.Enabled = False
        pgbFamilies.Value = 0

        For Each drRows In dsFamilyDataSet.Tables("dtFamilies").Rows

            intFamilyID = drRows("FamilyID")
            strBPayNumber = AssignBPayNumber(intFamilyID)
            ' Row changes stay in memory until the single Update call below writes them back.
            drRows("BPayReferenceNumber") = strBPayNumber
            pgbFamilies.Value += 1
        Next

        adpFamilyDataApt.Update(dsFamilyDataSet.Tables("dtFamilies"))
        butUpdate.Text = "Complete"

    End Sub

End Class
