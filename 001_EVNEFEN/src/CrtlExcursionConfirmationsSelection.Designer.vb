<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CrtlExcursionConfirmationsSelection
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
        Me.txtFromWeekNo = New System.Windows.Forms.TextBox()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtToWeekNo = New System.Windows.Forms.TextBox()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lbFamilies = New System.Windows.Forms.ListBox()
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
        Me.Label1.Text = "From Week No"
        '
        'txtFromWeekNo
        '
        Me.txtFromWeekNo.MaxLength = 4
        Me.txtFromWeekNo.Location = New System.Drawing.Point(250, 28)
        Me.txtFromWeekNo.Name = "txtFromWeekNo"
        Me.txtFromWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtFromWeekNo.TabIndex = 2
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(250, 52)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(100, 13)
        Me.lblFromDate.TabIndex = 3
        Me.lblFromDate.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "To Week No"
        '
        'txtToWeekNo
        '
        Me.txtToWeekNo.MaxLength = 4
        Me.txtToWeekNo.Location = New System.Drawing.Point(250, 94)
        Me.txtToWeekNo.Name = "txtToWeekNo"
        Me.txtToWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtToWeekNo.TabIndex = 5
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(250, 118)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(100, 13)
        Me.lblToDate.TabIndex = 6
        Me.lblToDate.Text = ""
        '
        'lbFamilies
        '
        Me.lbFamilies.FormattingEnabled = True
        Me.lbFamilies.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbFamilies.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lbFamilies.Location = New System.Drawing.Point(5, 34)
        Me.lbFamilies.Name = "lbFamilies"
        Me.lbFamilies.Size = New System.Drawing.Size(235, 355)
        Me.lbFamilies.TabIndex = 7
        '
        'CrtlExcursionConfirmationsSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFromWeekNo)
        Me.Controls.Add(Me.lblFromDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtToWeekNo)
        Me.Controls.Add(Me.lblToDate)
        Me.Controls.Add(Me.lbFamilies)
        Me.Name = "CrtlExcursionConfirmationsSelection"
        Me.Size = New System.Drawing.Size(367, 400)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFromWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtToWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lbFamilies As System.Windows.Forms.ListBox
End Class
