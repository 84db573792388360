' Runs a chosen set of data cleanup checks when Start is clicked, and deletes CCS payments either
' for one year/week or for all weeks. The start handler works through each ticked checkbox in a
' fixed order. Most steps run on the UI thread, while some are awaited on pool threads and report
' progress back through uiDispatcher.Invoke. Both delete buttons confirm first, then disable the
' tab control while DeleteCCSPayments runs in the background. A Finally block turns the tab
' control back on whether or not the delete succeeds.
Imports System.Data.SqlClient
Imports EVNEFEN.DatabaseUtils
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Windows.Forms.VisualStyles
Imports Janus.Windows.GridEX
Imports System.Windows.Threading
Imports EVNEFEN.GlobalBookingFunctions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Imports EVNEFEN.FileCleanUpForAgency_Extensions_Module
Imports System.Threading.Tasks
Imports System.Net.Http
Imports System.Net.Http.Formatting
Imports EVNEFEN.PaypointManager
Imports EVNEFEN.TypeHelpers
Imports KindyManager.Reports
Imports EVNEFEN.enumTypeOfCare
Imports EVNEFEN.WebServices.OnlineBookingService

Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    Private Async Sub butStart_Click(sender As Object, e As EventArgs) Handles butStart.Click
        If butStart.Text = "Finished" Then Me.Close() : Exit Sub

        ' Awaits below hand control back to the message loop, so the button stays disabled to stop
        ' a second click from starting an overlapping run.
        butStart.Enabled = False
        Application.DoEvents()

        ' Refreshed on every run, before any step executes.
        _centreGuid = GetCentreGuid()

        ' Only the compact check is added to this list. The list is never run, so the compact check
        ' is also called where it is added.
        Dim _tasks As New List(Of Func(Of Boolean))

        ' Steps run strictly in this order. Unawaited calls block the UI thread, and each awaited
        ' step must finish before the next check starts.
        If chkFamilies.Checked = True Then
            CheckFamilies(False)
        End If

        If chkChildren.Checked = True Then
            CheckChildren(False)
        End If

        If chkClassifications.Checked = True Then
            CheckClassifications()
        End If

        If chkSessions.Checked = True Then
            CheckSessions()
        End If

        If chkEnrolments.Checked = True Then
            Await Task.Run(AddressOf CheckEnrolments)
        End If

        If chkTransactions.Checked = True Then
            CheckTransactions()
        End If

        If chkCCBSummary.Checked = True Then
            CheckAccountsSummary()
        End If

        If chkReceipts.Checked = True Then
            CheckReceipts()
        End If
        If chkRefunds.Checked = True Then
            CheckRefunds()
        End If

        If chkEziDebit.Checked = True Then
            ' Only the wrapped steps catch their own errors so that later steps still run. An
            ' exception from an unwrapped call leaves this Async Sub, and the button then stays
            ' disabled.
            Try
                Await CheckEziDebit()
            Catch ex As Exception
                Me.ShowErrorMessage(ex, "Unsuccessful")
            End Try
        End If
        If chkCompact.Checked = True Then
            _tasks.Add(Function() CheckCompact())
            CheckCompact()
        End If
        If chkBookingsTemple.Checked = True Then
            TransferOldBookingTemplate2NewBookingTemplate()
        End If
        If chkBookings.Checked = True Then
            CheckBookings()
        End If
        If chkLists.Checked = True Then
            CheckListsTables()
        End If
        If chkInclusionSupport.Checked = True Then
            ' Each background step has its own Try, so a failure in one still lets the remaining
            ' checkboxes be processed.
            Await Task.Run(Sub()
                               Try
                                   CheckInclusionSupport()
                               Catch ex As Exception
                                   Me.ShowErrorMessage(ex, "Unsuccessful")
                               End Try
                           End Sub)
        End If
        If chkCCSPayments.Checked = True Then
            Await Task.Run(Sub()
                               Try
                                   FixCCSPayments()
                               Catch ex As Exception
                                   Me.ShowErrorMessage(ex, "Unsuccessful")
                               End Try
                           End Sub)
        End If
        If chkNewGuidFields.Checked = True Then
            Await Task.Run(Sub()
                               ' All these calls share one Try, so an exception in any of them
                               ' skips every call after it, including RemoveCCBData.
                               Try
                                   CheckNewGuidFields("AccountSummary", "AccountSummaryGuid")

                                   CheckForDupGuids()

                                   CheckNewGuidFields("Bonds", "BondsGUID")

                                   CheckNewGuidFields("CCSHourlyRateCaps", "CCSHourlyRateCapsGuid")

                                   CheckNewGuidFields("CCSPayments", "CCSPaymentsGuid")

                                   CheckNewGuidFields("JobKeeperAllowance", "JobKeeperAllowanceGuid")

                                   CheckNewGuidFields("BookingsTemplate", "BookingsTemplateGuid")

                                   CheckNewGuidFields("Child_Immunisations", "Child_ImmunisationsGuid")

                                   RemoveCCBData()
                               Catch ex As Exception
                                   Me.ShowErrorMessage(ex, "Unsuccessful")
                               End Try
                           End Sub)
        End If

        ' Reached after caught failures too, so the run always ends as "Finished" unless an
        ' unwrapped step threw.
        butStart.Text = "Finished"
        butStart.Enabled = True
        Application.DoEvents()
    End Sub

