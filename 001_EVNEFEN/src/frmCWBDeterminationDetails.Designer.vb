<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCWBDeterminationDetails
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
        Me.pnDetermination = New System.Windows.Forms.Panel()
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
        Me.lblDeterminationStartDate = New System.Windows.Forms.Label()
        Me.dtpDeterminationStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblWeeksAtRisk = New System.Windows.Forms.Label()
        Me.cboWeeksAtRisk = New System.Windows.Forms.ComboBox()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnDetermination.SuspendLayout()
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
        'pnDetermination
        '
        Me.pnDetermination.Controls.Add(Me.cboWeeksAtRisk)
        Me.pnDetermination.Controls.Add(Me.lblWeeksAtRisk)
        Me.pnDetermination.Controls.Add(Me.dtpDeterminationStartDate)
        Me.pnDetermination.Controls.Add(Me.lblDeterminationStartDate)
        Me.pnDetermination.Controls.Add(Me.txtEnrolmentId)
        Me.pnDetermination.Controls.Add(Me.lblEnrolmentId)
        Me.pnDetermination.Controls.Add(Me.dtpChildDateOfBirth)
        Me.pnDetermination.Controls.Add(Me.lblChildDateOfBirth)
        Me.pnDetermination.Controls.Add(Me.txtChildCRN)
        Me.pnDetermination.Controls.Add(Me.lblChildCRN)
        Me.pnDetermination.Controls.Add(Me.txtChildLastName)
        Me.pnDetermination.Controls.Add(Me.lblChildLastName)
        Me.pnDetermination.Controls.Add(Me.txtChildFirstName)
        Me.pnDetermination.Controls.Add(Me.lblChildFirstName)
        Me.pnDetermination.Controls.Add(Me.btnLocateChild)
        Me.pnDetermination.Location = New System.Drawing.Point(0, 32)
        Me.pnDetermination.Name = "pnDetermination"
        Me.pnDetermination.Size = New System.Drawing.Size(560, 160)
        Me.pnDetermination.TabIndex = 1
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
        'lblDeterminationStartDate
        '
        Me.lblDeterminationStartDate.AutoSize = True
        Me.lblDeterminationStartDate.Location = New System.Drawing.Point(12, 129)
        Me.lblDeterminationStartDate.Name = "lblDeterminationStartDate"
        Me.lblDeterminationStartDate.TabIndex = 13
        Me.lblDeterminationStartDate.Text = "Start Date:"
        '
        'dtpDeterminationStartDate
        '
        Me.dtpDeterminationStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDeterminationStartDate.Location = New System.Drawing.Point(140, 125)
        Me.dtpDeterminationStartDate.Name = "dtpDeterminationStartDate"
        Me.dtpDeterminationStartDate.Size = New System.Drawing.Size(110, 23)
        Me.dtpDeterminationStartDate.TabIndex = 14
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
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(336, 210)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(100, 27)
        Me.btnSubmit.TabIndex = 17
        Me.btnSubmit.Text = "Apply"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(448, 210)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 18
        Me.btnClose.Text = "Close"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCWBDeterminationDetails
        '
        Me.CancelButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 250)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.pnDetermination)
        Me.Controls.Add(Me.lblStatus)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCWBDeterminationDetails"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Child Wellbeing Determination"
        Me.pnDetermination.ResumeLayout(False)
        Me.pnDetermination.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblStatus As Label
    Friend WithEvents pnDetermination As Panel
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
    Friend WithEvents lblDeterminationStartDate As Label
    Friend WithEvents dtpDeterminationStartDate As DateTimePicker
    Friend WithEvents lblWeeksAtRisk As Label
    Friend WithEvents cboWeeksAtRisk As ComboBox
    Friend WithEvents btnSubmit As Button
    Friend WithEvents btnClose As Button
End Class
