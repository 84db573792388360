<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSurchargeCodes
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
        Me.chkIncludeGST = New System.Windows.Forms.CheckBox()
        Me.lblIncludeGST = New System.Windows.Forms.Label()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtShortCode = New System.Windows.Forms.TextBox()
        Me.lblSurcharge = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtSurchargeAmt = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblCCBEligible = New System.Windows.Forms.Label()
        Me.chkCCBEligible = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkIncludeGST
        '
        Me.chkIncludeGST.AutoSize = True
        Me.chkIncludeGST.Location = New System.Drawing.Point(114, 96)
        Me.chkIncludeGST.Name = "chkIncludeGST"
        Me.chkIncludeGST.Size = New System.Drawing.Size(44, 17)
        Me.chkIncludeGST.TabIndex = 21
        Me.chkIncludeGST.Text = "Yes"
        Me.chkIncludeGST.UseVisualStyleBackColor = True
        Me.chkIncludeGST.Visible = False
        '
        'lblIncludeGST
        '
        Me.lblIncludeGST.AutoSize = True
        Me.lblIncludeGST.Location = New System.Drawing.Point(10, 97)
        Me.lblIncludeGST.Name = "lblIncludeGST"
        Me.lblIncludeGST.Size = New System.Drawing.Size(67, 13)
        Me.lblIncludeGST.TabIndex = 19
        Me.lblIncludeGST.Text = "Include GST"
        Me.lblIncludeGST.Visible = False
        '
        'lblCost
        '
        Me.lblCost.AutoSize = True
        Me.lblCost.Location = New System.Drawing.Point(10, 69)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(28, 13)
        Me.lblCost.TabIndex = 18
        Me.lblCost.Text = "Cost"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(114, 38)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(235, 20)
        Me.txtDescription.TabIndex = 17
        '
        'txtShortCode
        '
        Me.txtShortCode.Location = New System.Drawing.Point(114, 12)
        Me.txtShortCode.Name = "txtShortCode"
        Me.txtShortCode.Size = New System.Drawing.Size(61, 20)
        Me.txtShortCode.TabIndex = 16
        '
        'lblSurcharge
        '
        Me.lblSurcharge.AutoSize = True
        Me.lblSurcharge.Location = New System.Drawing.Point(10, 41)
        Me.lblSurcharge.Name = "lblSurcharge"
        Me.lblSurcharge.Size = New System.Drawing.Size(56, 13)
        Me.lblSurcharge.TabIndex = 15
        Me.lblSurcharge.Text = "Surcharge"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(10, 15)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(60, 13)
        Me.lblCode.TabIndex = 14
        Me.lblCode.Text = "Short Code"
        '
        'txtSurchargeAmt
        '
        Me.txtSurchargeAmt.Location = New System.Drawing.Point(114, 66)
        Me.txtSurchargeAmt.Name = "txtSurchargeAmt"
        Me.txtSurchargeAmt.Size = New System.Drawing.Size(61, 20)
        Me.txtSurchargeAmt.TabIndex = 22
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(272, 146)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 24
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(181, 146)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 23
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblCCBEligible
        '
        Me.lblCCBEligible.AutoSize = True
        Me.lblCCBEligible.Location = New System.Drawing.Point(12, 123)
        Me.lblCCBEligible.Name = "lblCCBEligible"
        Me.lblCCBEligible.Size = New System.Drawing.Size(64, 13)
        Me.lblCCBEligible.TabIndex = 25
        Me.lblCCBEligible.Text = "CCB Eligible"
        Me.lblCCBEligible.Visible = False
        '
        'chkCCBEligible
        '
        Me.chkCCBEligible.AutoSize = True
        Me.chkCCBEligible.Location = New System.Drawing.Point(114, 122)
        Me.chkCCBEligible.Name = "chkCCBEligible"
        Me.chkCCBEligible.Size = New System.Drawing.Size(44, 17)
        Me.chkCCBEligible.TabIndex = 26
        Me.chkCCBEligible.Text = "Yes"
        Me.chkCCBEligible.UseVisualStyleBackColor = True
        Me.chkCCBEligible.Visible = False
        '
        'frmSurchargeCodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 170)
        Me.Controls.Add(Me.chkCCBEligible)
        Me.Controls.Add(Me.lblCCBEligible)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtSurchargeAmt)
        Me.Controls.Add(Me.chkIncludeGST)
        Me.Controls.Add(Me.lblIncludeGST)
        Me.Controls.Add(Me.lblCost)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtShortCode)
        Me.Controls.Add(Me.lblSurcharge)
        Me.Controls.Add(Me.lblCode)
        Me.Name = "frmSurchargeCodes"
        Me.Text = "Surcharge Codes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkIncludeGST As System.Windows.Forms.CheckBox
    Friend WithEvents lblIncludeGST As System.Windows.Forms.Label
    Friend WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtShortCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSurcharge As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtSurchargeAmt As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblCCBEligible As System.Windows.Forms.Label
    Friend WithEvents chkCCBEligible As System.Windows.Forms.CheckBox
End Class
