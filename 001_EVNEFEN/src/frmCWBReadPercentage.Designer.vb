<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCWBReadPercentage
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
        Me.btnLocateChild = New System.Windows.Forms.Button()
        Me.lblChildName = New System.Windows.Forms.Label()
        Me.lblChildCRN = New System.Windows.Forms.Label()
        Me.txtChildCRN = New System.Windows.Forms.TextBox()
        Me.lblChildDateOfBirth = New System.Windows.Forms.Label()
        Me.dtpChildDateOfBirth = New System.Windows.Forms.DateTimePicker()
        Me.btnReadPercentage = New System.Windows.Forms.Button()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.txtPercentage = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnLocateChild
        '
        Me.btnLocateChild.Location = New System.Drawing.Point(12, 12)
        Me.btnLocateChild.Name = "btnLocateChild"
        Me.btnLocateChild.Size = New System.Drawing.Size(110, 27)
        Me.btnLocateChild.TabIndex = 0
        Me.btnLocateChild.Text = "Locate Child"
        Me.btnLocateChild.UseVisualStyleBackColor = True
        '
        'lblChildName
        '
        Me.lblChildName.Location = New System.Drawing.Point(130, 18)
        Me.lblChildName.Name = "lblChildName"
        Me.lblChildName.Size = New System.Drawing.Size(270, 20)
        Me.lblChildName.TabIndex = 1
        '
        'lblChildCRN
        '
        Me.lblChildCRN.AutoSize = True
        Me.lblChildCRN.Location = New System.Drawing.Point(12, 54)
        Me.lblChildCRN.Name = "lblChildCRN"
        Me.lblChildCRN.TabIndex = 2
        Me.lblChildCRN.Text = "CRN:"
        '
        'txtChildCRN
        '
        Me.txtChildCRN.Location = New System.Drawing.Point(130, 50)
        Me.txtChildCRN.Name = "txtChildCRN"
        Me.txtChildCRN.Size = New System.Drawing.Size(120, 23)
        Me.txtChildCRN.TabIndex = 3
        Me.txtChildCRN.MaxLength = 10
        '
        'lblChildDateOfBirth
        '
        Me.lblChildDateOfBirth.AutoSize = True
        Me.lblChildDateOfBirth.Location = New System.Drawing.Point(12, 83)
        Me.lblChildDateOfBirth.Name = "lblChildDateOfBirth"
        Me.lblChildDateOfBirth.TabIndex = 4
        Me.lblChildDateOfBirth.Text = "Date of Birth:"
        '
        'dtpChildDateOfBirth
        '
        Me.dtpChildDateOfBirth.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpChildDateOfBirth.Location = New System.Drawing.Point(130, 79)
        Me.dtpChildDateOfBirth.Name = "dtpChildDateOfBirth"
        Me.dtpChildDateOfBirth.Size = New System.Drawing.Size(120, 23)
        Me.dtpChildDateOfBirth.TabIndex = 5
        '
        'btnReadPercentage
        '
        Me.btnReadPercentage.Location = New System.Drawing.Point(270, 78)
        Me.btnReadPercentage.Name = "btnReadPercentage"
        Me.btnReadPercentage.Size = New System.Drawing.Size(130, 27)
        Me.btnReadPercentage.TabIndex = 6
        Me.btnReadPercentage.Text = "Read Percentage"
        Me.btnReadPercentage.UseVisualStyleBackColor = True
        '
        'lblPercentage
        '
        Me.lblPercentage.AutoSize = True
        Me.lblPercentage.Location = New System.Drawing.Point(12, 122)
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.TabIndex = 7
        Me.lblPercentage.Text = "ACCS Percentage:"
        '
        'txtPercentage
        '
        Me.txtPercentage.Location = New System.Drawing.Point(130, 118)
        Me.txtPercentage.Name = "txtPercentage"
        Me.txtPercentage.Size = New System.Drawing.Size(120, 23)
        Me.txtPercentage.TabIndex = 8
        Me.txtPercentage.ReadOnly = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(300, 160)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCWBReadPercentage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 200)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtPercentage)
        Me.Controls.Add(Me.lblPercentage)
        Me.Controls.Add(Me.btnReadPercentage)
        Me.Controls.Add(Me.dtpChildDateOfBirth)
        Me.Controls.Add(Me.lblChildDateOfBirth)
        Me.Controls.Add(Me.txtChildCRN)
        Me.Controls.Add(Me.lblChildCRN)
        Me.Controls.Add(Me.lblChildName)
        Me.Controls.Add(Me.btnLocateChild)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCWBReadPercentage"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ACCS Child Wellbeing - Read Percentage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnLocateChild As Button
    Friend WithEvents lblChildName As Label
    Friend WithEvents lblChildCRN As Label
    Friend WithEvents txtChildCRN As TextBox
    Friend WithEvents lblChildDateOfBirth As Label
    Friend WithEvents dtpChildDateOfBirth As DateTimePicker
    Friend WithEvents btnReadPercentage As Button
    Friend WithEvents lblPercentage As Label
    Friend WithEvents txtPercentage As TextBox
    Friend WithEvents btnClose As Button
End Class
