<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEzyPayOutstandingReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnReportFilters = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboxSortField = New System.Windows.Forms.ComboBox()
        Me.cboxDaysOutstanding = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnReportFormat = New System.Windows.Forms.Panel()
        Me.rbtnReportFormatCsv = New System.Windows.Forms.RadioButton()
        Me.rbtnReportFormatPdf = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.pnTop.SuspendLayout()
        Me.pnReportFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.lblStatus)
        Me.pnTop.Controls.Add(Me.pnReportFilters)
        Me.pnTop.Controls.Add(Me.Label4)
        Me.pnTop.Controls.Add(Me.Label3)
        Me.pnTop.Controls.Add(Me.cboxSortField)
        Me.pnTop.Controls.Add(Me.cboxDaysOutstanding)
        Me.pnTop.Controls.Add(Me.Label2)
        Me.pnTop.Controls.Add(Me.pnReportFormat)
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.btnGenerate)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(465, 337)
        Me.pnTop.TabIndex = 0
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 266)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(315, 36)
        Me.lblStatus.TabIndex = 9
        '
        'pnReportFilters
        '
        Me.pnReportFilters.Location = New System.Drawing.Point(129, 124)
        Me.pnReportFilters.Name = "pnReportFilters"
        Me.pnReportFilters.Size = New System.Drawing.Size(320, 121)
        Me.pnReportFilters.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Report Filters:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sort Field:"
        '
        'cboxSortField
        '
        Me.cboxSortField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxSortField.FormattingEnabled = True
        Me.cboxSortField.Location = New System.Drawing.Point(129, 84)
        Me.cboxSortField.Name = "cboxSortField"
        Me.cboxSortField.Size = New System.Drawing.Size(121, 23)
        Me.cboxSortField.TabIndex = 5
        '
        'cboxDaysOutstanding
        '
        Me.cboxDaysOutstanding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxDaysOutstanding.FormattingEnabled = True
        Me.cboxDaysOutstanding.Location = New System.Drawing.Point(129, 45)
        Me.cboxDaysOutstanding.Name = "cboxDaysOutstanding"
        Me.cboxDaysOutstanding.Size = New System.Drawing.Size(121, 23)
        Me.cboxDaysOutstanding.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Days Outstanding:"
        '
        'pnReportFormat
        '
        Me.pnReportFormat.Controls.Add(Me.rbtnReportFormatCsv)
        Me.pnReportFormat.Controls.Add(Me.rbtnReportFormatPdf)
        Me.pnReportFormat.Location = New System.Drawing.Point(129, 6)
        Me.pnReportFormat.Name = "pnReportFormat"
        Me.pnReportFormat.Size = New System.Drawing.Size(115, 23)
        Me.pnReportFormat.TabIndex = 2
        '
        'rbtnReportFormatCsv
        '
        Me.rbtnReportFormatCsv.AutoSize = True
        Me.rbtnReportFormatCsv.Location = New System.Drawing.Point(56, 3)
        Me.rbtnReportFormatCsv.Name = "rbtnReportFormatCsv"
        Me.rbtnReportFormatCsv.Size = New System.Drawing.Size(47, 19)
        Me.rbtnReportFormatCsv.TabIndex = 1
        Me.rbtnReportFormatCsv.TabStop = True
        Me.rbtnReportFormatCsv.Tag = "CSV"
        Me.rbtnReportFormatCsv.Text = "CSV"
        Me.rbtnReportFormatCsv.UseVisualStyleBackColor = True
        '
        'rbtnReportFormatPdf
        '
        Me.rbtnReportFormatPdf.AutoSize = True
        Me.rbtnReportFormatPdf.Checked = True
        Me.rbtnReportFormatPdf.Location = New System.Drawing.Point(3, 3)
        Me.rbtnReportFormatPdf.Name = "rbtnReportFormatPdf"
        Me.rbtnReportFormatPdf.Size = New System.Drawing.Size(47, 19)
        Me.rbtnReportFormatPdf.TabIndex = 0
        Me.rbtnReportFormatPdf.TabStop = True
        Me.rbtnReportFormatPdf.Tag = "PDF"
        Me.rbtnReportFormatPdf.Text = "PDF"
        Me.rbtnReportFormatPdf.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Report Format:"
        '
        'btnGenerate
        '
        Me.btnGenerate.BackColor = System.Drawing.Color.LightGreen
        Me.btnGenerate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGenerate.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerate.Location = New System.Drawing.Point(333, 266)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(113, 36)
        Me.btnGenerate.TabIndex = 0
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyleBackColor = False
        '
        'frmEzyPayOutstandingReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 337)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEzyPayOutstandingReport"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Outstanding Collections Report"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        Me.pnReportFormat.ResumeLayout(False)
        Me.pnReportFormat.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents btnGenerate As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents pnReportFilters As FlowLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cboxSortField As ComboBox
    Friend WithEvents cboxDaysOutstanding As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents pnReportFormat As Panel
    Friend WithEvents rbtnReportFormatCsv As RadioButton
    Friend WithEvents rbtnReportFormatPdf As RadioButton
End Class
