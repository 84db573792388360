<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeeklyBookingsReport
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
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.grdBookings = New System.Windows.Forms.DataGridView()
        Me.lblTotals = New System.Windows.Forms.Label()
        CType(Me.grdBookings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.Text = "Year Week"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(79, 12)
        Me.txtYearWeek.Size = New System.Drawing.Size(50, 20)
        Me.txtYearWeek.MaxLength = 4
        Me.txtYearWeek.TabIndex = 1
        Me.txtYearWeek.Name = "txtYearWeek"
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(145, 10)
        Me.btnShow.Size = New System.Drawing.Size(90, 23)
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        Me.btnShow.TabIndex = 2
        Me.btnShow.Name = "btnShow"
        '
        'grdBookings
        '
        Me.grdBookings.AllowUserToAddRows = False
        Me.grdBookings.AllowUserToDeleteRows = False
        Me.grdBookings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBookings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdBookings.Location = New System.Drawing.Point(12, 42)
        Me.grdBookings.ReadOnly = True
        Me.grdBookings.RowHeadersVisible = False
        Me.grdBookings.Size = New System.Drawing.Size(860, 400)
        Me.grdBookings.TabIndex = 3
        Me.grdBookings.Name = "grdBookings"
        '
        'lblTotals
        '
        Me.lblTotals.AutoSize = True
        Me.lblTotals.Location = New System.Drawing.Point(12, 452)
        Me.lblTotals.Size = New System.Drawing.Size(1, 13)
        Me.lblTotals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotals.TabIndex = 4
        Me.lblTotals.Name = "lblTotals"
        '
        'frmWeeklyBookingsReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 475)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.grdBookings)
        Me.Controls.Add(Me.lblTotals)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Weekly Bookings"
        Me.Name = "frmWeeklyBookingsReport"
        CType(Me.grdBookings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents btnShow As Button
    Friend WithEvents grdBookings As DataGridView
    Friend WithEvents lblTotals As Label
End Class
