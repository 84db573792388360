<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCWBDeterminations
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
        Dim grdDeterminations_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCWBDeterminations))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.chkFilterByDateRange = New System.Windows.Forms.CheckBox()
        Me.btnListDeterminations = New System.Windows.Forms.Button()
        Me.btnLocateChild = New System.Windows.Forms.Button()
        Me.lblChildDetails = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.pnBottom = New System.Windows.Forms.Panel()
        Me.btnApplyForDetermination = New System.Windows.Forms.Button()
        Me.grdDeterminations = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        CType(Me.grdDeterminations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.btnApplyForDetermination)
        Me.pnTop.Controls.Add(Me.btnClear)
        Me.pnTop.Controls.Add(Me.chkFilterByDateRange)
        Me.pnTop.Controls.Add(Me.btnListDeterminations)
        Me.pnTop.Controls.Add(Me.btnLocateChild)
        Me.pnTop.Controls.Add(Me.lblChildDetails)
        Me.pnTop.Controls.Add(Me.dtpDateTo)
        Me.pnTop.Controls.Add(Me.dtpDateFrom)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1202, 100)
        Me.pnTop.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClear.Location = New System.Drawing.Point(453, 57)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 21
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        Me.btnClear.Visible = False
        '
        'chkFilterByDateRange
        '
        Me.chkFilterByDateRange.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkFilterByDateRange.AutoSize = True
        Me.chkFilterByDateRange.Checked = True
        Me.chkFilterByDateRange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilterByDateRange.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterByDateRange.Location = New System.Drawing.Point(84, 10)
        Me.chkFilterByDateRange.Name = "chkFilterByDateRange"
        Me.chkFilterByDateRange.Size = New System.Drawing.Size(179, 19)
        Me.chkFilterByDateRange.TabIndex = 19
        Me.chkFilterByDateRange.Text = "Filter by Determination Date:"
        Me.chkFilterByDateRange.UseVisualStyleBackColor = True
        '
        'btnListDeterminations
        '
        Me.btnListDeterminations.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnListDeterminations.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnListDeterminations.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnListDeterminations.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListDeterminations.ForeColor = System.Drawing.Color.LightCyan
        Me.btnListDeterminations.Location = New System.Drawing.Point(274, 57)
        Me.btnListDeterminations.Name = "btnListDeterminations"
        Me.btnListDeterminations.Size = New System.Drawing.Size(141, 23)
        Me.btnListDeterminations.TabIndex = 18
        Me.btnListDeterminations.Text = "List Determinations"
        Me.btnListDeterminations.UseVisualStyleBackColor = False
        '
        'btnLocateChild
        '
        Me.btnLocateChild.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnLocateChild.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLocateChild.Location = New System.Drawing.Point(306, 17)
        Me.btnLocateChild.Name = "btnLocateChild"
        Me.btnLocateChild.Size = New System.Drawing.Size(109, 33)
        Me.btnLocateChild.TabIndex = 17
        Me.btnLocateChild.Text = "Locate Child"
        Me.btnLocateChild.UseVisualStyleBackColor = True
        '
        'lblChildDetails
        '
        Me.lblChildDetails.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblChildDetails.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildDetails.Location = New System.Drawing.Point(598, 57)
        Me.lblChildDetails.Name = "lblChildDetails"
        Me.lblChildDetails.Size = New System.Drawing.Size(359, 33)
        Me.lblChildDetails.TabIndex = 16
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(167, 32)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(99, 23)
        Me.dtpDateTo.TabIndex = 13
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(62, 32)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(99, 23)
        Me.dtpDateFrom.TabIndex = 12
        '
        'pnBottom
        '
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBottom.Location = New System.Drawing.Point(0, 439)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.Size = New System.Drawing.Size(1202, 41)
        Me.pnBottom.TabIndex = 1
        '
        'btnApplyForDetermination
        '
        Me.btnApplyForDetermination.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnApplyForDetermination.BackColor = System.Drawing.Color.PaleGreen
        Me.btnApplyForDetermination.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApplyForDetermination.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyForDetermination.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnApplyForDetermination.Location = New System.Drawing.Point(838, 17)
        Me.btnApplyForDetermination.Name = "btnApplyForDetermination"
        Me.btnApplyForDetermination.Size = New System.Drawing.Size(250, 53)
        Me.btnApplyForDetermination.TabIndex = 19
        Me.btnApplyForDetermination.Text = "Apply for Determination"
        Me.btnApplyForDetermination.UseVisualStyleBackColor = False
        '
        'grdDeterminations
        '
        grdDeterminations_DesignTimeLayout.LayoutString = resources.GetString("grdDeterminations_DesignTimeLayout.LayoutString")
        Me.grdDeterminations.DesignTimeLayout = grdDeterminations_DesignTimeLayout
        Me.grdDeterminations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeterminations.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.grdDeterminations.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.grdDeterminations.GroupByBoxVisible = False
        Me.grdDeterminations.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdDeterminations.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdDeterminations.Location = New System.Drawing.Point(0, 100)
        Me.grdDeterminations.Name = "grdDeterminations"
        Me.grdDeterminations.Size = New System.Drawing.Size(1202, 339)
        Me.grdDeterminations.TabIndex = 2
        Me.grdDeterminations.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'frmCWBDeterminations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1202, 480)
        Me.Controls.Add(Me.grdDeterminations)
        Me.Controls.Add(Me.pnBottom)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCWBDeterminations"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Child Wellbeing Determinations"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdDeterminations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnTop As Panel
    Friend WithEvents pnBottom As Panel
    Friend WithEvents grdDeterminations As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnClear As Button
    Friend WithEvents chkFilterByDateRange As CheckBox
    Friend WithEvents btnListDeterminations As Button
    Friend WithEvents btnLocateChild As Button
    Friend WithEvents lblChildDetails As Label
    Friend WithEvents dtpDateTo As DateTimePicker
    Friend WithEvents dtpDateFrom As DateTimePicker
    Friend WithEvents btnApplyForDetermination As Button
End Class
