<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFamilyListingReportSelection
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
        Me.dgvFamilies = New System.Windows.Forms.DataGridView()
        Me.colSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colGuardiansName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmail2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnPrintSelected = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvFamilies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvFamilies
        '
        Me.dgvFamilies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFamilies.AllowUserToAddRows = False
        Me.dgvFamilies.AllowUserToDeleteRows = False
        Me.dgvFamilies.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFamilies.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSelect, Me.colGuardiansName, Me.colEmail, Me.colEmail2})
        Me.dgvFamilies.Location = New System.Drawing.Point(12, 12)
        Me.dgvFamilies.Name = "dgvFamilies"
        Me.dgvFamilies.Size = New System.Drawing.Size(576, 350)
        Me.dgvFamilies.TabIndex = 0
        Me.dgvFamilies.AutoGenerateColumns = False
        Me.dgvFamilies.RowHeadersVisible = False
        '
        'colSelect
        '
        Me.colSelect.DataPropertyName = "Selected"
        Me.colSelect.HeaderText = "Select"
        Me.colSelect.Name = "colSelect"
        Me.colSelect.Width = 50
        '
        'colGuardiansName
        '
        Me.colGuardiansName.DataPropertyName = "GuardiansName"
        Me.colGuardiansName.HeaderText = "Family"
        Me.colGuardiansName.Name = "colGuardiansName"
        Me.colGuardiansName.ReadOnly = True
        Me.colGuardiansName.Width = 200
        '
        'colEmail
        '
        Me.colEmail.DataPropertyName = "EMail"
        Me.colEmail.HeaderText = "E-mail"
        Me.colEmail.Name = "colEmail"
        Me.colEmail.ReadOnly = True
        Me.colEmail.Width = 150
        '
        'colEmail2
        '
        Me.colEmail2.DataPropertyName = "Email2"
        Me.colEmail2.HeaderText = "E-mail 2"
        Me.colEmail2.Name = "colEmail2"
        Me.colEmail2.ReadOnly = True
        Me.colEmail2.Width = 150
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.Location = New System.Drawing.Point(12, 374)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 30)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnPrintSelected
        '
        Me.btnPrintSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintSelected.Location = New System.Drawing.Point(432, 374)
        Me.btnPrintSelected.Name = "btnPrintSelected"
        Me.btnPrintSelected.Size = New System.Drawing.Size(75, 30)
        Me.btnPrintSelected.TabIndex = 2
        Me.btnPrintSelected.Text = "Print"
        Me.btnPrintSelected.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(513, 374)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmFamilyListingReportSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrintSelected)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.dgvFamilies)
        Me.Name = "frmFamilyListingReportSelection"
        Me.Text = "Family E-mail List"
        CType(Me.dgvFamilies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvFamilies As System.Windows.Forms.DataGridView
    Friend WithEvents colSelect As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colGuardiansName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmail2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnPrintSelected As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
