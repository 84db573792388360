<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmQryISSv2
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
        Me.grdClaims = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCaseId = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtClaimId = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpWeekEnding = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.btnQuery = New System.Windows.Forms.Button()
        Me.btnCancelClaim = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdClaims, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdClaims
        '
        Me.grdClaims.AllowUserToAddRows = False
        Me.grdClaims.AllowUserToDeleteRows = False
        Me.grdClaims.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdClaims.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdClaims.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdClaims.ReadOnly = True
        Me.grdClaims.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdClaims.MultiSelect = False
        Me.grdClaims.TabIndex = 1
        Me.grdClaims.Name = "grdClaims"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.cboCaseId)
        Me.pnTop.Controls.Add(Me.Label2)
        Me.pnTop.Controls.Add(Me.txtClaimId)
        Me.pnTop.Controls.Add(Me.Label3)
        Me.pnTop.Controls.Add(Me.dtpWeekEnding)
        Me.pnTop.Controls.Add(Me.Label4)
        Me.pnTop.Controls.Add(Me.cboStatus)
        Me.pnTop.Controls.Add(Me.btnQuery)
        Me.pnTop.Controls.Add(Me.btnCancelClaim)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 70)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Text = "IS Case ID"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'cboCaseId
        '
        Me.cboCaseId.Location = New System.Drawing.Point(80, 10)
        Me.cboCaseId.Size = New System.Drawing.Size(130, 21)
        Me.cboCaseId.TabIndex = 1
        Me.cboCaseId.Name = "cboCaseId"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 14)
        Me.Label2.Text = "Claim ID"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtClaimId
        '
        Me.txtClaimId.Location = New System.Drawing.Point(275, 11)
        Me.txtClaimId.Size = New System.Drawing.Size(110, 20)
        Me.txtClaimId.TabIndex = 3
        Me.txtClaimId.Name = "txtClaimId"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(395, 14)
        Me.Label3.Text = "Week Ending"
        Me.Label3.TabIndex = 4
        Me.Label3.Name = "Label3"
        '
        'dtpWeekEnding
        '
        Me.dtpWeekEnding.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpWeekEnding.Location = New System.Drawing.Point(470, 10)
        Me.dtpWeekEnding.Size = New System.Drawing.Size(105, 20)
        Me.dtpWeekEnding.TabIndex = 5
        Me.dtpWeekEnding.Name = "dtpWeekEnding"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(585, 14)
        Me.Label4.Text = "Status"
        Me.Label4.TabIndex = 6
        Me.Label4.Name = "Label4"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Location = New System.Drawing.Point(630, 10)
        Me.cboStatus.Size = New System.Drawing.Size(110, 21)
        Me.cboStatus.TabIndex = 7
        Me.cboStatus.Name = "cboStatus"
        '
        'btnQuery
        '
        Me.btnQuery.Location = New System.Drawing.Point(12, 38)
        Me.btnQuery.Size = New System.Drawing.Size(100, 25)
        Me.btnQuery.Text = "Query"
        Me.btnQuery.TabIndex = 8
        Me.btnQuery.UseVisualStyleBackColor = True
        Me.btnQuery.Name = "btnQuery"
        '
        'btnCancelClaim
        '
        Me.btnCancelClaim.Location = New System.Drawing.Point(120, 38)
        Me.btnCancelClaim.Size = New System.Drawing.Size(120, 25)
        Me.btnCancelClaim.Text = "Cancel Claim"
        Me.btnCancelClaim.TabIndex = 9
        Me.btnCancelClaim.UseVisualStyleBackColor = True
        Me.btnCancelClaim.Name = "btnCancelClaim"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmQryISSv2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.grdClaims)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmQryISSv2"
        Me.Text = "Query IS Claims"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdClaims, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdClaims As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cboCaseId As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtClaimId As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents dtpWeekEnding As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents cboStatus As ComboBox
    Friend WithEvents btnQuery As Button
    Friend WithEvents btnCancelClaim As Button
    Friend WithEvents lblStatus As Label
End Class
