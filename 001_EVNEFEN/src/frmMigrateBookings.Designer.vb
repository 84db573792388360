<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMigrateBookings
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
        Dim GridEXMigrateDisplay_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMigrateBookings))
        Me.GridEXMigrateDisplay = New Janus.Windows.GridEX.GridEX()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.lblUserMessage = New System.Windows.Forms.Label()
        Me.butUpdate = New System.Windows.Forms.Button()
        CType(Me.GridEXMigrateDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridEXMigrateDisplay
        '
        GridEXMigrateDisplay_DesignTimeLayout.LayoutString = resources.GetString("GridEXMigrateDisplay_DesignTimeLayout.LayoutString")
        Me.GridEXMigrateDisplay.DesignTimeLayout = GridEXMigrateDisplay_DesignTimeLayout
        Me.GridEXMigrateDisplay.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.GridEXMigrateDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEXMigrateDisplay.GroupByBoxVisible = False
        Me.GridEXMigrateDisplay.Location = New System.Drawing.Point(12, 35)
        Me.GridEXMigrateDisplay.Name = "GridEXMigrateDisplay"
        Me.GridEXMigrateDisplay.Size = New System.Drawing.Size(723, 362)
        Me.GridEXMigrateDisplay.TabIndex = 0
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(576, 13)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 1
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(12, 4)
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(94, 32)
        Me.butRefresh.TabIndex = 2
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.UseVisualStyleBackColor = True
        '
        'lblUserMessage
        '
        Me.lblUserMessage.AutoSize = True
        Me.lblUserMessage.Location = New System.Drawing.Point(126, 13)
        Me.lblUserMessage.Name = "lblUserMessage"
        Me.lblUserMessage.Size = New System.Drawing.Size(0, 13)
        Me.lblUserMessage.TabIndex = 3
        '
        'butUpdate
        '
        Me.butUpdate.Location = New System.Drawing.Point(576, 405)
        Me.butUpdate.Name = "butUpdate"
        Me.butUpdate.Size = New System.Drawing.Size(94, 32)
        Me.butUpdate.TabIndex = 4
        Me.butUpdate.Text = "Update"
        Me.butUpdate.UseVisualStyleBackColor = True
        '
        'frmMigrateBookings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(783, 449)
        Me.Controls.Add(Me.butUpdate)
        Me.Controls.Add(Me.lblUserMessage)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.GridEXMigrateDisplay)
        Me.Name = "frmMigrateBookings"
        Me.Text = "Migrate Bookings"
        CType(Me.GridEXMigrateDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GridEXMigrateDisplay As Janus.Windows.GridEX.GridEX
    Friend WithEvents butSelectAll As Button
    Friend WithEvents butRefresh As Button
    Friend WithEvents lblUserMessage As Label
    Friend WithEvents butUpdate As Button
End Class
