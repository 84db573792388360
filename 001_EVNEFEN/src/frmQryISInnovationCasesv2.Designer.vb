<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmQryISInnovationCasesv2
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.grdCases = New System.Windows.Forms.DataGridView()
        Me.grdPayments = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpUpdatedSince = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCaseId = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtClaimId = New System.Windows.Forms.TextBox()
        Me.btnQuery = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.grdCases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdCases)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdPayments)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 430)
        Me.SplitContainer1.SplitterDistance = 220
        Me.SplitContainer1.TabIndex = 1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'grdCases
        '
        Me.grdCases.AllowUserToAddRows = False
        Me.grdCases.AllowUserToDeleteRows = False
        Me.grdCases.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdCases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCases.ReadOnly = True
        Me.grdCases.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCases.MultiSelect = False
        Me.grdCases.TabIndex = 0
        Me.grdCases.Name = "grdCases"
        '
        'grdPayments
        '
        Me.grdPayments.AllowUserToAddRows = False
        Me.grdPayments.AllowUserToDeleteRows = False
        Me.grdPayments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdPayments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayments.ReadOnly = True
        Me.grdPayments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPayments.MultiSelect = False
        Me.grdPayments.TabIndex = 0
        Me.grdPayments.Name = "grdPayments"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.dtpUpdatedSince)
        Me.pnTop.Controls.Add(Me.Label2)
        Me.pnTop.Controls.Add(Me.txtCaseId)
        Me.pnTop.Controls.Add(Me.Label3)
        Me.pnTop.Controls.Add(Me.txtClaimId)
        Me.pnTop.Controls.Add(Me.btnQuery)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Text = "Updated Since"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'dtpUpdatedSince
        '
        Me.dtpUpdatedSince.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpUpdatedSince.Location = New System.Drawing.Point(95, 10)
        Me.dtpUpdatedSince.Size = New System.Drawing.Size(105, 20)
        Me.dtpUpdatedSince.TabIndex = 1
        Me.dtpUpdatedSince.ShowCheckBox = True
        Me.dtpUpdatedSince.Checked = False
        Me.dtpUpdatedSince.Name = "dtpUpdatedSince"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(215, 14)
        Me.Label2.Text = "Case ID"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtCaseId
        '
        Me.txtCaseId.Location = New System.Drawing.Point(265, 11)
        Me.txtCaseId.Size = New System.Drawing.Size(110, 20)
        Me.txtCaseId.TabIndex = 3
        Me.txtCaseId.Name = "txtCaseId"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(385, 14)
        Me.Label3.Text = "Claim ID"
        Me.Label3.TabIndex = 4
        Me.Label3.Name = "Label3"
        '
        'txtClaimId
        '
        Me.txtClaimId.Location = New System.Drawing.Point(440, 11)
        Me.txtClaimId.Size = New System.Drawing.Size(110, 20)
        Me.txtClaimId.TabIndex = 5
        Me.txtClaimId.Name = "txtClaimId"
        '
        'btnQuery
        '
        Me.btnQuery.Location = New System.Drawing.Point(565, 8)
        Me.btnQuery.Size = New System.Drawing.Size(100, 25)
        Me.btnQuery.Text = "Query"
        Me.btnQuery.TabIndex = 6
        Me.btnQuery.UseVisualStyleBackColor = True
        Me.btnQuery.Name = "btnQuery"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmQryISInnovationCasesv2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 520)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmQryISInnovationCasesv2"
        Me.Text = "Query Innovative Solutions"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdPayments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents grdCases As DataGridView
    Friend WithEvents grdPayments As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpUpdatedSince As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCaseId As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtClaimId As TextBox
    Friend WithEvents btnQuery As Button
    Friend WithEvents lblStatus As Label
End Class
