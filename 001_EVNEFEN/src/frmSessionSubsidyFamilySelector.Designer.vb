<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSessionSubsidyFamilySelector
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
        Dim GridEXLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSessionSubsidyFamilySelector))
        Me.pnMain = New System.Windows.Forms.SplitContainer()
        Me.gdFamily = New Janus.Windows.GridEX.GridEX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.mnChildren = New System.Windows.Forms.MenuStrip()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lkUncheckAllChildren = New System.Windows.Forms.LinkLabel()
        Me.lkCheckAllChildren = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.lblPeriodDate = New System.Windows.Forms.Label()
        Me.txtYearWeekEnd = New System.Windows.Forms.MaskedTextBox()
        Me.txtYearWeekStart = New System.Windows.Forms.MaskedTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboxFinancialYear = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.pnMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnMain.Panel1.SuspendLayout()
        Me.pnMain.Panel2.SuspendLayout()
        Me.pnMain.SuspendLayout()
        CType(Me.gdFamily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnMain
        '
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(0, 0)
        Me.pnMain.Name = "pnMain"
        '
        'pnMain.Panel1
        '
        Me.pnMain.Panel1.Controls.Add(Me.gdFamily)
        Me.pnMain.Panel1.Controls.Add(Me.Label1)
        Me.pnMain.Panel1.Padding = New System.Windows.Forms.Padding(5)
        '
        'pnMain.Panel2
        '
        Me.pnMain.Panel2.Controls.Add(Me.SplitContainer2)
        Me.pnMain.Size = New System.Drawing.Size(854, 586)
        Me.pnMain.SplitterDistance = 310
        Me.pnMain.TabIndex = 0
        '
        'gdFamily
        '
        GridEXLayout.LayoutString = resources.GetString("gdFamily_DesignTimeLayout.LayoutString")
        Me.gdFamily.DesignTimeLayout = GridEXLayout
        Me.gdFamily.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdFamily.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.gdFamily.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gdFamily.GroupByBoxVisible = False
        Me.gdFamily.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.True
        Me.gdFamily.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.gdFamily.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
        Me.gdFamily.Location = New System.Drawing.Point(5, 33)
        Me.gdFamily.Name = "gdFamily"
        Me.gdFamily.Size = New System.Drawing.Size(300, 548)
        Me.gdFamily.TabIndex = 1
        Me.gdFamily.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Wheat
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the family"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.mnChildren)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(5)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.btnGenerate)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblPeriodDate)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtYearWeekEnd)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtYearWeekStart)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.cboxFinancialYear)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer2.Size = New System.Drawing.Size(540, 586)
        Me.SplitContainer2.SplitterDistance = 278
        Me.SplitContainer2.TabIndex = 0
        '
        'mnChildren
        '
        Me.mnChildren.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnChildren.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!)
        Me.mnChildren.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.mnChildren.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.mnChildren.Location = New System.Drawing.Point(5, 64)
        Me.mnChildren.Name = "mnChildren"
        Me.mnChildren.ShowItemToolTips = True
        Me.mnChildren.Size = New System.Drawing.Size(268, 517)
        Me.mnChildren.TabIndex = 2
        Me.mnChildren.Text = "MenuStrip1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lkUncheckAllChildren)
        Me.Panel1.Controls.Add(Me.lkCheckAllChildren)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(5, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(268, 31)
        Me.Panel1.TabIndex = 3
        '
        'lkUncheckAllChildren
        '
        Me.lkUncheckAllChildren.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lkUncheckAllChildren.AutoSize = True
        Me.lkUncheckAllChildren.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lkUncheckAllChildren.Location = New System.Drawing.Point(130, 8)
        Me.lkUncheckAllChildren.Name = "lkUncheckAllChildren"
        Me.lkUncheckAllChildren.Size = New System.Drawing.Size(74, 17)
        Me.lkUncheckAllChildren.TabIndex = 1
        Me.lkUncheckAllChildren.TabStop = True
        Me.lkUncheckAllChildren.Text = "Uncheck All"
        Me.lkUncheckAllChildren.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lkCheckAllChildren
        '
        Me.lkCheckAllChildren.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lkCheckAllChildren.AutoSize = True
        Me.lkCheckAllChildren.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lkCheckAllChildren.Location = New System.Drawing.Point(70, 8)
        Me.lkCheckAllChildren.Name = "lkCheckAllChildren"
        Me.lkCheckAllChildren.Size = New System.Drawing.Size(60, 17)
        Me.lkCheckAllChildren.TabIndex = 0
        Me.lkCheckAllChildren.TabStop = True
        Me.lkCheckAllChildren.Text = "Check All"
        Me.lkCheckAllChildren.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Wheat
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(268, 28)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select at least one child"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGenerate
        '
        Me.btnGenerate.Enabled = False
        Me.btnGenerate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerate.Image = My.Resources.Resources.icons8_print_48
        Me.btnGenerate.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnGenerate.Location = New System.Drawing.Point(95, 165)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(75, 71)
        Me.btnGenerate.TabIndex = 9
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'lblPeriodDate
        '
        Me.lblPeriodDate.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodDate.Location = New System.Drawing.Point(9, 114)
        Me.lblPeriodDate.Name = "lblPeriodDate"
        Me.lblPeriodDate.Size = New System.Drawing.Size(231, 33)
        Me.lblPeriodDate.TabIndex = 8
        Me.lblPeriodDate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtYearWeekEnd
        '
        Me.txtYearWeekEnd.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYearWeekEnd.Location = New System.Drawing.Point(187, 79)
        Me.txtYearWeekEnd.Mask = "0000"
        Me.txtYearWeekEnd.Name = "txtYearWeekEnd"
        Me.txtYearWeekEnd.Size = New System.Drawing.Size(53, 25)
        Me.txtYearWeekEnd.TabIndex = 7
        Me.txtYearWeekEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtYearWeekStart
        '
        Me.txtYearWeekStart.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYearWeekStart.Location = New System.Drawing.Point(119, 79)
        Me.txtYearWeekStart.Mask = "0000"
        Me.txtYearWeekStart.Name = "txtYearWeekStart"
        Me.txtYearWeekStart.Size = New System.Drawing.Size(53, 25)
        Me.txtYearWeekStart.TabIndex = 6
        Me.txtYearWeekStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Period:"
        '
        'cboxFinancialYear
        '
        Me.cboxFinancialYear.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboxFinancialYear.FormattingEnabled = True
        Me.cboxFinancialYear.Location = New System.Drawing.Point(119, 42)
        Me.cboxFinancialYear.Name = "cboxFinancialYear"
        Me.cboxFinancialYear.Size = New System.Drawing.Size(121, 25)
        Me.cboxFinancialYear.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Financial Year:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Wheat
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(248, 28)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Statement Period"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSessionSubsidyFamilySelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 586)
        Me.Controls.Add(Me.pnMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.mnChildren
        Me.MinimumSize = New System.Drawing.Size(870, 625)
        Me.Name = "frmSessionSubsidyFamilySelector"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Session Subsidy Entitlement"
        Me.pnMain.Panel1.ResumeLayout(False)
        Me.pnMain.Panel2.ResumeLayout(False)
        CType(Me.pnMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnMain.ResumeLayout(False)
        CType(Me.gdFamily, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnMain As SplitContainer
    Friend WithEvents Label1 As Label
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents gdFamily As Janus.Windows.GridEX.GridEX
    Friend WithEvents mnChildren As MenuStrip
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lkUncheckAllChildren As LinkLabel
    Friend WithEvents lkCheckAllChildren As LinkLabel
    Friend WithEvents cboxFinancialYear As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtYearWeekEnd As MaskedTextBox
    Friend WithEvents txtYearWeekStart As MaskedTextBox
    Friend WithEvents lblPeriodDate As Label
    Friend WithEvents btnGenerate As Button
End Class
