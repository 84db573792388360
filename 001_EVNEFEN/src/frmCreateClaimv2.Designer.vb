<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCreateClaimv2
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
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.btnList = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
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
        Me.grdClaims.ReadOnly = False
        Me.grdClaims.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdClaims.MultiSelect = False
        Me.grdClaims.TabIndex = 1
        Me.grdClaims.Name = "grdClaims"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.txtYearWeek)
        Me.pnTop.Controls.Add(Me.btnList)
        Me.pnTop.Controls.Add(Me.btnUpload)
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
        'btnList
        '
        Me.btnList.Location = New System.Drawing.Point(160, 8)
        Me.btnList.Size = New System.Drawing.Size(100, 25)
        Me.btnList.Text = "List"
        Me.btnList.TabIndex = 2
        Me.btnList.UseVisualStyleBackColor = True
        Me.btnList.Name = "btnList"
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(270, 8)
        Me.btnUpload.Size = New System.Drawing.Size(120, 25)
        Me.btnUpload.Text = "Upload Claims"
        Me.btnUpload.TabIndex = 3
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
        'frmCreateClaimv2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.grdClaims)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCreateClaimv2"
        Me.Text = "Upload IS Hours"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdClaims, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdClaims As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents btnList As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents lblStatus As Label
End Class
