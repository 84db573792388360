<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThirdPartyPayments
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
        Me.lblThirdParty = New System.Windows.Forms.Label()
        Me.cmbThirdParty = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblPaymentType = New System.Windows.Forms.Label()
        Me.cmbPaymentType = New System.Windows.Forms.ComboBox()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.grdChildren = New System.Windows.Forms.DataGridView()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.grdChildren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblThirdParty
        '
        Me.lblThirdParty.AutoSize = True
        Me.lblThirdParty.Location = New System.Drawing.Point(12, 15)
        Me.lblThirdParty.Name = "lblThirdParty"
        Me.lblThirdParty.TabIndex = 0
        Me.lblThirdParty.Text = "Third Party"
        '
        'cmbThirdParty
        '
        Me.cmbThirdParty.Location = New System.Drawing.Point(110, 12)
        Me.cmbThirdParty.Name = "cmbThirdParty"
        Me.cmbThirdParty.Size = New System.Drawing.Size(300, 21)
        Me.cmbThirdParty.TabIndex = 1
        Me.cmbThirdParty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 45)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(110, 42)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.CustomFormat = "dd/MM/yyyy"
        '
        'lblPaymentType
        '
        Me.lblPaymentType.AutoSize = True
        Me.lblPaymentType.Location = New System.Drawing.Point(12, 75)
        Me.lblPaymentType.Name = "lblPaymentType"
        Me.lblPaymentType.TabIndex = 4
        Me.lblPaymentType.Text = "Payment Type"
        '
        'cmbPaymentType
        '
        Me.cmbPaymentType.Location = New System.Drawing.Point(110, 72)
        Me.cmbPaymentType.Name = "cmbPaymentType"
        Me.cmbPaymentType.Size = New System.Drawing.Size(200, 21)
        Me.cmbPaymentType.TabIndex = 5
        Me.cmbPaymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(12, 105)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.TabIndex = 6
        Me.lblReference.Text = "Reference"
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(110, 102)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(200, 20)
        Me.txtReference.TabIndex = 7
        '
        'grdChildren
        '
        Me.grdChildren.Location = New System.Drawing.Point(12, 135)
        Me.grdChildren.Name = "grdChildren"
        Me.grdChildren.Size = New System.Drawing.Size(616, 250)
        Me.grdChildren.TabIndex = 8
        Me.grdChildren.AllowUserToAddRows = False
        Me.grdChildren.AllowUserToDeleteRows = False
        Me.grdChildren.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(12, 395)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.TabIndex = 9
        Me.lblTotal.Text = "Total  $0.00"
        Me.lblTotal.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 420)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(528, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmThirdPartyPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 460)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.grdChildren)
        Me.Controls.Add(Me.txtReference)
        Me.Controls.Add(Me.lblReference)
        Me.Controls.Add(Me.cmbPaymentType)
        Me.Controls.Add(Me.lblPaymentType)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.cmbThirdParty)
        Me.Controls.Add(Me.lblThirdParty)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmThirdPartyPayments"
        Me.Text = "Third Party Payments"
        CType(Me.grdChildren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblThirdParty As System.Windows.Forms.Label
    Friend WithEvents cmbThirdParty As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPaymentType As System.Windows.Forms.Label
    Friend WithEvents cmbPaymentType As System.Windows.Forms.ComboBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents grdChildren As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
