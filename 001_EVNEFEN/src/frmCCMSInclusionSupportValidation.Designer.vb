<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCMSInclusionSupportValidation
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
        Me.grdHours = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.btnDownloadCases = New System.Windows.Forms.Button()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboEducator = New System.Windows.Forms.ComboBox()
        Me.btnNameEducator = New System.Windows.Forms.Button()
        CType(Me.grdHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdHours
        '
        Me.grdHours.AllowUserToAddRows = False
        Me.grdHours.AllowUserToDeleteRows = False
        Me.grdHours.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdHours.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdHours.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdHours.ReadOnly = True
        Me.grdHours.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdHours.MultiSelect = False
        Me.grdHours.TabIndex = 1
        Me.grdHours.Name = "grdHours"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.txtYearWeek)
        Me.pnTop.Controls.Add(Me.btnDownloadCases)
        Me.pnTop.Controls.Add(Me.btnValidate)
        Me.pnTop.Controls.Add(Me.Label2)
        Me.pnTop.Controls.Add(Me.cboEducator)
        Me.pnTop.Controls.Add(Me.btnNameEducator)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Text = "Week (YYWW)"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(90, 11)
        Me.txtYearWeek.Size = New System.Drawing.Size(60, 20)
        Me.txtYearWeek.TabIndex = 1
        Me.txtYearWeek.Name = "txtYearWeek"
        '
        'btnDownloadCases
        '
        Me.btnDownloadCases.Location = New System.Drawing.Point(160, 8)
        Me.btnDownloadCases.Size = New System.Drawing.Size(130, 25)
        Me.btnDownloadCases.Text = "Download IS Cases"
        Me.btnDownloadCases.TabIndex = 2
        Me.btnDownloadCases.UseVisualStyleBackColor = True
        Me.btnDownloadCases.Name = "btnDownloadCases"
        '
        'btnValidate
        '
        Me.btnValidate.Location = New System.Drawing.Point(300, 8)
        Me.btnValidate.Size = New System.Drawing.Size(100, 25)
        Me.btnValidate.Text = "Validate"
        Me.btnValidate.TabIndex = 3
        Me.btnValidate.UseVisualStyleBackColor = True
        Me.btnValidate.Name = "btnValidate"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(420, 14)
        Me.Label2.Text = "IS educator"
        Me.Label2.TabIndex = 4
        Me.Label2.Name = "Label2"
        '
        'cboEducator
        '
        Me.cboEducator.DisplayMember = "Name"
        Me.cboEducator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEducator.Location = New System.Drawing.Point(490, 10)
        Me.cboEducator.Size = New System.Drawing.Size(180, 21)
        Me.cboEducator.TabIndex = 5
        Me.cboEducator.ValueMember = "CCSPersonnelId"
        Me.cboEducator.Name = "cboEducator"
        '
        'btnNameEducator
        '
        Me.btnNameEducator.Location = New System.Drawing.Point(680, 8)
        Me.btnNameEducator.Size = New System.Drawing.Size(150, 25)
        Me.btnNameEducator.Text = "Name Session's Educator"
        Me.btnNameEducator.TabIndex = 6
        Me.btnNameEducator.UseVisualStyleBackColor = True
        Me.btnNameEducator.Name = "btnNameEducator"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmCCMSInclusionSupportValidation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.grdHours)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCCMSInclusionSupportValidation"
        Me.Text = "Validate IS Hours"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdHours As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents btnDownloadCases As Button
    Friend WithEvents btnValidate As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboEducator As ComboBox
    Friend WithEvents btnNameEducator As Button
End Class
