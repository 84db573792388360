''' <summary>
''' Provides a dialog for creating or editing one class record held in a row of the DataSet's
''' "Class" table. Passing no row means a new record is created on save; passing a row fills the
''' text boxes from it through Init. For OSHC centres, a drop-down picks the type of care, which
''' maps both ways to the row's TypeOfCare value. Saving checks the name and maximum, writes the
''' fields back, and pushes the DataSet's changes through an adapter over the Classifications table,
''' then closes with OK.
''' </summary>
Public Class frmClasses
    Dim dr As DataRow
    Dim ds As DataSet

    Public Sub New(ByVal ds As DataSet)
        ' Delegates with no row, so the form opens empty in new-record mode.
        Me.New(ds, Nothing)
    End Sub

    Public Sub New(ByVal ds As DataSet, ByVal row As DataRow)
        dr = row
        Me.ds = ds
        InitializeComponent()
        Init()
    End Sub

    Sub Init()
        If Not dr Is Nothing Then
            txtShortCode.Text = dr.Item("Code").ToString
            txtDescription.Text = dr.Item("Name").ToString
            txtMaximum.Text = dr.Item("Maximum").ToString
            txtMessage.Text = dr.Item("Comments").ToString
            Dim lType As Integer
            Select Case clsCentreDetails.CentreType
                'perm day care
                Case TypeOfCentre.LongDayCare
                    lType = TypeOfCare.LongDayCare
                Case TypeOfCentre.OSHC
                    If Not IsDBNull(dr.Item("TypeOfCare")) Then
                        lType = dr.Item("TypeOfCare")
                        If lType = TypeOfCare.AfterSchoolCare Then
                            ' Combo positions 0, 1 and 2 stand for after-school, before-school and
                            ' vacation care; btnSave_Click uses the same order.
                            cmbTOC.SelectedIndex = 0
                        ElseIf lType = TypeOfCare.BeforeSchoolCare Then
                            cmbTOC.SelectedIndex = 1
                        ElseIf lType = TypeOfCare.VacationalCare Then
                            cmbTOC.SelectedIndex = 2
                        End If
                    End If
                Case TypeOfCentre.Occasional
                    lType = TypeOfCare.OccasionalCare
                Case TypeOfCentre.PreSchool
                    lType = TypeOfCare.PreSchoolCare
            End Select
        End If

        ' Only OSHC centres choose a type of care by hand, so the drop-down is hidden for all
        ' other centre types.
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
            lblTOC.Visible = True
            cmbTOC.Visible = True
        Else
            lblTOC.Visible = False
            cmbTOC.Visible = False
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dt As DataTable = ds.Tables("Class")

        If dr Is Nothing Then
            ' A new row gets a fresh GUID key, the current centre's GUID and Visible set to True.
            dr = dt.NewRow
            dr("ClassificationsGuid") = Guid.NewGuid.ToString
            dr("CentreGuid") = clsCentreDetails.CentreGUID
            dr("Visible") = True
            dt.Rows.Add(dr)
        End If
        ' Names of at least four characters pass, so "abc" is refused and "abcd" is accepted.
        If Len(txtDescription.Text) < 4 Then
            MsgBox("Please enter a valid name greater than 4 characters")
            Exit Sub
        End If
        ' Val reads leading digits only, so "12abc" passes as 12, while "1" or text with no digits
        ' is refused.
        If txtMaximum.Text = "" OrElse Val(txtMaximum.Text) <= 1 Then
            MsgBox("Please enter a valid maximum greater than 1")
            Exit Sub
        End If
        dr("Code") = txtShortCode.Text
        dr("Name") = txtDescription.Text
        dr("Maximum") = txtMaximum.Text
        dr("Comments") = txtMessage.Text
        dr("TypeID") = TypeOfClassification.ClassType
        Select Case clsCentreDetails.CentreType
            'perm day care
            Case TypeOfCentre.LongDayCare
                dr("TypeOfCare") = TypeOfCare.LongDayCare
            Case TypeOfCentre.OSHC
                ' With nothing selected the index is -1, so TypeOfCare keeps its previous value.
                If cmbTOC.SelectedIndex = 0 Then
                    dr("TypeOfCare") = TypeOfCare.AfterSchoolCare
                ElseIf cmbTOC.SelectedIndex = 1 Then
                    dr("TypeOfCare") = TypeOfCare.BeforeSchoolCare
                ElseIf cmbTOC.SelectedIndex = 2 Then
                    dr("TypeOfCare") = TypeOfCare.VacationalCare
                End If
            Case TypeOfCentre.Occasional
                dr("TypeOfCare") = TypeOfCare.OccasionalCare
            Case TypeOfCentre.PreSchool
                dr("TypeOfCare") = TypeOfCare.PreSchoolCare

        End Select
        SaveToDB()
    End Sub

    Private Sub SaveToDB()
        Dim dbc As IDbConnection = Vars.gblDBConnector.GetDbConnection

        ' Update pushes the DataSet's added and changed rows back to the database.
        Vars.gblDBConnector.BuildDataAdapter(dbc, "select * from Classifications", "Class").Update(ds)

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
