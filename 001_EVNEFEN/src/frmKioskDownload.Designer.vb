<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKioskDownload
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
        Me.btnStart = New System.Windows.Forms.Button()
        Me.lblLastDownload = New System.Windows.Forms.Label()
        Me.lvLog = New System.Windows.Forms.ListView()
        Me.colMessage = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter Year Week"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(107, 12)
        Me.txtYearWeek.MaxLength = 4
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(50, 20)
        Me.txtYearWeek.TabIndex = 1
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(170, 10)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(121, 23)
        Me.btnStart.TabIndex = 2
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'lblLastDownload
        '
        Me.lblLastDownload.AutoSize = True
        Me.lblLastDownload.Location = New System.Drawing.Point(305, 15)
        Me.lblLastDownload.Name = "lblLastDownload"
        Me.lblLastDownload.Size = New System.Drawing.Size(0, 13)
        Me.lblLastDownload.TabIndex = 3
        '
        'lvLog
        '
        Me.lvLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMessage})
        Me.lvLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvLog.Location = New System.Drawing.Point(12, 45)
        Me.lvLog.Name = "lvLog"
        Me.lvLog.Size = New System.Drawing.Size(560, 400)
        Me.lvLog.TabIndex = 4
        Me.lvLog.UseCompatibleStateImageBehavior = False
        Me.lvLog.View = System.Windows.Forms.View.Details
        '
        'colMessage
        '
        Me.colMessage.Width = 540
        '
        'frmKioskDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 457)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.lblLastDownload)
        Me.Controls.Add(Me.lvLog)
        Me.Name = "frmKioskDownload"
        Me.Text = "Download Attendances from Kiosk"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents btnStart As Button
    Friend WithEvents lblLastDownload As Label
    Friend WithEvents lvLog As ListView
    Friend WithEvents colMessage As ColumnHeader
End Class
