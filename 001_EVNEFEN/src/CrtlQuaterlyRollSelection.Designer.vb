<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CrtlQuaterlyRollSelection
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtStartWeek = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEndWeek = New System.Windows.Forms.TextBox()
        Me.lblTermDates = New System.Windows.Forms.Label()
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'butSelectAll
        '
        Me.butSelectAll.UseVisualStyleBackColor = True
        Me.butSelectAll.Location = New System.Drawing.Point(5, 5)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 0
        Me.butSelectAll.Text = "All"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(250, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Term Start Week"
        '
        'txtStartWeek
        '
        Me.txtStartWeek.MaxLength = 4
        Me.txtStartWeek.Location = New System.Drawing.Point(250, 28)
        Me.txtStartWeek.Name = "txtStartWeek"
        Me.txtStartWeek.Size = New System.Drawing.Size(48, 20)
        Me.txtStartWeek.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Term End Week"
        '
        'txtEndWeek
        '
        Me.txtEndWeek.MaxLength = 4
        Me.txtEndWeek.Location = New System.Drawing.Point(250, 76)
        Me.txtEndWeek.Name = "txtEndWeek"
        Me.txtEndWeek.Size = New System.Drawing.Size(48, 20)
        Me.txtEndWeek.TabIndex = 4
        '
        'lblTermDates
        '
        Me.lblTermDates.AutoSize = True
        Me.lblTermDates.Location = New System.Drawing.Point(5, 370)
        Me.lblTermDates.Name = "lblTermDates"
        Me.lblTermDates.Size = New System.Drawing.Size(300, 13)
        Me.lblTermDates.TabIndex = 5
        Me.lblTermDates.Text = ""
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbClasses.Location = New System.Drawing.Point(5, 34)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.Size = New System.Drawing.Size(235, 329)
        Me.lbClasses.TabIndex = 6
        '
        'CrtlQuaterlyRollSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStartWeek)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEndWeek)
        Me.Controls.Add(Me.lblTermDates)
        Me.Controls.Add(Me.lbClasses)
        Me.Name = "CrtlQuaterlyRollSelection"
        Me.Size = New System.Drawing.Size(367, 400)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtStartWeek As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEndWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblTermDates As System.Windows.Forms.Label
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
End Class
