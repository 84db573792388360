''' <summary>
''' Edits a waiting-list priority (Code holds the display order) in the shared Classifications table
''' of the given DataSet. A Nothing row means a new entry is created on save.
''' </summary>
Public Class frmWaitingListPriority
    ''' <summary>
    ''' ds belongs to the caller, so a saved row is also visible in the caller's table.
    ''' </summary>
    Private ds As DataSet
    Private selectedRow As DataRow
    Public Sub New(ByVal ds As DataSet, ByVal dr As DataRow)
        InitializeComponent()
        Me.ds = ds
        ' A Nothing row means Save adds a new priority.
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
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The caller's DataSet must hold a table named "Classifications".
        Dim dt As DataTable = ds.Tables("Classifications")
        If selectedRow Is Nothing Then
            selectedRow = dt.NewRow
            ' New priorities get their own GUID and the current centre, and are visible.
            selectedRow("ClassificationsGuid") = Guid.NewGuid.ToString
            selectedRow("CentreGuid") = clsCentreDetails.CentreGUID
            selectedRow("Visible") = True
            dt.Rows.Add(selectedRow)
        End If
        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Return
        End If
        selectedRow("Code") = Me.txtShortCode.Text
        selectedRow("Name") = Me.txtDescription.Text
        ' TypeID marks the row as a waiting-list priority among the other classifications.
        selectedRow("TypeID") = TypeOfClassification.WaitingListPriorityType
        SaveToDB()
    End Sub
    Private Sub SaveToDB()
        Dim gblCon As IDbConnection = gblDBConnector.GetDbConnection
        Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(gblCon, "select * from Classifications", "Classifications")
        ' Update writes every pending change in the Classifications table of ds, not only this
        ' row.
        da.Update(ds)
        ' Setting DialogResult closes a modal form and reports the save to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
