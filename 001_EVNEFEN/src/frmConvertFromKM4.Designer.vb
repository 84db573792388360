<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvertFromKM4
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
        Me.butConvert = New System.Windows.Forms.Button()
        Me.lblChildrensNames = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkIHaveBackedUp = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.butTransaction = New System.Windows.Forms.Button()
        Me.lblPreSchool = New System.Windows.Forms.Label()
        Me.lblYearWeekDisplay = New System.Windows.Forms.Label()
        Me.lblYearWeek2 = New System.Windows.Forms.Label()
        Me.butSummary = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'butConvert
        '
        Me.butConvert.Enabled = False
        Me.butConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butConvert.Location = New System.Drawing.Point(12, 12)
        Me.butConvert.Name = "butConvert"
        Me.butConvert.Size = New System.Drawing.Size(414, 44)
        Me.butConvert.TabIndex = 13
        Me.butConvert.Text = "Step 1. Convert "
        Me.butConvert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butConvert.UseVisualStyleBackColor = True
        '
        'lblChildrensNames
        '
        Me.lblChildrensNames.AutoSize = True
        Me.lblChildrensNames.Location = New System.Drawing.Point(432, 29)
        Me.lblChildrensNames.Name = "lblChildrensNames"
        Me.lblChildrensNames.Size = New System.Drawing.Size(86, 13)
        Me.lblChildrensNames.TabIndex = 18
        Me.lblChildrensNames.Text = "Childrens Names"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(425, 24)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Step 2: Manually Update Bookings (Tools-Global) "
        '
        'chkIHaveBackedUp
        '
        Me.chkIHaveBackedUp.AutoSize = True
        Me.chkIHaveBackedUp.Location = New System.Drawing.Point(12, 62)
        Me.chkIHaveBackedUp.Name = "chkIHaveBackedUp"
        Me.chkIHaveBackedUp.Size = New System.Drawing.Size(189, 17)
        Me.chkIHaveBackedUp.TabIndex = 26
        Me.chkIHaveBackedUp.Text = "I Have Backed Up Kindy Manager"
        Me.chkIHaveBackedUp.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 148)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(410, 23)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "Remove Bookings Template for non Active Children"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'butTransaction
        '
        Me.butTransaction.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTransaction.Location = New System.Drawing.Point(16, 227)
        Me.butTransaction.Name = "butTransaction"
        Me.butTransaction.Size = New System.Drawing.Size(410, 53)
        Me.butTransaction.TabIndex = 28
        Me.butTransaction.Text = "Transactions to AccountTransactions"
        Me.butTransaction.UseVisualStyleBackColor = True
        '
        'lblPreSchool
        '
        Me.lblPreSchool.AutoSize = True
        Me.lblPreSchool.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreSchool.Location = New System.Drawing.Point(18, 200)
        Me.lblPreSchool.Name = "lblPreSchool"
        Me.lblPreSchool.Size = New System.Drawing.Size(202, 24)
        Me.lblPreSchool.TabIndex = 29
        Me.lblPreSchool.Text = "Pre-School Routines"
        '
        'lblYearWeekDisplay
        '
        Me.lblYearWeekDisplay.AutoSize = True
        Me.lblYearWeekDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYearWeekDisplay.Location = New System.Drawing.Point(452, 238)
        Me.lblYearWeekDisplay.Name = "lblYearWeekDisplay"
        Me.lblYearWeekDisplay.Size = New System.Drawing.Size(143, 20)
        Me.lblYearWeekDisplay.TabIndex = 30
        Me.lblYearWeekDisplay.Text = "Year Week Display"
        '
        'lblYearWeek2
        '
        Me.lblYearWeek2.AutoSize = True
        Me.lblYearWeek2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYearWeek2.Location = New System.Drawing.Point(452, 312)
        Me.lblYearWeek2.Name = "lblYearWeek2"
        Me.lblYearWeek2.Size = New System.Drawing.Size(143, 20)
        Me.lblYearWeek2.TabIndex = 32
        Me.lblYearWeek2.Text = "Year Week Display"
        '
        'butSummary
        '
        Me.butSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSummary.Location = New System.Drawing.Point(16, 301)
        Me.butSummary.Name = "butSummary"
        Me.butSummary.Size = New System.Drawing.Size(410, 53)
        Me.butSummary.TabIndex = 31
        Me.butSummary.Text = "CCBSummary to AccountSummary"
        Me.butSummary.UseVisualStyleBackColor = True
        '
        'frmConvertFromKM4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 386)
        Me.Controls.Add(Me.lblYearWeek2)
        Me.Controls.Add(Me.butSummary)
        Me.Controls.Add(Me.lblYearWeekDisplay)
        Me.Controls.Add(Me.lblPreSchool)
        Me.Controls.Add(Me.butTransaction)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkIHaveBackedUp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblChildrensNames)
        Me.Controls.Add(Me.butConvert)
        Me.Name = "frmConvertFromKM4"
        Me.Text = "Convert From KM4"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butConvert As System.Windows.Forms.Button
    Friend WithEvents lblChildrensNames As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkIHaveBackedUp As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents butTransaction As System.Windows.Forms.Button
    Friend WithEvents lblPreSchool As System.Windows.Forms.Label
    Friend WithEvents lblYearWeekDisplay As System.Windows.Forms.Label
    Friend WithEvents lblYearWeek2 As System.Windows.Forms.Label
    Friend WithEvents butSummary As System.Windows.Forms.Button
End Class
