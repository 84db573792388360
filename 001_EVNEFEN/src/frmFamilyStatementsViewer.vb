Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Shows the family statements report in the report viewer.
''' </summary>
Public Class frmFamilyStatementsViewer

    Private ReadOnly mReport As ReportDocument

    Public Sub New(ByVal report As ReportDocument)
        InitializeComponent()
        mReport = report
    End Sub

    ''' <summary>
    ''' The report's data is read when it is shown, so the viewer is given the report when the
    ''' form loads.
    ''' </summary>
    Private Sub frmFamilyStatementsViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        crViewer.ReportSource = mReport
    End Sub

End Class
