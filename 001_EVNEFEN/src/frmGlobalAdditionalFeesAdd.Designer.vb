<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalAdditionalFeesAdd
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
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalAdditionalFeesAdd))
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblAdditionalFee = New System.Windows.Forms.Label()
        Me.cmbAdditionalFee = New System.Windows.Forms.ComboBox()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.lblProcessing = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "From Date:"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Location = New System.Drawing.Point(120, 12)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpFromDate.TabIndex = 1
        '
        'lblAdditionalFee
        '
        Me.lblAdditionalFee.AutoSize = True
        Me.lblAdditionalFee.Location = New System.Drawing.Point(340, 16)
        Me.lblAdditionalFee.Name = "lblAdditionalFee"
        Me.lblAdditionalFee.TabIndex = 2
        Me.lblAdditionalFee.Text = "Additional Fee:"
        '
        'cmbAdditionalFee
        '
        Me.cmbAdditionalFee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAdditionalFee.Location = New System.Drawing.Point(450, 12)
        Me.cmbAdditionalFee.Name = "cmbAdditionalFee"
        Me.cmbAdditionalFee.Size = New System.Drawing.Size(240, 21)
        Me.cmbAdditionalFee.TabIndex = 3
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(12, 44)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.TabIndex = 4
        Me.lblToDate.Text = "To Date:"
        '
        'dtpToDate
        '
        Me.dtpToDate.Location = New System.Drawing.Point(120, 41)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpToDate.TabIndex = 5
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(340, 44)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.TabIndex = 6
        Me.lblAmount.Text = "Amount:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(450, 41)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(80, 20)
        Me.txtAmount.TabIndex = 7
        '
        'butSelectAll
        '
        Me.butSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSelectAll.Location = New System.Drawing.Point(9, 72)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(100, 28)
        Me.butSelectAll.TabIndex = 8
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'GridEX1
        '
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(9, 104)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(682, 290)
        Me.GridEX1.TabIndex = 9
        '
        'lblProcessing
        '
        Me.lblProcessing.Location = New System.Drawing.Point(9, 410)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(420, 20)
        Me.lblProcessing.TabIndex = 10
        Me.lblProcessing.Text = ""
        '
        'btnUpdate
        '
        Me.btnUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(571, 402)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(120, 30)
        Me.btnUpdate.TabIndex = 11
        Me.btnUpdate.Text = "Add Fee"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'frmGlobalAdditionalFeesAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 444)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.dtpToDate)
        Me.Controls.Add(Me.lblToDate)
        Me.Controls.Add(Me.cmbAdditionalFee)
        Me.Controls.Add(Me.lblAdditionalFee)
        Me.Controls.Add(Me.dtpFromDate)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "frmGlobalAdditionalFeesAdd"
        Me.Text = "Global Additional Fees - Add"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAdditionalFee As System.Windows.Forms.Label
    Friend WithEvents cmbAdditionalFee As System.Windows.Forms.ComboBox
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
End Class
