<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDailyChart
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
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.lblWeekDates = New System.Windows.Forms.Label()
        Me.butDisplay = New System.Windows.Forms.Button()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.dgvDaily = New System.Windows.Forms.DataGridView()
        CType(Me.dgvDaily, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Week No"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.MaxLength = 4
        Me.txtWeekNo.Location = New System.Drawing.Point(70, 12)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekNo.TabIndex = 1
        '
        'lblWeekDates
        '
        Me.lblWeekDates.AutoSize = True
        Me.lblWeekDates.Location = New System.Drawing.Point(125, 15)
        Me.lblWeekDates.Name = "lblWeekDates"
        Me.lblWeekDates.Size = New System.Drawing.Size(160, 13)
        Me.lblWeekDates.TabIndex = 2
        Me.lblWeekDates.Text = ""
        '
        'butDisplay
        '
        Me.butDisplay.UseVisualStyleBackColor = True
        Me.butDisplay.Location = New System.Drawing.Point(300, 10)
        Me.butDisplay.Name = "butDisplay"
        Me.butDisplay.Size = New System.Drawing.Size(75, 23)
        Me.butDisplay.TabIndex = 3
        Me.butDisplay.Text = "Display"
        '
        'butPrint
        '
        Me.butPrint.UseVisualStyleBackColor = True
        Me.butPrint.Location = New System.Drawing.Point(385, 10)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(75, 23)
        Me.butPrint.TabIndex = 4
        Me.butPrint.Text = "Print"
        '
        'dgvDaily
        '
        Me.dgvDaily.AllowUserToAddRows = False
        Me.dgvDaily.AllowUserToDeleteRows = False
        Me.dgvDaily.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDaily.ReadOnly = True
        Me.dgvDaily.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dgvDaily.Location = New System.Drawing.Point(12, 45)
        Me.dgvDaily.Name = "dgvDaily"
        Me.dgvDaily.Size = New System.Drawing.Size(736, 440)
        Me.dgvDaily.TabIndex = 5
        '
        'frmDailyChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 500)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.lblWeekDates)
        Me.Controls.Add(Me.butDisplay)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.dgvDaily)
        Me.Name = "frmDailyChart"
        Me.Text = "Daily Chart"
        CType(Me.dgvDaily, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekDates As System.Windows.Forms.Label
    Friend WithEvents butDisplay As System.Windows.Forms.Button
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents dgvDaily As System.Windows.Forms.DataGridView
End Class
