<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEziDebitUpload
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
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblDebitDate = New System.Windows.Forms.Label()
        Me.dtpDebitDate = New System.Windows.Forms.DateTimePicker()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.lblGateway = New System.Windows.Forms.Label()
        Me.grdFamilies = New System.Windows.Forms.DataGridView()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.grdFamilies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 15)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.TabIndex = 0
        Me.lblYearWeek.Text = "Owing up to Week"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(110, 12)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(50, 20)
        Me.txtYearWeek.TabIndex = 1
        '
        'lblDebitDate
        '
        Me.lblDebitDate.AutoSize = True
        Me.lblDebitDate.Location = New System.Drawing.Point(180, 15)
        Me.lblDebitDate.Name = "lblDebitDate"
        Me.lblDebitDate.TabIndex = 2
        Me.lblDebitDate.Text = "Debit Date"
        '
        'dtpDebitDate
        '
        Me.dtpDebitDate.Location = New System.Drawing.Point(250, 12)
        Me.dtpDebitDate.Name = "dtpDebitDate"
        Me.dtpDebitDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpDebitDate.TabIndex = 3
        Me.dtpDebitDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDebitDate.CustomFormat = "dd/MM/yyyy"
        '
        'btnCalculate
        '
        Me.btnCalculate.Location = New System.Drawing.Point(380, 10)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(90, 23)
        Me.btnCalculate.TabIndex = 4
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'lblGateway
        '
        Me.lblGateway.AutoSize = True
        Me.lblGateway.Location = New System.Drawing.Point(490, 15)
        Me.lblGateway.Name = "lblGateway"
        Me.lblGateway.TabIndex = 5
        Me.lblGateway.Text = ""
        '
        'grdFamilies
        '
        Me.grdFamilies.Location = New System.Drawing.Point(12, 45)
        Me.grdFamilies.Name = "grdFamilies"
        Me.grdFamilies.Size = New System.Drawing.Size(736, 330)
        Me.grdFamilies.TabIndex = 6
        Me.grdFamilies.AllowUserToAddRows = False
        Me.grdFamilies.AllowUserToDeleteRows = False
        Me.grdFamilies.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 390)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Text = ""
        Me.lblStatus.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(12, 420)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(110, 30)
        Me.btnUpload.TabIndex = 8
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.UseVisualStyleBackColor = True
        Me.btnUpload.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(648, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmEziDebitUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 460)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.grdFamilies)
        Me.Controls.Add(Me.lblGateway)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.dtpDebitDate)
        Me.Controls.Add(Me.lblDebitDate)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblYearWeek)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmEziDebitUpload"
        Me.Text = "Upload Payments (CCS Account)"
        CType(Me.grdFamilies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblDebitDate As System.Windows.Forms.Label
    Friend WithEvents dtpDebitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents lblGateway As System.Windows.Forms.Label
    Friend WithEvents grdFamilies As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
