<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSSessionReportImporter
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
        Me.grdReports = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtStartWeek = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEndWeek = New System.Windows.Forms.TextBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdReports
        '
        Me.grdReports.AllowUserToAddRows = False
        Me.grdReports.AllowUserToDeleteRows = False
        Me.grdReports.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdReports.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReports.ReadOnly = True
        Me.grdReports.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdReports.MultiSelect = False
        Me.grdReports.TabIndex = 1
        Me.grdReports.Name = "grdReports"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.txtStartWeek)
        Me.pnTop.Controls.Add(Me.Label2)
        Me.pnTop.Controls.Add(Me.txtEndWeek)
        Me.pnTop.Controls.Add(Me.btnImport)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Text = "From Week (YYWW)"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtStartWeek
        '
        Me.txtStartWeek.Location = New System.Drawing.Point(120, 11)
        Me.txtStartWeek.Size = New System.Drawing.Size(60, 20)
        Me.txtStartWeek.TabIndex = 1
        Me.txtStartWeek.Name = "txtStartWeek"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(190, 14)
        Me.Label2.Text = "To Week"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtEndWeek
        '
        Me.txtEndWeek.Location = New System.Drawing.Point(245, 11)
        Me.txtEndWeek.Size = New System.Drawing.Size(60, 20)
        Me.txtEndWeek.TabIndex = 3
        Me.txtEndWeek.Name = "txtEndWeek"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(320, 8)
        Me.btnImport.Size = New System.Drawing.Size(160, 25)
        Me.btnImport.Text = "Import Session Reports"
        Me.btnImport.TabIndex = 4
        Me.btnImport.UseVisualStyleBackColor = True
        Me.btnImport.Name = "btnImport"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmCCSSessionReportImporter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.grdReports)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCCSSessionReportImporter"
        Me.Text = "Session Report Importer"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdReports As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtStartWeek As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtEndWeek As TextBox
    Friend WithEvents btnImport As Button
    Friend WithEvents lblStatus As Label
End Class
