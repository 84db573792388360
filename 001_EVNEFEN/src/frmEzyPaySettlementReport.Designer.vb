<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEzyPaySettlementReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.lblReportFormat = New System.Windows.Forms.Label()
        Me.rbtnReportFormatPdf = New System.Windows.Forms.RadioButton()
        Me.rbtnReportFormatCsv = New System.Windows.Forms.RadioButton()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(420, 150)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Controls.Add(Me.lblFromDate)
        Me.pnTop.Controls.Add(Me.dtpFromDate)
        Me.pnTop.Controls.Add(Me.lblToDate)
        Me.pnTop.Controls.Add(Me.dtpToDate)
        Me.pnTop.Controls.Add(Me.lblReportFormat)
        Me.pnTop.Controls.Add(Me.rbtnReportFormatPdf)
        Me.pnTop.Controls.Add(Me.rbtnReportFormatCsv)
        Me.pnTop.Controls.Add(Me.btnGenerate)
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(12, 15)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.TabIndex = 1
        Me.lblFromDate.Text = "From"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Location = New System.Drawing.Point(110, 12)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpFromDate.TabIndex = 2
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.CustomFormat = "dd/MM/yyyy"
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(12, 45)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.TabIndex = 3
        Me.lblToDate.Text = "To"
        '
        'dtpToDate
        '
        Me.dtpToDate.Location = New System.Drawing.Point(110, 42)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpToDate.TabIndex = 4
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.CustomFormat = "dd/MM/yyyy"
        '
        'lblReportFormat
        '
        Me.lblReportFormat.AutoSize = True
        Me.lblReportFormat.Location = New System.Drawing.Point(12, 75)
        Me.lblReportFormat.Name = "lblReportFormat"
        Me.lblReportFormat.TabIndex = 5
        Me.lblReportFormat.Text = "Report Format:"
        '
        'rbtnReportFormatPdf
        '
        Me.rbtnReportFormatPdf.AutoSize = True
        Me.rbtnReportFormatPdf.Location = New System.Drawing.Point(110, 73)
        Me.rbtnReportFormatPdf.Name = "rbtnReportFormatPdf"
        Me.rbtnReportFormatPdf.TabIndex = 6
        Me.rbtnReportFormatPdf.Text = "PDF"
        Me.rbtnReportFormatPdf.UseVisualStyleBackColor = True
        Me.rbtnReportFormatPdf.Checked = True
        Me.rbtnReportFormatPdf.Tag = "PDF"
        '
        'rbtnReportFormatCsv
        '
        Me.rbtnReportFormatCsv.AutoSize = True
        Me.rbtnReportFormatCsv.Location = New System.Drawing.Point(170, 73)
        Me.rbtnReportFormatCsv.Name = "rbtnReportFormatCsv"
        Me.rbtnReportFormatCsv.TabIndex = 7
        Me.rbtnReportFormatCsv.Text = "CSV"
        Me.rbtnReportFormatCsv.UseVisualStyleBackColor = True
        Me.rbtnReportFormatCsv.Tag = "CSV"
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(12, 105)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(100, 30)
        Me.btnGenerate.TabIndex = 8
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 165)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = ""
        '
        'frmEzyPaySettlementReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 200)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pnTop)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmEzyPaySettlementReport"
        Me.Text = "Generate Settlement Report"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As System.Windows.Forms.Panel
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReportFormat As System.Windows.Forms.Label
    Friend WithEvents rbtnReportFormatPdf As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnReportFormatCsv As System.Windows.Forms.RadioButton
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
