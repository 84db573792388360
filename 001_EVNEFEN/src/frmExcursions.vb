' Creates or edits an excursion entry in the Classifications table of the DataSet the caller
' passes in. The constructor fills the controls from the row it is given, or leaves them blank
' when no row is given. Save checks the name and, when there is no row yet, adds a new one stamped
' with a fresh GUID and the centre's GUID. It then copies the control values into the row and
' sends the DataSet's pending changes to the database. The result is handed back through
' DialogResult, so the caller knows whether to refresh.
Imports EVNEFEN.clsCentreDetails
Public Class frmExcursions

    Private ds As DataSet
    Private selectedRow As DataRow


    Public Sub New(ds As DataSet, dr As DataRow)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Me.ds = ds
        ' A Nothing row puts the form in create mode, and Save checks for this.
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
            Me.txtCost.Text = DBToDec(selectedRow("SubsidyValue"))
            Me.txtMax.Text = NumCheck(selectedRow("Maximum"))
            Me.chkIncludeGST.Checked = DBToBool(selectedRow("IncludesGST"))
            Me.chkCCBEligible.Checked = DBToBool(selectedRow("CCSEligible"))
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim t As DataTable = ds.Tables("Classifications")

        ' Names of four or more characters pass this check.
        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Exit Sub
        End If

        ' The new row joins the table only once the name is checked, so a rejected save leaves no
        ' row behind.
        If selectedRow Is Nothing Then
            ' Not currently editing a row, so add a new one
            selectedRow = t.NewRow

            ' A new GUID string is the row's key, so rows never need a database-generated id.
            selectedRow("ClassificationsGuid") = System.Guid.NewGuid.ToString
            selectedRow("CentreGuid") = CentreGUID
            selectedRow("Visible") = True

            t.Rows.Add(selectedRow)

        End If


        selectedRow("Code") = Me.txtShortCode.Text
        selectedRow("Name") = Me.txtDescription.Text
        selectedRow("SubsidyValue") = StringDecToDB(txtCost.Text)
        selectedRow("Maximum") = NumCheck(txtMax.Text)

        selectedRow("IncludesGST") = False
        selectedRow("CCSEligible") = chkCCBEligible.Checked
        selectedRow("Visible") = CInt(True)
        ' TypeID marks the row as an excursion, since the Classifications table holds several
        ' kinds of entry.
        selectedRow("TypeID") = TypeOfClassification.ExcursionType

        SaveToDB()
    End Sub

    Private Sub SaveToDB()
        Dim cn As IDbConnection = gblDBConnector.GetDbConnection
        Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(cn, "select * from Classifications", "Classifications")
        ' The adapter is built over the whole Classifications query, so Update sends every pending
        ' change in the DataSet, not only this row.
        da.Update(ds)

        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmExcursions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' This is a string comparison, so it only orders correctly while both values have four
        ' digits.
        If CentreYearWeek > "1827" Then
            ' ccb eligibilty was renamed to ccs eligibilty in 2018 term 2
            lblCCBEligible.Text = "CCS Eligible"
        End If
    End Sub
End Class
