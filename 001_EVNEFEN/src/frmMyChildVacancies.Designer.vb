<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMyChildVacancies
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
        Me.grdVacancies = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdVacancies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdVacancies
        '
        Me.grdVacancies.AllowUserToAddRows = False
        Me.grdVacancies.AllowUserToDeleteRows = False
        Me.grdVacancies.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None
        Me.grdVacancies.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdVacancies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVacancies.ReadOnly = False
        Me.grdVacancies.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdVacancies.MultiSelect = False
        Me.grdVacancies.TabIndex = 1
        Me.grdVacancies.AllowUserToAddRows = True
        Me.grdVacancies.AllowUserToDeleteRows = True
        Me.grdVacancies.AutoGenerateColumns = False
        Me.grdVacancies.Name = "grdVacancies"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.btnSave)
        Me.pnTop.Controls.Add(Me.btnUpload)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 8)
        Me.btnSave.Size = New System.Drawing.Size(100, 25)
        Me.btnSave.Text = "Save"
        Me.btnSave.TabIndex = 0
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Name = "btnSave"
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(120, 8)
        Me.btnUpload.Size = New System.Drawing.Size(140, 25)
        Me.btnUpload.Text = "Upload Vacancies"
        Me.btnUpload.TabIndex = 1
        Me.btnUpload.UseVisualStyleBackColor = True
        Me.btnUpload.Name = "btnUpload"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmMyChildVacancies
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.grdVacancies)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmMyChildVacancies"
        Me.Text = "Upload Vacancies"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdVacancies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdVacancies As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents btnSave As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents lblStatus As Label
End Class
