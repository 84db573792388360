Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Shows a report in the report viewer, titled with the caption its caller gives.
''' </summary>
Public Class frmReportsViewer

    Private ReadOnly mReport As ReportDocument

    Public Sub New(ByVal report As ReportDocument, ByVal title As String)
        InitializeComponent()
        mReport = report
        Me.Text = title
    End Sub

    ''' <summary>
    ''' Callers may still set formulas and sections after making the viewer, so the report is
    ''' handed to the viewer only when the form loads.
    ''' </summary>
    Private Sub frmReportsViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        crViewer.ReportSource = mReport
    End Sub

End Class
