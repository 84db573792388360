' Edits or creates a surcharge code in the same Classifications table, marking it with the
' surcharge TypeID. Code holds the short code, Name the description and SubsidyValue the amount,
' with flags for GST and CCS eligibility. A row passed to the constructor fills the controls
' through the DBToDec and DBToBool conversions. StringDecToDB converts the amount back on save.
' Saving adds a new keyed row when none was given, writes the DataSet's pending changes through an
' adapter built over "select * from Classifications" and then returns OK. On load, the eligibility
' label is relabelled according to the centre's year-week.
Imports EVNEFEN.Data
Imports EVNEFEN.Data.DAO

Public Class frmSurchargeCodes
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
            Me.txtShortCode.Text = selectedRow("Code").ToString
            Me.txtDescription.Text = selectedRow("Name").ToString
            ' The decimal read from SubsidyValue is turned into text with CStr, so it appears in
            ' the current culture's number format.
            Me.txtSurchargeAmt.Text = CStr(DBToDec(selectedRow("SubsidyValue")))
            Me.chkIncludeGST.Checked = DBToBool(selectedRow("IncludesGST"))
            Me.chkCCBEligible.Checked = DBToBool(selectedRow("CCSEligible"))
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dt As DataTable = ds.Tables("Classifications")
        ' A description under 4 characters stops the save before any row is created or changed.
        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Return
        End If
        If selectedRow Is Nothing Then
            selectedRow = dt.NewRow
            selectedRow("ClassificationsGuid") = Guid.NewGuid.ToString
            selectedRow("CentreGuid") = clsCentreDetails.CentreGUID
            selectedRow("Visible") = True
            dt.Rows.Add(selectedRow)
        End If
        selectedRow("Code") = Me.txtShortCode.Text
        selectedRow("Name") = Me.txtDescription.Text
        ' The typed amount goes through StringDecToDB, which is the counterpart of the DBToDec
        ' call used when loading.
        selectedRow("SubsidyValue") = StringDecToDB(Me.txtSurchargeAmt.Text)
        selectedRow("IncludesGST") = Me.chkIncludeGST.Checked
        ' The checkbox value is saved to CCSEligible whatever caption the label shows.
        selectedRow("CCSEligible") = Me.chkCCBEligible.Checked
        selectedRow("TypeID") = TypeOfClassification.SurchargeType
        SaveToDB()
    End Sub
    Private Sub SaveToDB()
        Dim gblCon As IDbConnection = gblDBConnector.GetDbConnection
        Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(gblCon, "select * from Classifications", "Classifications")
        ' DialogResult is set to OK only once Update has returned without throwing.
        da.Update(ds)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmSurchargeCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This compares strings, not numbers. It works for digit strings of equal length: "1901"
        ' >= "1827" is true, while "1826" is false and keeps the label's designer text.
        If clsCentreDetails.CentreYearWeek >= "1827" Then lblCCBEligible.Text = "CCS Eligible"
    End Sub
End Class
