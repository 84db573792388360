<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataEntry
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
        Me.lblChild = New System.Windows.Forms.Label()
        Me.cmbChild = New System.Windows.Forms.ComboBox()
        Me.lblFamily = New System.Windows.Forms.Label()
        Me.txtFamilyName = New System.Windows.Forms.TextBox()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.lblWeeks = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.grdWeeks = New System.Windows.Forms.DataGridView()
        Me.btnSessions = New System.Windows.Forms.Button()
        Me.btnSurcharges = New System.Windows.Forms.Button()
        Me.btnReceipts = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.grdWeeks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Location = New System.Drawing.Point(12, 15)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.TabIndex = 0
        Me.lblChild.Text = "Child"
        '
        'cmbChild
        '
        Me.cmbChild.Location = New System.Drawing.Point(60, 12)
        Me.cmbChild.Name = "cmbChild"
        Me.cmbChild.Size = New System.Drawing.Size(260, 21)
        Me.cmbChild.TabIndex = 1
        Me.cmbChild.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblFamily
        '
        Me.lblFamily.AutoSize = True
        Me.lblFamily.Location = New System.Drawing.Point(335, 15)
        Me.lblFamily.Name = "lblFamily"
        Me.lblFamily.TabIndex = 2
        Me.lblFamily.Text = "Family"
        '
        'txtFamilyName
        '
        Me.txtFamilyName.Location = New System.Drawing.Point(385, 12)
        Me.txtFamilyName.Name = "txtFamilyName"
        Me.txtFamilyName.Size = New System.Drawing.Size(220, 20)
        Me.txtFamilyName.TabIndex = 3
        Me.txtFamilyName.ReadOnly = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(620, 10)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(40, 23)
        Me.btnPrevious.TabIndex = 4
        Me.btnPrevious.Text = "<<"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'lblWeeks
        '
        Me.lblWeeks.AutoSize = True
        Me.lblWeeks.Location = New System.Drawing.Point(665, 15)
        Me.lblWeeks.Name = "lblWeeks"
        Me.lblWeeks.TabIndex = 5
        Me.lblWeeks.Text = ""
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(800, 10)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(40, 23)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = ">>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'grdWeeks
        '
        Me.grdWeeks.Location = New System.Drawing.Point(12, 45)
        Me.grdWeeks.Name = "grdWeeks"
        Me.grdWeeks.Size = New System.Drawing.Size(980, 400)
        Me.grdWeeks.TabIndex = 7
        Me.grdWeeks.AllowUserToAddRows = False
        Me.grdWeeks.AllowUserToDeleteRows = False
        Me.grdWeeks.ReadOnly = True
        Me.grdWeeks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdWeeks.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnSessions
        '
        Me.btnSessions.Location = New System.Drawing.Point(12, 455)
        Me.btnSessions.Name = "btnSessions"
        Me.btnSessions.Size = New System.Drawing.Size(100, 30)
        Me.btnSessions.TabIndex = 8
        Me.btnSessions.Text = "Sessions"
        Me.btnSessions.UseVisualStyleBackColor = True
        Me.btnSessions.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnSurcharges
        '
        Me.btnSurcharges.Location = New System.Drawing.Point(118, 455)
        Me.btnSurcharges.Name = "btnSurcharges"
        Me.btnSurcharges.Size = New System.Drawing.Size(100, 30)
        Me.btnSurcharges.TabIndex = 9
        Me.btnSurcharges.Text = "Surcharges"
        Me.btnSurcharges.UseVisualStyleBackColor = True
        Me.btnSurcharges.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnReceipts
        '
        Me.btnReceipts.Location = New System.Drawing.Point(224, 455)
        Me.btnReceipts.Name = "btnReceipts"
        Me.btnReceipts.Size = New System.Drawing.Size(100, 30)
        Me.btnReceipts.TabIndex = 10
        Me.btnReceipts.Text = "Receipts"
        Me.btnReceipts.UseVisualStyleBackColor = True
        Me.btnReceipts.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(330, 455)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(100, 30)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(892, 455)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmDataEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 495)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnReceipts)
        Me.Controls.Add(Me.btnSurcharges)
        Me.Controls.Add(Me.btnSessions)
        Me.Controls.Add(Me.grdWeeks)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblWeeks)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.txtFamilyName)
        Me.Controls.Add(Me.lblFamily)
        Me.Controls.Add(Me.cmbChild)
        Me.Controls.Add(Me.lblChild)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmDataEntry"
        Me.Text = "Accounts (CCMS)"
        CType(Me.grdWeeks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblChild As System.Windows.Forms.Label
    Friend WithEvents cmbChild As System.Windows.Forms.ComboBox
    Friend WithEvents lblFamily As System.Windows.Forms.Label
    Friend WithEvents txtFamilyName As System.Windows.Forms.TextBox
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents lblWeeks As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents grdWeeks As System.Windows.Forms.DataGridView
    Friend WithEvents btnSessions As System.Windows.Forms.Button
    Friend WithEvents btnSurcharges As System.Windows.Forms.Button
    Friend WithEvents btnReceipts As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
