<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOasisSettings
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
        Me.txtOasisDigitalKey = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.clbSessions = New System.Windows.Forms.CheckedListBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.Text = "Oasis Digital Key"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtOasisDigitalKey
        '
        Me.txtOasisDigitalKey.Location = New System.Drawing.Point(130, 12)
        Me.txtOasisDigitalKey.Size = New System.Drawing.Size(242, 20)
        Me.txtOasisDigitalKey.TabIndex = 1
        Me.txtOasisDigitalKey.Name = "txtOasisDigitalKey"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 43)
        Me.Label4.Size = New System.Drawing.Size(132, 13)
        Me.Label4.Text = "Sessions sent to Oasis"
        Me.Label4.TabIndex = 2
        Me.Label4.Name = "Label4"
        '
        'clbSessions
        '
        Me.clbSessions.CheckOnClick = True
        Me.clbSessions.FormattingEnabled = True
        Me.clbSessions.Location = New System.Drawing.Point(12, 61)
        Me.clbSessions.Size = New System.Drawing.Size(360, 229)
        Me.clbSessions.TabIndex = 3
        Me.clbSessions.Name = "clbSessions"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(297, 298)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.TabIndex = 4
        Me.btnSave.Name = "btnSave"
        '
        'frmOasisSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 333)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtOasisDigitalKey)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.clbSessions)
        Me.Controls.Add(Me.btnSave)
        Me.Text = "Oasis Settings"
        Me.Name = "frmOasisSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtOasisDigitalKey As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents clbSessions As CheckedListBox
    Friend WithEvents btnSave As Button
End Class
