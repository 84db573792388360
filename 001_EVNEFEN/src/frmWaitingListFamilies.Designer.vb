<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaitingListFamilies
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
        Me.dgvList = New System.Windows.Forms.DataGridView()
        Me.colParentName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblParentFirstName = New System.Windows.Forms.Label()
        Me.txtParentFirstName = New System.Windows.Forms.TextBox()
        Me.lblParentLastName = New System.Windows.Forms.Label()
        Me.txtParentLastName = New System.Windows.Forms.TextBox()
        Me.lblParentDOB = New System.Windows.Forms.Label()
        Me.txtParentDOB = New System.Windows.Forms.TextBox()
        Me.lblParentCRN = New System.Windows.Forms.Label()
        Me.txtParentCRN = New System.Windows.Forms.TextBox()
        Me.lblParentStreet = New System.Windows.Forms.Label()
        Me.txtParentStreet = New System.Windows.Forms.TextBox()
        Me.lblParentSuburb = New System.Windows.Forms.Label()
        Me.txtParentSuburb = New System.Windows.Forms.TextBox()
        Me.lblParentState = New System.Windows.Forms.Label()
        Me.txtParentState = New System.Windows.Forms.TextBox()
        Me.lblParentPostCode = New System.Windows.Forms.Label()
        Me.txtParentPostCode = New System.Windows.Forms.TextBox()
        Me.lblParentHomePhone = New System.Windows.Forms.Label()
        Me.txtParentHomePhone = New System.Windows.Forms.TextBox()
        Me.lblParentMobilePhone = New System.Windows.Forms.Label()
        Me.txtParentMobilePhone = New System.Windows.Forms.TextBox()
        Me.lblParentEmail = New System.Windows.Forms.Label()
        Me.txtParentEmail = New System.Windows.Forms.TextBox()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvList
        '
        Me.dgvList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AllowUserToDeleteRows = False
        Me.dgvList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colParentName})
        Me.dgvList.Location = New System.Drawing.Point(12, 12)
        Me.dgvList.Name = "dgvList"
        Me.dgvList.Size = New System.Drawing.Size(250, 294)
        Me.dgvList.TabIndex = 0
        Me.dgvList.AutoGenerateColumns = False
        Me.dgvList.MultiSelect = False
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colParentName
        '
        Me.colParentName.DataPropertyName = "ParentName"
        Me.colParentName.HeaderText = "Parent"
        Me.colParentName.Name = "colParentName"
        Me.colParentName.ReadOnly = True
        Me.colParentName.Width = 230
        '
        'lblParentFirstName
        '
        Me.lblParentFirstName.AutoSize = True
        Me.lblParentFirstName.Location = New System.Drawing.Point(280, 15)
        Me.lblParentFirstName.Name = "lblParentFirstName"
        Me.lblParentFirstName.TabIndex = 1
        Me.lblParentFirstName.Text = "First Name"
        '
        'txtParentFirstName
        '
        Me.txtParentFirstName.Location = New System.Drawing.Point(370, 12)
        Me.txtParentFirstName.Name = "txtParentFirstName"
        Me.txtParentFirstName.Size = New System.Drawing.Size(200, 20)
        Me.txtParentFirstName.TabIndex = 2
        '
        'lblParentLastName
        '
        Me.lblParentLastName.AutoSize = True
        Me.lblParentLastName.Location = New System.Drawing.Point(280, 43)
        Me.lblParentLastName.Name = "lblParentLastName"
        Me.lblParentLastName.TabIndex = 3
        Me.lblParentLastName.Text = "Surname"
        '
        'txtParentLastName
        '
        Me.txtParentLastName.Location = New System.Drawing.Point(370, 40)
        Me.txtParentLastName.Name = "txtParentLastName"
        Me.txtParentLastName.Size = New System.Drawing.Size(200, 20)
        Me.txtParentLastName.TabIndex = 4
        '
        'lblParentDOB
        '
        Me.lblParentDOB.AutoSize = True
        Me.lblParentDOB.Location = New System.Drawing.Point(280, 71)
        Me.lblParentDOB.Name = "lblParentDOB"
        Me.lblParentDOB.TabIndex = 5
        Me.lblParentDOB.Text = "Date of Birth"
        '
        'txtParentDOB
        '
        Me.txtParentDOB.Location = New System.Drawing.Point(370, 68)
        Me.txtParentDOB.Name = "txtParentDOB"
        Me.txtParentDOB.Size = New System.Drawing.Size(90, 20)
        Me.txtParentDOB.TabIndex = 6
        '
        'lblParentCRN
        '
        Me.lblParentCRN.AutoSize = True
        Me.lblParentCRN.Location = New System.Drawing.Point(280, 99)
        Me.lblParentCRN.Name = "lblParentCRN"
        Me.lblParentCRN.TabIndex = 7
        Me.lblParentCRN.Text = "CRN"
        '
        'txtParentCRN
        '
        Me.txtParentCRN.Location = New System.Drawing.Point(370, 96)
        Me.txtParentCRN.Name = "txtParentCRN"
        Me.txtParentCRN.Size = New System.Drawing.Size(120, 20)
        Me.txtParentCRN.TabIndex = 8
        '
        'lblParentStreet
        '
        Me.lblParentStreet.AutoSize = True
        Me.lblParentStreet.Location = New System.Drawing.Point(280, 127)
        Me.lblParentStreet.Name = "lblParentStreet"
        Me.lblParentStreet.TabIndex = 9
        Me.lblParentStreet.Text = "Street"
        '
        'txtParentStreet
        '
        Me.txtParentStreet.Location = New System.Drawing.Point(370, 124)
        Me.txtParentStreet.Name = "txtParentStreet"
        Me.txtParentStreet.Size = New System.Drawing.Size(250, 20)
        Me.txtParentStreet.TabIndex = 10
        '
        'lblParentSuburb
        '
        Me.lblParentSuburb.AutoSize = True
        Me.lblParentSuburb.Location = New System.Drawing.Point(280, 155)
        Me.lblParentSuburb.Name = "lblParentSuburb"
        Me.lblParentSuburb.TabIndex = 11
        Me.lblParentSuburb.Text = "Suburb"
        '
        'txtParentSuburb
        '
        Me.txtParentSuburb.Location = New System.Drawing.Point(370, 152)
        Me.txtParentSuburb.Name = "txtParentSuburb"
        Me.txtParentSuburb.Size = New System.Drawing.Size(150, 20)
        Me.txtParentSuburb.TabIndex = 12
        '
        'lblParentState
        '
        Me.lblParentState.AutoSize = True
        Me.lblParentState.Location = New System.Drawing.Point(280, 183)
        Me.lblParentState.Name = "lblParentState"
        Me.lblParentState.TabIndex = 13
        Me.lblParentState.Text = "State"
        '
        'txtParentState
        '
        Me.txtParentState.Location = New System.Drawing.Point(370, 180)
        Me.txtParentState.Name = "txtParentState"
        Me.txtParentState.Size = New System.Drawing.Size(50, 20)
        Me.txtParentState.TabIndex = 14
        '
        'lblParentPostCode
        '
        Me.lblParentPostCode.AutoSize = True
        Me.lblParentPostCode.Location = New System.Drawing.Point(430, 183)
        Me.lblParentPostCode.Name = "lblParentPostCode"
        Me.lblParentPostCode.TabIndex = 15
        Me.lblParentPostCode.Text = "Postcode"
        '
        'txtParentPostCode
        '
        Me.txtParentPostCode.Location = New System.Drawing.Point(485, 180)
        Me.txtParentPostCode.Name = "txtParentPostCode"
        Me.txtParentPostCode.Size = New System.Drawing.Size(50, 20)
        Me.txtParentPostCode.TabIndex = 16
        '
        'lblParentHomePhone
        '
        Me.lblParentHomePhone.AutoSize = True
        Me.lblParentHomePhone.Location = New System.Drawing.Point(280, 211)
        Me.lblParentHomePhone.Name = "lblParentHomePhone"
        Me.lblParentHomePhone.TabIndex = 17
        Me.lblParentHomePhone.Text = "Home Phone"
        '
        'txtParentHomePhone
        '
        Me.txtParentHomePhone.Location = New System.Drawing.Point(370, 208)
        Me.txtParentHomePhone.Name = "txtParentHomePhone"
        Me.txtParentHomePhone.Size = New System.Drawing.Size(150, 20)
        Me.txtParentHomePhone.TabIndex = 18
        '
        'lblParentMobilePhone
        '
        Me.lblParentMobilePhone.AutoSize = True
        Me.lblParentMobilePhone.Location = New System.Drawing.Point(280, 239)
        Me.lblParentMobilePhone.Name = "lblParentMobilePhone"
        Me.lblParentMobilePhone.TabIndex = 19
        Me.lblParentMobilePhone.Text = "Mobile"
        '
        'txtParentMobilePhone
        '
        Me.txtParentMobilePhone.Location = New System.Drawing.Point(370, 236)
        Me.txtParentMobilePhone.Name = "txtParentMobilePhone"
        Me.txtParentMobilePhone.Size = New System.Drawing.Size(150, 20)
        Me.txtParentMobilePhone.TabIndex = 20
        '
        'lblParentEmail
        '
        Me.lblParentEmail.AutoSize = True
        Me.lblParentEmail.Location = New System.Drawing.Point(280, 267)
        Me.lblParentEmail.Name = "lblParentEmail"
        Me.lblParentEmail.TabIndex = 21
        Me.lblParentEmail.Text = "E-mail"
        '
        'txtParentEmail
        '
        Me.txtParentEmail.Location = New System.Drawing.Point(370, 264)
        Me.txtParentEmail.Name = "txtParentEmail"
        Me.txtParentEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtParentEmail.TabIndex = 22
        '
        'btnAddNew
        '
        Me.btnAddNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddNew.Location = New System.Drawing.Point(316, 318)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(75, 30)
        Me.btnAddNew.TabIndex = 23
        Me.btnAddNew.Text = "New"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(397, 318)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.TabIndex = 24
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(478, 318)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 30)
        Me.btnDelete.TabIndex = 25
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(559, 318)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 26
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmWaitingListFamilies
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 360)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.txtParentEmail)
        Me.Controls.Add(Me.lblParentEmail)
        Me.Controls.Add(Me.txtParentMobilePhone)
        Me.Controls.Add(Me.lblParentMobilePhone)
        Me.Controls.Add(Me.txtParentHomePhone)
        Me.Controls.Add(Me.lblParentHomePhone)
        Me.Controls.Add(Me.txtParentPostCode)
        Me.Controls.Add(Me.lblParentPostCode)
        Me.Controls.Add(Me.txtParentState)
        Me.Controls.Add(Me.lblParentState)
        Me.Controls.Add(Me.txtParentSuburb)
        Me.Controls.Add(Me.lblParentSuburb)
        Me.Controls.Add(Me.txtParentStreet)
        Me.Controls.Add(Me.lblParentStreet)
        Me.Controls.Add(Me.txtParentCRN)
        Me.Controls.Add(Me.lblParentCRN)
        Me.Controls.Add(Me.txtParentDOB)
        Me.Controls.Add(Me.lblParentDOB)
        Me.Controls.Add(Me.txtParentLastName)
        Me.Controls.Add(Me.lblParentLastName)
        Me.Controls.Add(Me.txtParentFirstName)
        Me.Controls.Add(Me.lblParentFirstName)
        Me.Controls.Add(Me.dgvList)
        Me.Name = "frmWaitingListFamilies"
        Me.Text = "Waiting List - Pending Families"
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents colParentName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblParentFirstName As System.Windows.Forms.Label
    Friend WithEvents txtParentFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblParentLastName As System.Windows.Forms.Label
    Friend WithEvents txtParentLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblParentDOB As System.Windows.Forms.Label
    Friend WithEvents txtParentDOB As System.Windows.Forms.TextBox
    Friend WithEvents lblParentCRN As System.Windows.Forms.Label
    Friend WithEvents txtParentCRN As System.Windows.Forms.TextBox
    Friend WithEvents lblParentStreet As System.Windows.Forms.Label
    Friend WithEvents txtParentStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblParentSuburb As System.Windows.Forms.Label
    Friend WithEvents txtParentSuburb As System.Windows.Forms.TextBox
    Friend WithEvents lblParentState As System.Windows.Forms.Label
    Friend WithEvents txtParentState As System.Windows.Forms.TextBox
    Friend WithEvents lblParentPostCode As System.Windows.Forms.Label
    Friend WithEvents txtParentPostCode As System.Windows.Forms.TextBox
    Friend WithEvents lblParentHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtParentHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblParentMobilePhone As System.Windows.Forms.Label
    Friend WithEvents txtParentMobilePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblParentEmail As System.Windows.Forms.Label
    Friend WithEvents txtParentEmail As System.Windows.Forms.TextBox
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
