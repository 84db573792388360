<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnrolmentsConfirm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.lblEnrolmentType = New System.Windows.Forms.Label()
        Me.lblEnrolmentDate = New System.Windows.Forms.Label()
        Me.lblDisability = New System.Windows.Forms.Label()
        Me.lblSpecial = New System.Windows.Forms.Label()
        Me.lblFJA = New System.Windows.Forms.Label()
        Me.lblIndigineous = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butOK.Location = New System.Drawing.Point(18, 204)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(100, 35)
        Me.butOK.TabIndex = 0
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(150, 204)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(100, 35)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'lblEnrolmentType
        '
        Me.lblEnrolmentType.AutoSize = True
        Me.lblEnrolmentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnrolmentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEnrolmentType.Location = New System.Drawing.Point(12, 9)
        Me.lblEnrolmentType.Name = "lblEnrolmentType"
        Me.lblEnrolmentType.Size = New System.Drawing.Size(75, 31)
        Me.lblEnrolmentType.TabIndex = 2
        Me.lblEnrolmentType.Text = "Type"
        '
        'lblEnrolmentDate
        '
        Me.lblEnrolmentDate.AutoSize = True
        Me.lblEnrolmentDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnrolmentDate.Location = New System.Drawing.Point(12, 49)
        Me.lblEnrolmentDate.Name = "lblEnrolmentDate"
        Me.lblEnrolmentDate.Size = New System.Drawing.Size(72, 31)
        Me.lblEnrolmentDate.TabIndex = 3
        Me.lblEnrolmentDate.Text = "Date"
        '
        'lblDisability
        '
        Me.lblDisability.AutoSize = True
        Me.lblDisability.Location = New System.Drawing.Point(15, 90)
        Me.lblDisability.Name = "lblDisability"
        Me.lblDisability.Size = New System.Drawing.Size(48, 13)
        Me.lblDisability.TabIndex = 4
        Me.lblDisability.Text = "Disability"
        '
        'lblSpecial
        '
        Me.lblSpecial.AutoSize = True
        Me.lblSpecial.Location = New System.Drawing.Point(15, 119)
        Me.lblSpecial.Name = "lblSpecial"
        Me.lblSpecial.Size = New System.Drawing.Size(76, 13)
        Me.lblSpecial.TabIndex = 5
        Me.lblSpecial.Text = "Special Needs"
        '
        'lblFJA
        '
        Me.lblFJA.AutoSize = True
        Me.lblFJA.Location = New System.Drawing.Point(15, 149)
        Me.lblFJA.Name = "lblFJA"
        Me.lblFJA.Size = New System.Drawing.Size(110, 13)
        Me.lblFJA.TabIndex = 6
        Me.lblFJA.Text = "JFA Eligibility Request"
        '
        'lblIndigineous
        '
        Me.lblIndigineous.AutoSize = True
        Me.lblIndigineous.Location = New System.Drawing.Point(15, 178)
        Me.lblIndigineous.Name = "lblIndigineous"
        Me.lblIndigineous.Size = New System.Drawing.Size(94, 13)
        Me.lblIndigineous.TabIndex = 7
        Me.lblIndigineous.Text = "Indigineous Status"
        '
        'frmEnrolmentsConfirm
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(262, 251)
        Me.Controls.Add(Me.lblIndigineous)
        Me.Controls.Add(Me.lblFJA)
        Me.Controls.Add(Me.lblSpecial)
        Me.Controls.Add(Me.lblDisability)
        Me.Controls.Add(Me.lblEnrolmentDate)
        Me.Controls.Add(Me.lblEnrolmentType)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnrolmentsConfirm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Confirm Enrolment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents lblEnrolmentType As System.Windows.Forms.Label
    Friend WithEvents lblEnrolmentDate As System.Windows.Forms.Label
    Friend WithEvents lblDisability As System.Windows.Forms.Label
    Friend WithEvents lblSpecial As System.Windows.Forms.Label
    Friend WithEvents lblFJA As System.Windows.Forms.Label
    Friend WithEvents lblIndigineous As System.Windows.Forms.Label
End Class
