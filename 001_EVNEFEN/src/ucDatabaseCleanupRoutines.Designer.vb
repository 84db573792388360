<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDatabaseCleanupRoutines
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.chkTransactionsGuids = New System.Windows.Forms.CheckBox()
        Me.chkCCSPayments = New System.Windows.Forms.CheckBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.pgbProgress = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.Text = "Start Year Week"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(110, 12)
        Me.txtYearWeek.Size = New System.Drawing.Size(50, 20)
        Me.txtYearWeek.MaxLength = 4
        Me.txtYearWeek.TabIndex = 1
        Me.txtYearWeek.Name = "txtYearWeek"
        '
        'chkTransactionsGuids
        '
        Me.chkTransactionsGuids.AutoSize = True
        Me.chkTransactionsGuids.Location = New System.Drawing.Point(12, 45)
        Me.chkTransactionsGuids.Size = New System.Drawing.Size(330, 19)
        Me.chkTransactionsGuids.Text = "Transactions: fill in the missing GUIDs from the start week"
        Me.chkTransactionsGuids.UseVisualStyleBackColor = True
        Me.chkTransactionsGuids.TabIndex = 2
        Me.chkTransactionsGuids.Name = "chkTransactionsGuids"
        '
        'chkCCSPayments
        '
        Me.chkCCSPayments.AutoSize = True
        Me.chkCCSPayments.Location = New System.Drawing.Point(12, 70)
        Me.chkCCSPayments.Size = New System.Drawing.Size(330, 19)
        Me.chkCCSPayments.Text = "CCS Payments: remove duplicated and orphan records"
        Me.chkCCSPayments.UseVisualStyleBackColor = True
        Me.chkCCSPayments.TabIndex = 3
        Me.chkCCSPayments.Name = "chkCCSPayments"
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(12, 105)
        Me.btnStart.Size = New System.Drawing.Size(100, 23)
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        Me.btnStart.TabIndex = 4
        Me.btnStart.Name = "btnStart"
        '
        'pgbProgress
        '
        Me.pgbProgress.Location = New System.Drawing.Point(12, 140)
        Me.pgbProgress.Size = New System.Drawing.Size(500, 20)
        Me.pgbProgress.TabIndex = 5
        Me.pgbProgress.Name = "pgbProgress"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 170)
        Me.lblStatus.Size = New System.Drawing.Size(1, 13)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Name = "lblStatus"
        '
        'ucDatabaseCleanupRoutines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(795, 431)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.chkTransactionsGuids)
        Me.Controls.Add(Me.chkCCSPayments)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.pgbProgress)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "ucDatabaseCleanupRoutines"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents chkTransactionsGuids As CheckBox
    Friend WithEvents chkCCSPayments As CheckBox
    Friend WithEvents btnStart As Button
    Friend WithEvents pgbProgress As ProgressBar
    Friend WithEvents lblStatus As Label
End Class
