' Creates or edits a reason-for-session-change entry in the same shared Classifications table,
' with the same constructor and save pattern as the excursion form. Only the code, name and
' comments fields are edited here. TypeID marks the row's kind.
Imports EVNEFEN.clsCentreDetails
Public Class frmReasonsForSessionChanges

    Private ds As DataSet
    Private selectedRow As datarow

    Public Sub New(ds As DataSet, dr As DataRow)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Me.ds = ds
        selectedRow = dr
        Init()
    End Sub
    Public Sub New(ds As DataSet)
        Me.New(ds, Nothing)
    End Sub

    Private Sub Init()
        If Not selectedRow Is Nothing Then
            Me.txtShortCode.Text = selectedRow("Code").ToString
            Me.txtDescription.Text = selectedRow("Name").ToString
            Me.txtComments.Text = selectedRow("Comments").ToString
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim t As DataTable = ds.Tables("Classifications")

        ' The new row is added before the name is checked. After a rejected save, selectedRow
        ' already points to that added row, so the next attempt reuses it rather than adding a
        ' second one.
        If selectedRow Is Nothing Then
            ' Not currently editing a row, so add a new one

            selectedRow = t.NewRow

            selectedRow("ClassificationsGuid") = System.Guid.NewGuid.ToString
            selectedRow("CentreGuid") = CentreGUID
            selectedRow("Visible") = True

            t.Rows.Add(selectedRow)

        End If

        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Exit Sub
        End If

        selectedRow("Code") = Me.txtShortCode.Text
        selectedRow("Name") = Me.txtDescription.Text
        selectedRow("Comments") = Me.txtComments.Text
        selectedRow("TypeID") = TypeOfClassification.ReasonsForSessionChanges


        SaveToDB()
    End Sub

    Private Sub SaveToDB()
        Dim cn As IDbConnection = gblDBConnector.GetDbConnection
        Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(cn, "select * from Classifications", "Classifications")
        ' This sends all pending DataSet changes to the database through an adapter over the
        ' Classifications query.
        da.Update(ds)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Closing the form without setting DialogResult lets the caller see Cancel.
        Me.Close()
    End Sub


End Class
