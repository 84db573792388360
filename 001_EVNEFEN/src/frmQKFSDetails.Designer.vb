<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQKFSDetails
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Child = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AttendanceDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActualHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Absent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IndigenousStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HealthCareNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Child, Me.AttendanceDate, Me.ActualHours, Me.Absent, Me.IndigenousStatus, Me.HealthCareNo})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(643, 401)
        Me.DataGridView1.TabIndex = 1
        '
        'Child
        '
        Me.Child.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Child.DefaultCellStyle = DataGridViewCellStyle2
        Me.Child.HeaderText = "Child"
        Me.Child.Name = "Child"
        Me.Child.ReadOnly = True
        Me.Child.Width = 63
        '
        'AttendanceDate
        '
        Me.AttendanceDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AttendanceDate.DefaultCellStyle = DataGridViewCellStyle3
        Me.AttendanceDate.HeaderText = "Date"
        Me.AttendanceDate.Name = "AttendanceDate"
        Me.AttendanceDate.ReadOnly = True
        Me.AttendanceDate.Width = 62
        '
        'ActualHours
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.ActualHours.DefaultCellStyle = DataGridViewCellStyle4
        Me.ActualHours.HeaderText = "Actual Hours"
        Me.ActualHours.Name = "ActualHours"
        Me.ActualHours.ReadOnly = True
        '
        'Absent
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Absent.DefaultCellStyle = DataGridViewCellStyle5
        Me.Absent.HeaderText = "Absent"
        Me.Absent.Name = "Absent"
        Me.Absent.ReadOnly = True
        Me.Absent.Width = 75
        '
        'IndigenousStatus
        '
        Me.IndigenousStatus.HeaderText = "Indigenous Status"
        Me.IndigenousStatus.Name = "IndigenousStatus"
        Me.IndigenousStatus.ReadOnly = True
        Me.IndigenousStatus.Width = 127
        '
        'HealthCareNo
        '
        Me.HealthCareNo.HeaderText = "Health Care No"
        Me.HealthCareNo.Name = "HealthCareNo"
        Me.HealthCareNo.ReadOnly = True
        Me.HealthCareNo.Width = 98
        '
        'frmQKFSDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(667, 425)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "frmQKFSDetails"
        Me.Text = "QKFS Details"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Child As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AttendanceDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActualHours As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Absent As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IndigenousStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HealthCareNo As DataGridViewTextBoxColumn
End Class
