<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmISCasesViewer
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.grdCases = New System.Windows.Forms.DataGridView()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.grdPaymentTypes = New System.Windows.Forms.DataGridView()
        Me.grdCareHours = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.btnDownloadCases = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.grdCases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.grdPaymentTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCareHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdCases)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 440)
        Me.SplitContainer1.SplitterDistance = 250
        Me.SplitContainer1.TabIndex = 1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'grdCases
        '
        Me.grdCases.AllowUserToAddRows = False
        Me.grdCases.AllowUserToDeleteRows = False
        Me.grdCases.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdCases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCases.ReadOnly = True
        Me.grdCases.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCases.MultiSelect = False
        Me.grdCases.TabIndex = 0
        Me.grdCases.Name = "grdCases"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.grdPaymentTypes)
        Me.SplitContainer2.Panel2.Controls.Add(Me.grdCareHours)
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Size = New System.Drawing.Size(900, 186)
        Me.SplitContainer2.SplitterDistance = 450
        Me.SplitContainer2.TabIndex = 0
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'grdPaymentTypes
        '
        Me.grdPaymentTypes.AllowUserToAddRows = False
        Me.grdPaymentTypes.AllowUserToDeleteRows = False
        Me.grdPaymentTypes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdPaymentTypes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPaymentTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPaymentTypes.ReadOnly = True
        Me.grdPaymentTypes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPaymentTypes.MultiSelect = False
        Me.grdPaymentTypes.TabIndex = 0
        Me.grdPaymentTypes.Name = "grdPaymentTypes"
        '
        'grdCareHours
        '
        Me.grdCareHours.AllowUserToAddRows = False
        Me.grdCareHours.AllowUserToDeleteRows = False
        Me.grdCareHours.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdCareHours.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCareHours.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCareHours.ReadOnly = True
        Me.grdCareHours.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCareHours.MultiSelect = False
        Me.grdCareHours.TabIndex = 0
        Me.grdCareHours.Name = "grdCareHours"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.btnDownloadCases)
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'btnDownloadCases
        '
        Me.btnDownloadCases.Location = New System.Drawing.Point(12, 8)
        Me.btnDownloadCases.Size = New System.Drawing.Size(140, 25)
        Me.btnDownloadCases.Text = "Download IS Cases"
        Me.btnDownloadCases.TabIndex = 0
        Me.btnDownloadCases.UseVisualStyleBackColor = True
        Me.btnDownloadCases.Name = "btnDownloadCases"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(165, 14)
        Me.Label1.Text = "The cases of the service; the support and care hours of the case selected are below."
        Me.Label1.TabIndex = 1
        Me.Label1.Name = "Label1"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmISCasesViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmISCasesViewer"
        Me.Text = "IS Cases"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdCareHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPaymentTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.grdCases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents grdCases As DataGridView
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents grdPaymentTypes As DataGridView
    Friend WithEvents grdCareHours As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents btnDownloadCases As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents lblStatus As Label
End Class
