<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserAllocation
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
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.dgvPersonnel = New System.Windows.Forms.DataGridView()
        Me.colCCBApprovalID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFirstName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKMUser = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvPersonnel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHelp
        '
        Me.lblHelp.AutoSize = True
        Me.lblHelp.Location = New System.Drawing.Point(12, 9)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.TabIndex = 0
        Me.lblHelp.Text = "Choose the Kindy Manager user of each CCMS personnel member"
        '
        'dgvPersonnel
        '
        Me.dgvPersonnel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPersonnel.AllowUserToAddRows = False
        Me.dgvPersonnel.AllowUserToDeleteRows = False
        Me.dgvPersonnel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPersonnel.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCCBApprovalID, Me.colFirstName, Me.colLastName, Me.colKMUser})
        Me.dgvPersonnel.Location = New System.Drawing.Point(12, 30)
        Me.dgvPersonnel.Name = "dgvPersonnel"
        Me.dgvPersonnel.Size = New System.Drawing.Size(576, 320)
        Me.dgvPersonnel.TabIndex = 1
        Me.dgvPersonnel.AutoGenerateColumns = False
        Me.dgvPersonnel.RowHeadersVisible = False
        '
        'colCCBApprovalID
        '
        Me.colCCBApprovalID.DataPropertyName = "CCBApprovalID"
        Me.colCCBApprovalID.HeaderText = "Approval ID"
        Me.colCCBApprovalID.Name = "colCCBApprovalID"
        Me.colCCBApprovalID.ReadOnly = True
        Me.colCCBApprovalID.Width = 100
        '
        'colFirstName
        '
        Me.colFirstName.DataPropertyName = "FirstName"
        Me.colFirstName.HeaderText = "First Name"
        Me.colFirstName.Name = "colFirstName"
        Me.colFirstName.ReadOnly = True
        Me.colFirstName.Width = 120
        '
        'colLastName
        '
        Me.colLastName.DataPropertyName = "LastName"
        Me.colLastName.HeaderText = "Last Name"
        Me.colLastName.Name = "colLastName"
        Me.colLastName.ReadOnly = True
        Me.colLastName.Width = 120
        '
        'colKMUser
        '
        Me.colKMUser.DataPropertyName = "KMUserID"
        Me.colKMUser.HeaderText = "Kindy Manager User"
        Me.colKMUser.Name = "colKMUser"
        Me.colKMUser.Width = 200
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(432, 360)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(513, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmUserAllocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dgvPersonnel)
        Me.Controls.Add(Me.lblHelp)
        Me.Name = "frmUserAllocation"
        Me.Text = "CCMS User Allocation"
        CType(Me.dgvPersonnel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents dgvPersonnel As System.Windows.Forms.DataGridView
    Friend WithEvents colCCBApprovalID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFirstName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLastName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKMUser As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
