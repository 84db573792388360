<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSFeeReductionList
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
        Me.grdFeeReductions = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEnrolmentId = New System.Windows.Forms.TextBox()
        Me.btnList = New System.Windows.Forms.Button()
        Me.pnBottom = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCancelReason = New System.Windows.Forms.TextBox()
        Me.btnCancelFeeReduction = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdFeeReductions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.pnBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdFeeReductions
        '
        Me.grdFeeReductions.AllowUserToAddRows = False
        Me.grdFeeReductions.AllowUserToDeleteRows = False
        Me.grdFeeReductions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdFeeReductions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFeeReductions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFeeReductions.ReadOnly = True
        Me.grdFeeReductions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFeeReductions.MultiSelect = False
        Me.grdFeeReductions.TabIndex = 1
        Me.grdFeeReductions.Name = "grdFeeReductions"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.txtEnrolmentId)
        Me.pnTop.Controls.Add(Me.btnList)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Text = "Enrolment ID (blank for all)"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtEnrolmentId
        '
        Me.txtEnrolmentId.Location = New System.Drawing.Point(165, 11)
        Me.txtEnrolmentId.Size = New System.Drawing.Size(130, 20)
        Me.txtEnrolmentId.TabIndex = 1
        Me.txtEnrolmentId.Name = "txtEnrolmentId"
        '
        'btnList
        '
        Me.btnList.Location = New System.Drawing.Point(305, 8)
        Me.btnList.Size = New System.Drawing.Size(100, 25)
        Me.btnList.Text = "List"
        Me.btnList.TabIndex = 2
        Me.btnList.UseVisualStyleBackColor = True
        Me.btnList.Name = "btnList"
        '
        'pnBottom
        '
        Me.pnBottom.Controls.Add(Me.Label2)
        Me.pnBottom.Controls.Add(Me.txtCancelReason)
        Me.pnBottom.Controls.Add(Me.btnCancelFeeReduction)
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBottom.Size = New System.Drawing.Size(900, 45)
        Me.pnBottom.TabIndex = 2
        Me.pnBottom.Name = "pnBottom"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 14)
        Me.Label2.Text = "Reason for cancellation"
        Me.Label2.TabIndex = 0
        Me.Label2.Name = "Label2"
        '
        'txtCancelReason
        '
        Me.txtCancelReason.Location = New System.Drawing.Point(145, 11)
        Me.txtCancelReason.Size = New System.Drawing.Size(400, 20)
        Me.txtCancelReason.TabIndex = 1
        Me.txtCancelReason.Name = "txtCancelReason"
        '
        'btnCancelFeeReduction
        '
        Me.btnCancelFeeReduction.Location = New System.Drawing.Point(560, 8)
        Me.btnCancelFeeReduction.Size = New System.Drawing.Size(170, 25)
        Me.btnCancelFeeReduction.Text = "Cancel Fee Reduction"
        Me.btnCancelFeeReduction.TabIndex = 2
        Me.btnCancelFeeReduction.UseVisualStyleBackColor = True
        Me.btnCancelFeeReduction.Name = "btnCancelFeeReduction"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmCCSFeeReductionList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.grdFeeReductions)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.pnBottom)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCCSFeeReductionList"
        Me.Text = "Return Fee Reductions"
        Me.pnBottom.ResumeLayout(False)
        Me.pnBottom.PerformLayout()
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdFeeReductions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdFeeReductions As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtEnrolmentId As TextBox
    Friend WithEvents btnList As Button
    Friend WithEvents pnBottom As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCancelReason As TextBox
    Friend WithEvents btnCancelFeeReduction As Button
    Friend WithEvents lblStatus As Label
End Class
