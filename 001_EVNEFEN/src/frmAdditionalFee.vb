''' <summary>
''' A modal dialog that creates or edits an additional-fee record in the Classifications table of a
''' DataSet the caller supplies. OpenDialog stores the DataSet and optional row before showing the
''' form, so Load can prefill the text boxes from that row. Saving validates the input, adds a new
''' row when none was given, writes the fields into the row and pushes the DataSet's changes to the
''' database.
''' </summary>
Public Class frmAdditionalFee
    Private _ds As DataSet
    Private _selectedRow As DataRow

    Private Sub frmAdditionalFee_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Init()
    End Sub

    Private Sub Init()
        If _selectedRow IsNot Nothing Then
            txtShortCode.Text = _selectedRow("Code").ToString()
            txtDescription.Text = _selectedRow("Name").ToString()
            txtDefaultAmount.Text = modLibrary.DecCheck(_selectedRow("SubsidyValue"))
        End If
    End Sub

    Public Shared Function OpenDialog(ds As DataSet, Optional row As DataRow = Nothing) As DialogResult
        Using f As New frmAdditionalFee()
            f._ds = ds
            ' Both fields must be set before ShowDialog, because the Load handler reads the row.
            f._selectedRow = row

            Return f.ShowDialog()
        End Using
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If String.IsNullOrWhiteSpace(txtShortCode.Text) Then
            MsgBox("Code should not be empty.")
            Exit Sub
        End If

        ' Length is counted on the untrimmed text, so 3 characters are rejected and 4 are
        ' accepted.
        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Exit Sub
        End If

        ' A blank amount is saved as 0, while non-blank text must parse as a Decimal.
        Dim defaultAmount As Decimal = 0
        If Not String.IsNullOrWhiteSpace(txtDefaultAmount.Text) AndAlso
           Not Decimal.TryParse(txtDefaultAmount.Text, defaultAmount) Then
            MsgBox("Please type a valid default amount.")
            Exit Sub
        End If

        Dim dtClassifications As DataTable = _ds.Tables("Classifications")

        If _selectedRow Is Nothing Then
            _selectedRow = dtClassifications.NewRow()
            _selectedRow("ClassificationsGuid") = Guid.NewGuid().ToString()
            _selectedRow("CentreGuid") = clsCentreDetails.CentreGUID
            _selectedRow("Visible") = -1
            dtClassifications.Rows.Add(_selectedRow)
        End If

        _selectedRow("Code") = txtShortCode.Text.Trim()
        _selectedRow("Name") = txtDescription.Text.Trim()
        _selectedRow("TypeID") = TypeOfClassification.AdditionalFee

        _selectedRow("SubsidyValue") = defaultAmount

        SaveToDb()
    End Sub

    Private Sub SaveToDb()
        Dim conn = gblDBConnector.GetDbConnection
        Dim da = gblDBConnector.BuildDataAdapter(conn, "select * from Classifications", "Classifications")
        da.Update(_ds)

        ' Setting DialogResult closes the modal form and makes OpenDialog return OK, but only if
        ' Update did not throw.
        DialogResult = DialogResult.OK
    End Sub
End Class
