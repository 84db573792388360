Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DataFilters
Imports EVNEFEN.CCS.Extensions

''' <summary>
''' Reads from the subsidy service the ACCS (child wellbeing) percentage that applies to a child at
''' this service.
''' </summary>
Public Class frmCWBReadPercentage
    ''' <summary>
    ''' Loaded on the first Locate click and reused for later clicks.
    ''' </summary>
    Private dtChildren As DataTable

    Private Sub btnLocateChild_Click(sender As Object, e As EventArgs) Handles btnLocateChild.Click
        If dtChildren Is Nothing Then dtChildren = ChildWellbeingFormHelpers.LoadChildrenLookupTableWithEnrolmentId()
        ChildWellbeingFormHelpers.ShowChildrenLookupDialog(dtChildren,
            Sub(selectedRow As DataRow)
                If selectedRow Is Nothing Then Exit Sub
                lblChildName.Text = $"{selectedRow("ChildName")}"
                txtChildCRN.Text = $"{selectedRow("CRN")}"
                If Not IsDBNull(selectedRow("DOB")) Then dtpChildDateOfBirth.Value = CDate(selectedRow("DOB"))
                ' Clears any earlier percentage so that it is not shown against the newly chosen
                ' child.
                txtPercentage.Text = ""
            End Sub)
    End Sub

    Private Async Sub btnReadPercentage_Click(sender As Object, e As EventArgs) Handles btnReadPercentage.Click
        ' Only the CRN is checked, because the date picker always holds a value.
        If String.IsNullOrWhiteSpace(txtChildCRN.Text) Then
            Me.ShowErrorMessage("Locate the child or type the child's CRN.", "Unsuccessful")
            Exit Sub
        End If
        txtPercentage.Text = ""
        btnReadPercentage.Enabled = False
        UseWaitCursor = True
        Try
            ' Filters by this service, the trimmed CRN and the date part of the date of birth.
            Dim filter = DataFilter.Create(Of ACCSPercentageDataFilter)().WithServiceId(clsCentreDetails.CCSServiceID).WithChild(txtChildCRN.Text.Trim, dtpChildDateOfBirth.Value.Date)
            Dim response = Await Bootstrap.Container.Resolve(Of ACCSClient)().ReadPercentageAsync(filter)
            ' A success with no Result is treated like a failure, and the response's message is
            ' shown.
            If response.Success AndAlso response.Result IsNot Nothing Then
                ' The "0.##" format drops trailing zeros, e.g. 50 gives "50%", 12.5 gives "12.5%",
                ' and 33.333 gives "33.33%".
                txtPercentage.Text = $"{response.Result.Percentage:0.##}%"
            Else
                response.ShowMessage()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnReadPercentage.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
