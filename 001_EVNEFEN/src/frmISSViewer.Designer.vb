<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmISSViewer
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
        Me.lblCases = New System.Windows.Forms.Label()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.dgvCases = New System.Windows.Forms.DataGridView()
        Me.lblPaymentTypes = New System.Windows.Forms.Label()
        Me.dgvPaymentTypes = New System.Windows.Forms.DataGridView()
        Me.lblCareHours = New System.Windows.Forms.Label()
        Me.dgvCareHours = New System.Windows.Forms.DataGridView()
        CType(Me.dgvCases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPaymentTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCareHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCases
        '
        Me.lblCases.AutoSize = True
        Me.lblCases.Location = New System.Drawing.Point(12, 12)
        Me.lblCases.Name = "lblCases"
        Me.lblCases.Size = New System.Drawing.Size(51, 13)
        Me.lblCases.TabIndex = 0
        Me.lblCases.Text = "IS Cases"
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(673, 7)
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(75, 23)
        Me.butRefresh.TabIndex = 1
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.UseVisualStyleBackColor = True
        '
        'dgvCases
        '
        Me.dgvCases.AllowUserToAddRows = False
        Me.dgvCases.AllowUserToDeleteRows = False
        Me.dgvCases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCases.ReadOnly = True
        Me.dgvCases.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCases.Location = New System.Drawing.Point(12, 35)
        Me.dgvCases.Name = "dgvCases"
        Me.dgvCases.Size = New System.Drawing.Size(736, 200)
        Me.dgvCases.TabIndex = 2
        '
        'lblPaymentTypes
        '
        Me.lblPaymentTypes.AutoSize = True
        Me.lblPaymentTypes.Location = New System.Drawing.Point(12, 245)
        Me.lblPaymentTypes.Name = "lblPaymentTypes"
        Me.lblPaymentTypes.Size = New System.Drawing.Size(93, 13)
        Me.lblPaymentTypes.TabIndex = 3
        Me.lblPaymentTypes.Text = "Support Hours"
        '
        'dgvPaymentTypes
        '
        Me.dgvPaymentTypes.AllowUserToAddRows = False
        Me.dgvPaymentTypes.AllowUserToDeleteRows = False
        Me.dgvPaymentTypes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPaymentTypes.ReadOnly = True
        Me.dgvPaymentTypes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPaymentTypes.Location = New System.Drawing.Point(12, 265)
        Me.dgvPaymentTypes.Name = "dgvPaymentTypes"
        Me.dgvPaymentTypes.Size = New System.Drawing.Size(736, 110)
        Me.dgvPaymentTypes.TabIndex = 4
        '
        'lblCareHours
        '
        Me.lblCareHours.AutoSize = True
        Me.lblCareHours.Location = New System.Drawing.Point(12, 385)
        Me.lblCareHours.Name = "lblCareHours"
        Me.lblCareHours.Size = New System.Drawing.Size(62, 13)
        Me.lblCareHours.TabIndex = 5
        Me.lblCareHours.Text = "Care Hours"
        '
        'dgvCareHours
        '
        Me.dgvCareHours.AllowUserToAddRows = False
        Me.dgvCareHours.AllowUserToDeleteRows = False
        Me.dgvCareHours.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCareHours.ReadOnly = True
        Me.dgvCareHours.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCareHours.Location = New System.Drawing.Point(12, 405)
        Me.dgvCareHours.Name = "dgvCareHours"
        Me.dgvCareHours.Size = New System.Drawing.Size(736, 105)
        Me.dgvCareHours.TabIndex = 6
        '
        'frmISSViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 520)
        Me.Controls.Add(Me.dgvCareHours)
        Me.Controls.Add(Me.lblCareHours)
        Me.Controls.Add(Me.dgvPaymentTypes)
        Me.Controls.Add(Me.lblPaymentTypes)
        Me.Controls.Add(Me.dgvCases)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.lblCases)
        Me.Name = "frmISSViewer"
        Me.Text = "ISS Viewer"
        CType(Me.dgvCases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPaymentTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCareHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCases As System.Windows.Forms.Label
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents dgvCases As System.Windows.Forms.DataGridView
    Friend WithEvents lblPaymentTypes As System.Windows.Forms.Label
    Friend WithEvents dgvPaymentTypes As System.Windows.Forms.DataGridView
    Friend WithEvents lblCareHours As System.Windows.Forms.Label
    Friend WithEvents dgvCareHours As System.Windows.Forms.DataGridView
End Class
