<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEOWSelection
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStartYW = New System.Windows.Forms.TextBox
        Me.txtEndYW = New System.Windows.Forms.TextBox
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.chkExcludeCredit = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblProgress = New System.Windows.Forms.Label
        Me.chkExcludeNoActivity = New System.Windows.Forms.CheckBox()
        Me.chkOrderbyFamilyName = New System.Windows.Forms.CheckBox()
        Me.chkShowDeletedChildren = New System.Windows.Forms.CheckBox()
        Me.chkExcludeZeroBalance = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start Year Week"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "End Year Week"
        '
        'txtStartYW
        '
        Me.txtStartYW.Location = New System.Drawing.Point(118, 6)
        Me.txtStartYW.Name = "txtStartYW"
        Me.txtStartYW.Size = New System.Drawing.Size(38, 20)
        Me.txtStartYW.TabIndex = 2
        '
        'txtEndYW
        '
        Me.txtEndYW.Location = New System.Drawing.Point(118, 29)
        Me.txtEndYW.Name = "txtEndYW"
        Me.txtEndYW.Size = New System.Drawing.Size(38, 20)
        Me.txtEndYW.TabIndex = 3
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(162, 9)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(51, 13)
        Me.lblStartDate.TabIndex = 4
        Me.lblStartDate.Text = "YW Date"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(162, 32)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(51, 13)
        Me.lblEndDate.TabIndex = 5
        Me.lblEndDate.Text = "YW Date"
        '
        'chkExcludeCredit
        '
        Me.chkExcludeCredit.AutoSize = True
        Me.chkExcludeCredit.Location = New System.Drawing.Point(15, 64)
        Me.chkExcludeCredit.Name = "chkExcludeCredit"
        Me.chkExcludeCredit.Size = New System.Drawing.Size(141, 17)
        Me.chkExcludeCredit.TabIndex = 6
        Me.chkExcludeCredit.Text = "Exclude Credit Balances"
        Me.chkExcludeCredit.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(219, 155)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(107, 40)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 232)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(314, 23)
        Me.ProgressBar1.TabIndex = 8
        Me.ProgressBar1.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(15, 210)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(0, 13)
        Me.lblProgress.TabIndex = 9
        '
        'chkExcludeNoActivity
        '
        Me.chkExcludeNoActivity.AutoSize = True
        Me.chkExcludeNoActivity.Checked = True
        Me.chkExcludeNoActivity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExcludeNoActivity.Location = New System.Drawing.Point(15, 106)
        Me.chkExcludeNoActivity.Name = "chkExcludeNoActivity"
        Me.chkExcludeNoActivity.Size = New System.Drawing.Size(118, 17)
        Me.chkExcludeNoActivity.TabIndex = 10
        Me.chkExcludeNoActivity.Text = "Exclude No Activity"
        Me.chkExcludeNoActivity.UseVisualStyleBackColor = True
        '
        'chkOrderbyFamilyName
        '
        Me.chkOrderbyFamilyName.AutoSize = True
        Me.chkOrderbyFamilyName.Location = New System.Drawing.Point(15, 150)
        Me.chkOrderbyFamilyName.Name = "chkOrderbyFamilyName"
        Me.chkOrderbyFamilyName.Size = New System.Drawing.Size(129, 17)
        Me.chkOrderbyFamilyName.TabIndex = 11
        Me.chkOrderbyFamilyName.Text = "Order by Family Name"
        Me.chkOrderbyFamilyName.UseVisualStyleBackColor = True
        '
        'chkShowDeletedChildren
        '
        Me.chkShowDeletedChildren.AutoSize = True
        Me.chkShowDeletedChildren.Location = New System.Drawing.Point(15, 127)
        Me.chkShowDeletedChildren.Name = "chkShowDeletedChildren"
        Me.chkShowDeletedChildren.Size = New System.Drawing.Size(134, 17)
        Me.chkShowDeletedChildren.TabIndex = 12
        Me.chkShowDeletedChildren.Text = "Show Deleted Children"
        Me.chkShowDeletedChildren.UseVisualStyleBackColor = True
        '
        'chkExcludeZeroBalance
        '
        Me.chkExcludeZeroBalance.AutoSize = True
        Me.chkExcludeZeroBalance.Location = New System.Drawing.Point(15, 84)
        Me.chkExcludeZeroBalance.Name = "chkExcludeZeroBalance"
        Me.chkExcludeZeroBalance.Size = New System.Drawing.Size(131, 17)
        Me.chkExcludeZeroBalance.TabIndex = 13
        Me.chkExcludeZeroBalance.Text = "Exclude Zero Balance"
        Me.chkExcludeZeroBalance.UseVisualStyleBackColor = True
        '
        'frmEOWSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(338, 268)
        Me.Controls.Add(Me.chkExcludeZeroBalance)
        Me.Controls.Add(Me.chkShowDeletedChildren)
        Me.Controls.Add(Me.chkOrderbyFamilyName)
        Me.Controls.Add(Me.chkExcludeNoActivity)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.chkExcludeCredit)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.txtEndYW)
        Me.Controls.Add(Me.txtStartYW)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmEOWSelection"
        Me.Text = "EOW Selection"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartYW As System.Windows.Forms.TextBox
    Friend WithEvents txtEndYW As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents chkExcludeCredit As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents chkExcludeNoActivity As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrderbyFamilyName As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowDeletedChildren As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcludeZeroBalance As System.Windows.Forms.CheckBox
End Class
