<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKioskBookingDetailsDialog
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtChildName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtClassSession = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnSignIn = New System.Windows.Forms.Panel()
        Me.picSignIn = New System.Windows.Forms.PictureBox()
        Me.txtSignedInBy = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkRemoveSignIn = New System.Windows.Forms.CheckBox()
        Me.chkChangeTimeIn = New System.Windows.Forms.CheckBox()
        Me.txtSignInTime = New System.Windows.Forms.MaskedTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnSignOut = New System.Windows.Forms.Panel()
        Me.picSignOut = New System.Windows.Forms.PictureBox()
        Me.txtSignedOutBy = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkRemoveSignOut = New System.Windows.Forms.CheckBox()
        Me.chkChangeTimeOut = New System.Windows.Forms.CheckBox()
        Me.txtSignOutTime = New System.Windows.Forms.MaskedTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnAbsent = New System.Windows.Forms.Panel()
        Me.picAbsent = New System.Windows.Forms.PictureBox()
        Me.txtSignedAbsentBy = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkRemoveSignAbsent = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnUploadChanges = New System.Windows.Forms.Button()
        Me.lblBookingAchieved = New System.Windows.Forms.Label()
        Me.lblBookingId = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnSignIn.SuspendLayout()
        CType(Me.picSignIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnSignOut.SuspendLayout()
        CType(Me.picSignOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnAbsent.SuspendLayout()
        CType(Me.picAbsent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Child:"
        '
        'txtChildName
        '
        Me.txtChildName.BackColor = System.Drawing.SystemColors.Info
        Me.txtChildName.Location = New System.Drawing.Point(6, 23)
        Me.txtChildName.Name = "txtChildName"
        Me.txtChildName.ReadOnly = True
        Me.txtChildName.Size = New System.Drawing.Size(487, 23)
        Me.txtChildName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(111, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Class / Session"
        '
        'txtClassSession
        '
        Me.txtClassSession.BackColor = System.Drawing.SystemColors.Info
        Me.txtClassSession.Location = New System.Drawing.Point(111, 70)
        Me.txtClassSession.Name = "txtClassSession"
        Me.txtClassSession.ReadOnly = True
        Me.txtClassSession.Size = New System.Drawing.Size(382, 23)
        Me.txtClassSession.TabIndex = 4
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnSignIn)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnSignOut)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnAbsent)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(6, 99)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(487, 165)
        Me.FlowLayoutPanel1.TabIndex = 5
        '
        'pnSignIn
        '
        Me.pnSignIn.Controls.Add(Me.picSignIn)
        Me.pnSignIn.Controls.Add(Me.txtSignedInBy)
        Me.pnSignIn.Controls.Add(Me.Label6)
        Me.pnSignIn.Controls.Add(Me.chkRemoveSignIn)
        Me.pnSignIn.Controls.Add(Me.chkChangeTimeIn)
        Me.pnSignIn.Controls.Add(Me.txtSignInTime)
        Me.pnSignIn.Controls.Add(Me.Label5)
        Me.pnSignIn.Controls.Add(Me.Label4)
        Me.pnSignIn.Location = New System.Drawing.Point(3, 3)
        Me.pnSignIn.Name = "pnSignIn"
        Me.pnSignIn.Size = New System.Drawing.Size(236, 157)
        Me.pnSignIn.TabIndex = 0
        Me.pnSignIn.Visible = False
        '
        'picSignIn
        '
        Me.picSignIn.BackColor = System.Drawing.Color.White
        Me.picSignIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSignIn.Location = New System.Drawing.Point(5, 55)
        Me.picSignIn.Name = "picSignIn"
        Me.picSignIn.Size = New System.Drawing.Size(226, 70)
        Me.picSignIn.TabIndex = 13
        Me.picSignIn.TabStop = False
        '
        'txtSignedInBy
        '
        Me.txtSignedInBy.BackColor = System.Drawing.SystemColors.Info
        Me.txtSignedInBy.Location = New System.Drawing.Point(74, 131)
        Me.txtSignedInBy.Name = "txtSignedInBy"
        Me.txtSignedInBy.ReadOnly = True
        Me.txtSignedInBy.Size = New System.Drawing.Size(157, 23)
        Me.txtSignedInBy.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 134)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Signed By:"
        '
        'chkRemoveSignIn
        '
        Me.chkRemoveSignIn.AutoSize = True
        Me.chkRemoveSignIn.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveSignIn.Location = New System.Drawing.Point(125, 6)
        Me.chkRemoveSignIn.Name = "chkRemoveSignIn"
        Me.chkRemoveSignIn.Size = New System.Drawing.Size(95, 19)
        Me.chkRemoveSignIn.TabIndex = 10
        Me.chkRemoveSignIn.Text = "Remove Sign"
        Me.chkRemoveSignIn.UseVisualStyleBackColor = True
        '
        'chkChangeTimeIn
        '
        Me.chkChangeTimeIn.AutoSize = True
        Me.chkChangeTimeIn.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChangeTimeIn.Location = New System.Drawing.Point(125, 31)
        Me.chkChangeTimeIn.Name = "chkChangeTimeIn"
        Me.chkChangeTimeIn.Size = New System.Drawing.Size(98, 19)
        Me.chkChangeTimeIn.TabIndex = 9
        Me.chkChangeTimeIn.Text = "Change Time"
        Me.chkChangeTimeIn.UseVisualStyleBackColor = True
        '
        'txtSignInTime
        '
        Me.txtSignInTime.Location = New System.Drawing.Point(74, 28)
        Me.txtSignInTime.Mask = "00:00"
        Me.txtSignInTime.Name = "txtSignInTime"
        Me.txtSignInTime.Size = New System.Drawing.Size(44, 23)
        Me.txtSignInTime.TabIndex = 8
        Me.txtSignInTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSignInTime.ValidatingType = GetType(Date)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Time:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gold
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 21)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Sign In"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnSignOut
        '
        Me.pnSignOut.Controls.Add(Me.picSignOut)
        Me.pnSignOut.Controls.Add(Me.txtSignedOutBy)
        Me.pnSignOut.Controls.Add(Me.Label7)
        Me.pnSignOut.Controls.Add(Me.chkRemoveSignOut)
        Me.pnSignOut.Controls.Add(Me.chkChangeTimeOut)
        Me.pnSignOut.Controls.Add(Me.txtSignOutTime)
        Me.pnSignOut.Controls.Add(Me.Label8)
        Me.pnSignOut.Controls.Add(Me.Label9)
        Me.pnSignOut.Location = New System.Drawing.Point(245, 3)
        Me.pnSignOut.Name = "pnSignOut"
        Me.pnSignOut.Size = New System.Drawing.Size(236, 157)
        Me.pnSignOut.TabIndex = 1
        Me.pnSignOut.Visible = False
        '
        'picSignOut
        '
        Me.picSignOut.BackColor = System.Drawing.Color.White
        Me.picSignOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSignOut.Location = New System.Drawing.Point(5, 55)
        Me.picSignOut.Name = "picSignOut"
        Me.picSignOut.Size = New System.Drawing.Size(226, 70)
        Me.picSignOut.TabIndex = 14
        Me.picSignOut.TabStop = False
        '
        'txtSignedOutBy
        '
        Me.txtSignedOutBy.BackColor = System.Drawing.SystemColors.Info
        Me.txtSignedOutBy.Location = New System.Drawing.Point(74, 131)
        Me.txtSignedOutBy.Name = "txtSignedOutBy"
        Me.txtSignedOutBy.ReadOnly = True
        Me.txtSignedOutBy.Size = New System.Drawing.Size(159, 23)
        Me.txtSignedOutBy.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 17)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Signed By:"
        '
        'chkRemoveSignOut
        '
        Me.chkRemoveSignOut.AutoSize = True
        Me.chkRemoveSignOut.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveSignOut.Location = New System.Drawing.Point(125, 6)
        Me.chkRemoveSignOut.Name = "chkRemoveSignOut"
        Me.chkRemoveSignOut.Size = New System.Drawing.Size(95, 19)
        Me.chkRemoveSignOut.TabIndex = 10
        Me.chkRemoveSignOut.Text = "Remove Sign"
        Me.chkRemoveSignOut.UseVisualStyleBackColor = True
        '
        'chkChangeTimeOut
        '
        Me.chkChangeTimeOut.AutoSize = True
        Me.chkChangeTimeOut.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChangeTimeOut.Location = New System.Drawing.Point(125, 31)
        Me.chkChangeTimeOut.Name = "chkChangeTimeOut"
        Me.chkChangeTimeOut.Size = New System.Drawing.Size(98, 19)
        Me.chkChangeTimeOut.TabIndex = 9
        Me.chkChangeTimeOut.Text = "Change Time"
        Me.chkChangeTimeOut.UseVisualStyleBackColor = True
        '
        'txtSignOutTime
        '
        Me.txtSignOutTime.Location = New System.Drawing.Point(74, 28)
        Me.txtSignOutTime.Mask = "00:00"
        Me.txtSignOutTime.Name = "txtSignOutTime"
        Me.txtSignOutTime.Size = New System.Drawing.Size(44, 23)
        Me.txtSignOutTime.TabIndex = 8
        Me.txtSignOutTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSignOutTime.ValidatingType = GetType(Date)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 17)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Time:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Gold
        Me.Label9.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 21)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Sign Out"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnAbsent
        '
        Me.pnAbsent.Controls.Add(Me.picAbsent)
        Me.pnAbsent.Controls.Add(Me.txtSignedAbsentBy)
        Me.pnAbsent.Controls.Add(Me.Label10)
        Me.pnAbsent.Controls.Add(Me.chkRemoveSignAbsent)
        Me.pnAbsent.Controls.Add(Me.Label12)
        Me.pnAbsent.Location = New System.Drawing.Point(3, 166)
        Me.pnAbsent.Name = "pnAbsent"
        Me.pnAbsent.Size = New System.Drawing.Size(236, 131)
        Me.pnAbsent.TabIndex = 2
        Me.pnAbsent.Visible = False
        '
        'picAbsent
        '
        Me.picAbsent.BackColor = System.Drawing.Color.White
        Me.picAbsent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAbsent.Location = New System.Drawing.Point(3, 27)
        Me.picAbsent.Name = "picAbsent"
        Me.picAbsent.Size = New System.Drawing.Size(226, 70)
        Me.picAbsent.TabIndex = 14
        Me.picAbsent.TabStop = False
        '
        'txtSignedAbsentBy
        '
        Me.txtSignedAbsentBy.BackColor = System.Drawing.SystemColors.Info
        Me.txtSignedAbsentBy.Location = New System.Drawing.Point(74, 102)
        Me.txtSignedAbsentBy.Name = "txtSignedAbsentBy"
        Me.txtSignedAbsentBy.ReadOnly = True
        Me.txtSignedAbsentBy.Size = New System.Drawing.Size(155, 23)
        Me.txtSignedAbsentBy.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 17)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Signed By:"
        '
        'chkRemoveSignAbsent
        '
        Me.chkRemoveSignAbsent.AutoSize = True
        Me.chkRemoveSignAbsent.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemoveSignAbsent.Location = New System.Drawing.Point(125, 6)
        Me.chkRemoveSignAbsent.Name = "chkRemoveSignAbsent"
        Me.chkRemoveSignAbsent.Size = New System.Drawing.Size(95, 19)
        Me.chkRemoveSignAbsent.TabIndex = 10
        Me.chkRemoveSignAbsent.Text = "Remove Sign"
        Me.chkRemoveSignAbsent.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Gold
        Me.Label12.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 21)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Absent"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.SystemColors.Info
        Me.txtDate.Location = New System.Drawing.Point(6, 70)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(99, 23)
        Me.txtDate.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Date:"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.txtDate)
        Me.Panel4.Controls.Add(Me.txtChildName)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel4.Controls.Add(Me.txtClassSession)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(501, 292)
        Me.Panel4.TabIndex = 8
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblBookingId)
        Me.Panel5.Controls.Add(Me.lblStatus)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.btnUploadChanges)
        Me.Panel5.Controls.Add(Me.lblBookingAchieved)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 292)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(501, 98)
        Me.Panel5.TabIndex = 9
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(4, 41)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(489, 33)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.MistyRose
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(6, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(119, 28)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnUploadChanges
        '
        Me.btnUploadChanges.BackColor = System.Drawing.Color.PaleTurquoise
        Me.btnUploadChanges.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUploadChanges.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUploadChanges.ForeColor = System.Drawing.Color.Black
        Me.btnUploadChanges.Location = New System.Drawing.Point(374, 9)
        Me.btnUploadChanges.Name = "btnUploadChanges"
        Me.btnUploadChanges.Size = New System.Drawing.Size(119, 28)
        Me.btnUploadChanges.TabIndex = 0
        Me.btnUploadChanges.Text = "Upload Changes"
        Me.btnUploadChanges.UseVisualStyleBackColor = False
        '
        'lblBookingAchieved
        '
        Me.lblBookingAchieved.BackColor = System.Drawing.SystemColors.Info
        Me.lblBookingAchieved.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBookingAchieved.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBookingAchieved.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblBookingAchieved.Location = New System.Drawing.Point(132, 8)
        Me.lblBookingAchieved.Margin = New System.Windows.Forms.Padding(5)
        Me.lblBookingAchieved.Name = "lblBookingAchieved"
        Me.lblBookingAchieved.Size = New System.Drawing.Size(361, 25)
        Me.lblBookingAchieved.TabIndex = 3
        Me.lblBookingAchieved.Text = "Booking Achieved, it can not be modified."
        Me.lblBookingAchieved.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBookingAchieved.Visible = False
        '
        'lblBookingId
        '
        Me.lblBookingId.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBookingId.Location = New System.Drawing.Point(79, 75)
        Me.lblBookingId.Name = "lblBookingId"
        Me.lblBookingId.Size = New System.Drawing.Size(414, 20)
        Me.lblBookingId.TabIndex = 4
        Me.lblBookingId.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmKioskBookingDetailsDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(501, 390)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmKioskBookingDetailsDialog"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Booking Details"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnSignIn.ResumeLayout(False)
        Me.pnSignIn.PerformLayout()
        CType(Me.picSignIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnSignOut.ResumeLayout(False)
        Me.pnSignOut.PerformLayout()
        CType(Me.picSignOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnAbsent.ResumeLayout(False)
        Me.pnAbsent.PerformLayout()
        CType(Me.picAbsent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtChildName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtClassSession As TextBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents txtDate As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents pnSignIn As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents chkChangeTimeIn As CheckBox
    Friend WithEvents txtSignInTime As MaskedTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSignedInBy As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkRemoveSignIn As CheckBox
    Friend WithEvents pnSignOut As Panel
    Friend WithEvents txtSignedOutBy As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents chkRemoveSignOut As CheckBox
    Friend WithEvents chkChangeTimeOut As CheckBox
    Friend WithEvents txtSignOutTime As MaskedTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents pnAbsent As Panel
    Friend WithEvents txtSignedAbsentBy As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents chkRemoveSignAbsent As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents picSignIn As PictureBox
    Friend WithEvents picSignOut As PictureBox
    Friend WithEvents picAbsent As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents btnUploadChanges As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblBookingAchieved As Label
    Friend WithEvents lblBookingId As Label
End Class
