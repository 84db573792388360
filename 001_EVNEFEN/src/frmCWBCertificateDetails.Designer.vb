<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCWBCertificateDetails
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
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnCertificate = New System.Windows.Forms.Panel()
        Me.btnLocateChild = New System.Windows.Forms.Button()
        Me.lblChildFirstName = New System.Windows.Forms.Label()
        Me.txtChildFirstName = New System.Windows.Forms.TextBox()
        Me.lblChildLastName = New System.Windows.Forms.Label()
        Me.txtChildLastName = New System.Windows.Forms.TextBox()
        Me.lblChildCRN = New System.Windows.Forms.Label()
        Me.txtChildCRN = New System.Windows.Forms.TextBox()
        Me.lblChildDateOfBirth = New System.Windows.Forms.Label()
        Me.dtpChildDateOfBirth = New System.Windows.Forms.DateTimePicker()
        Me.lblEnrolmentId = New System.Windows.Forms.Label()
        Me.txtEnrolmentId = New System.Windows.Forms.TextBox()
        Me.lblCertificateStartDate = New System.Windows.Forms.Label()
        Me.dtpCertificateStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblWeeksAtRisk = New System.Windows.Forms.Label()
        Me.cboWeeksAtRisk = New System.Windows.Forms.ComboBox()
        Me.chkIsEvidenceHeld = New System.Windows.Forms.CheckBox()
        Me.lblRiskReasons = New System.Windows.Forms.Label()
        Me.clbRiskReasons = New System.Windows.Forms.CheckedListBox()
        Me.grpStateTerritory = New System.Windows.Forms.GroupBox()
        Me.lblBodyType = New System.Windows.Forms.Label()
        Me.cboBodyType = New System.Windows.Forms.ComboBox()
        Me.lblOrganisationName = New System.Windows.Forms.Label()
        Me.txtOrganisationName = New System.Windows.Forms.TextBox()
        Me.lblDateNotified = New System.Windows.Forms.Label()
        Me.dtpDateNotified = New System.Windows.Forms.DateTimePicker()
        Me.btnNotifyStateTerritory = New System.Windows.Forms.Button()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnCertificate.SuspendLayout()
        Me.grpStateTerritory.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 9)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(530, 20)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'pnCertificate
        '
        Me.pnCertificate.Controls.Add(Me.clbRiskReasons)
        Me.pnCertificate.Controls.Add(Me.lblRiskReasons)
        Me.pnCertificate.Controls.Add(Me.chkIsEvidenceHeld)
        Me.pnCertificate.Controls.Add(Me.cboWeeksAtRisk)
        Me.pnCertificate.Controls.Add(Me.lblWeeksAtRisk)
        Me.pnCertificate.Controls.Add(Me.dtpCertificateStartDate)
        Me.pnCertificate.Controls.Add(Me.lblCertificateStartDate)
        Me.pnCertificate.Controls.Add(Me.txtEnrolmentId)
        Me.pnCertificate.Controls.Add(Me.lblEnrolmentId)
        Me.pnCertificate.Controls.Add(Me.dtpChildDateOfBirth)
        Me.pnCertificate.Controls.Add(Me.lblChildDateOfBirth)
        Me.pnCertificate.Controls.Add(Me.txtChildCRN)
        Me.pnCertificate.Controls.Add(Me.lblChildCRN)
        Me.pnCertificate.Controls.Add(Me.txtChildLastName)
        Me.pnCertificate.Controls.Add(Me.lblChildLastName)
        Me.pnCertificate.Controls.Add(Me.txtChildFirstName)
        Me.pnCertificate.Controls.Add(Me.lblChildFirstName)
        Me.pnCertificate.Controls.Add(Me.btnLocateChild)
        Me.pnCertificate.Location = New System.Drawing.Point(0, 32)
        Me.pnCertificate.Name = "pnCertificate"
        Me.pnCertificate.Size = New System.Drawing.Size(560, 330)
        Me.pnCertificate.TabIndex = 1
        '
        'btnLocateChild
        '
        Me.btnLocateChild.Location = New System.Drawing.Point(12, 4)
        Me.btnLocateChild.Name = "btnLocateChild"
        Me.btnLocateChild.Size = New System.Drawing.Size(110, 27)
        Me.btnLocateChild.TabIndex = 2
        Me.btnLocateChild.Text = "Locate Child"
        Me.btnLocateChild.UseVisualStyleBackColor = True
        '
        'lblChildFirstName
        '
        Me.lblChildFirstName.AutoSize = True
        Me.lblChildFirstName.Location = New System.Drawing.Point(12, 42)
        Me.lblChildFirstName.Name = "lblChildFirstName"
        Me.lblChildFirstName.TabIndex = 3
        Me.lblChildFirstName.Text = "First Name:"
        '
        'txtChildFirstName
        '
        Me.txtChildFirstName.Location = New System.Drawing.Point(140, 38)
        Me.txtChildFirstName.Name = "txtChildFirstName"
        Me.txtChildFirstName.Size = New System.Drawing.Size(150, 23)
        Me.txtChildFirstName.TabIndex = 4
        '
        'lblChildLastName
        '
        Me.lblChildLastName.AutoSize = True
        Me.lblChildLastName.Location = New System.Drawing.Point(300, 42)
        Me.lblChildLastName.Name = "lblChildLastName"
        Me.lblChildLastName.TabIndex = 5
        Me.lblChildLastName.Text = "Last Name:"
        '
        'txtChildLastName
        '
        Me.txtChildLastName.Location = New System.Drawing.Point(380, 38)
        Me.txtChildLastName.Name = "txtChildLastName"
        Me.txtChildLastName.Size = New System.Drawing.Size(160, 23)
        Me.txtChildLastName.TabIndex = 6
        '
        'lblChildCRN
        '
        Me.lblChildCRN.AutoSize = True
        Me.lblChildCRN.Location = New System.Drawing.Point(12, 71)
        Me.lblChildCRN.Name = "lblChildCRN"
        Me.lblChildCRN.TabIndex = 7
        Me.lblChildCRN.Text = "CRN:"
        '
        'txtChildCRN
        '
        Me.txtChildCRN.Location = New System.Drawing.Point(140, 67)
        Me.txtChildCRN.Name = "txtChildCRN"
        Me.txtChildCRN.Size = New System.Drawing.Size(150, 23)
        Me.txtChildCRN.TabIndex = 8
        Me.txtChildCRN.MaxLength = 10
        '
        'lblChildDateOfBirth
        '
        Me.lblChildDateOfBirth.AutoSize = True
        Me.lblChildDateOfBirth.Location = New System.Drawing.Point(300, 71)
        Me.lblChildDateOfBirth.Name = "lblChildDateOfBirth"
        Me.lblChildDateOfBirth.TabIndex = 9
        Me.lblChildDateOfBirth.Text = "Date of Birth:"
        '
        'dtpChildDateOfBirth
        '
        Me.dtpChildDateOfBirth.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpChildDateOfBirth.Location = New System.Drawing.Point(400, 67)
        Me.dtpChildDateOfBirth.Name = "dtpChildDateOfBirth"
        Me.dtpChildDateOfBirth.Size = New System.Drawing.Size(110, 23)
        Me.dtpChildDateOfBirth.TabIndex = 10
        '
        'lblEnrolmentId
        '
        Me.lblEnrolmentId.AutoSize = True
        Me.lblEnrolmentId.Location = New System.Drawing.Point(12, 100)
        Me.lblEnrolmentId.Name = "lblEnrolmentId"
        Me.lblEnrolmentId.TabIndex = 11
        Me.lblEnrolmentId.Text = "Enrolment ID:"
        '
        'txtEnrolmentId
        '
        Me.txtEnrolmentId.Location = New System.Drawing.Point(140, 96)
        Me.txtEnrolmentId.Name = "txtEnrolmentId"
        Me.txtEnrolmentId.Size = New System.Drawing.Size(150, 23)
        Me.txtEnrolmentId.TabIndex = 12
        '
        'lblCertificateStartDate
        '
        Me.lblCertificateStartDate.AutoSize = True
        Me.lblCertificateStartDate.Location = New System.Drawing.Point(12, 129)
        Me.lblCertificateStartDate.Name = "lblCertificateStartDate"
        Me.lblCertificateStartDate.TabIndex = 13
        Me.lblCertificateStartDate.Text = "Certificate Start:"
        '
        'dtpCertificateStartDate
        '
        Me.dtpCertificateStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCertificateStartDate.Location = New System.Drawing.Point(140, 125)
        Me.dtpCertificateStartDate.Name = "dtpCertificateStartDate"
        Me.dtpCertificateStartDate.Size = New System.Drawing.Size(110, 23)
        Me.dtpCertificateStartDate.TabIndex = 14
        '
        'lblWeeksAtRisk
        '
        Me.lblWeeksAtRisk.AutoSize = True
        Me.lblWeeksAtRisk.Location = New System.Drawing.Point(300, 129)
        Me.lblWeeksAtRisk.Name = "lblWeeksAtRisk"
        Me.lblWeeksAtRisk.TabIndex = 15
        Me.lblWeeksAtRisk.Text = "Weeks at Risk:"
        '
        'cboWeeksAtRisk
        '
        Me.cboWeeksAtRisk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWeeksAtRisk.Location = New System.Drawing.Point(400, 125)
        Me.cboWeeksAtRisk.Name = "cboWeeksAtRisk"
        Me.cboWeeksAtRisk.Size = New System.Drawing.Size(110, 23)
        Me.cboWeeksAtRisk.TabIndex = 16
        '
        'chkIsEvidenceHeld
        '
        Me.chkIsEvidenceHeld.AutoSize = True
        Me.chkIsEvidenceHeld.Location = New System.Drawing.Point(140, 154)
        Me.chkIsEvidenceHeld.Name = "chkIsEvidenceHeld"
        Me.chkIsEvidenceHeld.TabIndex = 17
        Me.chkIsEvidenceHeld.Text = "Evidence is held by the service"
        Me.chkIsEvidenceHeld.UseVisualStyleBackColor = True
        '
        'lblRiskReasons
        '
        Me.lblRiskReasons.AutoSize = True
        Me.lblRiskReasons.Location = New System.Drawing.Point(12, 180)
        Me.lblRiskReasons.Name = "lblRiskReasons"
        Me.lblRiskReasons.TabIndex = 18
        Me.lblRiskReasons.Text = "Risk Reasons:"
        '
        'clbRiskReasons
        '
        Me.clbRiskReasons.Location = New System.Drawing.Point(140, 180)
        Me.clbRiskReasons.Name = "clbRiskReasons"
        Me.clbRiskReasons.Size = New System.Drawing.Size(400, 144)
        Me.clbRiskReasons.TabIndex = 19
        Me.clbRiskReasons.CheckOnClick = True
        Me.clbRiskReasons.HorizontalScrollbar = True
        '
        'grpStateTerritory
        '
        Me.grpStateTerritory.Controls.Add(Me.btnNotifyStateTerritory)
        Me.grpStateTerritory.Controls.Add(Me.dtpDateNotified)
        Me.grpStateTerritory.Controls.Add(Me.lblDateNotified)
        Me.grpStateTerritory.Controls.Add(Me.txtOrganisationName)
        Me.grpStateTerritory.Controls.Add(Me.lblOrganisationName)
        Me.grpStateTerritory.Controls.Add(Me.cboBodyType)
        Me.grpStateTerritory.Controls.Add(Me.lblBodyType)
        Me.grpStateTerritory.Location = New System.Drawing.Point(12, 366)
        Me.grpStateTerritory.Name = "grpStateTerritory"
        Me.grpStateTerritory.Size = New System.Drawing.Size(536, 140)
        Me.grpStateTerritory.TabIndex = 20
        Me.grpStateTerritory.Text = "State/Territory Body Notified"
        '
        'lblBodyType
        '
        Me.lblBodyType.AutoSize = True
        Me.lblBodyType.Location = New System.Drawing.Point(12, 26)
        Me.lblBodyType.Name = "lblBodyType"
        Me.lblBodyType.TabIndex = 21
        Me.lblBodyType.Text = "Body Type:"
        '
        'cboBodyType
        '
        Me.cboBodyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBodyType.Location = New System.Drawing.Point(128, 22)
        Me.cboBodyType.Name = "cboBodyType"
        Me.cboBodyType.Size = New System.Drawing.Size(396, 23)
        Me.cboBodyType.TabIndex = 22
        '
        'lblOrganisationName
        '
        Me.lblOrganisationName.AutoSize = True
        Me.lblOrganisationName.Location = New System.Drawing.Point(12, 55)
        Me.lblOrganisationName.Name = "lblOrganisationName"
        Me.lblOrganisationName.TabIndex = 23
        Me.lblOrganisationName.Text = "Organisation:"
        '
        'txtOrganisationName
        '
        Me.txtOrganisationName.Location = New System.Drawing.Point(128, 51)
        Me.txtOrganisationName.Name = "txtOrganisationName"
        Me.txtOrganisationName.Size = New System.Drawing.Size(396, 23)
        Me.txtOrganisationName.TabIndex = 24
        '
        'lblDateNotified
        '
        Me.lblDateNotified.AutoSize = True
        Me.lblDateNotified.Location = New System.Drawing.Point(12, 84)
        Me.lblDateNotified.Name = "lblDateNotified"
        Me.lblDateNotified.TabIndex = 25
        Me.lblDateNotified.Text = "Date Notified:"
        '
        'dtpDateNotified
        '
        Me.dtpDateNotified.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateNotified.Location = New System.Drawing.Point(128, 80)
        Me.dtpDateNotified.Name = "dtpDateNotified"
        Me.dtpDateNotified.Size = New System.Drawing.Size(110, 23)
        Me.dtpDateNotified.TabIndex = 26
        '
        'btnNotifyStateTerritory
        '
        Me.btnNotifyStateTerritory.Location = New System.Drawing.Point(374, 104)
        Me.btnNotifyStateTerritory.Name = "btnNotifyStateTerritory"
        Me.btnNotifyStateTerritory.Size = New System.Drawing.Size(150, 27)
        Me.btnNotifyStateTerritory.TabIndex = 27
        Me.btnNotifyStateTerritory.Text = "Send Notification"
        Me.btnNotifyStateTerritory.UseVisualStyleBackColor = True
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(336, 520)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(100, 27)
        Me.btnSubmit.TabIndex = 28
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(448, 520)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 29
        Me.btnClose.Text = "Close"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCWBCertificateDetails
        '
        Me.CancelButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 560)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.grpStateTerritory)
        Me.Controls.Add(Me.pnCertificate)
        Me.Controls.Add(Me.lblStatus)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCWBCertificateDetails"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Child Wellbeing Certificate"
        Me.pnCertificate.ResumeLayout(False)
        Me.pnCertificate.PerformLayout()
        Me.grpStateTerritory.ResumeLayout(False)
        Me.grpStateTerritory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblStatus As Label
    Friend WithEvents pnCertificate As Panel
    Friend WithEvents btnLocateChild As Button
    Friend WithEvents lblChildFirstName As Label
    Friend WithEvents txtChildFirstName As TextBox
    Friend WithEvents lblChildLastName As Label
    Friend WithEvents txtChildLastName As TextBox
    Friend WithEvents lblChildCRN As Label
    Friend WithEvents txtChildCRN As TextBox
    Friend WithEvents lblChildDateOfBirth As Label
    Friend WithEvents dtpChildDateOfBirth As DateTimePicker
    Friend WithEvents lblEnrolmentId As Label
    Friend WithEvents txtEnrolmentId As TextBox
    Friend WithEvents lblCertificateStartDate As Label
    Friend WithEvents dtpCertificateStartDate As DateTimePicker
    Friend WithEvents lblWeeksAtRisk As Label
    Friend WithEvents cboWeeksAtRisk As ComboBox
    Friend WithEvents chkIsEvidenceHeld As CheckBox
    Friend WithEvents lblRiskReasons As Label
    Friend WithEvents clbRiskReasons As CheckedListBox
    Friend WithEvents grpStateTerritory As GroupBox
    Friend WithEvents lblBodyType As Label
    Friend WithEvents cboBodyType As ComboBox
    Friend WithEvents lblOrganisationName As Label
    Friend WithEvents txtOrganisationName As TextBox
    Friend WithEvents lblDateNotified As Label
    Friend WithEvents dtpDateNotified As DateTimePicker
    Friend WithEvents btnNotifyStateTerritory As Button
    Friend WithEvents btnSubmit As Button
    Friend WithEvents btnClose As Button
End Class
