<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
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
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBackupFolder = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.chkZip = New System.Windows.Forms.CheckBox()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.fbdBackupFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.Text = "Database"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(90, 15)
        Me.lblDatabase.Size = New System.Drawing.Size(1, 13)
        Me.lblDatabase.TabIndex = 1
        Me.lblDatabase.Name = "lblDatabase"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.Text = "Backup to"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtBackupFolder
        '
        Me.txtBackupFolder.Location = New System.Drawing.Point(90, 40)
        Me.txtBackupFolder.Size = New System.Drawing.Size(300, 20)
        Me.txtBackupFolder.TabIndex = 3
        Me.txtBackupFolder.Name = "txtBackupFolder"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(396, 38)
        Me.btnBrowse.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        Me.btnBrowse.TabIndex = 4
        Me.btnBrowse.Name = "btnBrowse"
        '
        'chkZip
        '
        Me.chkZip.AutoSize = True
        Me.chkZip.Checked = True
        Me.chkZip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZip.Location = New System.Drawing.Point(90, 70)
        Me.chkZip.Size = New System.Drawing.Size(170, 17)
        Me.chkZip.Text = "Compress the backup (zip)"
        Me.chkZip.UseVisualStyleBackColor = True
        Me.chkZip.TabIndex = 5
        Me.chkZip.Name = "chkZip"
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(326, 95)
        Me.btnBackup.Size = New System.Drawing.Size(100, 23)
        Me.btnBackup.Text = "Backup Now"
        Me.btnBackup.UseVisualStyleBackColor = True
        Me.btnBackup.TabIndex = 6
        Me.btnBackup.Name = "btnBackup"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 130)
        Me.lblStatus.Size = New System.Drawing.Size(1, 13)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Name = "lblStatus"
        '
        'fbdBackupFolder
        '
        '
        'frmBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 160)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtBackupFolder)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.chkZip)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.lblStatus)
        Me.Text = "Backup Database"
        Me.Name = "frmBackup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents lblDatabase As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtBackupFolder As TextBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents chkZip As CheckBox
    Friend WithEvents btnBackup As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents fbdBackupFolder As FolderBrowserDialog
End Class
