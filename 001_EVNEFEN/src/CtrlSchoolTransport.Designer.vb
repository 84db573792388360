<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlSchoolTransport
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lbSchools = New System.Windows.Forms.ListBox()
        Me.dgvDays = New System.Windows.Forms.DataGridView()
        Me.Days = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AM = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PM = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.chkCustomFieldsLeft = New System.Windows.Forms.CheckBox()
        Me.chkCustomFieldsRight = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCustomFooter1 = New System.Windows.Forms.TextBox()
        Me.txtCustomFooter4 = New System.Windows.Forms.TextBox()
        Me.txtCustomFooter3 = New System.Windows.Forms.TextBox()
        Me.txtCustomFooter2 = New System.Windows.Forms.TextBox()
        Me.txtCustomFooter6 = New System.Windows.Forms.TextBox()
        Me.txtCustomFooter7 = New System.Windows.Forms.TextBox()
        Me.txtCustomFooter8 = New System.Windows.Forms.TextBox()
        Me.txtCustomFooter5 = New System.Windows.Forms.TextBox()
        CType(Me.dgvDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbSchools
        '
        Me.lbSchools.FormattingEnabled = True
        Me.lbSchools.Location = New System.Drawing.Point(0, 28)
        Me.lbSchools.Name = "lbSchools"
        Me.lbSchools.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbSchools.Size = New System.Drawing.Size(256, 212)
        Me.lbSchools.TabIndex = 56
        '
        'dgvDays
        '
        Me.dgvDays.AllowUserToAddRows = False
        Me.dgvDays.AllowUserToDeleteRows = False
        Me.dgvDays.AllowUserToResizeColumns = False
        Me.dgvDays.AllowUserToResizeRows = False
        Me.dgvDays.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDays.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDays.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvDays.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Days, Me.AM, Me.PM})
        Me.dgvDays.Location = New System.Drawing.Point(268, 28)
        Me.dgvDays.Name = "dgvDays"
        Me.dgvDays.RowHeadersVisible = False
        Me.dgvDays.Size = New System.Drawing.Size(210, 163)
        Me.dgvDays.TabIndex = 57
        '
        'Days
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Days.DefaultCellStyle = DataGridViewCellStyle4
        Me.Days.HeaderText = "Days"
        Me.Days.Name = "Days"
        Me.Days.ReadOnly = True
        '
        'AM
        '
        Me.AM.HeaderText = "AM"
        Me.AM.Name = "AM"
        Me.AM.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.AM.Width = 50
        '
        'PM
        '
        Me.PM.HeaderText = "PM"
        Me.PM.Name = "PM"
        Me.PM.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PM.Width = 50
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(3, 3)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 62
        Me.butSelectAll.Text = "All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'chkCustomFieldsLeft
        '
        Me.chkCustomFieldsLeft.AutoSize = True
        Me.chkCustomFieldsLeft.Location = New System.Drawing.Point(269, 213)
        Me.chkCustomFieldsLeft.Name = "chkCustomFieldsLeft"
        Me.chkCustomFieldsLeft.Size = New System.Drawing.Size(71, 17)
        Me.chkCustomFieldsLeft.TabIndex = 63
        Me.chkCustomFieldsLeft.Text = " Left Side"
        Me.chkCustomFieldsLeft.UseVisualStyleBackColor = True
        '
        'chkCustomFieldsRight
        '
        Me.chkCustomFieldsRight.AutoSize = True
        Me.chkCustomFieldsRight.Location = New System.Drawing.Point(374, 213)
        Me.chkCustomFieldsRight.Name = "chkCustomFieldsRight"
        Me.chkCustomFieldsRight.Size = New System.Drawing.Size(75, 17)
        Me.chkCustomFieldsRight.TabIndex = 64
        Me.chkCustomFieldsRight.Text = "Right Side"
        Me.chkCustomFieldsRight.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(265, 195)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Custom Footer"
        '
        'txtCustomFooter1
        '
        Me.txtCustomFooter1.Location = New System.Drawing.Point(268, 230)
        Me.txtCustomFooter1.Name = "txtCustomFooter1"
        Me.txtCustomFooter1.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter1.TabIndex = 66
        Me.txtCustomFooter1.Visible = False
        '
        'txtCustomFooter4
        '
        Me.txtCustomFooter4.Location = New System.Drawing.Point(268, 290)
        Me.txtCustomFooter4.Name = "txtCustomFooter4"
        Me.txtCustomFooter4.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter4.TabIndex = 67
        Me.txtCustomFooter4.Visible = False
        '
        'txtCustomFooter3
        '
        Me.txtCustomFooter3.Location = New System.Drawing.Point(268, 270)
        Me.txtCustomFooter3.Name = "txtCustomFooter3"
        Me.txtCustomFooter3.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter3.TabIndex = 68
        Me.txtCustomFooter3.Visible = False
        '
        'txtCustomFooter2
        '
        Me.txtCustomFooter2.Location = New System.Drawing.Point(268, 250)
        Me.txtCustomFooter2.Name = "txtCustomFooter2"
        Me.txtCustomFooter2.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter2.TabIndex = 69
        Me.txtCustomFooter2.Visible = False
        '
        'txtCustomFooter6
        '
        Me.txtCustomFooter6.Location = New System.Drawing.Point(374, 250)
        Me.txtCustomFooter6.Name = "txtCustomFooter6"
        Me.txtCustomFooter6.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter6.TabIndex = 73
        Me.txtCustomFooter6.Visible = False
        '
        'txtCustomFooter7
        '
        Me.txtCustomFooter7.Location = New System.Drawing.Point(374, 270)
        Me.txtCustomFooter7.Name = "txtCustomFooter7"
        Me.txtCustomFooter7.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter7.TabIndex = 72
        Me.txtCustomFooter7.Visible = False
        '
        'txtCustomFooter8
        '
        Me.txtCustomFooter8.Location = New System.Drawing.Point(374, 290)
        Me.txtCustomFooter8.Name = "txtCustomFooter8"
        Me.txtCustomFooter8.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter8.TabIndex = 71
        Me.txtCustomFooter8.Visible = False
        '
        'txtCustomFooter5
        '
        Me.txtCustomFooter5.Location = New System.Drawing.Point(374, 230)
        Me.txtCustomFooter5.Name = "txtCustomFooter5"
        Me.txtCustomFooter5.Size = New System.Drawing.Size(100, 20)
        Me.txtCustomFooter5.TabIndex = 70
        Me.txtCustomFooter5.Visible = False
        '
        'CtrlSchoolTransport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtCustomFooter6)
        Me.Controls.Add(Me.txtCustomFooter7)
        Me.Controls.Add(Me.txtCustomFooter8)
        Me.Controls.Add(Me.txtCustomFooter5)
        Me.Controls.Add(Me.txtCustomFooter2)
        Me.Controls.Add(Me.txtCustomFooter3)
        Me.Controls.Add(Me.txtCustomFooter4)
        Me.Controls.Add(Me.txtCustomFooter1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkCustomFieldsRight)
        Me.Controls.Add(Me.chkCustomFieldsLeft)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.dgvDays)
        Me.Controls.Add(Me.lbSchools)
        Me.Name = "CtrlSchoolTransport"
        Me.Size = New System.Drawing.Size(580, 320)
        CType(Me.dgvDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbSchools As System.Windows.Forms.ListBox
    Friend WithEvents dgvDays As System.Windows.Forms.DataGridView
    Friend WithEvents Days As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AM As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PM As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents chkCustomFieldsLeft As CheckBox
    Friend WithEvents chkCustomFieldsRight As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCustomFooter1 As TextBox
    Friend WithEvents txtCustomFooter4 As TextBox
    Friend WithEvents txtCustomFooter3 As TextBox
    Friend WithEvents txtCustomFooter2 As TextBox
    Friend WithEvents txtCustomFooter6 As TextBox
    Friend WithEvents txtCustomFooter7 As TextBox
    Friend WithEvents txtCustomFooter8 As TextBox
    Friend WithEvents txtCustomFooter5 As TextBox
End Class
