<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalSurchargesRemoveCCS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalSurchargesRemoveCCS))
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpSurchargeDate = New System.Windows.Forms.DateTimePicker()
        Me.lblSurcharge = New System.Windows.Forms.Label()
        Me.cmbSurcharge = New System.Windows.Forms.ComboBox()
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
        Me.lblDate.Text = "Surcharge Date:"
        '
        'dtpSurchargeDate
        '
        Me.dtpSurchargeDate.Location = New System.Drawing.Point(120, 12)
        Me.dtpSurchargeDate.Name = "dtpSurchargeDate"
        Me.dtpSurchargeDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpSurchargeDate.TabIndex = 1
        '
        'lblSurcharge
        '
        Me.lblSurcharge.AutoSize = True
        Me.lblSurcharge.Location = New System.Drawing.Point(340, 16)
        Me.lblSurcharge.Name = "lblSurcharge"
        Me.lblSurcharge.TabIndex = 2
        Me.lblSurcharge.Text = "Surcharge:"
        '
        'cmbSurcharge
        '
        Me.cmbSurcharge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSurcharge.Location = New System.Drawing.Point(450, 12)
        Me.cmbSurcharge.Name = "cmbSurcharge"
        Me.cmbSurcharge.Size = New System.Drawing.Size(240, 21)
        Me.cmbSurcharge.TabIndex = 3
        '
        'butSelectAll
        '
        Me.butSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSelectAll.Location = New System.Drawing.Point(9, 72)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(100, 28)
        Me.butSelectAll.TabIndex = 4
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
        Me.GridEX1.TabIndex = 5
        '
        'lblProcessing
        '
        Me.lblProcessing.Location = New System.Drawing.Point(9, 410)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(420, 20)
        Me.lblProcessing.TabIndex = 6
        Me.lblProcessing.Text = ""
        '
        'btnUpdate
        '
        Me.btnUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(571, 402)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(120, 30)
        Me.btnUpdate.TabIndex = 7
        Me.btnUpdate.Text = "Remove Surcharge"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'frmGlobalSurchargesRemoveCCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 444)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.cmbSurcharge)
        Me.Controls.Add(Me.lblSurcharge)
        Me.Controls.Add(Me.dtpSurchargeDate)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "frmGlobalSurchargesRemoveCCS"
        Me.Text = "Global Surcharges - Remove"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpSurchargeDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSurcharge As System.Windows.Forms.Label
    Friend WithEvents cmbSurcharge As System.Windows.Forms.ComboBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
End Class
