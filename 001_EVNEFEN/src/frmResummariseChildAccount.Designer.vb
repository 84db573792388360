<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResummariseChildAccount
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
        Me.lblChild = New System.Windows.Forms.Label()
        Me.cmbChild = New System.Windows.Forms.ComboBox()
        Me.lblFromWeek = New System.Windows.Forms.Label()
        Me.txtFromWeek = New System.Windows.Forms.TextBox()
        Me.lblToWeek = New System.Windows.Forms.Label()
        Me.txtToWeek = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnResummarise = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Location = New System.Drawing.Point(12, 15)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.TabIndex = 0
        Me.lblChild.Text = "Child"
        '
        'cmbChild
        '
        Me.cmbChild.Location = New System.Drawing.Point(90, 12)
        Me.cmbChild.Name = "cmbChild"
        Me.cmbChild.Size = New System.Drawing.Size(320, 21)
        Me.cmbChild.TabIndex = 1
        Me.cmbChild.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblFromWeek
        '
        Me.lblFromWeek.AutoSize = True
        Me.lblFromWeek.Location = New System.Drawing.Point(12, 45)
        Me.lblFromWeek.Name = "lblFromWeek"
        Me.lblFromWeek.TabIndex = 2
        Me.lblFromWeek.Text = "From Week"
        '
        'txtFromWeek
        '
        Me.txtFromWeek.Location = New System.Drawing.Point(90, 42)
        Me.txtFromWeek.Name = "txtFromWeek"
        Me.txtFromWeek.Size = New System.Drawing.Size(60, 20)
        Me.txtFromWeek.TabIndex = 3
        '
        'lblToWeek
        '
        Me.lblToWeek.AutoSize = True
        Me.lblToWeek.Location = New System.Drawing.Point(170, 45)
        Me.lblToWeek.Name = "lblToWeek"
        Me.lblToWeek.TabIndex = 4
        Me.lblToWeek.Text = "To Week"
        '
        'txtToWeek
        '
        Me.txtToWeek.Location = New System.Drawing.Point(230, 42)
        Me.txtToWeek.Name = "txtToWeek"
        Me.txtToWeek.Size = New System.Drawing.Size(60, 20)
        Me.txtToWeek.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 80)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = ""
        '
        'btnResummarise
        '
        Me.btnResummarise.Location = New System.Drawing.Point(12, 125)
        Me.btnResummarise.Name = "btnResummarise"
        Me.btnResummarise.Size = New System.Drawing.Size(110, 30)
        Me.btnResummarise.TabIndex = 7
        Me.btnResummarise.Text = "Resummarise"
        Me.btnResummarise.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(310, 125)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmResummariseChildAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 170)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnResummarise)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtToWeek)
        Me.Controls.Add(Me.lblToWeek)
        Me.Controls.Add(Me.txtFromWeek)
        Me.Controls.Add(Me.lblFromWeek)
        Me.Controls.Add(Me.cmbChild)
        Me.Controls.Add(Me.lblChild)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmResummariseChildAccount"
        Me.Text = "Resummarise Child Account"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblChild As System.Windows.Forms.Label
    Friend WithEvents cmbChild As System.Windows.Forms.ComboBox
    Friend WithEvents lblFromWeek As System.Windows.Forms.Label
    Friend WithEvents txtFromWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblToWeek As System.Windows.Forms.Label
    Friend WithEvents txtToWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnResummarise As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
