' Shows a modal dialog that collects an alternative payment arrangement for a debt and submits it
' through a DebtClient taken from the Autofac container. ShowSubmitDialog fills in the read-only
' amounts and the service id before the form is shown. Load then binds both combo boxes and clears
' their selections. Changing the arrangement type switches between the offset percentage and
' payment period inputs. Submit validates the form, builds the arrangement and awaits the client,
' closing only on success.
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities.Debts
Imports EVNEFEN.CCS.Extensions

Public Class frmCCSDebtSubmitAlternativePaymentDialog
    ''' <summary>
    ''' Set by ShowSubmitDialog before ShowDialog, and read only for WHS arrangements.
    ''' </summary>
    Private mServiceId As String
    Private debtClient As DebtClient

    Private Sub frmCCSDebtSubmitAlternativePaymentDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        debtClient = Bootstrap.Container.Resolve(Of DebtClient)

        cboxArrangementType.ValueMember = "Key"
        cboxArrangementType.DisplayMember = "Value"
        cboxArrangementType.DataSource = CCSConstants.AlternativeArrangementTypes.All.ToDataTable

        cboxPaymentPeriod.ValueMember = "Key"
        cboxPaymentPeriod.DisplayMember = "Value"
        cboxPaymentPeriod.DataSource = CCSConstants.DebtPaymentPeriods.ToDataTable

        ' Binding a DataSource selects the first row, so the index is reset to -1 to force an
        ' explicit choice. IsFormValid treats -1 as nothing chosen.
        cboxArrangementType.SelectedIndex = -1
        cboxPaymentPeriod.SelectedIndex = -1

        ' Start dates in the past cannot be picked.
        dtpStartDate.MinDate = Date.Today
        dtpStartDate.Value = Date.Today
    End Sub

    Public Shared Sub ShowSubmitDialog(totalAmount As Decimal, outstandingBalance As Decimal, serviceId As String)
        Using dlg As New frmCCSDebtSubmitAlternativePaymentDialog
            ' The "n2" format gives two decimals with group separators, so 1234.5 shows as "$
            ' 1,234.50".
            dlg.txtTotalAmount.Text = String.Format("$ {0:n2}", totalAmount)
            dlg.txtOutstandingBalance.Text = String.Format("$ {0:n2}", outstandingBalance)
            dlg.mServiceId = serviceId

            dlg.ShowDialog()
        End Using
    End Sub

    Private Function IsFormValid() As Boolean
        Dim errors = New List(Of String)()

        If cboxArrangementType.SelectedIndex = -1 Then
            errors.Add(" - Select one arrangement type.")
        End If

        ' A payment period is required only for P2P, because other types disable that box.
        If cboxPaymentPeriod.SelectedIndex = -1 AndAlso cboxArrangementType.SelectedValue = "P2P" Then
            errors.Add(" - Select the payment period.")
        End If

        If errors.Count > 0 Then Me.ShowErrorMessage(String.Join(Environment.NewLine, errors), "Unsuccessful")

        Return errors.Count = 0
    End Function

    Private Sub BeginLongTask()
        Panel1.Enabled = False
        UseWaitCursor = True
        ' DoEvents lets the disabled panel and wait cursor repaint before the awaited call starts.
        Application.DoEvents()
    End Sub

    Private Sub FinishLongTask()
        Panel1.Enabled = True
        UseWaitCursor = False
        Application.DoEvents()
    End Sub

    Private Sub cboxArrangementType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxArrangementType.SelectedIndexChanged
        ' Formatting turns a Nothing SelectedValue into an empty string, so a cleared selection
        ' falls into the Else branch.
        If String.Format("{0}", cboxArrangementType.SelectedValue) = "P2P" Then
            nudOffsetPercentage.Enabled = False
            ' Both branches reset the percentage to 50 and clear the period, so switching types
            ' discards earlier input.
            nudOffsetPercentage.Value = 50
            cboxPaymentPeriod.Enabled = True
            cboxPaymentPeriod.SelectedIndex = -1
        Else
            nudOffsetPercentage.Enabled = True
            nudOffsetPercentage.Value = 50
            cboxPaymentPeriod.Enabled = False
            cboxPaymentPeriod.SelectedIndex = -1
        End If
    End Sub

    Private Async Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        If Not IsFormValid() Then Exit Sub

        Try

            BeginLongTask()

            Dim arrangement = New AlternativePaymentArrangement() With {
                .ProviderId = clsCentreDetails.CCSProviderId,
                .PaymentArrangementType = cboxArrangementType.SelectedValue,
                .ArrangementStartDate = dtpStartDate.Value
            }

            ' Any type other than WHS sends the payment period instead of offset details.
            If cboxArrangementType.SelectedValue = "WHS" Then
                arrangement.OffsettingArrangementServiceId = mServiceId
                arrangement.OffsettingArrangementPercentage = nudOffsetPercentage.Value.ToString()
            Else
                arrangement.EvenAmountsPaymentPeriod = cboxPaymentPeriod.SelectedValue
            End If

            Dim response = Await debtClient.SubmitAlternativePaymentArrangement(arrangement)
            ' The dialog closes only on success, and a failure leaves it open for correction.
            If response.Success Then
                MessageBox.Show($"Alternative Payment Arrangement created under ID #{response.Result.AlternativePaymentId}", "Arrangement Submitted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Else
                response.ShowMessage()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' This runs after Close and after exceptions too, so the panel and cursor are always
            ' restored.
            FinishLongTask()
        End Try
    End Sub
End Class
