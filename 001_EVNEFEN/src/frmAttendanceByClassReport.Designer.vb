<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttendanceByClassReport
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
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtStartYW = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEndYW = New System.Windows.Forms.TextBox()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.chkIncludeABS = New System.Windows.Forms.CheckBox()
        Me.chkShowBySession = New System.Windows.Forms.CheckBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'butSelectAll
        '
        Me.butSelectAll.UseVisualStyleBackColor = True
        Me.butSelectAll.Location = New System.Drawing.Point(12, 8)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 0
        Me.butSelectAll.Text = "All"
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Location = New System.Drawing.Point(12, 37)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.Size = New System.Drawing.Size(220, 277)
        Me.lbClasses.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(250, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Start Week"
        '
        'txtStartYW
        '
        Me.txtStartYW.MaxLength = 4
        Me.txtStartYW.Location = New System.Drawing.Point(330, 12)
        Me.txtStartYW.Name = "txtStartYW"
        Me.txtStartYW.Size = New System.Drawing.Size(48, 20)
        Me.txtStartYW.TabIndex = 3
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(385, 15)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(90, 13)
        Me.lblStartDate.TabIndex = 4
        Me.lblStartDate.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "End Week"
        '
        'txtEndYW
        '
        Me.txtEndYW.MaxLength = 4
        Me.txtEndYW.Location = New System.Drawing.Point(330, 42)
        Me.txtEndYW.Name = "txtEndYW"
        Me.txtEndYW.Size = New System.Drawing.Size(48, 20)
        Me.txtEndYW.TabIndex = 6
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(385, 45)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(90, 13)
        Me.lblEndDate.TabIndex = 7
        Me.lblEndDate.Text = ""
        '
        'chkIncludeABS
        '
        Me.chkIncludeABS.AutoSize = True
        Me.chkIncludeABS.Location = New System.Drawing.Point(250, 80)
        Me.chkIncludeABS.Name = "chkIncludeABS"
        Me.chkIncludeABS.Size = New System.Drawing.Size(150, 17)
        Me.chkIncludeABS.TabIndex = 8
        Me.chkIncludeABS.Text = "Include Absences"
        '
        'chkShowBySession
        '
        Me.chkShowBySession.AutoSize = True
        Me.chkShowBySession.Location = New System.Drawing.Point(250, 103)
        Me.chkShowBySession.Name = "chkShowBySession"
        Me.chkShowBySession.Size = New System.Drawing.Size(150, 17)
        Me.chkShowBySession.TabIndex = 9
        Me.chkShowBySession.Text = "Show by Session"
        '
        'btnPrint
        '
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Location = New System.Drawing.Point(380, 290)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Print"
        '
        'frmAttendanceByClassReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 330)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.lbClasses)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStartYW)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEndYW)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.chkIncludeABS)
        Me.Controls.Add(Me.chkShowBySession)
        Me.Controls.Add(Me.btnPrint)
        Me.Name = "frmAttendanceByClassReport"
        Me.Text = "Attendance Report - By Class"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtStartYW As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEndYW As System.Windows.Forms.TextBox
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents chkIncludeABS As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowBySession As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
