<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemittancev2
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
        Me.txtClearingNumber = New System.Windows.Forms.TextBox()
        Me.lblDatePaid = New System.Windows.Forms.Label()
        Me.dtpDatePaidFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpDatePaidTo = New System.Windows.Forms.DateTimePicker()
        Me.butQuery = New System.Windows.Forms.Button()
        Me.dgvPayments = New System.Windows.Forms.DataGridView()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblClearingNumber
        '
        Me.lblClearingNumber.AutoSize = True
        Me.lblClearingNumber.Location = New System.Drawing.Point(12, 15)
        Me.lblClearingNumber.Name = "lblClearingNumber"
        Me.lblClearingNumber.Size = New System.Drawing.Size(85, 13)
        Me.lblClearingNumber.TabIndex = 3
        Me.lblClearingNumber.Text = "Clearing Number"
        '
        'txtClearingNumber
        '
        Me.txtClearingNumber.Location = New System.Drawing.Point(105, 12)
        Me.txtClearingNumber.Name = "txtClearingNumber"
        Me.txtClearingNumber.Size = New System.Drawing.Size(130, 20)
        Me.txtClearingNumber.TabIndex = 4
        '
        'lblDatePaid
        '
        Me.lblDatePaid.AutoSize = True
        Me.lblDatePaid.Location = New System.Drawing.Point(250, 15)
        Me.lblDatePaid.Name = "lblDatePaid"
        Me.lblDatePaid.Size = New System.Drawing.Size(54, 13)
        Me.lblDatePaid.TabIndex = 5
        Me.lblDatePaid.Text = "Date Paid"
        '
        'dtpDatePaidFrom
        '
        Me.dtpDatePaidFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDatePaidFrom.Location = New System.Drawing.Point(310, 12)
        Me.dtpDatePaidFrom.Name = "dtpDatePaidFrom"
        Me.dtpDatePaidFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpDatePaidFrom.TabIndex = 6
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(418, 15)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(16, 13)
        Me.lblTo.TabIndex = 7
        Me.lblTo.Text = "to"
        '
        'dtpDatePaidTo
        '
        Me.dtpDatePaidTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDatePaidTo.Location = New System.Drawing.Point(440, 12)
        Me.dtpDatePaidTo.Name = "dtpDatePaidTo"
        Me.dtpDatePaidTo.Size = New System.Drawing.Size(100, 20)
        Me.dtpDatePaidTo.TabIndex = 8
        '
        'butQuery
        '
        Me.butQuery.Location = New System.Drawing.Point(555, 10)
        Me.butQuery.Name = "butQuery"
        Me.butQuery.Size = New System.Drawing.Size(75, 23)
        Me.butQuery.TabIndex = 0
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
        Me.dgvPayments.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 392)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = ""
        '
        'frmRemittancev2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.dgvPayments)
        Me.Controls.Add(Me.butQuery)
        Me.Controls.Add(Me.dtpDatePaidTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpDatePaidFrom)
        Me.Controls.Add(Me.lblDatePaid)
        Me.Controls.Add(Me.txtClearingNumber)
        Me.Controls.Add(Me.lblClearingNumber)
        Me.Name = "frmRemittancev2"
        Me.Text = "Query Remittances"
        CType(Me.dgvPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClearingNumber As System.Windows.Forms.Label
    Friend WithEvents txtClearingNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblDatePaid As System.Windows.Forms.Label
    Friend WithEvents dtpDatePaidFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpDatePaidTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents butQuery As System.Windows.Forms.Button
    Friend WithEvents dgvPayments As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
