' Lets the user pick a range of year-weeks and runs a session subsidy synchronisation over it on a
' background thread, showing progress text in a label. The load handler fills in a default range
' and captures the UI dispatcher, which every later cross-thread control access goes through. The
' sync button locks the panel and the close button, runs RunSync through Task.Run, reports any
' exception, and then unlocks them. Button1 is hidden at load and builds a report task for one
' fixed enrolment for the PDF preview dialog.
Imports System.Threading.Tasks

Imports Ascii85
Imports CommonControls
Imports KindyManager.Data
Imports MigraDocCore.DocumentObjectModel
Public Class frmSessionSubsidySync

    Dim ReportHelper as CCSReportHelpers
    Dim uiDispatcher as System.Windows.Threading.Dispatcher

    Private Sub frmSessionSubsidySync_Load(sender As Object, e As EventArgs) Handles Me.Load
        ReportHelper = New CCSReportHelpers
        ' Captured on the thread running Load, so the worker-thread callers below can marshal back
        ' to it; Load must run first.
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher
        Dim Monday = clsYearWeekDates.GetYWFromDate(DateTime.Today)
        txtStartWeek.Text = clsYearWeekDates.AddToYearWeek(Monday, -4)
        txtEndWeek.Text = Monday
        Button1.Visible = False
    End Sub

    Private Function RunSync() As Task
        ' Both text boxes are read through the dispatcher because RunSync runs inside Task.Run,
        ' off the UI thread.
        Dim startDate = clsYearWeekDates.GetMondayDateFromYW(uiDispatcher.Invoke(Of String)(Function() txtStartWeek.Text))
        ' AddDays(6) moves from the end week's Monday to its Sunday, so that whole week is
        ' included.
        Dim finishDate = clsYearWeekDates.GetMondayDateFromYW(uiDispatcher.Invoke(Of String)(Function() txtEndWeek.Text)).AddDays(6)

        Return ReportHelper.Synchronise(AddressOf ReportProgress, startDate, finishDate)
    End Function

    Private Sub ReportProgress(message As String)
        ' This is called by a report generation process
        ' probably not on the UI thread
        uiDispatcher.Invoke(Sub()
                                lblProgress.Text = message
                            End Sub)
    End Sub

    Private Sub BeginLongTask()
        uiDispatcher.Invoke(Sub()
                                Panel1.Enabled = False
                                btnClose.Enabled = False
                                Me.UseWaitCursor = True
                            End Sub)
    End Sub
    Private Sub FinishLongTask()
        uiDispatcher.Invoke(Sub()
                                Panel1.Enabled = True
                                btnClose.Enabled = True
                                Me.UseWaitCursor = False
                            End Sub)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ReportHelper As New CCSReportHelpers

        Dim startWeek = txtStartWeek.Text
        Dim endWeek = txtEndWeek.Text

        Dim enrolments = New List(Of String)
        enrolments.Add("E0000000001")

        If (enrolments.Count = 0) Then
            Me.ShowErrorMessage("Select at least one enrolment.", "Unsuccessful")
            Exit Sub
        End If

        ' The task is created unstarted; when it runs, GetResult blocks its thread until the
        ' report generation completes.
        Dim t = New Task(Of Document)(Function() ReportHelper.GenerateReportDocumentOffline(enrolments, startWeek, endWeek, Nothing).GetAwaiter().GetResult())
        frmPdfPreviewDialog.ShowDocumentDialog(t)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Async Sub btnSync_Click(sender As Object, e As EventArgs) Handles btnSync.Click
        Try
            BeginLongTask()
            ' Task.Run unwraps the Task that RunSync returns, so the Await lasts for the whole
            ' synchronisation and its exceptions reach the Catch.
            Await Task.Run(AddressOf RunSync)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' Runs on success and on failure, so the controls are never left disabled.
            FinishLongTask()
        End Try
    End Sub
End Class
