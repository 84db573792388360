<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalMarkAbsencesCCS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalMarkAbsencesCCS))
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpAbsentDate = New System.Windows.Forms.DateTimePicker()
        Me.lblAbsenceReason = New System.Windows.Forms.Label()
        Me.cmbAbsenceReason = New System.Windows.Forms.ComboBox()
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
        Me.lblDate.Text = "Absence Date:"
        '
        'dtpAbsentDate
        '
        Me.dtpAbsentDate.Location = New System.Drawing.Point(120, 12)
        Me.dtpAbsentDate.Name = "dtpAbsentDate"
        Me.dtpAbsentDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpAbsentDate.TabIndex = 1
        '
        'lblAbsenceReason
        '
        Me.lblAbsenceReason.AutoSize = True
        Me.lblAbsenceReason.Location = New System.Drawing.Point(340, 16)
        Me.lblAbsenceReason.Name = "lblAbsenceReason"
        Me.lblAbsenceReason.TabIndex = 2
        Me.lblAbsenceReason.Text = "Absence Reason:"
        '
        'cmbAbsenceReason
        '
        Me.cmbAbsenceReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAbsenceReason.Location = New System.Drawing.Point(450, 12)
        Me.cmbAbsenceReason.Name = "cmbAbsenceReason"
        Me.cmbAbsenceReason.Size = New System.Drawing.Size(240, 21)
        Me.cmbAbsenceReason.TabIndex = 3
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
        Me.btnUpdate.Text = "Mark Absent"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'frmGlobalMarkAbsencesCCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 444)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.cmbAbsenceReason)
        Me.Controls.Add(Me.lblAbsenceReason)
        Me.Controls.Add(Me.dtpAbsentDate)
        Me.Controls.Add(Me.lblDate)
        Me.Name = "frmGlobalMarkAbsencesCCS"
        Me.Text = "Global Mark Absences"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpAbsentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAbsenceReason As System.Windows.Forms.Label
    Friend WithEvents cmbAbsenceReason As System.Windows.Forms.ComboBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
End Class
