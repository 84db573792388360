<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBondReport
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
        Me.dtpAsAt = New System.Windows.Forms.DateTimePicker()
        Me.chkHeldOnly = New System.Windows.Forms.CheckBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bonds as at"
        '
        'dtpAsAt
        '
        Me.dtpAsAt.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpAsAt.Location = New System.Drawing.Point(90, 12)
        Me.dtpAsAt.Name = "dtpAsAt"
        Me.dtpAsAt.Size = New System.Drawing.Size(110, 20)
        Me.dtpAsAt.TabIndex = 1
        '
        'chkHeldOnly
        '
        Me.chkHeldOnly.AutoSize = True
        Me.chkHeldOnly.Checked = True
        Me.chkHeldOnly.Location = New System.Drawing.Point(12, 45)
        Me.chkHeldOnly.Name = "chkHeldOnly"
        Me.chkHeldOnly.Size = New System.Drawing.Size(160, 17)
        Me.chkHeldOnly.TabIndex = 2
        Me.chkHeldOnly.Text = "Only Bonds Still Held"
        '
        'btnPrint
        '
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Location = New System.Drawing.Point(205, 80)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Print"
        '
        'frmBondReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpAsAt)
        Me.Controls.Add(Me.chkHeldOnly)
        Me.Controls.Add(Me.btnPrint)
        Me.Name = "frmBondReport"
        Me.Text = "Bond Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkHeldOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
