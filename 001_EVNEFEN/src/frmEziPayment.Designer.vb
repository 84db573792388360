<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEziPayment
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
        Me.lblFamily = New System.Windows.Forms.Label()
        Me.cmbFamily = New System.Windows.Forms.ComboBox()
        Me.chkEziDebit = New System.Windows.Forms.CheckBox()
        Me.lblEziReference = New System.Windows.Forms.Label()
        Me.txtEziReference = New System.Windows.Forms.TextBox()
        Me.lblYourSystemReference = New System.Windows.Forms.Label()
        Me.txtYourSystemReference = New System.Windows.Forms.TextBox()
        Me.lblContractStartDate = New System.Windows.Forms.Label()
        Me.dtpContractStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblMaxAmount = New System.Windows.Forms.Label()
        Me.txtMaxAmount = New System.Windows.Forms.TextBox()
        Me.lblPaymentMethod = New System.Windows.Forms.Label()
        Me.cmbPaymentMethod = New System.Windows.Forms.ComboBox()
        Me.lblCCExpiry = New System.Windows.Forms.Label()
        Me.txtCCExpiry = New System.Windows.Forms.TextBox()
        Me.chkSmsPaymentReminder = New System.Windows.Forms.CheckBox()
        Me.chkSmsFailedNotification = New System.Windows.Forms.CheckBox()
        Me.chkSmsExpiredCard = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFamily
        '
        Me.lblFamily.AutoSize = True
        Me.lblFamily.Location = New System.Drawing.Point(12, 15)
        Me.lblFamily.Name = "lblFamily"
        Me.lblFamily.TabIndex = 0
        Me.lblFamily.Text = "Family"
        '
        'cmbFamily
        '
        Me.cmbFamily.Location = New System.Drawing.Point(150, 12)
        Me.cmbFamily.Name = "cmbFamily"
        Me.cmbFamily.Size = New System.Drawing.Size(310, 21)
        Me.cmbFamily.TabIndex = 1
        Me.cmbFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkEziDebit
        '
        Me.chkEziDebit.AutoSize = True
        Me.chkEziDebit.Location = New System.Drawing.Point(150, 42)
        Me.chkEziDebit.Name = "chkEziDebit"
        Me.chkEziDebit.TabIndex = 2
        Me.chkEziDebit.Text = "Ezi Debit Active"
        Me.chkEziDebit.UseVisualStyleBackColor = True
        '
        'lblEziReference
        '
        Me.lblEziReference.AutoSize = True
        Me.lblEziReference.Location = New System.Drawing.Point(12, 72)
        Me.lblEziReference.Name = "lblEziReference"
        Me.lblEziReference.TabIndex = 3
        Me.lblEziReference.Text = "EziDebit Customer ID"
        '
        'txtEziReference
        '
        Me.txtEziReference.Location = New System.Drawing.Point(150, 69)
        Me.txtEziReference.Name = "txtEziReference"
        Me.txtEziReference.Size = New System.Drawing.Size(150, 20)
        Me.txtEziReference.TabIndex = 4
        Me.txtEziReference.ReadOnly = True
        '
        'lblYourSystemReference
        '
        Me.lblYourSystemReference.AutoSize = True
        Me.lblYourSystemReference.Location = New System.Drawing.Point(12, 100)
        Me.lblYourSystemReference.Name = "lblYourSystemReference"
        Me.lblYourSystemReference.TabIndex = 5
        Me.lblYourSystemReference.Text = "Your System Reference"
        '
        'txtYourSystemReference
        '
        Me.txtYourSystemReference.Location = New System.Drawing.Point(150, 97)
        Me.txtYourSystemReference.Name = "txtYourSystemReference"
        Me.txtYourSystemReference.Size = New System.Drawing.Size(310, 20)
        Me.txtYourSystemReference.TabIndex = 6
        '
        'lblContractStartDate
        '
        Me.lblContractStartDate.AutoSize = True
        Me.lblContractStartDate.Location = New System.Drawing.Point(12, 128)
        Me.lblContractStartDate.Name = "lblContractStartDate"
        Me.lblContractStartDate.TabIndex = 7
        Me.lblContractStartDate.Text = "Contract Start"
        '
        'dtpContractStartDate
        '
        Me.dtpContractStartDate.Location = New System.Drawing.Point(150, 125)
        Me.dtpContractStartDate.Name = "dtpContractStartDate"
        Me.dtpContractStartDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpContractStartDate.TabIndex = 8
        Me.dtpContractStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpContractStartDate.CustomFormat = "dd/MM/yyyy"
        '
        'lblMaxAmount
        '
        Me.lblMaxAmount.AutoSize = True
        Me.lblMaxAmount.Location = New System.Drawing.Point(12, 156)
        Me.lblMaxAmount.Name = "lblMaxAmount"
        Me.lblMaxAmount.TabIndex = 9
        Me.lblMaxAmount.Text = "Maximum Debit"
        '
        'txtMaxAmount
        '
        Me.txtMaxAmount.Location = New System.Drawing.Point(150, 153)
        Me.txtMaxAmount.Name = "txtMaxAmount"
        Me.txtMaxAmount.Size = New System.Drawing.Size(80, 20)
        Me.txtMaxAmount.TabIndex = 10
        '
        'lblPaymentMethod
        '
        Me.lblPaymentMethod.AutoSize = True
        Me.lblPaymentMethod.Location = New System.Drawing.Point(12, 184)
        Me.lblPaymentMethod.Name = "lblPaymentMethod"
        Me.lblPaymentMethod.TabIndex = 11
        Me.lblPaymentMethod.Text = "Payment Method"
        '
        'cmbPaymentMethod
        '
        Me.cmbPaymentMethod.Location = New System.Drawing.Point(150, 181)
        Me.cmbPaymentMethod.Name = "cmbPaymentMethod"
        Me.cmbPaymentMethod.Size = New System.Drawing.Size(150, 21)
        Me.cmbPaymentMethod.TabIndex = 12
        Me.cmbPaymentMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblCCExpiry
        '
        Me.lblCCExpiry.AutoSize = True
        Me.lblCCExpiry.Location = New System.Drawing.Point(12, 212)
        Me.lblCCExpiry.Name = "lblCCExpiry"
        Me.lblCCExpiry.TabIndex = 13
        Me.lblCCExpiry.Text = "Card Expiry (MM/yyyy)"
        '
        'txtCCExpiry
        '
        Me.txtCCExpiry.Location = New System.Drawing.Point(150, 209)
        Me.txtCCExpiry.Name = "txtCCExpiry"
        Me.txtCCExpiry.Size = New System.Drawing.Size(80, 20)
        Me.txtCCExpiry.TabIndex = 14
        '
        'chkSmsPaymentReminder
        '
        Me.chkSmsPaymentReminder.AutoSize = True
        Me.chkSmsPaymentReminder.Location = New System.Drawing.Point(150, 237)
        Me.chkSmsPaymentReminder.Name = "chkSmsPaymentReminder"
        Me.chkSmsPaymentReminder.TabIndex = 15
        Me.chkSmsPaymentReminder.Text = "SMS payment reminder"
        Me.chkSmsPaymentReminder.UseVisualStyleBackColor = True
        '
        'chkSmsFailedNotification
        '
        Me.chkSmsFailedNotification.AutoSize = True
        Me.chkSmsFailedNotification.Location = New System.Drawing.Point(150, 260)
        Me.chkSmsFailedNotification.Name = "chkSmsFailedNotification"
        Me.chkSmsFailedNotification.TabIndex = 16
        Me.chkSmsFailedNotification.Text = "SMS failed payment"
        Me.chkSmsFailedNotification.UseVisualStyleBackColor = True
        '
        'chkSmsExpiredCard
        '
        Me.chkSmsExpiredCard.AutoSize = True
        Me.chkSmsExpiredCard.Location = New System.Drawing.Point(150, 283)
        Me.chkSmsExpiredCard.Name = "chkSmsExpiredCard"
        Me.chkSmsExpiredCard.TabIndex = 17
        Me.chkSmsExpiredCard.Text = "SMS expired card"
        Me.chkSmsExpiredCard.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 315)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 18
        Me.lblStatus.Text = ""
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(12, 355)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(130, 30)
        Me.btnUpload.TabIndex = 19
        Me.btnUpload.Text = "Upload to EziDebit"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(148, 355)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 20
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(360, 355)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmEziPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 400)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.chkSmsExpiredCard)
        Me.Controls.Add(Me.chkSmsFailedNotification)
        Me.Controls.Add(Me.chkSmsPaymentReminder)
        Me.Controls.Add(Me.txtCCExpiry)
        Me.Controls.Add(Me.lblCCExpiry)
        Me.Controls.Add(Me.cmbPaymentMethod)
        Me.Controls.Add(Me.lblPaymentMethod)
        Me.Controls.Add(Me.txtMaxAmount)
        Me.Controls.Add(Me.lblMaxAmount)
        Me.Controls.Add(Me.dtpContractStartDate)
        Me.Controls.Add(Me.lblContractStartDate)
        Me.Controls.Add(Me.txtYourSystemReference)
        Me.Controls.Add(Me.lblYourSystemReference)
        Me.Controls.Add(Me.txtEziReference)
        Me.Controls.Add(Me.lblEziReference)
        Me.Controls.Add(Me.chkEziDebit)
        Me.Controls.Add(Me.cmbFamily)
        Me.Controls.Add(Me.lblFamily)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmEziPayment"
        Me.Text = "EziDebit Customers"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblFamily As System.Windows.Forms.Label
    Friend WithEvents cmbFamily As System.Windows.Forms.ComboBox
    Friend WithEvents chkEziDebit As System.Windows.Forms.CheckBox
    Friend WithEvents lblEziReference As System.Windows.Forms.Label
    Friend WithEvents txtEziReference As System.Windows.Forms.TextBox
    Friend WithEvents lblYourSystemReference As System.Windows.Forms.Label
    Friend WithEvents txtYourSystemReference As System.Windows.Forms.TextBox
    Friend WithEvents lblContractStartDate As System.Windows.Forms.Label
    Friend WithEvents dtpContractStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblMaxAmount As System.Windows.Forms.Label
    Friend WithEvents txtMaxAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblPaymentMethod As System.Windows.Forms.Label
    Friend WithEvents cmbPaymentMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblCCExpiry As System.Windows.Forms.Label
    Friend WithEvents txtCCExpiry As System.Windows.Forms.TextBox
    Friend WithEvents chkSmsPaymentReminder As System.Windows.Forms.CheckBox
    Friend WithEvents chkSmsFailedNotification As System.Windows.Forms.CheckBox
    Friend WithEvents chkSmsExpiredCard As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
