<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcursions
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
        Me.chkCCBEligible = New System.Windows.Forms.CheckBox()
        Me.lblCCBEligible = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtCost = New System.Windows.Forms.TextBox()
        Me.chkIncludeGST = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCost = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtShortCode = New System.Windows.Forms.TextBox()
        Me.lblExcursion = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkCCBEligible
        '
        Me.chkCCBEligible.AutoSize = True
        Me.chkCCBEligible.Checked = True
        Me.chkCCBEligible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCCBEligible.Location = New System.Drawing.Point(114, 96)
        Me.chkCCBEligible.Name = "chkCCBEligible"
        Me.chkCCBEligible.Size = New System.Drawing.Size(44, 17)
        Me.chkCCBEligible.TabIndex = 38
        Me.chkCCBEligible.Text = "Yes"
        Me.chkCCBEligible.UseVisualStyleBackColor = True
        '
        'lblCCBEligible
        '
        Me.lblCCBEligible.AutoSize = True
        Me.lblCCBEligible.Location = New System.Drawing.Point(12, 97)
        Me.lblCCBEligible.Name = "lblCCBEligible"
        Me.lblCCBEligible.Size = New System.Drawing.Size(64, 13)
        Me.lblCCBEligible.TabIndex = 37
        Me.lblCCBEligible.Text = "CCS Eligible"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(272, 146)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 36
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(181, 146)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 35
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtCost
        '
        Me.txtCost.Location = New System.Drawing.Point(114, 66)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(61, 20)
        Me.txtCost.TabIndex = 34
        '
        'chkIncludeGST
        '
        Me.chkIncludeGST.AutoSize = True
        Me.chkIncludeGST.Location = New System.Drawing.Point(114, 119)
        Me.chkIncludeGST.Name = "chkIncludeGST"
        Me.chkIncludeGST.Size = New System.Drawing.Size(44, 17)
        Me.chkIncludeGST.TabIndex = 33
        Me.chkIncludeGST.Text = "Yes"
        Me.chkIncludeGST.UseVisualStyleBackColor = True
        Me.chkIncludeGST.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Include GST"
        Me.Label4.Visible = False
        '
        'lblCost
        '
        Me.lblCost.AutoSize = True
        Me.lblCost.Location = New System.Drawing.Point(10, 69)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(28, 13)
        Me.lblCost.TabIndex = 31
        Me.lblCost.Text = "Cost"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(114, 38)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(235, 20)
        Me.txtDescription.TabIndex = 30
        '
        'txtShortCode
        '
        Me.txtShortCode.Location = New System.Drawing.Point(114, 12)
        Me.txtShortCode.Name = "txtShortCode"
        Me.txtShortCode.Size = New System.Drawing.Size(61, 20)
        Me.txtShortCode.TabIndex = 29
        '
        'lblExcursion
        '
        Me.lblExcursion.AutoSize = True
        Me.lblExcursion.Location = New System.Drawing.Point(10, 41)
        Me.lblExcursion.Name = "lblExcursion"
        Me.lblExcursion.Size = New System.Drawing.Size(53, 13)
        Me.lblExcursion.TabIndex = 28
        Me.lblExcursion.Text = "Excursion"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(10, 15)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(60, 13)
        Me.lblCode.TabIndex = 27
        Me.lblCode.Text = "Short Code"
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(286, 66)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(61, 20)
        Me.txtMax.TabIndex = 40
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Location = New System.Drawing.Point(230, 69)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(51, 13)
        Me.lblMax.TabIndex = 39
        Me.lblMax.Text = "Maximum"
        '
        'frmExcursions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 170)
        Me.Controls.Add(Me.txtMax)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.chkCCBEligible)
        Me.Controls.Add(Me.lblCCBEligible)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtCost)
        Me.Controls.Add(Me.chkIncludeGST)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblCost)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtShortCode)
        Me.Controls.Add(Me.lblExcursion)
        Me.Controls.Add(Me.lblCode)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmExcursions"
        Me.Text = "Excursions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkCCBEligible As CheckBox
    Friend WithEvents lblCCBEligible As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents txtCost As TextBox
    Friend WithEvents chkIncludeGST As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lblCost As Label
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents txtShortCode As TextBox
    Friend WithEvents lblExcursion As Label
    Friend WithEvents lblCode As Label
    Friend WithEvents txtMax As TextBox
    Friend WithEvents lblMax As Label
End Class
