<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtilisation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtFromDate = New System.Windows.Forms.TextBox()
        Me.txtToDate = New System.Windows.Forms.TextBox()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.butFamilies = New System.Windows.Forms.Button()
        Me.butChildren = New System.Windows.Forms.Button()
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.cmbTypeOfCare = New System.Windows.Forms.ComboBox()
        Me.txtFamilyMessage = New System.Windows.Forms.TextBox()
        Me.txtChildrenMessage = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtFromDate
        '
        Me.txtFromDate.Location = New System.Drawing.Point(102, 33)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.Size = New System.Drawing.Size(74, 20)
        Me.txtFromDate.TabIndex = 0
        '
        'txtToDate
        '
        Me.txtToDate.Location = New System.Drawing.Point(102, 58)
        Me.txtToDate.Name = "txtToDate"
        Me.txtToDate.Size = New System.Drawing.Size(74, 20)
        Me.txtToDate.TabIndex = 1
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(10, 39)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(56, 13)
        Me.lblFromDate.TabIndex = 2
        Me.lblFromDate.Text = "From Date"
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(10, 61)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(46, 13)
        Me.lblToDate.TabIndex = 3
        Me.lblToDate.Text = "To Date"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Location = New System.Drawing.Point(182, 33)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(19, 20)
        Me.dtpFromDate.TabIndex = 4
        '
        'dtpToDate
        '
        Me.dtpToDate.Location = New System.Drawing.Point(183, 58)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(18, 20)
        Me.dtpToDate.TabIndex = 5
        '
        'butFamilies
        '
        Me.butFamilies.Location = New System.Drawing.Point(13, 95)
        Me.butFamilies.Name = "butFamilies"
        Me.butFamilies.Size = New System.Drawing.Size(74, 41)
        Me.butFamilies.TabIndex = 6
        Me.butFamilies.Text = "Calculate Families"
        Me.butFamilies.UseVisualStyleBackColor = True
        '
        'butChildren
        '
        Me.butChildren.Location = New System.Drawing.Point(13, 160)
        Me.butChildren.Name = "butChildren"
        Me.butChildren.Size = New System.Drawing.Size(74, 38)
        Me.butChildren.TabIndex = 7
        Me.butChildren.Text = "Calculate Children"
        Me.butChildren.UseVisualStyleBackColor = True
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(10, 11)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(70, 13)
        Me.lblTypeOfCare.TabIndex = 8
        Me.lblTypeOfCare.Text = "Type Of Care"
        '
        'cmbTypeOfCare
        '
        Me.cmbTypeOfCare.FormattingEnabled = True
        Me.cmbTypeOfCare.Location = New System.Drawing.Point(103, 6)
        Me.cmbTypeOfCare.Name = "cmbTypeOfCare"
        Me.cmbTypeOfCare.Size = New System.Drawing.Size(73, 21)
        Me.cmbTypeOfCare.TabIndex = 87
        '
        'txtFamilyMessage
        '
        Me.txtFamilyMessage.Location = New System.Drawing.Point(103, 97)
        Me.txtFamilyMessage.Multiline = True
        Me.txtFamilyMessage.Name = "txtFamilyMessage"
        Me.txtFamilyMessage.Size = New System.Drawing.Size(261, 39)
        Me.txtFamilyMessage.TabIndex = 93
        '
        'txtChildrenMessage
        '
        Me.txtChildrenMessage.Location = New System.Drawing.Point(103, 160)
        Me.txtChildrenMessage.Multiline = True
        Me.txtChildrenMessage.Name = "txtChildrenMessage"
        Me.txtChildrenMessage.Size = New System.Drawing.Size(261, 39)
        Me.txtChildrenMessage.TabIndex = 94
        '
        'frmUtilisation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 212)
        Me.Controls.Add(Me.txtChildrenMessage)
        Me.Controls.Add(Me.txtFamilyMessage)
        Me.Controls.Add(Me.cmbTypeOfCare)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Controls.Add(Me.butChildren)
        Me.Controls.Add(Me.butFamilies)
        Me.Controls.Add(Me.dtpToDate)
        Me.Controls.Add(Me.dtpFromDate)
        Me.Controls.Add(Me.lblToDate)
        Me.Controls.Add(Me.lblFromDate)
        Me.Controls.Add(Me.txtToDate)
        Me.Controls.Add(Me.txtFromDate)
        Me.Name = "frmUtilisation"
        Me.Text = "Utilisation of Centre"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFromDate As TextBox
    Friend WithEvents txtToDate As TextBox
    Friend WithEvents lblFromDate As Label
    Friend WithEvents lblToDate As Label
    Friend WithEvents dtpFromDate As DateTimePicker
    Friend WithEvents dtpToDate As DateTimePicker
    Friend WithEvents butFamilies As Button
    Friend WithEvents butChildren As Button
    Friend WithEvents lblTypeOfCare As Label
    Friend WithEvents cmbTypeOfCare As ComboBox
    Friend WithEvents txtFamilyMessage As TextBox
    Friend WithEvents txtChildrenMessage As TextBox
End Class
