<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomRollSetup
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ReportName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FirstColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Heading8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Width8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FirstColumnWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RowHeight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butSave = New System.Windows.Forms.Button()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtHeading = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTotalWidth = New System.Windows.Forms.Label()
        Me.lblWidthMax = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeight = 30
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ReportName, Me.FirstColumn, Me.Heading1, Me.Heading2, Me.Heading3, Me.Heading4, Me.Heading5, Me.Heading6, Me.Heading7, Me.Heading8, Me.Width1, Me.Width2, Me.Width3, Me.Width4, Me.Width5, Me.Width6, Me.Width7, Me.Width8, Me.FirstColumnWidth, Me.RowHeight})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Location = New System.Drawing.Point(15, 27)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 50
        Me.DataGridView1.RowTemplate.Height = 35
        Me.DataGridView1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.Size = New System.Drawing.Size(795, 60)
        Me.DataGridView1.TabIndex = 0
        '
        'ReportName
        '
        Me.ReportName.DataPropertyName = "Name"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ReportName.DefaultCellStyle = DataGridViewCellStyle2
        Me.ReportName.HeaderText = "Report"
        Me.ReportName.Name = "ReportName"
        Me.ReportName.ReadOnly = True
        Me.ReportName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ReportName.Visible = False
        Me.ReportName.Width = 200
        '
        'FirstColumn
        '
        Me.FirstColumn.DataPropertyName = "FirstColumn"
        Me.FirstColumn.HeaderText = "FirstColumn"
        Me.FirstColumn.Name = "FirstColumn"
        Me.FirstColumn.ReadOnly = True
        '
        'Heading1
        '
        Me.Heading1.DataPropertyName = "Heading1"
        Me.Heading1.HeaderText = "Col 1"
        Me.Heading1.Name = "Heading1"
        Me.Heading1.ReadOnly = True
        '
        'Heading2
        '
        Me.Heading2.DataPropertyName = "Heading2"
        Me.Heading2.HeaderText = "Col 2"
        Me.Heading2.Name = "Heading2"
        Me.Heading2.ReadOnly = True
        '
        'Heading3
        '
        Me.Heading3.DataPropertyName = "Heading3"
        Me.Heading3.HeaderText = "Col 3"
        Me.Heading3.Name = "Heading3"
        Me.Heading3.ReadOnly = True
        '
        'Heading4
        '
        Me.Heading4.DataPropertyName = "Heading4"
        Me.Heading4.HeaderText = "Col 4"
        Me.Heading4.Name = "Heading4"
        Me.Heading4.ReadOnly = True
        '
        'Heading5
        '
        Me.Heading5.DataPropertyName = "Heading5"
        Me.Heading5.HeaderText = "Col 5"
        Me.Heading5.Name = "Heading5"
        Me.Heading5.ReadOnly = True
        '
        'Heading6
        '
        Me.Heading6.DataPropertyName = "Heading6"
        Me.Heading6.HeaderText = "Col 6"
        Me.Heading6.Name = "Heading6"
        Me.Heading6.ReadOnly = True
        '
        'Heading7
        '
        Me.Heading7.DataPropertyName = "Heading7"
        Me.Heading7.HeaderText = "Col 7"
        Me.Heading7.Name = "Heading7"
        Me.Heading7.ReadOnly = True
        '
        'Heading8
        '
        Me.Heading8.DataPropertyName = "Heading8"
        Me.Heading8.HeaderText = "Col 8"
        Me.Heading8.Name = "Heading8"
        Me.Heading8.ReadOnly = True
        '
        'Width1
        '
        Me.Width1.DataPropertyName = "Width1"
        Me.Width1.HeaderText = "Width1"
        Me.Width1.Name = "Width1"
        Me.Width1.Visible = False
        '
        'Width2
        '
        Me.Width2.DataPropertyName = "Width2"
        Me.Width2.HeaderText = "Width2"
        Me.Width2.Name = "Width2"
        Me.Width2.Visible = False
        '
        'Width3
        '
        Me.Width3.DataPropertyName = "Width3"
        Me.Width3.HeaderText = "Width3"
        Me.Width3.Name = "Width3"
        Me.Width3.Visible = False
        '
        'Width4
        '
        Me.Width4.DataPropertyName = "Width4"
        Me.Width4.HeaderText = "Width4"
        Me.Width4.Name = "Width4"
        Me.Width4.Visible = False
        '
        'Width5
        '
        Me.Width5.DataPropertyName = "Width5"
        Me.Width5.HeaderText = "Width5"
        Me.Width5.Name = "Width5"
        Me.Width5.Visible = False
        '
        'Width6
        '
        Me.Width6.DataPropertyName = "Width6"
        Me.Width6.HeaderText = "Width6"
        Me.Width6.Name = "Width6"
        Me.Width6.Visible = False
        '
        'Width7
        '
        Me.Width7.DataPropertyName = "Width7"
        Me.Width7.HeaderText = "Width7"
        Me.Width7.Name = "Width7"
        Me.Width7.Visible = False
        '
        'Width8
        '
        Me.Width8.DataPropertyName = "Width8"
        Me.Width8.HeaderText = "Width8"
        Me.Width8.Name = "Width8"
        Me.Width8.Visible = False
        '
        'FirstColumnWidth
        '
        Me.FirstColumnWidth.DataPropertyName = "FirstColumnWidth"
        Me.FirstColumnWidth.HeaderText = "FirstColumnWidth"
        Me.FirstColumnWidth.Name = "FirstColumnWidth"
        Me.FirstColumnWidth.Visible = False
        '
        'RowHeight
        '
        Me.RowHeight.DataPropertyName = "RowHeight"
        Me.RowHeight.HeaderText = "RowHeight"
        Me.RowHeight.Name = "RowHeight"
        Me.RowHeight.ReadOnly = True
        Me.RowHeight.Visible = False
        '
        'butSave
        '
        Me.butSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSave.Location = New System.Drawing.Point(100, 185)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(111, 33)
        Me.butSave.TabIndex = 2
        Me.butSave.Text = "Save"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'txtWidth
        '
        Me.txtWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.Location = New System.Drawing.Point(100, 121)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(63, 26)
        Me.txtWidth.TabIndex = 3
        '
        'txtHeading
        '
        Me.txtHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeading.Location = New System.Drawing.Point(100, 91)
        Me.txtHeading.Name = "txtHeading"
        Me.txtHeading.Size = New System.Drawing.Size(207, 26)
        Me.txtHeading.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Heading:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Width:"
        '
        'lblTotalWidth
        '
        Me.lblTotalWidth.AutoSize = True
        Me.lblTotalWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalWidth.Location = New System.Drawing.Point(544, 125)
        Me.lblTotalWidth.Name = "lblTotalWidth"
        Me.lblTotalWidth.Size = New System.Drawing.Size(55, 20)
        Me.lblTotalWidth.TabIndex = 7
        Me.lblTotalWidth.Text = "Width"
        Me.lblTotalWidth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWidthMax
        '
        Me.lblWidthMax.AutoSize = True
        Me.lblWidthMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidthMax.Location = New System.Drawing.Point(391, 97)
        Me.lblWidthMax.Name = "lblWidthMax"
        Me.lblWidthMax.Size = New System.Drawing.Size(226, 20)
        Me.lblWidthMax.TabIndex = 8
        Me.lblWidthMax.Text = "Maximum Width of Page is 250"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(391, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Your Current Setting"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(406, 20)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "These setting are available when printing your Daily Rolls"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 20)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Height"
        Me.Label5.Visible = False
        '
        'txtHeight
        '
        Me.txtHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeight.Location = New System.Drawing.Point(100, 153)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(63, 26)
        Me.txtHeight.TabIndex = 11
        Me.txtHeight.Visible = False
        '
        'frmCustomRollSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 236)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblWidthMax)
        Me.Controls.Add(Me.lblTotalWidth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtHeading)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.DataGridView1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCustomRollSetup"
        Me.Text = "Custom Roll Setup"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTotalWidth As System.Windows.Forms.Label
    Friend WithEvents lblWidthMax As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents ReportName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FirstColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Heading8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Width8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FirstColumnWidth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RowHeight As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
