<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOasisV2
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
        Me.lblClasses = New System.Windows.Forms.Label()
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtStartYW = New System.Windows.Forms.TextBox()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.tabControlExport = New System.Windows.Forms.TabControl()
        Me.tabPageAttendances = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDates = New System.Windows.Forms.CheckedListBox()
        Me.butNewExport = New System.Windows.Forms.Button()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pgbExportProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblProcessing = New System.Windows.Forms.Label()
        Me.lblProcessingStatus = New System.Windows.Forms.Label()
        Me.lkExportJson = New System.Windows.Forms.LinkLabel()
        Me.tabControlExport.SuspendLayout()
        Me.tabPageAttendances.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblClasses
        '
        Me.lblClasses.AutoSize = True
        Me.lblClasses.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClasses.Location = New System.Drawing.Point(8, 48)
        Me.lblClasses.Name = "lblClasses"
        Me.lblClasses.Size = New System.Drawing.Size(77, 13)
        Me.lblClasses.TabIndex = 0
        Me.lblClasses.Text = "Select Classes"
        '
        'lbClasses
        '
        Me.lbClasses.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(10, 69)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbClasses.Size = New System.Drawing.Size(346, 199)
        Me.lbClasses.TabIndex = 1
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(163, 19)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(50, 13)
        Me.lblStartDate.TabIndex = 4
        Me.lblStartDate.Text = "YW Date"
        '
        'txtStartYW
        '
        Me.txtStartYW.Location = New System.Drawing.Point(101, 14)
        Me.txtStartYW.Name = "txtStartYW"
        Me.txtStartYW.Size = New System.Drawing.Size(50, 22)
        Me.txtStartYW.TabIndex = 3
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYearWeek.Location = New System.Drawing.Point(8, 17)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(89, 13)
        Me.lblYearWeek.TabIndex = 2
        Me.lblYearWeek.Text = "Enter Year Week"
        '
        'tabControlExport
        '
        Me.tabControlExport.Controls.Add(Me.tabPageAttendances)
        Me.tabControlExport.Location = New System.Drawing.Point(12, 50)
        Me.tabControlExport.Name = "tabControlExport"
        Me.tabControlExport.SelectedIndex = 0
        Me.tabControlExport.Size = New System.Drawing.Size(611, 329)
        Me.tabControlExport.TabIndex = 0
        '
        'tabPageAttendances
        '
        Me.tabPageAttendances.Controls.Add(Me.lkExportJson)
        Me.tabPageAttendances.Controls.Add(Me.Label1)
        Me.tabPageAttendances.Controls.Add(Me.chkDates)
        Me.tabPageAttendances.Controls.Add(Me.butNewExport)
        Me.tabPageAttendances.Controls.Add(Me.butSelectAll)
        Me.tabPageAttendances.Controls.Add(Me.lblYearWeek)
        Me.tabPageAttendances.Controls.Add(Me.txtStartYW)
        Me.tabPageAttendances.Controls.Add(Me.lblStartDate)
        Me.tabPageAttendances.Controls.Add(Me.lbClasses)
        Me.tabPageAttendances.Controls.Add(Me.lblClasses)
        Me.tabPageAttendances.Location = New System.Drawing.Point(4, 22)
        Me.tabPageAttendances.Name = "tabPageAttendances"
        Me.tabPageAttendances.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageAttendances.Size = New System.Drawing.Size(603, 303)
        Me.tabPageAttendances.TabIndex = 0
        Me.tabPageAttendances.Text = "Upload Weekly Bookings"
        Me.tabPageAttendances.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(362, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Select the dates"
        '
        'chkDates
        '
        Me.chkDates.CheckOnClick = True
        Me.chkDates.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDates.FormattingEnabled = True
        Me.chkDates.Location = New System.Drawing.Point(363, 69)
        Me.chkDates.Name = "chkDates"
        Me.chkDates.Size = New System.Drawing.Size(234, 123)
        Me.chkDates.TabIndex = 10
        '
        'butNewExport
        '
        Me.butNewExport.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butNewExport.Location = New System.Drawing.Point(363, 218)
        Me.butNewExport.Name = "butNewExport"
        Me.butNewExport.Size = New System.Drawing.Size(234, 50)
        Me.butNewExport.TabIndex = 9
        Me.butNewExport.Text = "Upload Attendances"
        Me.butNewExport.UseVisualStyleBackColor = True
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(281, 42)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 8
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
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
        Me.pgbExportProgressBar.Location = New System.Drawing.Point(125, 385)
        Me.pgbExportProgressBar.Name = "pgbExportProgressBar"
        Me.pgbExportProgressBar.Size = New System.Drawing.Size(493, 15)
        Me.pgbExportProgressBar.TabIndex = 3
        '
        'lblProcessing
        '
        Me.lblProcessing.AutoSize = True
        Me.lblProcessing.Location = New System.Drawing.Point(30, 386)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(62, 13)
        Me.lblProcessing.TabIndex = 4
        Me.lblProcessing.Text = "Processing"
        '
        'lblProcessingStatus
        '
        Me.lblProcessingStatus.Location = New System.Drawing.Point(125, 404)
        Me.lblProcessingStatus.Name = "lblProcessingStatus"
        Me.lblProcessingStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblProcessingStatus.Size = New System.Drawing.Size(493, 26)
        Me.lblProcessingStatus.TabIndex = 9
        '
        'lkExportJson
        '
        Me.lkExportJson.AutoSize = True
        Me.lkExportJson.Location = New System.Drawing.Point(513, 278)
        Me.lkExportJson.Name = "lkExportJson"
        Me.lkExportJson.Size = New System.Drawing.Size(84, 13)
        Me.lkExportJson.TabIndex = 12
        Me.lkExportJson.TabStop = True
        Me.lkExportJson.Text = "Export to JSON"
        Me.lkExportJson.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'frmOasisV2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 460)
        Me.Controls.Add(Me.lblProcessingStatus)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.pgbExportProgressBar)
        Me.Controls.Add(Me.tabControlExport)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOasisV2"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Oasis"
        Me.tabControlExport.ResumeLayout(False)
        Me.tabPageAttendances.ResumeLayout(False)
        Me.tabPageAttendances.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClasses As Label
    Friend WithEvents lbClasses As ListBox
    Friend WithEvents lblStartDate As Label
    Friend WithEvents txtStartYW As TextBox
    Friend WithEvents lblYearWeek As Label
    Friend WithEvents tabControlExport As TabControl
    Friend WithEvents tabPageAttendances As TabPage
    Friend WithEvents pgbExportProgressBar As ProgressBar
    Friend WithEvents lblProcessing As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents butSelectAll As Button
    Friend WithEvents butNewExport As Button
    Friend WithEvents lblProcessingStatus As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents chkDates As CheckedListBox
    Friend WithEvents lkExportJson As LinkLabel
End Class
