<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOasisEditSession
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
        Me.lblOasisDetails = New System.Windows.Forms.Label()
        Me.lblKMDetails = New System.Windows.Forms.Label()
        Me.lblOasisDate = New System.Windows.Forms.Label()
        Me.lblWeekNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.cmbSessions = New System.Windows.Forms.ComboBox()
        Me.lblDisplayDay = New System.Windows.Forms.Label()
        Me.lblDisplayWeekNo = New System.Windows.Forms.Label()
        Me.lblSession = New System.Windows.Forms.Label()
        Me.lblSessionType = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblOasisDetails
        '
        Me.lblOasisDetails.AutoSize = True
        Me.lblOasisDetails.Location = New System.Drawing.Point(35, 213)
        Me.lblOasisDetails.Name = "lblOasisDetails"
        Me.lblOasisDetails.Size = New System.Drawing.Size(33, 13)
        Me.lblOasisDetails.TabIndex = 0
        Me.lblOasisDetails.Text = "Oasis"
        '
        'lblKMDetails
        '
        Me.lblKMDetails.AutoSize = True
        Me.lblKMDetails.Location = New System.Drawing.Point(30, 139)
        Me.lblKMDetails.Name = "lblKMDetails"
        Me.lblKMDetails.Size = New System.Drawing.Size(78, 13)
        Me.lblKMDetails.TabIndex = 1
        Me.lblKMDetails.Text = "Kindy Manager"
        '
        'lblOasisDate
        '
        Me.lblOasisDate.AutoSize = True
        Me.lblOasisDate.Location = New System.Drawing.Point(52, 38)
        Me.lblOasisDate.Name = "lblOasisDate"
        Me.lblOasisDate.Size = New System.Drawing.Size(30, 13)
        Me.lblOasisDate.TabIndex = 2
        Me.lblOasisDate.Text = "Date"
        '
        'lblWeekNo
        '
        Me.lblWeekNo.AutoSize = True
        Me.lblWeekNo.Location = New System.Drawing.Point(52, 12)
        Me.lblWeekNo.Name = "lblWeekNo"
        Me.lblWeekNo.Size = New System.Drawing.Size(56, 13)
        Me.lblWeekNo.TabIndex = 3
        Me.lblWeekNo.Text = "Week No:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(434, 219)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Label3"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(301, 222)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(301, 196)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 6
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(526, 222)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 7
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(127, 180)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        Me.TextBox4.TabIndex = 8
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(127, 206)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 20)
        Me.TextBox5.TabIndex = 9
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(127, 241)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 20)
        Me.TextBox6.TabIndex = 10
        '
        'cmbSessions
        '
        Me.cmbSessions.FormattingEnabled = True
        Me.cmbSessions.Location = New System.Drawing.Point(151, 73)
        Me.cmbSessions.Name = "cmbSessions"
        Me.cmbSessions.Size = New System.Drawing.Size(284, 21)
        Me.cmbSessions.TabIndex = 11
        '
        'lblDisplayDay
        '
        Me.lblDisplayDay.AutoSize = True
        Me.lblDisplayDay.Location = New System.Drawing.Point(148, 38)
        Me.lblDisplayDay.Name = "lblDisplayDay"
        Me.lblDisplayDay.Size = New System.Drawing.Size(26, 13)
        Me.lblDisplayDay.TabIndex = 12
        Me.lblDisplayDay.Text = "Day"
        '
        'lblDisplayWeekNo
        '
        Me.lblDisplayWeekNo.AutoSize = True
        Me.lblDisplayWeekNo.Location = New System.Drawing.Point(148, 12)
        Me.lblDisplayWeekNo.Name = "lblDisplayWeekNo"
        Me.lblDisplayWeekNo.Size = New System.Drawing.Size(36, 13)
        Me.lblDisplayWeekNo.TabIndex = 13
        Me.lblDisplayWeekNo.Text = "Week"
        '
        'lblSession
        '
        Me.lblSession.AutoSize = True
        Me.lblSession.Location = New System.Drawing.Point(52, 73)
        Me.lblSession.Name = "lblSession"
        Me.lblSession.Size = New System.Drawing.Size(44, 13)
        Me.lblSession.TabIndex = 14
        Me.lblSession.Text = "Session"
        '
        'lblSessionType
        '
        Me.lblSessionType.AutoSize = True
        Me.lblSessionType.Location = New System.Drawing.Point(52, 109)
        Me.lblSessionType.Name = "lblSessionType"
        Me.lblSessionType.Size = New System.Drawing.Size(71, 13)
        Me.lblSessionType.TabIndex = 15
        Me.lblSessionType.Text = "Session Type"
        '
        'frmOasisEditSession
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(638, 295)
        Me.Controls.Add(Me.lblSessionType)
        Me.Controls.Add(Me.lblSession)
        Me.Controls.Add(Me.lblDisplayWeekNo)
        Me.Controls.Add(Me.lblDisplayDay)
        Me.Controls.Add(Me.cmbSessions)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblWeekNo)
        Me.Controls.Add(Me.lblOasisDate)
        Me.Controls.Add(Me.lblKMDetails)
        Me.Controls.Add(Me.lblOasisDetails)
        Me.Name = "frmOasisEditSession"
        Me.Text = "Oasis Edit Session"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblOasisDetails As Label
    Friend WithEvents lblKMDetails As Label
    Friend WithEvents lblOasisDate As Label
    Friend WithEvents lblWeekNo As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents cmbSessions As ComboBox
    Friend WithEvents lblDisplayDay As Label
    Friend WithEvents lblDisplayWeekNo As Label
    Friend WithEvents lblSession As Label
    Friend WithEvents lblSessionType As Label
End Class
