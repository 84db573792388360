<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnrolmentsQuery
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
        Me.lblEnrolmentID = New System.Windows.Forms.Label()
        Me.txtEnrolmentID = New System.Windows.Forms.TextBox()
        Me.butQuery = New System.Windows.Forms.Button()
        Me.dgvEnrolments = New System.Windows.Forms.DataGridView()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.dgvEnrolments, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cmbApproval.Location = New System.Drawing.Point(100, 12)
        Me.cmbApproval.Name = "cmbApproval"
        Me.cmbApproval.Size = New System.Drawing.Size(140, 21)
        Me.cmbApproval.TabIndex = 1
        '
        'lblEnrolmentID
        '
        Me.lblEnrolmentID.AutoSize = True
        Me.lblEnrolmentID.Location = New System.Drawing.Point(255, 15)
        Me.lblEnrolmentID.Name = "lblEnrolmentID"
        Me.lblEnrolmentID.Size = New System.Drawing.Size(67, 13)
        Me.lblEnrolmentID.TabIndex = 2
        Me.lblEnrolmentID.Text = "Enrolment ID"
        '
        'txtEnrolmentID
        '
        Me.txtEnrolmentID.Location = New System.Drawing.Point(330, 12)
        Me.txtEnrolmentID.Name = "txtEnrolmentID"
        Me.txtEnrolmentID.Size = New System.Drawing.Size(140, 20)
        Me.txtEnrolmentID.TabIndex = 3
        '
        'butQuery
        '
        Me.butQuery.Location = New System.Drawing.Point(485, 10)
        Me.butQuery.Name = "butQuery"
        Me.butQuery.Size = New System.Drawing.Size(75, 23)
        Me.butQuery.TabIndex = 4
        Me.butQuery.Text = "Query"
        Me.butQuery.UseVisualStyleBackColor = True
        '
        'dgvEnrolments
        '
        Me.dgvEnrolments.AllowUserToAddRows = False
        Me.dgvEnrolments.AllowUserToDeleteRows = False
        Me.dgvEnrolments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEnrolments.ReadOnly = True
        Me.dgvEnrolments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEnrolments.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvEnrolments.Location = New System.Drawing.Point(12, 42)
        Me.dgvEnrolments.Name = "dgvEnrolments"
        Me.dgvEnrolments.Size = New System.Drawing.Size(736, 345)
        Me.dgvEnrolments.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 396)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = ""
        '
        'frmEnrolmentsQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.dgvEnrolments)
        Me.Controls.Add(Me.butQuery)
        Me.Controls.Add(Me.txtEnrolmentID)
        Me.Controls.Add(Me.lblEnrolmentID)
        Me.Controls.Add(Me.cmbApproval)
        Me.Controls.Add(Me.lblApproval)
        Me.Name = "frmEnrolmentsQuery"
        Me.Text = "Query CCMS Enrolments"
        CType(Me.dgvEnrolments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblApproval As System.Windows.Forms.Label
    Friend WithEvents cmbApproval As System.Windows.Forms.ComboBox
    Friend WithEvents lblEnrolmentID As System.Windows.Forms.Label
    Friend WithEvents txtEnrolmentID As System.Windows.Forms.TextBox
    Friend WithEvents butQuery As System.Windows.Forms.Button
    Friend WithEvents dgvEnrolments As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
