<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQryISInovationCases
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
        Me.lblApproval = New System.Windows.Forms.Label()
        Me.cmbApproval = New System.Windows.Forms.ComboBox()
        Me.lblUpdatedSince = New System.Windows.Forms.Label()
        Me.dtpUpdatedSince = New System.Windows.Forms.DateTimePicker()
        Me.butQuery = New System.Windows.Forms.Button()
        Me.lblCases = New System.Windows.Forms.Label()
        Me.dgvCases = New System.Windows.Forms.DataGridView()
        Me.lblPayments = New System.Windows.Forms.Label()
        Me.dgvPayments = New System.Windows.Forms.DataGridView()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.dgvCases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblApproval
        '
        Me.lblApproval.AutoSize = True
        Me.lblApproval.Location = New System.Drawing.Point(12, 15)
        Me.lblApproval.Name = "lblApproval"
        Me.lblApproval.Size = New System.Drawing.Size(72, 13)
        Me.lblApproval.TabIndex = 0
        Me.lblApproval.Text = "CCB Approval"
        '
        'cmbApproval
        '
        Me.cmbApproval.FormattingEnabled = True
        Me.cmbApproval.Location = New System.Drawing.Point(95, 12)
        Me.cmbApproval.Name = "cmbApproval"
        Me.cmbApproval.Size = New System.Drawing.Size(120, 21)
        Me.cmbApproval.TabIndex = 1
        '
        'lblUpdatedSince
        '
        Me.lblUpdatedSince.AutoSize = True
        Me.lblUpdatedSince.Location = New System.Drawing.Point(230, 15)
        Me.lblUpdatedSince.Name = "lblUpdatedSince"
        Me.lblUpdatedSince.Size = New System.Drawing.Size(73, 13)
        Me.lblUpdatedSince.TabIndex = 2
        Me.lblUpdatedSince.Text = "Updated Since"
        '
        'dtpUpdatedSince
        '
        Me.dtpUpdatedSince.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpUpdatedSince.ShowCheckBox = True
        Me.dtpUpdatedSince.Checked = False
        Me.dtpUpdatedSince.Location = New System.Drawing.Point(310, 12)
        Me.dtpUpdatedSince.Name = "dtpUpdatedSince"
        Me.dtpUpdatedSince.Size = New System.Drawing.Size(120, 20)
        Me.dtpUpdatedSince.TabIndex = 3
        '
        'butQuery
        '
        Me.butQuery.Location = New System.Drawing.Point(445, 10)
        Me.butQuery.Name = "butQuery"
        Me.butQuery.Size = New System.Drawing.Size(75, 23)
        Me.butQuery.TabIndex = 4
        Me.butQuery.Text = "Query"
        Me.butQuery.UseVisualStyleBackColor = True
        '
        'lblCases
        '
        Me.lblCases.AutoSize = True
        Me.lblCases.Location = New System.Drawing.Point(12, 42)
        Me.lblCases.Name = "lblCases"
        Me.lblCases.Size = New System.Drawing.Size(88, 13)
        Me.lblCases.TabIndex = 5
        Me.lblCases.Text = "Innovation Cases"
        '
        'dgvCases
        '
        Me.dgvCases.AllowUserToAddRows = False
        Me.dgvCases.AllowUserToDeleteRows = False
        Me.dgvCases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCases.ReadOnly = True
        Me.dgvCases.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCases.Location = New System.Drawing.Point(12, 60)
        Me.dgvCases.Name = "dgvCases"
        Me.dgvCases.Size = New System.Drawing.Size(736, 170)
        Me.dgvCases.TabIndex = 6
        '
        'lblPayments
        '
        Me.lblPayments.AutoSize = True
        Me.lblPayments.Location = New System.Drawing.Point(12, 240)
        Me.lblPayments.Name = "lblPayments"
        Me.lblPayments.Size = New System.Drawing.Size(53, 13)
        Me.lblPayments.TabIndex = 7
        Me.lblPayments.Text = "Payments"
        '
        'dgvPayments
        '
        Me.dgvPayments.AllowUserToAddRows = False
        Me.dgvPayments.AllowUserToDeleteRows = False
        Me.dgvPayments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPayments.ReadOnly = True
        Me.dgvPayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPayments.Location = New System.Drawing.Point(12, 258)
        Me.dgvPayments.Name = "dgvPayments"
        Me.dgvPayments.Size = New System.Drawing.Size(736, 170)
        Me.dgvPayments.TabIndex = 8
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 440)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = ""
        '
        'frmQryISInovationCases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 470)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.dgvPayments)
        Me.Controls.Add(Me.lblPayments)
        Me.Controls.Add(Me.dgvCases)
        Me.Controls.Add(Me.lblCases)
        Me.Controls.Add(Me.butQuery)
        Me.Controls.Add(Me.dtpUpdatedSince)
        Me.Controls.Add(Me.lblUpdatedSince)
        Me.Controls.Add(Me.cmbApproval)
        Me.Controls.Add(Me.lblApproval)
        Me.Name = "frmQryISInovationCases"
        Me.Text = "Query IS Innovation Cases"
        CType(Me.dgvCases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblApproval As System.Windows.Forms.Label
    Friend WithEvents cmbApproval As System.Windows.Forms.ComboBox
    Friend WithEvents lblUpdatedSince As System.Windows.Forms.Label
    Friend WithEvents dtpUpdatedSince As System.Windows.Forms.DateTimePicker
    Friend WithEvents butQuery As System.Windows.Forms.Button
    Friend WithEvents lblCases As System.Windows.Forms.Label
    Friend WithEvents dgvCases As System.Windows.Forms.DataGridView
    Friend WithEvents lblPayments As System.Windows.Forms.Label
    Friend WithEvents dgvPayments As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
