<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKioskSettings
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
        Me.lblKioskType = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtKioskKey = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblExpiryDate = New System.Windows.Forms.Label()
        Me.lblTrainingMode = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.clbSessions = New System.Windows.Forms.CheckedListBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.Text = "Kiosk Type"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'lblKioskType
        '
        Me.lblKioskType.AutoSize = True
        Me.lblKioskType.Location = New System.Drawing.Point(130, 15)
        Me.lblKioskType.Size = New System.Drawing.Size(1, 13)
        Me.lblKioskType.TabIndex = 1
        Me.lblKioskType.Name = "lblKioskType"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.Text = "Kiosk Digital Key"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtKioskKey
        '
        Me.txtKioskKey.Location = New System.Drawing.Point(130, 38)
        Me.txtKioskKey.Size = New System.Drawing.Size(242, 20)
        Me.txtKioskKey.ReadOnly = True
        Me.txtKioskKey.TabIndex = 3
        Me.txtKioskKey.Name = "txtKioskKey"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.Text = "Kiosk Expiry Date"
        Me.Label3.TabIndex = 4
        Me.Label3.Name = "Label3"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.Location = New System.Drawing.Point(130, 67)
        Me.lblExpiryDate.Size = New System.Drawing.Size(1, 13)
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Name = "lblExpiryDate"
        '
        'lblTrainingMode
        '
        Me.lblTrainingMode.AutoSize = True
        Me.lblTrainingMode.Location = New System.Drawing.Point(250, 67)
        Me.lblTrainingMode.Size = New System.Drawing.Size(78, 13)
        Me.lblTrainingMode.Text = "Training Mode"
        Me.lblTrainingMode.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTrainingMode.Visible = False
        Me.lblTrainingMode.TabIndex = 6
        Me.lblTrainingMode.Name = "lblTrainingMode"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 95)
        Me.Label4.Size = New System.Drawing.Size(156, 13)
        Me.Label4.Text = "Sessions sent to the kiosk"
        Me.Label4.TabIndex = 7
        Me.Label4.Name = "Label4"
        '
        'clbSessions
        '
        Me.clbSessions.CheckOnClick = True
        Me.clbSessions.FormattingEnabled = True
        Me.clbSessions.Location = New System.Drawing.Point(12, 113)
        Me.clbSessions.Size = New System.Drawing.Size(360, 229)
        Me.clbSessions.TabIndex = 8
        Me.clbSessions.Name = "clbSessions"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(297, 350)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.TabIndex = 9
        Me.btnSave.Name = "btnSave"
        '
        'frmKioskSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 385)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblKioskType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtKioskKey)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblExpiryDate)
        Me.Controls.Add(Me.lblTrainingMode)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.clbSessions)
        Me.Controls.Add(Me.btnSave)
        Me.Text = "Kiosk Settings"
        Me.Name = "frmKioskSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents lblKioskType As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtKioskKey As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblExpiryDate As Label
    Friend WithEvents lblTrainingMode As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents clbSessions As CheckedListBox
    Friend WithEvents btnSave As Button
End Class
