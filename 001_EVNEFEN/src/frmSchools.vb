''' <summary>
''' Edits an existing school row, or creates one, in the Classifications table of a DataSet supplied
''' by the caller. The constructor copies the row into the text boxes. Save validates the name,
''' writes the text boxes back to the row and pushes the DataSet to the database through a data
''' adapter. It then reports OK, while Close reports Cancel.
''' </summary>
Public Class frmSchools
    Dim ds As DataSet
    Dim selectedRow As DataRow

    Public Sub New(ByVal ds As DataSet, ByVal dr As DataRow)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ds = ds
        ' Nothing here makes Save create and add a new row instead of editing one.
        selectedRow = dr
        Init()

    End Sub

    Public Sub New(ByVal ds As DataSet)
        Me.New(ds, Nothing)

    End Sub

    Private Sub Init()
        If selectedRow IsNot Nothing Then
            txtShortCode.Text = selectedRow("Code").ToString()
            txtDescription.Text = selectedRow("Name").ToString()
            txtReportComment.Text = selectedRow("Text1").ToString()
            txtAMTime.Text = selectedRow("Text2").ToString()
            txtPMTime.Text = selectedRow("Text3").ToString()
        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim dt As DataTable = ds.Tables("Classifications")

        ' Names of three characters or fewer are rejected before any row is created or changed.
        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Exit Sub
        End If

        If selectedRow Is Nothing Then
            ' The new row is kept in selectedRow, so a second Save edits it instead of adding
            ' another.
            selectedRow = dt.NewRow()
            selectedRow("ClassificationsGuid") = Guid.NewGuid().ToString()
            selectedRow("CentreGuid") = clsCentreDetails.CentreGUID
            selectedRow("Visible") = True
            dt.Rows.Add(selectedRow)

        End If

        selectedRow("Code") = txtShortCode.Text
        selectedRow("Name") = txtDescription.Text
        selectedRow("TypeID") = modPublicVars.TypeOfClassification.SchoolsType

        selectedRow("Text1") = txtReportComment.Text   'use for report comment
        selectedRow("Text2") = txtAMTime.Text   'use for Am time
        selectedRow("Text3") = txtPMTime.Text   'use for PM time

        SaveToDB()

    End Sub

    Private Sub SaveToDB()
        Dim Conn As IDbConnection
        Dim da As IDbDataAdapter

        Conn = Vars.gblDBConnector.GetDbConnection

        da = Vars.gblDBConnector.BuildDataAdapter(Conn, "select * from Classifications", "Classifications")

        ' OK is set only after Update returns, so if it throws, the dialog stays open.
        da.Update(ds)

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmSchools_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
