<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttendancesTimes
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
        Dim grdAttendances_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAttendancesTimes))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.chkShowMissingTimeOnly = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblYearWeekPeriod = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.grdAttendances = New Janus.Windows.GridEX.GridEX()
        Me.pnRight = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnMarkSelectionAsAbsent = New System.Windows.Forms.Button()
        Me.btnDisableKioskLock = New System.Windows.Forms.Button()
        Me.btnEnableKioskLock = New System.Windows.Forms.Button()
        Me.pnTop.SuspendLayout()
        CType(Me.grdAttendances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnRight.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        'pnTop
        Me.pnTop.Controls.Add(Me.chkShowMissingTimeOnly)
        Me.pnTop.Controls.Add(Me.lblStatus)
        Me.pnTop.Controls.Add(Me.btnRefresh)
        Me.pnTop.Controls.Add(Me.lblYearWeekPeriod)
        Me.pnTop.Controls.Add(Me.txtYearWeek)
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(4, 4)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1160, 59)
        Me.pnTop.TabIndex = 0
        'chkShowMissingTimeOnly
        Me.chkShowMissingTimeOnly.AutoSize = True
        Me.chkShowMissingTimeOnly.Location = New System.Drawing.Point(268, 19)
        Me.chkShowMissingTimeOnly.Name = "chkShowMissingTimeOnly"
        Me.chkShowMissingTimeOnly.Size = New System.Drawing.Size(167, 19)
        Me.chkShowMissingTimeOnly.TabIndex = 6
        Me.chkShowMissingTimeOnly.Text = "Show NOT completed only"
        Me.chkShowMissingTimeOnly.UseVisualStyleBackColor = True
        'lblStatus
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(553, 10)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(590, 32)
        Me.lblStatus.TabIndex = 5
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'btnRefresh
        Me.btnRefresh.BackColor = System.Drawing.Color.AliceBlue
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(188, 19)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(74, 32)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        'lblYearWeekPeriod
        Me.lblYearWeekPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblYearWeekPeriod.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYearWeekPeriod.Location = New System.Drawing.Point(76, 19)
        Me.lblYearWeekPeriod.Name = "lblYearWeekPeriod"
        Me.lblYearWeekPeriod.Size = New System.Drawing.Size(90, 32)
        Me.lblYearWeekPeriod.TabIndex = 2
        Me.lblYearWeekPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'txtYearWeek
        Me.txtYearWeek.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYearWeek.Location = New System.Drawing.Point(8, 24)
        Me.txtYearWeek.Mask = "0000"
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(62, 27)
        Me.txtYearWeek.TabIndex = 1
        Me.txtYearWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Year Week:"
        'btnUpdate
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.BackColor = System.Drawing.Color.PaleGreen
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(16, 211)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(142, 50)
        Me.btnUpdate.TabIndex = 3
        Me.btnUpdate.Text = "Save Changes"
        Me.btnUpdate.UseVisualStyleBackColor = False
        'grdAttendances
        Me.grdAttendances.AutoEdit = True
        grdAttendances_DesignTimeLayout.LayoutString = resources.GetString("grdAttendances_DesignTimeLayout.LayoutString")
        Me.grdAttendances.DesignTimeLayout = grdAttendances_DesignTimeLayout
        Me.grdAttendances.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAttendances.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.grdAttendances.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.grdAttendances.GroupByBoxFormatStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.grdAttendances.GroupByBoxFormatStyle.BackColorGradient = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.grdAttendances.GroupRowFormatStyle.FontBold = Janus.Windows.GridEX.TriState.True
        Me.grdAttendances.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.True
        Me.grdAttendances.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdAttendances.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
        Me.grdAttendances.KeepRowSettings = True
        Me.grdAttendances.Location = New System.Drawing.Point(4, 63)
        Me.grdAttendances.Name = "grdAttendances"
        Me.grdAttendances.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.grdAttendances.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.grdAttendances.Size = New System.Drawing.Size(986, 559)
        Me.grdAttendances.TabIndex = 1
        Me.grdAttendances.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.grdAttendances.VisualStyleAreas.GroupByBoxStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        'pnRight
        Me.pnRight.Controls.Add(Me.Panel1)
        Me.pnRight.Controls.Add(Me.btnUpdate)
        Me.pnRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnRight.Location = New System.Drawing.Point(990, 63)
        Me.pnRight.Name = "pnRight"
        Me.pnRight.Size = New System.Drawing.Size(174, 559)
        Me.pnRight.TabIndex = 2
        'Panel1
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.btnMarkSelectionAsAbsent)
        Me.Panel1.Controls.Add(Me.btnDisableKioskLock)
        Me.Panel1.Controls.Add(Me.btnEnableKioskLock)
        Me.Panel1.Location = New System.Drawing.Point(10, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(156, 181)
        Me.Panel1.TabIndex = 7
        'Label2
        Me.Label2.BackColor = System.Drawing.Color.Wheat
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 28)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Apply for selection:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'btnMarkSelectionAsAbsent
        Me.btnMarkSelectionAsAbsent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMarkSelectionAsAbsent.BackColor = System.Drawing.Color.Thistle
        Me.btnMarkSelectionAsAbsent.Enabled = False
        Me.btnMarkSelectionAsAbsent.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMarkSelectionAsAbsent.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMarkSelectionAsAbsent.Location = New System.Drawing.Point(5, 47)
        Me.btnMarkSelectionAsAbsent.Name = "btnMarkSelectionAsAbsent"
        Me.btnMarkSelectionAsAbsent.Size = New System.Drawing.Size(142, 28)
        Me.btnMarkSelectionAsAbsent.TabIndex = 4
        Me.btnMarkSelectionAsAbsent.Text = "Mark as Absent"
        Me.btnMarkSelectionAsAbsent.UseVisualStyleBackColor = False
        'btnDisableKioskLock
        Me.btnDisableKioskLock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisableKioskLock.BackColor = System.Drawing.Color.MistyRose
        Me.btnDisableKioskLock.Enabled = False
        Me.btnDisableKioskLock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisableKioskLock.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisableKioskLock.Location = New System.Drawing.Point(5, 123)
        Me.btnDisableKioskLock.Name = "btnDisableKioskLock"
        Me.btnDisableKioskLock.Size = New System.Drawing.Size(142, 27)
        Me.btnDisableKioskLock.TabIndex = 6
        Me.btnDisableKioskLock.Text = "Disable Kiosk Lock"
        Me.btnDisableKioskLock.UseVisualStyleBackColor = False
        'btnEnableKioskLock
        Me.btnEnableKioskLock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnableKioskLock.BackColor = System.Drawing.Color.PowderBlue
        Me.btnEnableKioskLock.Enabled = False
        Me.btnEnableKioskLock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEnableKioskLock.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnableKioskLock.Location = New System.Drawing.Point(5, 90)
        Me.btnEnableKioskLock.Name = "btnEnableKioskLock"
        Me.btnEnableKioskLock.Size = New System.Drawing.Size(142, 27)
        Me.btnEnableKioskLock.TabIndex = 5
        Me.btnEnableKioskLock.Text = "Enable Kiosk Lock"
        Me.btnEnableKioskLock.UseVisualStyleBackColor = False
        'frmAttendancesTimes
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1168, 626)
        Me.Controls.Add(Me.grdAttendances)
        Me.Controls.Add(Me.pnRight)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAttendancesTimes"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Attendances Times"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdAttendances, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnRight.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents grdAttendances As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtYearWeek As MaskedTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblYearWeekPeriod As Label
    Friend WithEvents btnUpdate As Button
    Friend WithEvents btnRefresh As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents chkShowMissingTimeOnly As CheckBox
    Friend WithEvents pnRight As Panel
    Friend WithEvents btnMarkSelectionAsAbsent As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents btnDisableKioskLock As Button
    Friend WithEvents btnEnableKioskLock As Button
End Class
