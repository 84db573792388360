<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCMSEnrolmentsContactDet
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
        Me.lblEnrolmentStatus = New System.Windows.Forms.Label()
        Me.cmbEnrolmentStatus = New System.Windows.Forms.ComboBox()
        Me.btnReport = New System.Windows.Forms.Button()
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
        Me.cmbApproval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApproval.Location = New System.Drawing.Point(110, 12)
        Me.cmbApproval.Name = "cmbApproval"
        Me.cmbApproval.Size = New System.Drawing.Size(150, 21)
        Me.cmbApproval.TabIndex = 1
        '
        'lblEnrolmentStatus
        '
        Me.lblEnrolmentStatus.AutoSize = True
        Me.lblEnrolmentStatus.Location = New System.Drawing.Point(12, 42)
        Me.lblEnrolmentStatus.Name = "lblEnrolmentStatus"
        Me.lblEnrolmentStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblEnrolmentStatus.TabIndex = 2
        Me.lblEnrolmentStatus.Text = "Status"
        '
        'cmbEnrolmentStatus
        '
        Me.cmbEnrolmentStatus.FormattingEnabled = True
        Me.cmbEnrolmentStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEnrolmentStatus.Location = New System.Drawing.Point(110, 39)
        Me.cmbEnrolmentStatus.Name = "cmbEnrolmentStatus"
        Me.cmbEnrolmentStatus.Size = New System.Drawing.Size(150, 21)
        Me.cmbEnrolmentStatus.TabIndex = 3
        '
        'btnReport
        '
        Me.btnReport.Location = New System.Drawing.Point(185, 80)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(75, 23)
        Me.btnReport.TabIndex = 4
        Me.btnReport.Text = "Print"
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'frmCCMSEnrolmentsContactDet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 130)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.cmbEnrolmentStatus)
        Me.Controls.Add(Me.lblEnrolmentStatus)
        Me.Controls.Add(Me.cmbApproval)
        Me.Controls.Add(Me.lblApproval)
        Me.Name = "frmCCMSEnrolmentsContactDet"
        Me.Text = "CCMS Enrolments - Contact Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblApproval As System.Windows.Forms.Label
    Friend WithEvents cmbApproval As System.Windows.Forms.ComboBox
    Friend WithEvents lblEnrolmentStatus As System.Windows.Forms.Label
    Friend WithEvents cmbEnrolmentStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btnReport As System.Windows.Forms.Button
End Class
