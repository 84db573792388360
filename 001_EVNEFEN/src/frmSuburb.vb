''' <summary>
''' Edits or creates one suburb entry in the Classifications table of a DataSet supplied by the
''' caller, storing the suburb in Name, the state in Text1 and the post code in Text2. Passing a row
''' fills the text boxes from it. Passing none makes Save add a new row. Save checks the name,
''' copies the fields into the row, writes the whole DataSet back through a freshly built adapter
''' and then sets DialogResult to OK.
''' </summary>
Public Class frmSuburb
    Private ds As DataSet
    Private selectedRow As DataRow
    Public Sub New(ByVal ds As DataSet, ByVal dr As DataRow)
        InitializeComponent()
        Me.ds = ds
        Me.selectedRow = dr
        Init()
    End Sub
    Public Sub New(ByVal ds As DataSet)
        Me.New(ds, Nothing)
    End Sub
    Private Sub Init()
        If selectedRow IsNot Nothing Then
            Me.txtSuburb.Text = selectedRow("Name").ToString
            Me.txtState.Text = selectedRow("Text1").ToString
            Me.txtPostCode.Text = selectedRow("Text2").ToString
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dt As DataTable = ds.Tables("Classifications")
        ' Len counts characters, so a 3-character name is rejected and a 4-character name is
        ' accepted.
        If Len(txtSuburb.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Return
        End If
        ' The new row gets its keys and is added only after validation passes, so a rejected name
        ' leaves the table unchanged.
        If selectedRow Is Nothing Then
            selectedRow = dt.NewRow
            selectedRow("ClassificationsGuid") = Guid.NewGuid.ToString
            selectedRow("CentreGuid") = clsCentreDetails.CentreGUID
            selectedRow("Visible") = True
            dt.Rows.Add(selectedRow)
        End If
        selectedRow("Name") = Me.txtSuburb.Text
        selectedRow("Text1") = Me.txtState.Text
        selectedRow("Text2") = Me.txtPostCode.Text
        ' TypeID is written on every save, which stamps edited rows as suburb entries as well as
        ' new ones.
        selectedRow("TypeID") = TypeOfClassification.SuburbNamesType
        SaveToDB()
    End Sub
    Private Sub SaveToDB()
        Dim gblCon As IDbConnection = gblDBConnector.GetDbConnection
        Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(gblCon, "select * from Classifications", "Classifications")
        ' If Update throws, the next line never runs, so DialogResult stays unset and the dialog
        ' remains open.
        da.Update(ds)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel leaves the row untouched, because fields are copied into it only in
        ' btnSave_Click.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
