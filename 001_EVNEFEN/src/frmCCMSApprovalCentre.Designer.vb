<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCMSApprovalCentre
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
        Me.lblApprovalID = New System.Windows.Forms.Label()
        Me.cmbApprovalID = New System.Windows.Forms.ComboBox()
        Me.btnSync = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.lblCentreName = New System.Windows.Forms.Label()
        Me.txtCentreName = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblMyChild = New System.Windows.Forms.Label()
        Me.lblContactName = New System.Windows.Forms.Label()
        Me.txtContactName = New System.Windows.Forms.TextBox()
        Me.lblContactPhone = New System.Windows.Forms.Label()
        Me.txtContactPhone = New System.Windows.Forms.TextBox()
        Me.lblContactEmail = New System.Windows.Forms.Label()
        Me.txtContactEmail = New System.Windows.Forms.TextBox()
        Me.lblWebsite = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.lblPersonnel = New System.Windows.Forms.Label()
        Me.dgvPersonnel = New System.Windows.Forms.DataGridView()
        Me.colCCMSPersonnelId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFirstName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLastName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPositionTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRole = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmailAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhoneNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCurrent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvPersonnel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblApprovalID
        '
        Me.lblApprovalID.AutoSize = True
        Me.lblApprovalID.Location = New System.Drawing.Point(12, 15)
        Me.lblApprovalID.Name = "lblApprovalID"
        Me.lblApprovalID.TabIndex = 0
        Me.lblApprovalID.Text = "Approval ID"
        '
        'cmbApprovalID
        '
        Me.cmbApprovalID.Location = New System.Drawing.Point(102, 12)
        Me.cmbApprovalID.Name = "cmbApprovalID"
        Me.cmbApprovalID.Size = New System.Drawing.Size(200, 21)
        Me.cmbApprovalID.TabIndex = 1
        Me.cmbApprovalID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnSync
        '
        Me.btnSync.Location = New System.Drawing.Point(320, 10)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Size = New System.Drawing.Size(120, 25)
        Me.btnSync.TabIndex = 2
        Me.btnSync.Text = "Sync from CCMS"
        Me.btnSync.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(450, 10)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(120, 25)
        Me.btnUpdate.TabIndex = 3
        Me.btnUpdate.Text = "Send to CCMS"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'lblCentreName
        '
        Me.lblCentreName.AutoSize = True
        Me.lblCentreName.Location = New System.Drawing.Point(12, 47)
        Me.lblCentreName.Name = "lblCentreName"
        Me.lblCentreName.TabIndex = 3
        Me.lblCentreName.Text = "Centre"
        '
        'txtCentreName
        '
        Me.txtCentreName.Location = New System.Drawing.Point(102, 44)
        Me.txtCentreName.Name = "txtCentreName"
        Me.txtCentreName.Size = New System.Drawing.Size(300, 20)
        Me.txtCentreName.TabIndex = 4
        Me.txtCentreName.ReadOnly = True
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(12, 75)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.TabIndex = 5
        Me.lblAddress.Text = "Address"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(102, 72)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(400, 20)
        Me.txtAddress.TabIndex = 6
        Me.txtAddress.ReadOnly = True
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(12, 103)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.TabIndex = 7
        Me.lblPhone.Text = "Phone"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(102, 100)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(150, 20)
        Me.txtPhone.TabIndex = 8
        Me.txtPhone.ReadOnly = True
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(272, 103)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.TabIndex = 9
        Me.lblEmail.Text = "E-mail"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(322, 100)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtEmail.TabIndex = 10
        Me.txtEmail.ReadOnly = True
        '
        'lblMyChild
        '
        Me.lblMyChild.AutoSize = True
        Me.lblMyChild.Location = New System.Drawing.Point(12, 132)
        Me.lblMyChild.Name = "lblMyChild"
        Me.lblMyChild.TabIndex = 11
        Me.lblMyChild.Text = "My Child contact (current fees)"
        '
        'lblContactName
        '
        Me.lblContactName.AutoSize = True
        Me.lblContactName.Location = New System.Drawing.Point(12, 155)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.TabIndex = 12
        Me.lblContactName.Text = "Contact"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(102, 152)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(200, 20)
        Me.txtContactName.TabIndex = 13
        Me.txtContactName.ReadOnly = True
        '
        'lblContactPhone
        '
        Me.lblContactPhone.AutoSize = True
        Me.lblContactPhone.Location = New System.Drawing.Point(322, 155)
        Me.lblContactPhone.Name = "lblContactPhone"
        Me.lblContactPhone.TabIndex = 14
        Me.lblContactPhone.Text = "Phone"
        '
        'txtContactPhone
        '
        Me.txtContactPhone.Location = New System.Drawing.Point(372, 152)
        Me.txtContactPhone.Name = "txtContactPhone"
        Me.txtContactPhone.Size = New System.Drawing.Size(150, 20)
        Me.txtContactPhone.TabIndex = 15
        Me.txtContactPhone.ReadOnly = True
        '
        'lblContactEmail
        '
        Me.lblContactEmail.AutoSize = True
        Me.lblContactEmail.Location = New System.Drawing.Point(12, 183)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.TabIndex = 16
        Me.lblContactEmail.Text = "E-mail"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(102, 180)
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtContactEmail.TabIndex = 17
        Me.txtContactEmail.ReadOnly = True
        '
        'lblWebsite
        '
        Me.lblWebsite.AutoSize = True
        Me.lblWebsite.Location = New System.Drawing.Point(322, 183)
        Me.lblWebsite.Name = "lblWebsite"
        Me.lblWebsite.TabIndex = 18
        Me.lblWebsite.Text = "Website"
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(372, 180)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(250, 20)
        Me.txtWebsite.TabIndex = 19
        Me.txtWebsite.ReadOnly = True
        '
        'lblPersonnel
        '
        Me.lblPersonnel.AutoSize = True
        Me.lblPersonnel.Location = New System.Drawing.Point(12, 212)
        Me.lblPersonnel.Name = "lblPersonnel"
        Me.lblPersonnel.TabIndex = 20
        Me.lblPersonnel.Text = "Personnel"
        '
        'dgvPersonnel
        '
        Me.dgvPersonnel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPersonnel.AllowUserToAddRows = False
        Me.dgvPersonnel.AllowUserToDeleteRows = False
        Me.dgvPersonnel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPersonnel.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCCMSPersonnelId, Me.colFirstName, Me.colLastName, Me.colPositionTitle, Me.colRole, Me.colEmailAddress, Me.colPhoneNumber, Me.colCurrent})
        Me.dgvPersonnel.Location = New System.Drawing.Point(12, 230)
        Me.dgvPersonnel.Name = "dgvPersonnel"
        Me.dgvPersonnel.Size = New System.Drawing.Size(736, 190)
        Me.dgvPersonnel.TabIndex = 21
        Me.dgvPersonnel.AutoGenerateColumns = False
        Me.dgvPersonnel.MultiSelect = False
        Me.dgvPersonnel.ReadOnly = True
        Me.dgvPersonnel.RowHeadersVisible = False
        Me.dgvPersonnel.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colCCMSPersonnelId
        '
        Me.colCCMSPersonnelId.DataPropertyName = "CCMSPersonnelId"
        Me.colCCMSPersonnelId.HeaderText = "CCMS ID"
        Me.colCCMSPersonnelId.Name = "colCCMSPersonnelId"
        Me.colCCMSPersonnelId.ReadOnly = True
        Me.colCCMSPersonnelId.Width = 80
        '
        'colFirstName
        '
        Me.colFirstName.DataPropertyName = "FirstName"
        Me.colFirstName.HeaderText = "First Name"
        Me.colFirstName.Name = "colFirstName"
        Me.colFirstName.ReadOnly = True
        Me.colFirstName.Width = 100
        '
        'colLastName
        '
        Me.colLastName.DataPropertyName = "LastName"
        Me.colLastName.HeaderText = "Last Name"
        Me.colLastName.Name = "colLastName"
        Me.colLastName.ReadOnly = True
        Me.colLastName.Width = 100
        '
        'colPositionTitle
        '
        Me.colPositionTitle.DataPropertyName = "PositionTitle"
        Me.colPositionTitle.HeaderText = "Position"
        Me.colPositionTitle.Name = "colPositionTitle"
        Me.colPositionTitle.ReadOnly = True
        Me.colPositionTitle.Width = 110
        '
        'colRole
        '
        Me.colRole.DataPropertyName = "Role"
        Me.colRole.HeaderText = "Role"
        Me.colRole.Name = "colRole"
        Me.colRole.ReadOnly = True
        Me.colRole.Width = 80
        '
        'colEmailAddress
        '
        Me.colEmailAddress.DataPropertyName = "EmailAddress"
        Me.colEmailAddress.HeaderText = "E-mail"
        Me.colEmailAddress.Name = "colEmailAddress"
        Me.colEmailAddress.ReadOnly = True
        Me.colEmailAddress.Width = 130
        '
        'colPhoneNumber
        '
        Me.colPhoneNumber.DataPropertyName = "PhoneNumber"
        Me.colPhoneNumber.HeaderText = "Phone"
        Me.colPhoneNumber.Name = "colPhoneNumber"
        Me.colPhoneNumber.ReadOnly = True
        Me.colPhoneNumber.Width = 90
        '
        'colCurrent
        '
        Me.colCurrent.DataPropertyName = "Current"
        Me.colCurrent.HeaderText = "Current"
        Me.colCurrent.Name = "colCurrent"
        Me.colCurrent.ReadOnly = True
        Me.colCurrent.Width = 50
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(673, 430)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 22
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCCMSApprovalCentre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 470)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.dgvPersonnel)
        Me.Controls.Add(Me.lblPersonnel)
        Me.Controls.Add(Me.txtWebsite)
        Me.Controls.Add(Me.lblWebsite)
        Me.Controls.Add(Me.txtContactEmail)
        Me.Controls.Add(Me.lblContactEmail)
        Me.Controls.Add(Me.txtContactPhone)
        Me.Controls.Add(Me.lblContactPhone)
        Me.Controls.Add(Me.txtContactName)
        Me.Controls.Add(Me.lblContactName)
        Me.Controls.Add(Me.lblMyChild)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtCentreName)
        Me.Controls.Add(Me.lblCentreName)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnSync)
        Me.Controls.Add(Me.cmbApprovalID)
        Me.Controls.Add(Me.lblApprovalID)
        Me.Name = "frmCCMSApprovalCentre"
        Me.Text = "Centre Details for CCMS Approval"
        CType(Me.dgvPersonnel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblApprovalID As System.Windows.Forms.Label
    Friend WithEvents cmbApprovalID As System.Windows.Forms.ComboBox
    Friend WithEvents btnSync As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents lblCentreName As System.Windows.Forms.Label
    Friend WithEvents txtCentreName As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblMyChild As System.Windows.Forms.Label
    Friend WithEvents lblContactName As System.Windows.Forms.Label
    Friend WithEvents txtContactName As System.Windows.Forms.TextBox
    Friend WithEvents lblContactPhone As System.Windows.Forms.Label
    Friend WithEvents txtContactPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblWebsite As System.Windows.Forms.Label
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonnel As System.Windows.Forms.Label
    Friend WithEvents dgvPersonnel As System.Windows.Forms.DataGridView
    Friend WithEvents colCCMSPersonnelId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFirstName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLastName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPositionTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRole As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmailAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhoneNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCurrent As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
