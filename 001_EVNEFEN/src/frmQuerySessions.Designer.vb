<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuerySessions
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
        Me.dgvSessions = New System.Windows.Forms.DataGridView()
        Me.SessionDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SessionType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SessionHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SessionStartTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SessionEndTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AttendedHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FeeCharged = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AdditionalAbsenceReason = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JFASession = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarerID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeIn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeOut1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PreSchoolIndicator = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PreSchoolHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butDelete = New System.Windows.Forms.Button()
        CType(Me.dgvSessions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvSessions
        '
        Me.dgvSessions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSessions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SessionDate, Me.SessionType, Me.SessionHours, Me.SessionStartTime, Me.SessionEndTime, Me.AttendedHours, Me.FeeCharged, Me.AdditionalAbsenceReason, Me.JFASession, Me.CarerID, Me.TimeIn1, Me.TimeOut1, Me.PreSchoolIndicator, Me.PreSchoolHours})
        Me.dgvSessions.Location = New System.Drawing.Point(12, 12)
        Me.dgvSessions.Name = "dgvSessions"
        Me.dgvSessions.Size = New System.Drawing.Size(1359, 254)
        Me.dgvSessions.TabIndex = 0
        '
        'SessionDate
        '
        Me.SessionDate.HeaderText = "Date"
        Me.SessionDate.Name = "SessionDate"
        Me.SessionDate.ReadOnly = True
        '
        'SessionType
        '
        Me.SessionType.HeaderText = "Type"
        Me.SessionType.Name = "SessionType"
        Me.SessionType.ReadOnly = True
        '
        'SessionHours
        '
        Me.SessionHours.HeaderText = "Session Hours"
        Me.SessionHours.Name = "SessionHours"
        Me.SessionHours.ReadOnly = True
        Me.SessionHours.Width = 80
        '
        'SessionStartTime
        '
        Me.SessionStartTime.HeaderText = "Start Time"
        Me.SessionStartTime.Name = "SessionStartTime"
        Me.SessionStartTime.ReadOnly = True
        '
        'SessionEndTime
        '
        Me.SessionEndTime.HeaderText = "End Time"
        Me.SessionEndTime.Name = "SessionEndTime"
        Me.SessionEndTime.ReadOnly = True
        '
        'AttendedHours
        '
        Me.AttendedHours.HeaderText = "Attended Hours"
        Me.AttendedHours.Name = "AttendedHours"
        Me.AttendedHours.ReadOnly = True
        '
        'FeeCharged
        '
        Me.FeeCharged.HeaderText = "Fees Charged"
        Me.FeeCharged.Name = "FeeCharged"
        Me.FeeCharged.ReadOnly = True
        Me.FeeCharged.Width = 80
        '
        'AdditionalAbsenceReason
        '
        Me.AdditionalAbsenceReason.HeaderText = "Additional Abs Reason"
        Me.AdditionalAbsenceReason.Name = "AdditionalAbsenceReason"
        Me.AdditionalAbsenceReason.ReadOnly = True
        '
        'JFASession
        '
        Me.JFASession.HeaderText = "Jet Session"
        Me.JFASession.Name = "JFASession"
        Me.JFASession.ReadOnly = True
        Me.JFASession.Width = 60
        '
        'CarerID
        '
        Me.CarerID.HeaderText = "Carer ID"
        Me.CarerID.Name = "CarerID"
        Me.CarerID.ReadOnly = True
        Me.CarerID.Visible = False
        '
        'TimeIn1
        '
        Me.TimeIn1.HeaderText = "Time In"
        Me.TimeIn1.Name = "TimeIn1"
        Me.TimeIn1.ReadOnly = True
        '
        'TimeOut1
        '
        Me.TimeOut1.HeaderText = "Time Out"
        Me.TimeOut1.Name = "TimeOut1"
        Me.TimeOut1.ReadOnly = True
        '
        'PreSchoolIndicator
        '
        Me.PreSchoolIndicator.HeaderText = "PreSchool"
        Me.PreSchoolIndicator.Name = "PreSchoolIndicator"
        Me.PreSchoolIndicator.ReadOnly = True
        Me.PreSchoolIndicator.Width = 80
        '
        'PreSchoolHours
        '
        Me.PreSchoolHours.HeaderText = "PreSchool Hours"
        Me.PreSchoolHours.Name = "PreSchoolHours"
        Me.PreSchoolHours.ReadOnly = True
        Me.PreSchoolHours.Width = 80
        '
        'butDelete
        '
        Me.butDelete.Location = New System.Drawing.Point(273, 272)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(79, 26)
        Me.butDelete.TabIndex = 1
        Me.butDelete.Text = "Delete"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'frmQuerySessions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1415, 302)
        Me.Controls.Add(Me.butDelete)
        Me.Controls.Add(Me.dgvSessions)
        Me.Name = "frmQuerySessions"
        Me.Text = "Query Sessions"
        CType(Me.dgvSessions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvSessions As System.Windows.Forms.DataGridView
    Friend WithEvents SessionDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SessionType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SessionHours As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SessionStartTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SessionEndTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AttendedHours As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FeeCharged As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AdditionalAbsenceReason As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JFASession As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarerID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeIn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeOut1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreSchoolIndicator As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreSchoolHours As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents butDelete As System.Windows.Forms.Button
End Class
