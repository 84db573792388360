<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceipts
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
        Me.rdoReceipts = New System.Windows.Forms.RadioButton()
        Me.rdoRefunds = New System.Windows.Forms.RadioButton()
        Me.cmbSelectBy = New System.Windows.Forms.ComboBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.txtStart = New System.Windows.Forms.TextBox()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.txtEnd = New System.Windows.Forms.TextBox()
        Me.lblStartFamily = New System.Windows.Forms.Label()
        Me.cmbStartFamily = New System.Windows.Forms.ComboBox()
        Me.lblEndFamily = New System.Windows.Forms.Label()
        Me.cmbEndFamily = New System.Windows.Forms.ComboBox()
        Me.btnList = New System.Windows.Forms.Button()
        Me.grdReceipts = New System.Windows.Forms.DataGridView()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.grdReceipts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rdoReceipts
        '
        Me.rdoReceipts.AutoSize = True
        Me.rdoReceipts.Location = New System.Drawing.Point(12, 12)
        Me.rdoReceipts.Name = "rdoReceipts"
        Me.rdoReceipts.TabIndex = 0
        Me.rdoReceipts.Text = "Receipts"
        Me.rdoReceipts.UseVisualStyleBackColor = True
        Me.rdoReceipts.Checked = True
        '
        'rdoRefunds
        '
        Me.rdoRefunds.AutoSize = True
        Me.rdoRefunds.Location = New System.Drawing.Point(100, 12)
        Me.rdoRefunds.Name = "rdoRefunds"
        Me.rdoRefunds.TabIndex = 1
        Me.rdoRefunds.Text = "Refunds"
        Me.rdoRefunds.UseVisualStyleBackColor = True
        '
        'cmbSelectBy
        '
        Me.cmbSelectBy.Location = New System.Drawing.Point(200, 10)
        Me.cmbSelectBy.Name = "cmbSelectBy"
        Me.cmbSelectBy.Size = New System.Drawing.Size(120, 21)
        Me.cmbSelectBy.TabIndex = 2
        Me.cmbSelectBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(12, 45)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.TabIndex = 3
        Me.lblStart.Text = "Start"
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(60, 42)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(90, 20)
        Me.txtStart.TabIndex = 4
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(165, 45)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.TabIndex = 5
        Me.lblEnd.Text = "End"
        '
        'txtEnd
        '
        Me.txtEnd.Location = New System.Drawing.Point(200, 42)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(90, 20)
        Me.txtEnd.TabIndex = 6
        '
        'lblStartFamily
        '
        Me.lblStartFamily.AutoSize = True
        Me.lblStartFamily.Location = New System.Drawing.Point(310, 45)
        Me.lblStartFamily.Name = "lblStartFamily"
        Me.lblStartFamily.TabIndex = 7
        Me.lblStartFamily.Text = "Families from"
        '
        'cmbStartFamily
        '
        Me.cmbStartFamily.Location = New System.Drawing.Point(390, 42)
        Me.cmbStartFamily.Name = "cmbStartFamily"
        Me.cmbStartFamily.Size = New System.Drawing.Size(170, 21)
        Me.cmbStartFamily.TabIndex = 8
        Me.cmbStartFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblEndFamily
        '
        Me.lblEndFamily.AutoSize = True
        Me.lblEndFamily.Location = New System.Drawing.Point(570, 45)
        Me.lblEndFamily.Name = "lblEndFamily"
        Me.lblEndFamily.TabIndex = 9
        Me.lblEndFamily.Text = "to"
        '
        'cmbEndFamily
        '
        Me.cmbEndFamily.Location = New System.Drawing.Point(590, 42)
        Me.cmbEndFamily.Name = "cmbEndFamily"
        Me.cmbEndFamily.Size = New System.Drawing.Size(158, 21)
        Me.cmbEndFamily.TabIndex = 10
        Me.cmbEndFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnList
        '
        Me.btnList.Location = New System.Drawing.Point(340, 8)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(90, 25)
        Me.btnList.TabIndex = 11
        Me.btnList.Text = "List"
        Me.btnList.UseVisualStyleBackColor = True
        '
        'grdReceipts
        '
        Me.grdReceipts.Location = New System.Drawing.Point(12, 75)
        Me.grdReceipts.Name = "grdReceipts"
        Me.grdReceipts.Size = New System.Drawing.Size(736, 350)
        Me.grdReceipts.TabIndex = 12
        Me.grdReceipts.AllowUserToAddRows = False
        Me.grdReceipts.AllowUserToDeleteRows = False
        Me.grdReceipts.ReadOnly = True
        Me.grdReceipts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdReceipts.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'butPrint
        '
        Me.butPrint.Location = New System.Drawing.Point(12, 438)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(100, 30)
        Me.butPrint.TabIndex = 13
        Me.butPrint.Text = "Print"
        Me.butPrint.UseVisualStyleBackColor = True
        Me.butPrint.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(648, 438)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmReceipts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.grdReceipts)
        Me.Controls.Add(Me.btnList)
        Me.Controls.Add(Me.cmbEndFamily)
        Me.Controls.Add(Me.lblEndFamily)
        Me.Controls.Add(Me.cmbStartFamily)
        Me.Controls.Add(Me.lblStartFamily)
        Me.Controls.Add(Me.txtEnd)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.txtStart)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.cmbSelectBy)
        Me.Controls.Add(Me.rdoRefunds)
        Me.Controls.Add(Me.rdoReceipts)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmReceipts"
        Me.Text = "Receipts / Refunds"
        CType(Me.grdReceipts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents rdoReceipts As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRefunds As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSelectBy As System.Windows.Forms.ComboBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents lblStartFamily As System.Windows.Forms.Label
    Friend WithEvents cmbStartFamily As System.Windows.Forms.ComboBox
    Friend WithEvents lblEndFamily As System.Windows.Forms.Label
    Friend WithEvents cmbEndFamily As System.Windows.Forms.ComboBox
    Friend WithEvents btnList As System.Windows.Forms.Button
    Friend WithEvents grdReceipts As System.Windows.Forms.DataGridView
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
