<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBookingRequests
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim grdBookingRequests_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBookingRequests))
        Me.grdBookingRequests = New Janus.Windows.GridEX.GridEX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pgbExportProgressBar = New System.Windows.Forms.ProgressBar()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        CType(Me.grdBookingRequests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdBookingRequests
        '
        Me.grdBookingRequests.ColumnAutoResize = True
        grdBookingRequests_DesignTimeLayout.LayoutString = resources.GetString("grdBookingRequests_DesignTimeLayout.LayoutString")
        Me.grdBookingRequests.DesignTimeLayout = grdBookingRequests_DesignTimeLayout
        Me.grdBookingRequests.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBookingRequests.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.grdBookingRequests.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.grdBookingRequests.GroupByBoxVisible = False
        Me.grdBookingRequests.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdBookingRequests.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdBookingRequests.Location = New System.Drawing.Point(0, 54)
        Me.grdBookingRequests.Name = "grdBookingRequests"
        Me.grdBookingRequests.RowHeaderContent = Janus.Windows.GridEX.RowHeaderContent.RowPosition
        Me.grdBookingRequests.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdBookingRequests.Size = New System.Drawing.Size(1330, 567)
        Me.grdBookingRequests.TabIndex = 1
        Me.grdBookingRequests.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        Me.grdBookingRequests.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pgbExportProgressBar)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1330, 54)
        Me.Panel1.TabIndex = 7
        '
        'pgbExportProgressBar
        '
        Me.pgbExportProgressBar.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pgbExportProgressBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pgbExportProgressBar.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pgbExportProgressBar.Location = New System.Drawing.Point(0, 0)
        Me.pgbExportProgressBar.MarqueeAnimationSpeed = 10
        Me.pgbExportProgressBar.Name = "pgbExportProgressBar"
        Me.pgbExportProgressBar.Size = New System.Drawing.Size(1330, 5)
        Me.pgbExportProgressBar.Step = 1
        Me.pgbExportProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pgbExportProgressBar.TabIndex = 27
        Me.pgbExportProgressBar.Value = 100
        Me.pgbExportProgressBar.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Enabled = False
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(964, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(354, 35)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save Changes and Notify"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(860, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 35)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(12, 11)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(185, 35)
        Me.btnRefresh.TabIndex = 8
        Me.btnRefresh.Text = "Download Requests"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'frmBookingRequests
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1330, 621)
        Me.Controls.Add(Me.grdBookingRequests)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBookingRequests"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Booking Requests"
        CType(Me.grdBookingRequests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdBookingRequests As Janus.Windows.GridEX.GridEX
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnClose As Button
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents pgbExportProgressBar As ProgressBar
End Class
