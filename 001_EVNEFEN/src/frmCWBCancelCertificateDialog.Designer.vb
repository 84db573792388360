<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCWBCancelCertificateDialog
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
        Me.lblDetails = New System.Windows.Forms.Label()
        Me.lblReason = New System.Windows.Forms.Label()
        Me.txtReason = New System.Windows.Forms.TextBox()
        Me.chkDeclaration = New System.Windows.Forms.CheckBox()
        Me.btnCancelCertificate = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDetails
        '
        Me.lblDetails.Location = New System.Drawing.Point(12, 9)
        Me.lblDetails.Name = "lblDetails"
        Me.lblDetails.Size = New System.Drawing.Size(420, 55)
        Me.lblDetails.TabIndex = 0
        '
        'lblReason
        '
        Me.lblReason.AutoSize = True
        Me.lblReason.Location = New System.Drawing.Point(12, 70)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(150, 15)
        Me.lblReason.TabIndex = 1
        Me.lblReason.Text = "Reason for the cancellation:"
        '
        'txtReason
        '
        Me.txtReason.Location = New System.Drawing.Point(12, 90)
        Me.txtReason.MaxLength = 1000
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(420, 60)
        Me.txtReason.TabIndex = 2
        '
        'chkDeclaration
        '
        Me.chkDeclaration.Location = New System.Drawing.Point(12, 156)
        Me.chkDeclaration.Name = "chkDeclaration"
        Me.chkDeclaration.Size = New System.Drawing.Size(420, 36)
        Me.chkDeclaration.TabIndex = 3
        Me.chkDeclaration.Text = "I declare that the information given is true and correct."
        Me.chkDeclaration.UseVisualStyleBackColor = True
        '
        'btnCancelCertificate
        '
        Me.btnCancelCertificate.Location = New System.Drawing.Point(196, 200)
        Me.btnCancelCertificate.Name = "btnCancelCertificate"
        Me.btnCancelCertificate.Size = New System.Drawing.Size(130, 27)
        Me.btnCancelCertificate.TabIndex = 4
        Me.btnCancelCertificate.Text = "Cancel Certificate"
        Me.btnCancelCertificate.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(332, 200)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCWBCancelCertificateDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(444, 239)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCancelCertificate)
        Me.Controls.Add(Me.chkDeclaration)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.lblDetails)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCWBCancelCertificateDialog"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cancel Child Wellbeing Certificate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDetails As Label
    Friend WithEvents lblReason As Label
    Friend WithEvents txtReason As TextBox
    Friend WithEvents chkDeclaration As CheckBox
    Friend WithEvents btnCancelCertificate As Button
    Friend WithEvents btnClose As Button
End Class
