' Stands in for CrystalDecisions.Windows.Forms.CrystalReportViewer (Crystal Reports runtime): shows
' the plain document of the report it is given, and exports or prints it from its tool bar.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly mToolBar As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly mExportButton As New ToolStripButton("Export")
        Private ReadOnly mPrintButton As New ToolStripButton("Print")
        Private ReadOnly mRefreshButton As New ToolStripButton("Refresh")
        Private ReadOnly mStatus As New ToolStripLabel()
        Private ReadOnly mContent As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
            .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .BackColor = SystemColors.Window,
            .Font = New Font(FontFamily.GenericMonospace, 9.0!)}
        Private mReportSource As Object

        Public Sub New()
            mToolBar.Items.AddRange(New ToolStripItem() {mExportButton, mPrintButton, mRefreshButton, mStatus})
            Controls.Add(mContent)
            Controls.Add(mToolBar)
            AddHandler mExportButton.Click, AddressOf ExportClick
            AddHandler mPrintButton.Click, AddressOf PrintClick
            AddHandler mRefreshButton.Click, Sub() RefreshReport()
        End Sub

        ''' <summary>The report shown (a ReportDocument).</summary>
        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(value As Object)
                mReportSource = value
                RefreshReport()
            End Set
        End Property

        Private ReadOnly Property Report As ReportDocument
            Get
                ' A source other than a ReportDocument, such as a report file path that the real
                ' viewer loads, shows as empty here.
                Return TryCast(mReportSource, ReportDocument)
            End Get
        End Property

        Public Sub RefreshReport()
            If Report Is Nothing Then
                mContent.Text = ""
            Else
                Report.Refresh()
                mContent.Text = Report.ToText()
            End If
            mStatus.Text = ""
        End Sub

        Private Sub ExportClick(sender As Object, e As EventArgs)
            If Report Is Nothing Then Return
            Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf|Text (*.txt)|*.txt|CSV (*.csv)|*.csv", .FileName = Report.ReportName}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Dim format = {ExportFormatType.PortableDocFormat, ExportFormatType.Text, ExportFormatType.CharacterSeparatedValues}(Math.Max(0, dlg.FilterIndex - 1))
                Report.ExportToDisk(format, dlg.FileName)
                mStatus.Text = "Exported to " & dlg.FileName
            End Using
        End Sub

        Private Sub PrintClick(sender As Object, e As EventArgs)
            If Report Is Nothing Then Return
            ' Prints one copy straight away, whereas the real viewer's print button opens a print
            ' dialog first.
            Report.PrintToPrinter(1, False, 0, 0)
            mStatus.Text = "Printed"
        End Sub
    End Class

End Namespace
