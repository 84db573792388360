<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMyChildCentreDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpContact = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtContactPhone = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtContactMobile = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtContactEmail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtContactWebsite = New System.Windows.Forms.TextBox()
        Me.chkFeeUrl = New System.Windows.Forms.CheckBox()
        Me.txtFeeUrl = New System.Windows.Forms.TextBox()
        Me.tpOperationalDetails = New System.Windows.Forms.TabPage()
        Me.grdOperationalDetails = New System.Windows.Forms.DataGridView()
        Me.tpFees = New System.Windows.Forms.TabPage()
        Me.grdFees = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.tpContact.SuspendLayout()
        Me.tpOperationalDetails.SuspendLayout()
        CType(Me.grdOperationalDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFees.SuspendLayout()
        CType(Me.grdFees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpContact)
        Me.TabControl1.Controls.Add(Me.tpOperationalDetails)
        Me.TabControl1.Controls.Add(Me.tpFees)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.Name = "TabControl1"
        '
        'tpContact
        '
        Me.tpContact.Controls.Add(Me.Label1)
        Me.tpContact.Controls.Add(Me.txtContactPhone)
        Me.tpContact.Controls.Add(Me.Label2)
        Me.tpContact.Controls.Add(Me.txtContactMobile)
        Me.tpContact.Controls.Add(Me.Label3)
        Me.tpContact.Controls.Add(Me.txtContactEmail)
        Me.tpContact.Controls.Add(Me.Label4)
        Me.tpContact.Controls.Add(Me.txtContactWebsite)
        Me.tpContact.Controls.Add(Me.chkFeeUrl)
        Me.tpContact.Controls.Add(Me.txtFeeUrl)
        Me.tpContact.Text = "Contact"
        Me.tpContact.Padding = New System.Windows.Forms.Padding(3)
        Me.tpContact.TabIndex = 0
        Me.tpContact.Name = "tpContact"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Phone"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtContactPhone
        '
        Me.txtContactPhone.Location = New System.Drawing.Point(110, 12)
        Me.txtContactPhone.Size = New System.Drawing.Size(200, 20)
        Me.txtContactPhone.TabIndex = 1
        Me.txtContactPhone.Name = "txtContactPhone"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Text = "Mobile"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtContactMobile
        '
        Me.txtContactMobile.Location = New System.Drawing.Point(110, 42)
        Me.txtContactMobile.Size = New System.Drawing.Size(200, 20)
        Me.txtContactMobile.TabIndex = 3
        Me.txtContactMobile.Name = "txtContactMobile"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Text = "E-mail"
        Me.Label3.TabIndex = 4
        Me.Label3.Name = "Label3"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(110, 72)
        Me.txtContactEmail.Size = New System.Drawing.Size(300, 20)
        Me.txtContactEmail.TabIndex = 5
        Me.txtContactEmail.Name = "txtContactEmail"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Text = "Website"
        Me.Label4.TabIndex = 6
        Me.Label4.Name = "Label4"
        '
        'txtContactWebsite
        '
        Me.txtContactWebsite.Location = New System.Drawing.Point(110, 102)
        Me.txtContactWebsite.Size = New System.Drawing.Size(300, 20)
        Me.txtContactWebsite.TabIndex = 7
        Me.txtContactWebsite.Name = "txtContactWebsite"
        '
        'chkFeeUrl
        '
        Me.chkFeeUrl.AutoSize = True
        Me.chkFeeUrl.Location = New System.Drawing.Point(12, 135)
        Me.chkFeeUrl.Text = "Fees are published at"
        Me.chkFeeUrl.TabIndex = 8
        Me.chkFeeUrl.Name = "chkFeeUrl"
        '
        'txtFeeUrl
        '
        Me.txtFeeUrl.Location = New System.Drawing.Point(150, 133)
        Me.txtFeeUrl.Size = New System.Drawing.Size(300, 20)
        Me.txtFeeUrl.TabIndex = 9
        Me.txtFeeUrl.Name = "txtFeeUrl"
        '
        'tpOperationalDetails
        '
        Me.tpOperationalDetails.Controls.Add(Me.grdOperationalDetails)
        Me.tpOperationalDetails.Text = "Opening Hours"
        Me.tpOperationalDetails.TabIndex = 1
        Me.tpOperationalDetails.Name = "tpOperationalDetails"
        '
        'grdOperationalDetails
        '
        Me.grdOperationalDetails.AllowUserToAddRows = False
        Me.grdOperationalDetails.AllowUserToDeleteRows = False
        Me.grdOperationalDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None
        Me.grdOperationalDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdOperationalDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOperationalDetails.ReadOnly = False
        Me.grdOperationalDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdOperationalDetails.MultiSelect = False
        Me.grdOperationalDetails.TabIndex = 0
        Me.grdOperationalDetails.AllowUserToAddRows = True
        Me.grdOperationalDetails.AllowUserToDeleteRows = True
        Me.grdOperationalDetails.AutoGenerateColumns = False
        Me.grdOperationalDetails.Name = "grdOperationalDetails"
        '
        'tpFees
        '
        Me.tpFees.Controls.Add(Me.grdFees)
        Me.tpFees.Text = "Fees"
        Me.tpFees.TabIndex = 2
        Me.tpFees.Name = "tpFees"
        '
        'grdFees
        '
        Me.grdFees.AllowUserToAddRows = False
        Me.grdFees.AllowUserToDeleteRows = False
        Me.grdFees.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None
        Me.grdFees.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFees.ReadOnly = False
        Me.grdFees.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFees.MultiSelect = False
        Me.grdFees.TabIndex = 0
        Me.grdFees.AllowUserToAddRows = True
        Me.grdFees.AllowUserToDeleteRows = True
        Me.grdFees.AutoGenerateColumns = False
        Me.grdFees.Name = "grdFees"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.btnSave)
        Me.pnTop.Controls.Add(Me.btnUpload)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 8)
        Me.btnSave.Size = New System.Drawing.Size(100, 25)
        Me.btnSave.Text = "Save"
        Me.btnSave.TabIndex = 0
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Name = "btnSave"
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(120, 8)
        Me.btnUpload.Size = New System.Drawing.Size(140, 25)
        Me.btnUpload.Text = "Upload Details"
        Me.btnUpload.TabIndex = 1
        Me.btnUpload.UseVisualStyleBackColor = True
        Me.btnUpload.Name = "btnUpload"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmMyChildCentreDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 520)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmMyChildCentreDetails"
        Me.Text = "Fee and Operational Details"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdFees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFees.ResumeLayout(False)
        Me.tpFees.PerformLayout()
        CType(Me.grdOperationalDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOperationalDetails.ResumeLayout(False)
        Me.tpOperationalDetails.PerformLayout()
        Me.tpContact.ResumeLayout(False)
        Me.tpContact.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpContact As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents txtContactPhone As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtContactMobile As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtContactEmail As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtContactWebsite As TextBox
    Friend WithEvents chkFeeUrl As CheckBox
    Friend WithEvents txtFeeUrl As TextBox
    Friend WithEvents tpOperationalDetails As TabPage
    Friend WithEvents grdOperationalDetails As DataGridView
    Friend WithEvents tpFees As TabPage
    Friend WithEvents grdFees As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents btnSave As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents lblStatus As Label
End Class
