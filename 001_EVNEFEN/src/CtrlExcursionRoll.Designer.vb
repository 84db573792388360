<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlExcursionRoll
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
        Me.lbExcursion = New System.Windows.Forms.ListBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbExcursion
        '
        Me.lbExcursion.FormattingEnabled = True
        Me.lbExcursion.Location = New System.Drawing.Point(3, 58)
        Me.lbExcursion.Name = "lbExcursion"
        Me.lbExcursion.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbExcursion.Size = New System.Drawing.Size(331, 225)
        Me.lbExcursion.TabIndex = 66
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(3, 3)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 74
        Me.butSelectAll.Text = "All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(146, 8)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(65, 13)
        Me.lblWeekEndingDate.TabIndex = 77
        Me.lblWeekEndingDate.Text = "Date Range"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Location = New System.Drawing.Point(237, 30)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekNo.TabIndex = 76
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(146, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "From Week No"
        '
        'CtrlExcursionRoll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.lbExcursion)
        Me.Name = "CtrlExcursionRoll"
        Me.Size = New System.Drawing.Size(367, 311)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbExcursion As System.Windows.Forms.ListBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
