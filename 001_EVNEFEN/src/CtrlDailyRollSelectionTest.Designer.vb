<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlDailyRollSelectionTest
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
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkSessionNames = New System.Windows.Forms.CheckBox()
        Me.chkLandscape = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(3, 3)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 87
        Me.butSelectAll.Text = "All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(3, 28)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Size = New System.Drawing.Size(240, 186)
        Me.lbClasses.TabIndex = 82
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(258, 4)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(65, 13)
        Me.lblWeekEndingDate.TabIndex = 79
        Me.lblWeekEndingDate.Text = "Date Range"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Location = New System.Drawing.Point(329, 20)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(47, 20)
        Me.txtWeekNo.TabIndex = 78
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(258, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Week No"
        '
        'chkSessionNames
        '
        Me.chkSessionNames.AutoSize = True
        Me.chkSessionNames.Location = New System.Drawing.Point(261, 56)
        Me.chkSessionNames.Name = "chkSessionNames"
        Me.chkSessionNames.Size = New System.Drawing.Size(132, 17)
        Me.chkSessionNames.TabIndex = 88
        Me.chkSessionNames.Text = "Include Session Name"
        Me.chkSessionNames.UseVisualStyleBackColor = True
        '
        'chkLandscape
        '
        Me.chkLandscape.AutoSize = True
        Me.chkLandscape.Location = New System.Drawing.Point(261, 79)
        Me.chkLandscape.Name = "chkLandscape"
        Me.chkLandscape.Size = New System.Drawing.Size(103, 17)
        Me.chkLandscape.TabIndex = 89
        Me.chkLandscape.Text = "Print Landscape"
        Me.chkLandscape.UseVisualStyleBackColor = True
        '
        'CtrlDailyRollSelectionTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkLandscape)
        Me.Controls.Add(Me.chkSessionNames)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.lbClasses)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.Label2)
        Me.Name = "CtrlDailyRollSelectionTest"
        Me.Size = New System.Drawing.Size(430, 232)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkSessionNames As System.Windows.Forms.CheckBox
    Friend WithEvents chkLandscape As System.Windows.Forms.CheckBox
End Class
