<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSFeeReliefEstimate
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
        Me.grdEstimates = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.btnList = New System.Windows.Forms.Button()
        Me.btnRemoveEstimates = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdEstimates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdEstimates
        '
        Me.grdEstimates.AllowUserToAddRows = False
        Me.grdEstimates.AllowUserToDeleteRows = False
        Me.grdEstimates.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdEstimates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEstimates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEstimates.ReadOnly = False
        Me.grdEstimates.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEstimates.MultiSelect = False
        Me.grdEstimates.TabIndex = 1
        Me.grdEstimates.Name = "grdEstimates"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.txtYearWeek)
        Me.pnTop.Controls.Add(Me.btnList)
        Me.pnTop.Controls.Add(Me.btnRemoveEstimates)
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
        'btnRemoveEstimates
        '
        Me.btnRemoveEstimates.Location = New System.Drawing.Point(270, 8)
        Me.btnRemoveEstimates.Size = New System.Drawing.Size(160, 25)
        Me.btnRemoveEstimates.Text = "Remove Estimates"
        Me.btnRemoveEstimates.TabIndex = 3
        Me.btnRemoveEstimates.UseVisualStyleBackColor = True
        Me.btnRemoveEstimates.Name = "btnRemoveEstimates"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmCCSFeeReliefEstimate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 480)
        Me.Controls.Add(Me.grdEstimates)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCCSFeeReliefEstimate"
        Me.Text = "Remove Estimate Amounts"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdEstimates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdEstimates As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents btnList As Button
    Friend WithEvents btnRemoveEstimates As Button
    Friend WithEvents lblStatus As Label
End Class
