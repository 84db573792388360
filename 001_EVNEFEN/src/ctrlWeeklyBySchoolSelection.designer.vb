<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlWeeklyBySchoolSelection
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.lblWeekNo1 = New System.Windows.Forms.Label()
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.chkPageBreak = New System.Windows.Forms.CheckBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.chkPrintA3 = New System.Windows.Forms.CheckBox()
        Me.lblPrintA3 = New System.Windows.Forms.Label()
        Me.lblIncludeBlankPage = New System.Windows.Forms.Label()
        Me.chkBlankPage = New System.Windows.Forms.CheckBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.txtWeekNo2 = New System.Windows.Forms.TextBox()
        Me.lblWeekNo2 = New System.Windows.Forms.Label()
        Me.lblCheckListOnly = New System.Windows.Forms.Label()
        Me.chkCheckListOnly = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(250, 3)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(65, 13)
        Me.lblWeekEndingDate.TabIndex = 58
        Me.lblWeekEndingDate.Text = "Date Range"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Location = New System.Drawing.Point(356, 26)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekNo.TabIndex = 57
        '
        'lblWeekNo1
        '
        Me.lblWeekNo1.AutoSize = True
        Me.lblWeekNo1.Location = New System.Drawing.Point(250, 29)
        Me.lblWeekNo1.Name = "lblWeekNo1"
        Me.lblWeekNo1.Size = New System.Drawing.Size(53, 13)
        Me.lblWeekNo1.TabIndex = 56
        Me.lblWeekNo1.Text = "Week No"
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(0, 29)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Size = New System.Drawing.Size(240, 212)
        Me.lbClasses.TabIndex = 55
        '
        'chkPageBreak
        '
        Me.chkPageBreak.AutoSize = True
        Me.chkPageBreak.Location = New System.Drawing.Point(365, 94)
        Me.chkPageBreak.Name = "chkPageBreak"
        Me.chkPageBreak.Size = New System.Drawing.Size(44, 17)
        Me.chkPageBreak.TabIndex = 59
        Me.chkPageBreak.Text = "Yes"
        Me.chkPageBreak.UseVisualStyleBackColor = True
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(250, 94)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(109, 13)
        Me.lbl.TabIndex = 60
        Me.lbl.Text = "Page Break per Class"
        '
        'chkPrintA3
        '
        Me.chkPrintA3.AutoSize = True
        Me.chkPrintA3.Location = New System.Drawing.Point(365, 146)
        Me.chkPrintA3.Name = "chkPrintA3"
        Me.chkPrintA3.Size = New System.Drawing.Size(44, 17)
        Me.chkPrintA3.TabIndex = 61
        Me.chkPrintA3.Text = "Yes"
        Me.chkPrintA3.UseVisualStyleBackColor = True
        Me.chkPrintA3.Visible = False
        '
        'lblPrintA3
        '
        Me.lblPrintA3.AutoSize = True
        Me.lblPrintA3.Location = New System.Drawing.Point(250, 146)
        Me.lblPrintA3.Name = "lblPrintA3"
        Me.lblPrintA3.Size = New System.Drawing.Size(90, 13)
        Me.lblPrintA3.TabIndex = 62
        Me.lblPrintA3.Text = "Print on A3 Paper"
        Me.lblPrintA3.Visible = False
        '
        'lblIncludeBlankPage
        '
        Me.lblIncludeBlankPage.AutoSize = True
        Me.lblIncludeBlankPage.Location = New System.Drawing.Point(261, 118)
        Me.lblIncludeBlankPage.Name = "lblIncludeBlankPage"
        Me.lblIncludeBlankPage.Size = New System.Drawing.Size(100, 13)
        Me.lblIncludeBlankPage.TabIndex = 64
        Me.lblIncludeBlankPage.Text = "Include Blank Page"
        Me.lblIncludeBlankPage.Visible = False
        '
        'chkBlankPage
        '
        Me.chkBlankPage.AutoSize = True
        Me.chkBlankPage.Location = New System.Drawing.Point(365, 117)
        Me.chkBlankPage.Name = "chkBlankPage"
        Me.chkBlankPage.Size = New System.Drawing.Size(44, 17)
        Me.chkBlankPage.TabIndex = 63
        Me.chkBlankPage.Text = "Yes"
        Me.chkBlankPage.UseVisualStyleBackColor = True
        Me.chkBlankPage.Visible = False
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(3, 3)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 65
        Me.butSelectAll.Text = "All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'txtWeekNo2
        '
        Me.txtWeekNo2.Location = New System.Drawing.Point(356, 52)
        Me.txtWeekNo2.Name = "txtWeekNo2"
        Me.txtWeekNo2.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekNo2.TabIndex = 78
        Me.txtWeekNo2.Visible = False
        '
        'lblWeekNo2
        '
        Me.lblWeekNo2.AutoSize = True
        Me.lblWeekNo2.Location = New System.Drawing.Point(250, 55)
        Me.lblWeekNo2.Name = "lblWeekNo2"
        Me.lblWeekNo2.Size = New System.Drawing.Size(72, 13)
        Me.lblWeekNo2.TabIndex = 77
        Me.lblWeekNo2.Text = "Week No To:"
        Me.lblWeekNo2.Visible = False
        '
        'lblCheckListOnly
        '
        Me.lblCheckListOnly.AutoSize = True
        Me.lblCheckListOnly.Location = New System.Drawing.Point(255, 190)
        Me.lblCheckListOnly.Name = "lblCheckListOnly"
        Me.lblCheckListOnly.Size = New System.Drawing.Size(81, 13)
        Me.lblCheckListOnly.TabIndex = 76
        Me.lblCheckListOnly.Text = "Check List Only"
        '
        'chkCheckListOnly
        '
        Me.chkCheckListOnly.AutoSize = True
        Me.chkCheckListOnly.Location = New System.Drawing.Point(365, 190)
        Me.chkCheckListOnly.Name = "chkCheckListOnly"
        Me.chkCheckListOnly.Size = New System.Drawing.Size(44, 17)
        Me.chkCheckListOnly.TabIndex = 75
        Me.chkCheckListOnly.Text = "Yes"
        Me.chkCheckListOnly.UseVisualStyleBackColor = True
        '
        'ctrlWeeklyBySchoolSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtWeekNo2)
        Me.Controls.Add(Me.lblWeekNo2)
        Me.Controls.Add(Me.lblCheckListOnly)
        Me.Controls.Add(Me.chkCheckListOnly)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.lblIncludeBlankPage)
        Me.Controls.Add(Me.chkBlankPage)
        Me.Controls.Add(Me.lblPrintA3)
        Me.Controls.Add(Me.chkPrintA3)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.chkPageBreak)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.lblWeekNo1)
        Me.Controls.Add(Me.lbClasses)
        Me.Name = "ctrlWeeklyBySchoolSelection"
        Me.Size = New System.Drawing.Size(430, 329)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblWeekEndingDate As Label
    Friend WithEvents txtWeekNo As TextBox
    Friend WithEvents lblWeekNo1 As Label
    Friend WithEvents lbClasses As ListBox
    Friend WithEvents chkPageBreak As CheckBox
    Friend WithEvents lbl As Label
    Friend WithEvents chkPrintA3 As CheckBox
    Friend WithEvents lblPrintA3 As Label
    Friend WithEvents lblIncludeBlankPage As Label
    Friend WithEvents chkBlankPage As CheckBox
    Friend WithEvents butSelectAll As Button
    Friend WithEvents txtWeekNo2 As TextBox
    Friend WithEvents lblWeekNo2 As Label
    Friend WithEvents lblCheckListOnly As Label
    Friend WithEvents chkCheckListOnly As CheckBox
End Class
