<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmECECSurvey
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
        Me.txtFromWeekNo = New System.Windows.Forms.TextBox()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtToWeekNo = New System.Windows.Forms.TextBox()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.butDisplay = New System.Windows.Forms.Button()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.grdDays = New System.Windows.Forms.DataGridView()
        CType(Me.grdDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From Week"
        '
        'txtFromWeekNo
        '
        Me.txtFromWeekNo.MaxLength = 4
        Me.txtFromWeekNo.Location = New System.Drawing.Point(75, 12)
        Me.txtFromWeekNo.Name = "txtFromWeekNo"
        Me.txtFromWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtFromWeekNo.TabIndex = 1
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(130, 15)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(80, 13)
        Me.lblFromDate.TabIndex = 2
        Me.lblFromDate.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(215, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To Week"
        '
        'txtToWeekNo
        '
        Me.txtToWeekNo.MaxLength = 4
        Me.txtToWeekNo.Location = New System.Drawing.Point(270, 12)
        Me.txtToWeekNo.Name = "txtToWeekNo"
        Me.txtToWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtToWeekNo.TabIndex = 4
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(325, 15)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(80, 13)
        Me.lblToDate.TabIndex = 5
        Me.lblToDate.Text = ""
        '
        'butDisplay
        '
        Me.butDisplay.UseVisualStyleBackColor = True
        Me.butDisplay.Location = New System.Drawing.Point(410, 10)
        Me.butDisplay.Name = "butDisplay"
        Me.butDisplay.Size = New System.Drawing.Size(75, 23)
        Me.butDisplay.TabIndex = 6
        Me.butDisplay.Text = "Display"
        '
        'butPrint
        '
        Me.butPrint.UseVisualStyleBackColor = True
        Me.butPrint.Location = New System.Drawing.Point(490, 10)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(70, 23)
        Me.butPrint.TabIndex = 8
        Me.butPrint.Text = "Print"
        '
        'grdDays
        '
        Me.grdDays.AllowUserToAddRows = False
        Me.grdDays.AllowUserToDeleteRows = False
        Me.grdDays.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDays.ReadOnly = True
        Me.grdDays.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grdDays.Location = New System.Drawing.Point(12, 45)
        Me.grdDays.Name = "grdDays"
        Me.grdDays.Size = New System.Drawing.Size(616, 393)
        Me.grdDays.TabIndex = 9
        '
        'frmECECSurvey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 450)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFromWeekNo)
        Me.Controls.Add(Me.lblFromDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtToWeekNo)
        Me.Controls.Add(Me.lblToDate)
        Me.Controls.Add(Me.butDisplay)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.grdDays)
        Me.Name = "frmECECSurvey"
        Me.Text = "ECEC Online Survey Answers"
        CType(Me.grdDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFromWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtToWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents butDisplay As System.Windows.Forms.Button
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents grdDays As System.Windows.Forms.DataGridView
End Class
