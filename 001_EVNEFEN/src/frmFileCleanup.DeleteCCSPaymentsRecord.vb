' Runs the shared maintenance routine that fixes invalid CCS payment records when the button is
' clicked, passing the form's status updater for progress and showing any failure.
Imports CrystalDecisions.Shared
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.Rendering
Imports PdfSharpCore
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Fonts
Imports EVNEFEN.NSIClient
Imports Newtonsoft.Json
Imports KMPlatform.BusinessLogic
Imports KMPlatform.Enums

Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    Private Async Sub btnDeleteCCSPaymentsRecord_Click(sender As Object, e As EventArgs) Handles btnDeleteCCSPaymentsRecord.Click
        Try
            ' Awaiting lets the form stay responsive while the routine reports progress through
            ' UpdateMaintenanceStatus.
            Await MaintenanceRoutines.FixInvalidCCSPaymentsRecords(AddressOf UpdateMaintenanceStatus)
        Catch ex As Exception
            ' An Async Sub cannot pass exceptions back to a caller, so they must be caught and
            ' shown here.
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try

    End Sub

End Class
