<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnrolmentsLastUpdated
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpNotUpdatedSince = New System.Windows.Forms.DateTimePicker()
        Me.butDisplay = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.dgvChildren = New System.Windows.Forms.DataGridView()
        CType(Me.dgvChildren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Not Updated Since"
        '
        'dtpNotUpdatedSince
        '
        Me.dtpNotUpdatedSince.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpNotUpdatedSince.Location = New System.Drawing.Point(120, 12)
        Me.dtpNotUpdatedSince.Name = "dtpNotUpdatedSince"
        Me.dtpNotUpdatedSince.Size = New System.Drawing.Size(110, 20)
        Me.dtpNotUpdatedSince.TabIndex = 1
        '
        'butDisplay
        '
        Me.butDisplay.UseVisualStyleBackColor = True
        Me.butDisplay.Location = New System.Drawing.Point(245, 10)
        Me.butDisplay.Name = "butDisplay"
        Me.butDisplay.Size = New System.Drawing.Size(75, 23)
        Me.butDisplay.TabIndex = 2
        Me.butDisplay.Text = "Display"
        '
        'btnPrint
        '
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Location = New System.Drawing.Point(330, 10)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Print"
        '
        'dgvChildren
        '
        Me.dgvChildren.AllowUserToAddRows = False
        Me.dgvChildren.AllowUserToDeleteRows = False
        Me.dgvChildren.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChildren.ReadOnly = True
        Me.dgvChildren.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dgvChildren.Location = New System.Drawing.Point(12, 45)
        Me.dgvChildren.Name = "dgvChildren"
        Me.dgvChildren.Size = New System.Drawing.Size(536, 393)
        Me.dgvChildren.TabIndex = 4
        '
        'frmEnrolmentsLastUpdated
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 450)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpNotUpdatedSince)
        Me.Controls.Add(Me.butDisplay)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.dgvChildren)
        Me.Name = "frmEnrolmentsLastUpdated"
        Me.Text = "Enrolments Last Updated"
        CType(Me.dgvChildren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpNotUpdatedSince As System.Windows.Forms.DateTimePicker
    Friend WithEvents butDisplay As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents dgvChildren As System.Windows.Forms.DataGridView
End Class
