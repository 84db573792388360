<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOasis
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
        Me.lblClasses = New System.Windows.Forms.Label
        Me.lbClasses = New System.Windows.Forms.ListBox
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.txtStartYW = New System.Windows.Forms.TextBox
        Me.lblYearWeek = New System.Windows.Forms.Label
        Me.butExportAttendances = New System.Windows.Forms.Button
        Me.txtExcelFilePath = New System.Windows.Forms.TextBox
        Me.txtFileNameForAttendances = New System.Windows.Forms.TextBox
        Me.butChangeFileLocation = New System.Windows.Forms.Button
        Me.lblFileName1 = New System.Windows.Forms.Label
        Me.butExportChildrensDetails = New System.Windows.Forms.Button
        Me.lblFileName2 = New System.Windows.Forms.Label
        Me.txtFileNameForChildDetails = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tabControlExport = New System.Windows.Forms.TabControl
        Me.tabPageAttendances = New System.Windows.Forms.TabPage
        Me.butSelectAll = New System.Windows.Forms.Button
        Me.tabPageChildren = New System.Windows.Forms.TabPage
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pgbExportProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblProcessing = New System.Windows.Forms.Label
        Me.tabControlExport.SuspendLayout()
        Me.tabPageAttendances.SuspendLayout()
        Me.tabPageChildren.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblClasses
        '
        Me.lblClasses.AutoSize = True
        Me.lblClasses.Location = New System.Drawing.Point(14, 19)
        Me.lblClasses.Name = "lblClasses"
        Me.lblClasses.Size = New System.Drawing.Size(76, 13)
        Me.lblClasses.TabIndex = 0
        Me.lblClasses.Text = "Select Classes"
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(10, 37)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbClasses.Size = New System.Drawing.Size(346, 199)
        Me.lbClasses.TabIndex = 1
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(521, 42)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(51, 13)
        Me.lblStartDate.TabIndex = 4
        Me.lblStartDate.Text = "YW Date"
        '
        'txtStartYW
        '
        Me.txtStartYW.Location = New System.Drawing.Point(459, 37)
        Me.txtStartYW.Name = "txtStartYW"
        Me.txtStartYW.Size = New System.Drawing.Size(50, 20)
        Me.txtStartYW.TabIndex = 3
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(366, 40)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(89, 13)
        Me.lblYearWeek.TabIndex = 2
        Me.lblYearWeek.Text = "Enter Year Week"
        '
        'butExportAttendances
        '
        Me.butExportAttendances.Location = New System.Drawing.Point(10, 238)
        Me.butExportAttendances.Name = "butExportAttendances"
        Me.butExportAttendances.Size = New System.Drawing.Size(100, 50)
        Me.butExportAttendances.TabIndex = 5
        Me.butExportAttendances.Text = "Export Attendances"
        Me.butExportAttendances.UseVisualStyleBackColor = True
        '
        'txtExcelFilePath
        '
        Me.txtExcelFilePath.BackColor = System.Drawing.SystemColors.Info
        Me.txtExcelFilePath.Enabled = False
        Me.txtExcelFilePath.Location = New System.Drawing.Point(203, 406)
        Me.txtExcelFilePath.Name = "txtExcelFilePath"
        Me.txtExcelFilePath.Size = New System.Drawing.Size(416, 20)
        Me.txtExcelFilePath.TabIndex = 2
        '
        'txtFileNameForAttendances
        '
        Me.txtFileNameForAttendances.BackColor = System.Drawing.SystemColors.Info
        Me.txtFileNameForAttendances.Enabled = False
        Me.txtFileNameForAttendances.Location = New System.Drawing.Point(180, 263)
        Me.txtFileNameForAttendances.Name = "txtFileNameForAttendances"
        Me.txtFileNameForAttendances.Size = New System.Drawing.Size(176, 20)
        Me.txtFileNameForAttendances.TabIndex = 7
        Me.txtFileNameForAttendances.Text = "KM_Oasis_Attendances.xlsx"
        '
        'butChangeFileLocation
        '
        Me.butChangeFileLocation.Location = New System.Drawing.Point(26, 406)
        Me.butChangeFileLocation.Name = "butChangeFileLocation"
        Me.butChangeFileLocation.Size = New System.Drawing.Size(100, 23)
        Me.butChangeFileLocation.TabIndex = 0
        Me.butChangeFileLocation.Text = "Change Location"
        Me.butChangeFileLocation.UseVisualStyleBackColor = True
        '
        'lblFileName1
        '
        Me.lblFileName1.Location = New System.Drawing.Point(125, 266)
        Me.lblFileName1.Name = "lblFileName1"
        Me.lblFileName1.Size = New System.Drawing.Size(54, 20)
        Me.lblFileName1.TabIndex = 6
        Me.lblFileName1.Text = "File Name"
        '
        'butExportChildrensDetails
        '
        Me.butExportChildrensDetails.Location = New System.Drawing.Point(10, 232)
        Me.butExportChildrensDetails.Name = "butExportChildrensDetails"
        Me.butExportChildrensDetails.Size = New System.Drawing.Size(100, 50)
        Me.butExportChildrensDetails.TabIndex = 0
        Me.butExportChildrensDetails.Text = "Export       Childrens Details"
        Me.butExportChildrensDetails.UseVisualStyleBackColor = True
        '
        'lblFileName2
        '
        Me.lblFileName2.Location = New System.Drawing.Point(120, 248)
        Me.lblFileName2.Name = "lblFileName2"
        Me.lblFileName2.Size = New System.Drawing.Size(54, 20)
        Me.lblFileName2.TabIndex = 1
        Me.lblFileName2.Text = "File Name"
        Me.lblFileName2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFileNameForChildDetails
        '
        Me.txtFileNameForChildDetails.BackColor = System.Drawing.SystemColors.Info
        Me.txtFileNameForChildDetails.Enabled = False
        Me.txtFileNameForChildDetails.Location = New System.Drawing.Point(180, 249)
        Me.txtFileNameForChildDetails.Name = "txtFileNameForChildDetails"
        Me.txtFileNameForChildDetails.Size = New System.Drawing.Size(160, 20)
        Me.txtFileNameForChildDetails.TabIndex = 2
        Me.txtFileNameForChildDetails.Text = "KM_Oasis_ChildDetails.xlsx"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(132, 411)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "File Location"
        '
        'tabControlExport
        '
        Me.tabControlExport.Controls.Add(Me.tabPageAttendances)
        Me.tabControlExport.Controls.Add(Me.tabPageChildren)
        Me.tabControlExport.Location = New System.Drawing.Point(12, 50)
        Me.tabControlExport.Name = "tabControlExport"
        Me.tabControlExport.SelectedIndex = 0
        Me.tabControlExport.Size = New System.Drawing.Size(611, 320)
        Me.tabControlExport.TabIndex = 0
        '
        'tabPageAttendances
        '
        Me.tabPageAttendances.Controls.Add(Me.butSelectAll)
        Me.tabPageAttendances.Controls.Add(Me.butExportAttendances)
        Me.tabPageAttendances.Controls.Add(Me.lblYearWeek)
        Me.tabPageAttendances.Controls.Add(Me.lblFileName1)
        Me.tabPageAttendances.Controls.Add(Me.txtStartYW)
        Me.tabPageAttendances.Controls.Add(Me.lblStartDate)
        Me.tabPageAttendances.Controls.Add(Me.txtFileNameForAttendances)
        Me.tabPageAttendances.Controls.Add(Me.lbClasses)
        Me.tabPageAttendances.Controls.Add(Me.lblClasses)
        Me.tabPageAttendances.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAttendances.Name = "tabPageAttendances"
        Me.tabPageAttendances.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageAttendances.Size = New System.Drawing.Size(603, 294)
        Me.tabPageAttendances.TabIndex = 0
        Me.tabPageAttendances.Text = "Upload Weekly Bookings"
        Me.tabPageAttendances.UseVisualStyleBackColor = True
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(281, 14)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 8
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'tabPageChildren
        '
        Me.tabPageChildren.Controls.Add(Me.butExportChildrensDetails)
        Me.tabPageChildren.Controls.Add(Me.txtFileNameForChildDetails)
        Me.tabPageChildren.Controls.Add(Me.lblFileName2)
        Me.tabPageChildren.Location = New System.Drawing.Point(4, 22)
        Me.tabPageChildren.Name = "tabPageChildren"
        Me.tabPageChildren.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageChildren.Size = New System.Drawing.Size(603, 294)
        Me.tabPageChildren.TabIndex = 1
        Me.tabPageChildren.Text = "Export Children Details"
        Me.tabPageChildren.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.OasisLogo
        Me.PictureBox1.Location = New System.Drawing.Point(370, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(248, 60)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'pgbExportProgressBar
        '
        Me.pgbExportProgressBar.Location = New System.Drawing.Point(125, 376)
        Me.pgbExportProgressBar.Name = "pgbExportProgressBar"
        Me.pgbExportProgressBar.Size = New System.Drawing.Size(493, 15)
        Me.pgbExportProgressBar.TabIndex = 3
        '
        'lblProcessing
        '
        Me.lblProcessing.AutoSize = True
        Me.lblProcessing.Location = New System.Drawing.Point(30, 377)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(59, 13)
        Me.lblProcessing.TabIndex = 4
        Me.lblProcessing.Text = "Processing"
        '
        'frmOasis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 446)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.pgbExportProgressBar)
        Me.Controls.Add(Me.tabControlExport)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.butChangeFileLocation)
        Me.Controls.Add(Me.txtExcelFilePath)
        Me.Name = "frmOasis"
        Me.Text = "Oasis"
        Me.tabControlExport.ResumeLayout(False)
        Me.tabPageAttendances.ResumeLayout(False)
        Me.tabPageAttendances.PerformLayout()
        Me.tabPageChildren.ResumeLayout(False)
        Me.tabPageChildren.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClasses As System.Windows.Forms.Label
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents txtStartYW As System.Windows.Forms.TextBox
    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents butExportAttendances As System.Windows.Forms.Button
    Friend WithEvents txtExcelFilePath As System.Windows.Forms.TextBox
    Friend WithEvents txtFileNameForAttendances As System.Windows.Forms.TextBox
    Friend WithEvents butChangeFileLocation As System.Windows.Forms.Button
    Friend WithEvents lblFileName1 As System.Windows.Forms.Label
    Friend WithEvents butExportChildrensDetails As System.Windows.Forms.Button
    Friend WithEvents lblFileName2 As System.Windows.Forms.Label
    Friend WithEvents txtFileNameForChildDetails As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tabControlExport As System.Windows.Forms.TabControl
    Friend WithEvents tabPageAttendances As System.Windows.Forms.TabPage
    Friend WithEvents tabPageChildren As System.Windows.Forms.TabPage
    Friend WithEvents pgbExportProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
End Class
