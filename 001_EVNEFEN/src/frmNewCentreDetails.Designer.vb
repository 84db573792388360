<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewCentreDetails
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpCentre = New System.Windows.Forms.GroupBox()
        Me.grpFirstUser = New System.Windows.Forms.GroupBox()
        Me.lblCentreName = New System.Windows.Forms.Label()
        Me.txtCentreName = New System.Windows.Forms.TextBox()
        Me.lblCentreType = New System.Windows.Forms.Label()
        Me.cmbCentreType = New System.Windows.Forms.ComboBox()
        Me.lblABN = New System.Windows.Forms.Label()
        Me.txtABN = New System.Windows.Forms.TextBox()
        Me.lblStreet = New System.Windows.Forms.Label()
        Me.txtStreet = New System.Windows.Forms.TextBox()
        Me.lblSuburb = New System.Windows.Forms.Label()
        Me.txtSuburb = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.MaskedTextBox()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.lblCurrentWeek = New System.Windows.Forms.Label()
        Me.txtCurrentWeek = New System.Windows.Forms.TextBox()
        Me.lblOpeningTime = New System.Windows.Forms.Label()
        Me.txtOpeningTime = New System.Windows.Forms.TextBox()
        Me.lblClosingTime = New System.Windows.Forms.Label()
        Me.txtClosingTime = New System.Windows.Forms.TextBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblSurname = New System.Windows.Forms.Label()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.lblLogin = New System.Windows.Forms.Label()
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpCentre.SuspendLayout()
        Me.grpFirstUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCentreName
        '
        Me.lblCentreName.AutoSize = True
        Me.lblCentreName.Location = New System.Drawing.Point(12, 25)
        Me.lblCentreName.Name = "lblCentreName"
        Me.lblCentreName.TabIndex = 1
        Me.lblCentreName.Text = "Centre Name"
        '
        'txtCentreName
        '
        Me.txtCentreName.Location = New System.Drawing.Point(150, 22)
        Me.txtCentreName.MaxLength = 50
        Me.txtCentreName.Name = "txtCentreName"
        Me.txtCentreName.Size = New System.Drawing.Size(220, 20)
        Me.txtCentreName.TabIndex = 2
        '
        'lblCentreType
        '
        Me.lblCentreType.AutoSize = True
        Me.lblCentreType.Location = New System.Drawing.Point(12, 51)
        Me.lblCentreType.Name = "lblCentreType"
        Me.lblCentreType.TabIndex = 3
        Me.lblCentreType.Text = "Type of Service"
        '
        'cmbCentreType
        '
        Me.cmbCentreType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCentreType.Items.AddRange(New Object() {"Centre Based Care", "OSHC", "Occasional", "PreSchool"})
        Me.cmbCentreType.Location = New System.Drawing.Point(150, 48)
        Me.cmbCentreType.Name = "cmbCentreType"
        Me.cmbCentreType.Size = New System.Drawing.Size(220, 20)
        Me.cmbCentreType.TabIndex = 4
        '
        'lblABN
        '
        Me.lblABN.AutoSize = True
        Me.lblABN.Location = New System.Drawing.Point(12, 77)
        Me.lblABN.Name = "lblABN"
        Me.lblABN.TabIndex = 5
        Me.lblABN.Text = "ABN"
        '
        'txtABN
        '
        Me.txtABN.Location = New System.Drawing.Point(150, 74)
        Me.txtABN.MaxLength = 20
        Me.txtABN.Name = "txtABN"
        Me.txtABN.Size = New System.Drawing.Size(220, 20)
        Me.txtABN.TabIndex = 6
        '
        'lblStreet
        '
        Me.lblStreet.AutoSize = True
        Me.lblStreet.Location = New System.Drawing.Point(12, 103)
        Me.lblStreet.Name = "lblStreet"
        Me.lblStreet.TabIndex = 7
        Me.lblStreet.Text = "Street"
        '
        'txtStreet
        '
        Me.txtStreet.Location = New System.Drawing.Point(150, 100)
        Me.txtStreet.MaxLength = 50
        Me.txtStreet.Name = "txtStreet"
        Me.txtStreet.Size = New System.Drawing.Size(220, 20)
        Me.txtStreet.TabIndex = 8
        '
        'lblSuburb
        '
        Me.lblSuburb.AutoSize = True
        Me.lblSuburb.Location = New System.Drawing.Point(12, 129)
        Me.lblSuburb.Name = "lblSuburb"
        Me.lblSuburb.TabIndex = 9
        Me.lblSuburb.Text = "Suburb"
        '
        'txtSuburb
        '
        Me.txtSuburb.Location = New System.Drawing.Point(150, 126)
        Me.txtSuburb.MaxLength = 50
        Me.txtSuburb.Name = "txtSuburb"
        Me.txtSuburb.Size = New System.Drawing.Size(220, 20)
        Me.txtSuburb.TabIndex = 10
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(12, 155)
        Me.lblState.Name = "lblState"
        Me.lblState.TabIndex = 11
        Me.lblState.Text = "State"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(150, 152)
        Me.txtState.MaxLength = 20
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(220, 20)
        Me.txtState.TabIndex = 12
        '
        'lblPostCode
        '
        Me.lblPostCode.AutoSize = True
        Me.lblPostCode.Location = New System.Drawing.Point(12, 181)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.TabIndex = 13
        Me.lblPostCode.Text = "Post Code"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(150, 178)
        Me.txtPostCode.MaxLength = 20
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(220, 20)
        Me.txtPostCode.TabIndex = 14
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(12, 207)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.TabIndex = 15
        Me.lblPhone.Text = "Phone"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(150, 204)
        Me.txtPhone.Mask = "(00) 0000 0000"
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(220, 20)
        Me.txtPhone.TabIndex = 16
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.Location = New System.Drawing.Point(12, 233)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.TabIndex = 17
        Me.lblEmailAddress.Text = "Email Address"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(150, 230)
        Me.txtEmailAddress.MaxLength = 50
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(220, 20)
        Me.txtEmailAddress.TabIndex = 18
        '
        'lblCurrentWeek
        '
        Me.lblCurrentWeek.AutoSize = True
        Me.lblCurrentWeek.Location = New System.Drawing.Point(12, 259)
        Me.lblCurrentWeek.Name = "lblCurrentWeek"
        Me.lblCurrentWeek.TabIndex = 19
        Me.lblCurrentWeek.Text = "Current Week (YYWW)"
        '
        'txtCurrentWeek
        '
        Me.txtCurrentWeek.Location = New System.Drawing.Point(150, 256)
        Me.txtCurrentWeek.MaxLength = 4
        Me.txtCurrentWeek.Name = "txtCurrentWeek"
        Me.txtCurrentWeek.Size = New System.Drawing.Size(220, 20)
        Me.txtCurrentWeek.TabIndex = 20
        '
        'lblOpeningTime
        '
        Me.lblOpeningTime.AutoSize = True
        Me.lblOpeningTime.Location = New System.Drawing.Point(12, 285)
        Me.lblOpeningTime.Name = "lblOpeningTime"
        Me.lblOpeningTime.TabIndex = 21
        Me.lblOpeningTime.Text = "Opening Time"
        '
        'txtOpeningTime
        '
        Me.txtOpeningTime.Location = New System.Drawing.Point(150, 282)
        Me.txtOpeningTime.MaxLength = 20
        Me.txtOpeningTime.Name = "txtOpeningTime"
        Me.txtOpeningTime.Size = New System.Drawing.Size(220, 20)
        Me.txtOpeningTime.TabIndex = 22
        '
        'lblClosingTime
        '
        Me.lblClosingTime.AutoSize = True
        Me.lblClosingTime.Location = New System.Drawing.Point(12, 311)
        Me.lblClosingTime.Name = "lblClosingTime"
        Me.lblClosingTime.TabIndex = 23
        Me.lblClosingTime.Text = "Closing Time"
        '
        'txtClosingTime
        '
        Me.txtClosingTime.Location = New System.Drawing.Point(150, 308)
        Me.txtClosingTime.MaxLength = 20
        Me.txtClosingTime.Name = "txtClosingTime"
        Me.txtClosingTime.Size = New System.Drawing.Size(220, 20)
        Me.txtClosingTime.TabIndex = 24
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(12, 25)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.TabIndex = 25
        Me.lblFirstName.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(150, 22)
        Me.txtFirstName.MaxLength = 25
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(220, 20)
        Me.txtFirstName.TabIndex = 26
        '
        'lblSurname
        '
        Me.lblSurname.AutoSize = True
        Me.lblSurname.Location = New System.Drawing.Point(12, 51)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.TabIndex = 27
        Me.lblSurname.Text = "Surname"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(150, 48)
        Me.txtSurname.MaxLength = 25
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(220, 20)
        Me.txtSurname.TabIndex = 28
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.Location = New System.Drawing.Point(12, 77)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.TabIndex = 29
        Me.lblLogin.Text = "Login"
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(150, 74)
        Me.txtLogin.MaxLength = 15
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(220, 20)
        Me.txtLogin.TabIndex = 30
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(12, 103)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.TabIndex = 31
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(150, 100)
        Me.txtPassword.MaxLength = 15
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(220, 20)
        Me.txtPassword.TabIndex = 32
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'grpCentre
        '
        Me.grpCentre.Controls.Add(Me.lblCentreName)
        Me.grpCentre.Controls.Add(Me.txtCentreName)
        Me.grpCentre.Controls.Add(Me.lblCentreType)
        Me.grpCentre.Controls.Add(Me.cmbCentreType)
        Me.grpCentre.Controls.Add(Me.lblABN)
        Me.grpCentre.Controls.Add(Me.txtABN)
        Me.grpCentre.Controls.Add(Me.lblStreet)
        Me.grpCentre.Controls.Add(Me.txtStreet)
        Me.grpCentre.Controls.Add(Me.lblSuburb)
        Me.grpCentre.Controls.Add(Me.txtSuburb)
        Me.grpCentre.Controls.Add(Me.lblState)
        Me.grpCentre.Controls.Add(Me.txtState)
        Me.grpCentre.Controls.Add(Me.lblPostCode)
        Me.grpCentre.Controls.Add(Me.txtPostCode)
        Me.grpCentre.Controls.Add(Me.lblPhone)
        Me.grpCentre.Controls.Add(Me.txtPhone)
        Me.grpCentre.Controls.Add(Me.lblEmailAddress)
        Me.grpCentre.Controls.Add(Me.txtEmailAddress)
        Me.grpCentre.Controls.Add(Me.lblCurrentWeek)
        Me.grpCentre.Controls.Add(Me.txtCurrentWeek)
        Me.grpCentre.Controls.Add(Me.lblOpeningTime)
        Me.grpCentre.Controls.Add(Me.txtOpeningTime)
        Me.grpCentre.Controls.Add(Me.lblClosingTime)
        Me.grpCentre.Controls.Add(Me.txtClosingTime)
        Me.grpCentre.Location = New System.Drawing.Point(12, 12)
        Me.grpCentre.Name = "grpCentre"
        Me.grpCentre.Size = New System.Drawing.Size(390, 340)
        Me.grpCentre.TabIndex = 33
        Me.grpCentre.TabStop = False
        Me.grpCentre.Text = "Centre"
        '
        'grpFirstUser
        '
        Me.grpFirstUser.Controls.Add(Me.lblFirstName)
        Me.grpFirstUser.Controls.Add(Me.txtFirstName)
        Me.grpFirstUser.Controls.Add(Me.lblSurname)
        Me.grpFirstUser.Controls.Add(Me.txtSurname)
        Me.grpFirstUser.Controls.Add(Me.lblLogin)
        Me.grpFirstUser.Controls.Add(Me.txtLogin)
        Me.grpFirstUser.Controls.Add(Me.lblPassword)
        Me.grpFirstUser.Controls.Add(Me.txtPassword)
        Me.grpFirstUser.Location = New System.Drawing.Point(12, 362)
        Me.grpFirstUser.Name = "grpFirstUser"
        Me.grpFirstUser.Size = New System.Drawing.Size(390, 132)
        Me.grpFirstUser.TabIndex = 34
        Me.grpFirstUser.TabStop = False
        Me.grpFirstUser.Text = "First User (Supervisor)"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(246, 504)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 35
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(327, 504)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmNewCentreDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(414, 541)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.grpFirstUser)
        Me.Controls.Add(Me.grpCentre)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewCentreDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Centre Details"
        Me.grpCentre.ResumeLayout(False)
        Me.grpCentre.PerformLayout()
        Me.grpFirstUser.ResumeLayout(False)
        Me.grpFirstUser.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCentre As System.Windows.Forms.GroupBox
    Friend WithEvents grpFirstUser As System.Windows.Forms.GroupBox
    Friend WithEvents lblCentreName As System.Windows.Forms.Label
    Friend WithEvents txtCentreName As System.Windows.Forms.TextBox
    Friend WithEvents lblCentreType As System.Windows.Forms.Label
    Friend WithEvents cmbCentreType As System.Windows.Forms.ComboBox
    Friend WithEvents lblABN As System.Windows.Forms.Label
    Friend WithEvents txtABN As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet As System.Windows.Forms.Label
    Friend WithEvents txtStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblSuburb As System.Windows.Forms.Label
    Friend WithEvents txtSuburb As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentWeek As System.Windows.Forms.Label
    Friend WithEvents txtCurrentWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblOpeningTime As System.Windows.Forms.Label
    Friend WithEvents txtOpeningTime As System.Windows.Forms.TextBox
    Friend WithEvents lblClosingTime As System.Windows.Forms.Label
    Friend WithEvents txtClosingTime As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblLogin As System.Windows.Forms.Label
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
