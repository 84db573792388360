<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemittance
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
        Me.lblClearingNumber = New System.Windows.Forms.Label()
        Me.cmbClearingNumber = New System.Windows.Forms.ComboBox()
        Me.butQuery = New System.Windows.Forms.Button()
        Me.dgvPayments = New System.Windows.Forms.DataGridView()
        Me.lblTotal = New System.Windows.Forms.Label()
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblClearingNumber
        '
        Me.lblClearingNumber.AutoSize = True
        Me.lblClearingNumber.Location = New System.Drawing.Point(12, 15)
        Me.lblClearingNumber.Name = "lblClearingNumber"
        Me.lblClearingNumber.Size = New System.Drawing.Size(85, 13)
        Me.lblClearingNumber.TabIndex = 0
        Me.lblClearingNumber.Text = "Clearing Number"
        '
        'cmbClearingNumber
        '
        Me.cmbClearingNumber.FormattingEnabled = True
        Me.cmbClearingNumber.Location = New System.Drawing.Point(105, 12)
        Me.cmbClearingNumber.Name = "cmbClearingNumber"
        Me.cmbClearingNumber.Size = New System.Drawing.Size(160, 21)
        Me.cmbClearingNumber.TabIndex = 1
        '
        'butQuery
        '
        Me.butQuery.Location = New System.Drawing.Point(280, 10)
        Me.butQuery.Name = "butQuery"
        Me.butQuery.Size = New System.Drawing.Size(75, 23)
        Me.butQuery.TabIndex = 2
        Me.butQuery.Text = "Query"
        Me.butQuery.UseVisualStyleBackColor = True
        '
        'dgvPayments
        '
        Me.dgvPayments.AllowUserToAddRows = False
        Me.dgvPayments.AllowUserToDeleteRows = False
        Me.dgvPayments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPayments.ReadOnly = True
        Me.dgvPayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPayments.Location = New System.Drawing.Point(12, 42)
        Me.dgvPayments.Name = "dgvPayments"
        Me.dgvPayments.Size = New System.Drawing.Size(736, 340)
        Me.dgvPayments.TabIndex = 3
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(12, 392)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(0, 13)
        Me.lblTotal.TabIndex = 4
        Me.lblTotal.Text = ""
        '
        'frmRemittance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.dgvPayments)
        Me.Controls.Add(Me.butQuery)
        Me.Controls.Add(Me.cmbClearingNumber)
        Me.Controls.Add(Me.lblClearingNumber)
        Me.Name = "frmRemittance"
        Me.Text = "CCMS Remittance"
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClearingNumber As System.Windows.Forms.Label
    Friend WithEvents cmbClearingNumber As System.Windows.Forms.ComboBox
    Friend WithEvents butQuery As System.Windows.Forms.Button
    Friend WithEvents dgvPayments As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotal As System.Windows.Forms.Label
End Class
