' Adds or edits one surcharge/credit code row in the Classifications table of a caller-supplied
' DataSet and writes the changes back to the database. Passing a DataRow edits that row, while the
' one-argument constructor passes Nothing so that Save creates a new row. Save validates the name,
' fills the row, and then SaveToDB pushes the changes and returns OK to the caller.
Imports EVNEFEN.Vars

Public Class frmSurchargeCreditCodes

    Dim ds As DataSet
    Dim selectedRow As DataRow

    Sub New(ByVal ds As DataSet, ByVal dr As DataRow)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ds = ds
        Me.selectedRow = dr
        Call Init()

    End Sub

    Sub New(ByVal ds As DataSet)
        Me.New(ds, Nothing)
    End Sub

    Private Sub Init()
        ' With no row, the text boxes keep their designer defaults for a new entry.
        If Not selectedRow Is Nothing Then
            txtShortCode.Text = selectedRow("Code").ToString
            txtDescription.Text = selectedRow("Name").ToString
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim Table As DataTable
        Table = ds.Tables("Classifications")

        ' Names of fewer than four characters are rejected before any row is created, so a failed
        ' check leaves ds unchanged.
        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Exit Sub
        End If

        If selectedRow Is Nothing Then
            selectedRow = Table.NewRow
            selectedRow("ClassificationsGuid") = Guid.NewGuid.ToString
            selectedRow("CentreGuid") = clsCentreDetails.CentreGUID
            selectedRow("Visible") = True
            Table.Rows.Add(selectedRow)
        End If

        selectedRow("Code") = txtShortCode.Text
        selectedRow("Name") = txtDescription.Text

        ' TypeID is set on both new and edited rows.
        selectedRow("TypeID") = modPublicVars.TypeOfClassification.SurchargeCreditType

        Call SaveToDB()

    End Sub

    Private Sub SaveToDB()
        Dim con As IDbConnection
        con = gblDBConnector.GetDbConnection
        Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(con, "select * from Classifications", "Classifications")
        ' The adapter is built from the Classifications select, and Update sends the pending
        ' Classifications changes held in ds, not only this row.
        da.Update(ds)

        ' Setting DialogResult ends a ShowDialog call; if Update throws, this line is not reached.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


End Class
