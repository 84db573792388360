<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKioskSingleChildAttendancesReport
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboChild = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.grdAttendances = New System.Windows.Forms.DataGridView()
        Me.lblTotals = New System.Windows.Forms.Label()
        CType(Me.grdAttendances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.Text = "Child"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'cboChild
        '
        Me.cboChild.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChild.FormattingEnabled = True
        Me.cboChild.Location = New System.Drawing.Point(60, 12)
        Me.cboChild.Size = New System.Drawing.Size(200, 21)
        Me.cboChild.TabIndex = 1
        Me.cboChild.Name = "cboChild"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(275, 15)
        Me.Label2.Size = New System.Drawing.Size(24, 13)
        Me.Label2.Text = "From"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFrom.Location = New System.Drawing.Point(315, 12)
        Me.dtpFrom.Size = New System.Drawing.Size(110, 20)
        Me.dtpFrom.TabIndex = 3
        Me.dtpFrom.Name = "dtpFrom"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(435, 15)
        Me.Label3.Size = New System.Drawing.Size(12, 13)
        Me.Label3.Text = "To"
        Me.Label3.TabIndex = 4
        Me.Label3.Name = "Label3"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpTo.Location = New System.Drawing.Point(460, 12)
        Me.dtpTo.Size = New System.Drawing.Size(110, 20)
        Me.dtpTo.TabIndex = 5
        Me.dtpTo.Name = "dtpTo"
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(585, 10)
        Me.btnShow.Size = New System.Drawing.Size(90, 23)
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        Me.btnShow.TabIndex = 6
        Me.btnShow.Name = "btnShow"
        '
        'grdAttendances
        '
        Me.grdAttendances.AllowUserToAddRows = False
        Me.grdAttendances.AllowUserToDeleteRows = False
        Me.grdAttendances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAttendances.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAttendances.Location = New System.Drawing.Point(12, 42)
        Me.grdAttendances.ReadOnly = True
        Me.grdAttendances.RowHeadersVisible = False
        Me.grdAttendances.Size = New System.Drawing.Size(760, 400)
        Me.grdAttendances.TabIndex = 7
        Me.grdAttendances.Name = "grdAttendances"
        '
        'lblTotals
        '
        Me.lblTotals.AutoSize = True
        Me.lblTotals.Location = New System.Drawing.Point(12, 452)
        Me.lblTotals.Size = New System.Drawing.Size(1, 13)
        Me.lblTotals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotals.TabIndex = 8
        Me.lblTotals.Name = "lblTotals"
        '
        'frmKioskSingleChildAttendancesReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 475)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboChild)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.grdAttendances)
        Me.Controls.Add(Me.lblTotals)
        Me.Text = "Single Child Attendances"
        Me.Name = "frmKioskSingleChildAttendancesReport"
        CType(Me.grdAttendances, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cboChild As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents btnShow As Button
    Friend WithEvents grdAttendances As DataGridView
    Friend WithEvents lblTotals As Label
End Class
