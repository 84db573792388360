<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLastPaymentActiviy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtNumberOfDaysSincePayment = New System.Windows.Forms.TextBox()
        Me.lblDaysSinceLastPayment = New System.Windows.Forms.Label()
        Me.butPrintReport = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNumberOfDaysSinceAttended = New System.Windows.Forms.TextBox()
        Me.lblInclude = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblChildsName = New System.Windows.Forms.Label()
        Me.lblIncludedCounter = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtNumberOfDaysSincePayment
        '
        Me.txtNumberOfDaysSincePayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberOfDaysSincePayment.Location = New System.Drawing.Point(157, 51)
        Me.txtNumberOfDaysSincePayment.Name = "txtNumberOfDaysSincePayment"
        Me.txtNumberOfDaysSincePayment.Size = New System.Drawing.Size(35, 26)
        Me.txtNumberOfDaysSincePayment.TabIndex = 0
        '
        'lblDaysSinceLastPayment
        '
        Me.lblDaysSinceLastPayment.AutoSize = True
        Me.lblDaysSinceLastPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaysSinceLastPayment.Location = New System.Drawing.Point(12, 53)
        Me.lblDaysSinceLastPayment.Name = "lblDaysSinceLastPayment"
        Me.lblDaysSinceLastPayment.Size = New System.Drawing.Size(130, 20)
        Me.lblDaysSinceLastPayment.TabIndex = 1
        Me.lblDaysSinceLastPayment.Text = "No Payments for "
        '
        'butPrintReport
        '
        Me.butPrintReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butPrintReport.Location = New System.Drawing.Point(219, 171)
        Me.butPrintReport.Name = "butPrintReport"
        Me.butPrintReport.Size = New System.Drawing.Size(100, 38)
        Me.butPrintReport.TabIndex = 14
        Me.butPrintReport.Text = "Print Report"
        Me.butPrintReport.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(15, 226)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(304, 21)
        Me.ProgressBar1.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 20)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "No Attendance for"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(207, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 20)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Days"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(206, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Days"
        '
        'txtNumberOfDaysSinceAttended
        '
        Me.txtNumberOfDaysSinceAttended.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberOfDaysSinceAttended.Location = New System.Drawing.Point(156, 110)
        Me.txtNumberOfDaysSinceAttended.Name = "txtNumberOfDaysSinceAttended"
        Me.txtNumberOfDaysSinceAttended.Size = New System.Drawing.Size(35, 26)
        Me.txtNumberOfDaysSinceAttended.TabIndex = 20
        '
        'lblInclude
        '
        Me.lblInclude.AutoSize = True
        Me.lblInclude.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInclude.Location = New System.Drawing.Point(12, 20)
        Me.lblInclude.Name = "lblInclude"
        Me.lblInclude.Size = New System.Drawing.Size(224, 20)
        Me.lblInclude.TabIndex = 21
        Me.lblInclude.Text = "Include Children that have:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(27, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 20)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "and"
        '
        'lblChildsName
        '
        Me.lblChildsName.AutoSize = True
        Me.lblChildsName.Location = New System.Drawing.Point(16, 207)
        Me.lblChildsName.Name = "lblChildsName"
        Me.lblChildsName.Size = New System.Drawing.Size(35, 13)
        Me.lblChildsName.TabIndex = 23
        Me.lblChildsName.Text = "Name"
        '
        'lblIncludedCounter
        '
        Me.lblIncludedCounter.AutoSize = True
        Me.lblIncludedCounter.Location = New System.Drawing.Point(24, 183)
        Me.lblIncludedCounter.Name = "lblIncludedCounter"
        Me.lblIncludedCounter.Size = New System.Drawing.Size(0, 13)
        Me.lblIncludedCounter.TabIndex = 24
        '
        'frmLastPaymentActiviy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 259)
        Me.Controls.Add(Me.lblIncludedCounter)
        Me.Controls.Add(Me.lblChildsName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblInclude)
        Me.Controls.Add(Me.txtNumberOfDaysSinceAttended)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.butPrintReport)
        Me.Controls.Add(Me.lblDaysSinceLastPayment)
        Me.Controls.Add(Me.txtNumberOfDaysSincePayment)
        Me.Name = "frmLastPaymentActiviy"
        Me.Text = "Last Payment Activiy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNumberOfDaysSincePayment As System.Windows.Forms.TextBox
    Friend WithEvents lblDaysSinceLastPayment As System.Windows.Forms.Label
    Friend WithEvents butPrintReport As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNumberOfDaysSinceAttended As System.Windows.Forms.TextBox
    Friend WithEvents lblInclude As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblChildsName As System.Windows.Forms.Label
    Friend WithEvents lblIncludedCounter As System.Windows.Forms.Label
End Class
