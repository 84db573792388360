<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDebtManagement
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
        Me.grdDebts = New System.Windows.Forms.DataGridView()
        Me.grdArrangements = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnSubmitArrangement = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.grdDebts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdArrangements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdDebts)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdArrangements)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 440)
        Me.SplitContainer1.SplitterDistance = 220
        Me.SplitContainer1.TabIndex = 1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'grdDebts
        '
        Me.grdDebts.AllowUserToAddRows = False
        Me.grdDebts.AllowUserToDeleteRows = False
        Me.grdDebts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdDebts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDebts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDebts.ReadOnly = True
        Me.grdDebts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDebts.MultiSelect = False
        Me.grdDebts.TabIndex = 0
        Me.grdDebts.Name = "grdDebts"
        '
        'grdArrangements
        '
        Me.grdArrangements.AllowUserToAddRows = False
        Me.grdArrangements.AllowUserToDeleteRows = False
        Me.grdArrangements.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdArrangements.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdArrangements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdArrangements.ReadOnly = True
        Me.grdArrangements.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdArrangements.MultiSelect = False
        Me.grdArrangements.TabIndex = 0
        Me.grdArrangements.Name = "grdArrangements"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.btnRefresh)
        Me.pnTop.Controls.Add(Me.btnSubmitArrangement)
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(12, 8)
        Me.btnRefresh.Size = New System.Drawing.Size(100, 25)
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Name = "btnRefresh"
        '
        'btnSubmitArrangement
        '
        Me.btnSubmitArrangement.Location = New System.Drawing.Point(120, 8)
        Me.btnSubmitArrangement.Size = New System.Drawing.Size(260, 25)
        Me.btnSubmitArrangement.Text = "Submit Alternative Payment Arrangement"
        Me.btnSubmitArrangement.TabIndex = 1
        Me.btnSubmitArrangement.UseVisualStyleBackColor = True
        Me.btnSubmitArrangement.Name = "btnSubmitArrangement"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(395, 14)
        Me.Label1.Text = "Debts above, payment arrangements below."
        Me.Label1.TabIndex = 2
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
        'frmDebtManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmDebtManagement"
        Me.Text = "Debt Management"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdArrangements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDebts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents grdDebts As DataGridView
    Friend WithEvents grdArrangements As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnSubmitArrangement As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents lblStatus As Label
End Class
