Imports CCSServiceProxy.CCMS
Imports CCSServiceProxy.CCMS.Entities.Remittance

''' <summary>
''' Queries the CCMS v2 remittance service for the service's remittance advices and lists their
''' payment lines.
''' </summary>
Public Class frmRemittancev2

    Private Async Sub butQuery_Click(sender As Object, e As EventArgs) Handles butQuery.Click
        butQuery.Enabled = False
        Cursor = Cursors.WaitCursor
        Try
            Dim output = Await New CCMSApiClient(CCSServiceProxy.ServiceProvider.ServiceSettings).QueryRemittances(New RemittanceInput())
            If output.ReturnMessage <> "OK" Then
                MsgBox(output.ReturnMessage, MsgBoxStyle.OkOnly, "Return Message From CCMS")
                Exit Sub
            End If
            dgvPayments.DataSource = If(output.ListOfPayments, New List(Of CCSServiceProxy.CCMS.Entities.Payment.Payment))
            lblStatus.Text = dgvPayments.Rows.Count & " payment(s)"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
        Finally
            butQuery.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
