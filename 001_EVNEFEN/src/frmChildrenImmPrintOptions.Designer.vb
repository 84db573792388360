<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChildrenImmPrintOptions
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
        Me.lblChildName = New System.Windows.Forms.Label()
        Me.rbPreview = New System.Windows.Forms.RadioButton()
        Me.rbEmail = New System.Windows.Forms.RadioButton()
        Me.lblEmail1 = New System.Windows.Forms.Label()
        Me.txtEmail1 = New System.Windows.Forms.TextBox()
        Me.lblEmail2 = New System.Windows.Forms.Label()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.chkInclude2ndEmailAddress = New System.Windows.Forms.CheckBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()

        Me.SuspendLayout()
        '
        'lblChildName
        '
        Me.lblChildName.AutoSize = True
        Me.lblChildName.Location = New System.Drawing.Point(12, 12)
        Me.lblChildName.Name = "lblChildName"
        Me.lblChildName.TabIndex = 0
        Me.lblChildName.Text = "Child"
        '
        'rbPreview
        '
        Me.rbPreview.AutoSize = True
        Me.rbPreview.Location = New System.Drawing.Point(12, 38)
        Me.rbPreview.Name = "rbPreview"
        Me.rbPreview.TabIndex = 1
        Me.rbPreview.Text = "Preview / Print"
        Me.rbPreview.UseVisualStyleBackColor = True
        Me.rbPreview.Checked = True
        '
        'rbEmail
        '
        Me.rbEmail.AutoSize = True
        Me.rbEmail.Location = New System.Drawing.Point(150, 38)
        Me.rbEmail.Name = "rbEmail"
        Me.rbEmail.TabIndex = 2
        Me.rbEmail.Text = "E-mail to the family"
        Me.rbEmail.UseVisualStyleBackColor = True
        '
        'lblEmail1
        '
        Me.lblEmail1.AutoSize = True
        Me.lblEmail1.Location = New System.Drawing.Point(12, 71)
        Me.lblEmail1.Name = "lblEmail1"
        Me.lblEmail1.TabIndex = 3
        Me.lblEmail1.Text = "E-mail"
        '
        'txtEmail1
        '
        Me.txtEmail1.Location = New System.Drawing.Point(102, 68)
        Me.txtEmail1.Name = "txtEmail1"
        Me.txtEmail1.Size = New System.Drawing.Size(320, 20)
        Me.txtEmail1.TabIndex = 4
        '
        'lblEmail2
        '
        Me.lblEmail2.AutoSize = True
        Me.lblEmail2.Location = New System.Drawing.Point(12, 99)
        Me.lblEmail2.Name = "lblEmail2"
        Me.lblEmail2.TabIndex = 5
        Me.lblEmail2.Text = "Partner E-mail"
        '
        'txtEmail2
        '
        Me.txtEmail2.Location = New System.Drawing.Point(102, 96)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Size = New System.Drawing.Size(320, 20)
        Me.txtEmail2.TabIndex = 6
        '
        'chkInclude2ndEmailAddress
        '
        Me.chkInclude2ndEmailAddress.AutoSize = True
        Me.chkInclude2ndEmailAddress.Location = New System.Drawing.Point(102, 122)
        Me.chkInclude2ndEmailAddress.Name = "chkInclude2ndEmailAddress"
        Me.chkInclude2ndEmailAddress.TabIndex = 7
        Me.chkInclude2ndEmailAddress.Text = "Also send to the partner"
        Me.chkInclude2ndEmailAddress.UseVisualStyleBackColor = True
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(12, 151)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.TabIndex = 8
        Me.lblSubject.Text = "Subject"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(102, 148)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(320, 20)
        Me.txtSubject.TabIndex = 9
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(12, 179)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.TabIndex = 10
        Me.lblMessage.Text = "Message"
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(102, 176)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(320, 100)
        Me.txtMessage.TabIndex = 11
        Me.txtMessage.Multiline = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(266, 292)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.Text = "OK"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(347, 292)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmChildrenImmPrintOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 330)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.lblSubject)
        Me.Controls.Add(Me.chkInclude2ndEmailAddress)
        Me.Controls.Add(Me.txtEmail2)
        Me.Controls.Add(Me.lblEmail2)
        Me.Controls.Add(Me.txtEmail1)
        Me.Controls.Add(Me.lblEmail1)
        Me.Controls.Add(Me.rbEmail)
        Me.Controls.Add(Me.rbPreview)
        Me.Controls.Add(Me.lblChildName)
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmChildrenImmPrintOptions"
        Me.Text = "Print Immunisation Record"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblChildName As System.Windows.Forms.Label
    Friend WithEvents rbPreview As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmail As System.Windows.Forms.RadioButton
    Friend WithEvents lblEmail1 As System.Windows.Forms.Label
    Friend WithEvents txtEmail1 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail2 As System.Windows.Forms.Label
    Friend WithEvents txtEmail2 As System.Windows.Forms.TextBox
    Friend WithEvents chkInclude2ndEmailAddress As System.Windows.Forms.CheckBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
