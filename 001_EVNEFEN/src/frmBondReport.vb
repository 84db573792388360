Imports System.Data.OleDb

''' <summary>
''' The bond report: each child's bonds as at a date, the bond invoiced (less credits and refunds)
''' and the bond paid (less refunds), so what the centre still holds, printed on the bond register.
''' Held Only leaves out the children whose bond has been refunded in full.
''' </summary>
Public Class frmBondReport

    Private Sub frmBondReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtpAsAt.Value = Today
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim dtBonds As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(" SELECT Children.Surname & '  ' & Children.FirstName AS Childsname, Sum(Bonds.Bond) AS SumBond, Sum(Bonds.Payments) AS SumPayments, Sum(IIf(Bonds.EntryType = " & EntryTypes.BondRefund & ", Bonds.Payments, 0)) AS SumRefunds " &
                                             " FROM Bonds INNER JOIN Children ON Bonds.ChildGuid = Children.ChildrenGuid " &
                                             " WHERE Bonds.BondsDate <= ? And Children.Visible = -1 " &
                                             " GROUP BY Children.Surname, Children.FirstName, Children.ChildrenGuid ORDER BY Children.Surname, Children.FirstName ", cn)
                da.SelectCommand.Parameters.AddWithValue("@AsAt", dtpAsAt.Value.Date)
                da.Fill(dtBonds)
            End Using
        End Using

        Dim dsPrint As New dsBonds
        gblDBConnector.FillDataTable(dsPrint.dtCentreDetails, "Select * from CentreDetails")
        For Each row As DataRow In dtBonds.Rows
            Dim Held As Decimal = DecCheck(row("SumPayments"))
            If chkHeldOnly.Checked AndAlso Held = 0 Then Continue For
            Dim drRow As DataRow = dsPrint.Tables("Bonds").NewRow
            drRow("Childsname") = row("Childsname")
            ' A refund (a negative payment) is set against the bond as well as the payments.
            Dim Bond As Decimal = DecCheck(row("SumBond")) + DecCheck(row("SumRefunds"))
            drRow("Bond") = Bond
            drRow("Payments") = Held
            ' What is still owed on the bond, if anything.
            If Bond > Held Then
                drRow("Comments") = "Owing " & Format(Bond - Held, "c")
            End If
            dsPrint.Tables("Bonds").Rows.Add(drRow)
        Next

        Dim crBondRegister As New crtBondRegister
        crBondRegister.SetDataSource(dsPrint)
        Dim frmBondsViewer As New frmReportsViewer(crBondRegister, "Bond Report as at " & dtpAsAt.Value.ToShortDateString)
        frmBondsViewer.ShowDialog()
        frmBondsViewer.Dispose()
    End Sub
End Class
