<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRestoreDatabase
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
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRestoreDatabase))
        Me.btnOpenFile = New System.Windows.Forms.Button()
        Me.lblFileLocation = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRestoreDatabase = New System.Windows.Forms.Button()
        Me.lblRestoreStatus = New System.Windows.Forms.Label()
        Me.fdSelectDatabase = New System.Windows.Forms.OpenFileDialog()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.pnStatus = New System.Windows.Forms.Panel()
        Me.lblFileToBeRecoved = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butRestoreCCMSDetails = New System.Windows.Forms.Button()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenFile.Location = New System.Drawing.Point(13, 17)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenFile.TabIndex = 0
        Me.btnOpenFile.Text = "Open File"
        Me.btnOpenFile.UseVisualStyleBackColor = True
        '
        'lblFileLocation
        '
        Me.lblFileLocation.Location = New System.Drawing.Point(95, 23)
        Me.lblFileLocation.Name = "lblFileLocation"
        Me.lblFileLocation.Size = New System.Drawing.Size(389, 29)
        Me.lblFileLocation.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Or select from the list"
        '
        'btnRestoreDatabase
        '
        Me.btnRestoreDatabase.Enabled = False
        Me.btnRestoreDatabase.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestoreDatabase.Location = New System.Drawing.Point(24, 355)
        Me.btnRestoreDatabase.Name = "btnRestoreDatabase"
        Me.btnRestoreDatabase.Size = New System.Drawing.Size(168, 36)
        Me.btnRestoreDatabase.TabIndex = 4
        Me.btnRestoreDatabase.Text = "Restore Database"
        Me.btnRestoreDatabase.UseVisualStyleBackColor = True
        '
        'lblRestoreStatus
        '
        Me.lblRestoreStatus.Location = New System.Drawing.Point(52, 37)
        Me.lblRestoreStatus.Name = "lblRestoreStatus"
        Me.lblRestoreStatus.Size = New System.Drawing.Size(411, 35)
        Me.lblRestoreStatus.TabIndex = 5
        '
        'fdSelectDatabase
        '
        Me.fdSelectDatabase.Filter = "Zip or Access DB files|*.zip;*.accdb"
        Me.fdSelectDatabase.Title = "Select the backup file"
        '
        'GridEX1
        '
        Me.GridEX1.AllowColumnDrag = False
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.ExpandableGroups = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(16, 83)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(468, 251)
        Me.GridEX1.TabIndex = 6
        '
        'pnStatus
        '
        Me.pnStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnStatus.Controls.Add(Me.lblFileToBeRecoved)
        Me.pnStatus.Controls.Add(Me.Label3)
        Me.pnStatus.Controls.Add(Me.Label2)
        Me.pnStatus.Controls.Add(Me.lblRestoreStatus)
        Me.pnStatus.Location = New System.Drawing.Point(16, 397)
        Me.pnStatus.Name = "pnStatus"
        Me.pnStatus.Size = New System.Drawing.Size(468, 88)
        Me.pnStatus.TabIndex = 7
        Me.pnStatus.Visible = False
        '
        'lblFileToBeRecoved
        '
        Me.lblFileToBeRecoved.Location = New System.Drawing.Point(109, 12)
        Me.lblFileToBeRecoved.Name = "lblFileToBeRecoved"
        Me.lblFileToBeRecoved.Size = New System.Drawing.Size(350, 27)
        Me.lblFileToBeRecoved.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Status:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "File to be recoved:"
        '
        'butRestoreCCMSDetails
        '
        Me.butRestoreCCMSDetails.Enabled = False
        Me.butRestoreCCMSDetails.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butRestoreCCMSDetails.Location = New System.Drawing.Point(308, 355)
        Me.butRestoreCCMSDetails.Name = "butRestoreCCMSDetails"
        Me.butRestoreCCMSDetails.Size = New System.Drawing.Size(168, 36)
        Me.butRestoreCCMSDetails.TabIndex = 8
        Me.butRestoreCCMSDetails.Text = "Restore CCMS Details"
        Me.butRestoreCCMSDetails.UseVisualStyleBackColor = True
        '
        'frmRestoreDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 499)
        Me.Controls.Add(Me.butRestoreCCMSDetails)
        Me.Controls.Add(Me.pnStatus)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.btnRestoreDatabase)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblFileLocation)
        Me.Controls.Add(Me.btnOpenFile)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRestoreDatabase"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restore Database"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnStatus.ResumeLayout(False)
        Me.pnStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOpenFile As Button
    Friend WithEvents lblFileLocation As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents btnRestoreDatabase As Button
    Friend WithEvents lblRestoreStatus As Label
    Friend WithEvents fdSelectDatabase As OpenFileDialog
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents pnStatus As Panel
    Friend WithEvents lblFileToBeRecoved As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents butRestoreCCMSDetails As Button
End Class