#Region "EziDebit Reference"
    Private Async Function CheckEziDebit() As Task
        Await Task.Run(
            Sub()
                ' IIf maps a Null EziReference to length 0, so rows with no reference are never
                ' selected.
                Dim _table As DataTable = gblDBConnector.GetDataTable("Select * From Families Where IIf(EziReference Is Null, 0, Len(EziReference)) = 36")

                ' The progress bar belongs to the UI thread. Invoke marshals the update and blocks
                ' this worker until it is applied.
                uiDispatcher.Invoke(New Action(Sub()
                                                   pgbEziDebit.Maximum = _table.Rows.Count
                                                   pgbEziDebit.Value = 0
                                               End Sub))

                For Each _rowFamily As DataRow In _table.Rows
                    uiDispatcher.Invoke(New Action(Sub() pgbEziDebit.Increment(1)))

                    ' Interpolation turns a DBNull value into text instead of throwing on the
                    ' cast.
                    Dim _ezyGuid As String = $"{_rowFamily("EziYourSystemReference")}"

                    Dim _rowEzyDebit As DataRow = EziGetCustomerDetailsV3_5(Nothing, _ezyGuid)

                    ' When the lookup returns no row, the family keeps its existing EziReference.
                    If _rowEzyDebit Is Nothing Then
                        Continue For
                    Else
                        _rowFamily("EziReference") = $"{_rowEzyDebit("EziDebitCustomerId")}"
                    End If
                Next

                ' All changed rows are saved in one call after the loop. If a lookup throws
                ' partway through, none of the earlier edits are written, and the exception
                ' reaches the Catch in butStart_Click.
                DatabaseUtils.UpdateTableData(_table, "Families", Nothing)
            End Sub)
    End Function
#End Region

    Private Async Function btnDeletePaymentsForSingleWeek_ClickAsync(sender As Object, e As EventArgs) As Task Handles btnDeletePaymentsForSingleWeek.Click
        ' The year/week text is checked before the confirmation, so an invalid entry never reaches
        ' the prompt.
        If clsYearWeekDates.ValidateYearWeek(txtRemovePaymentForYW.Text) = False Then
            MsgBox("Invalid Entry", , "Year/Week") : Exit Function
        End If

        If Me.ShowConfirm($"Are you sure? ", "Confirmation") <> DialogResult.Yes Then Exit Function

        Try
            TabControl1.Enabled = False
            Me.UseWaitCursor = True
            Application.DoEvents()

            ' The text is passed exactly as typed. The delete-all button calls the same routine
            ' with an empty string instead.
            Await Task.Run(Sub() DeleteCCSPayments(txtRemovePaymentForYW.Text))

            ' Code after the Await is already back on the UI thread, so this Invoke runs the label
            ' update directly.
            uiDispatcher.Invoke(New Action(Sub() lblDeleteCCSPaymentsStatusReport.Text = $"Payments deleted and children account recalculated.{Environment.NewLine}Now download the payments again for selected week.."))

            System.Windows.Forms.MessageBox.Show("Now download the payments again for selected week.", "Fixed Government Problems..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' Runs on success and on failure, so the form is never left disabled with a wait
            ' cursor.
            TabControl1.Enabled = True
            Me.UseWaitCursor = False
            Application.DoEvents()
        End Try

    End Function

    Private Async Sub btnDeleteAllThePayments_Click(sender As Object, e As EventArgs) Handles btnDeleteAllThePayments.Click
        ' Answering anything other than Yes leaves all data untouched.
        If Me.ShowConfirm($"Are you sure? All CCS payments will be erased from the face of Kindy Manager.", "Confirmation") <> DialogResult.Yes Then
            Exit Sub
        End If

        Try
            TabControl1.Enabled = False
            Me.UseWaitCursor = True
            Application.DoEvents()

            ' An empty string is what separates this delete-all path from the single-week call.
            Await Task.Run(Sub() DeleteCCSPayments(""))

            uiDispatcher.Invoke(New Action(Sub() lblDeleteCCSPaymentsStatusReport.Text = $"Payments deleted and children account recalculated.{Environment.NewLine}Now you need to download the payments again from July 2nd."))

            MessageBox.Show("Now you need to download the payments again from July 2nd.", "Fixed Government Problems..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            TabControl1.Enabled = True
            Me.UseWaitCursor = False
            Application.DoEvents()
        End Try

    End Sub

End Class
