<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFamilyList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFamilyList))
Me.FamiliesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
Me.DsReports = New EVNEFEN.dsReports()
Me.FamiliesTableAdapter = New EVNEFEN.dsReportsTableAdapters.FamiliesTableAdapter()
Me.DtCentreDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtCentreDetailsTableAdapter()
Me.DtFamilyDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyDetailsTableAdapter()
Me.DtFamilyStatementLargeTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter()
Me.lblListType = New System.Windows.Forms.Label()
Me.cmbListType = New System.Windows.Forms.ComboBox()
Me.Label1 = New System.Windows.Forms.Label()
Me.btnSave = New System.Windows.Forms.Button()
Me.btnRemove = New System.Windows.Forms.Button()
Me.dgvList = New System.Windows.Forms.DataGridView()
Me.ColumnName = New System.Windows.Forms.DataGridViewTextBoxColumn()
CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.DsReports, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'FamiliesBindingSource
'
Me.FamiliesBindingSource.DataMember = "Families"
Me.FamiliesBindingSource.DataSource = Me.DsReports
'
'DsReports
'
Me.DsReports.DataSetName = "dsReports"
Me.DsReports.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
'
'FamiliesTableAdapter
'
Me.FamiliesTableAdapter.ClearBeforeFill = True
'
'DtCentreDetailsTableAdapter
'
Me.DtCentreDetailsTableAdapter.ClearBeforeFill = True
'
'DtFamilyDetailsTableAdapter
'
Me.DtFamilyDetailsTableAdapter.ClearBeforeFill = True
'
'DtFamilyStatementLargeTableAdapter
'
Me.DtFamilyStatementLargeTableAdapter.ClearBeforeFill = True
'
'lblListType
'
Me.lblListType.AutoSize = True
Me.lblListType.Location = New System.Drawing.Point(12, 16)
Me.lblListType.Name = "lblListType"
Me.lblListType.Size = New System.Drawing.Size(83, 13)
Me.lblListType.TabIndex = 16
Me.lblListType.Text = "Select List Type"
'
'cmbListType
'
Me.cmbListType.FormattingEnabled = True
Me.cmbListType.Items.AddRange(New Object() {"Statement", "Payment Gateways", "Email", "Accounts"})
Me.cmbListType.Location = New System.Drawing.Point(156, 13)
Me.cmbListType.Name = "cmbListType"
Me.cmbListType.Size = New System.Drawing.Size(108, 21)
Me.cmbListType.TabIndex = 17
'
'Label1
'
Me.Label1.AutoSize = True
Me.Label1.Location = New System.Drawing.Point(12, 38)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(56, 13)
Me.Label1.TabIndex = 18
Me.Label1.Text = "Select List"
'
'btnSave
'
Me.btnSave.Location = New System.Drawing.Point(12, 258)
Me.btnSave.Name = "btnSave"
Me.btnSave.Size = New System.Drawing.Size(120, 30)
Me.btnSave.TabIndex = 19
Me.btnSave.Text = "Save List"
Me.btnSave.UseVisualStyleBackColor = True
'
'btnRemove
'
Me.btnRemove.Location = New System.Drawing.Point(138, 258)
Me.btnRemove.Name = "btnRemove"
Me.btnRemove.Size = New System.Drawing.Size(126, 30)
Me.btnRemove.TabIndex = 20
Me.btnRemove.Text = "Remove Selected List"
Me.btnRemove.UseVisualStyleBackColor = True
'
'dgvList
'
Me.dgvList.AllowUserToDeleteRows = False
Me.dgvList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
Me.dgvList.BackgroundColor = System.Drawing.SystemColors.Window
Me.dgvList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
Me.dgvList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnName})
Me.dgvList.Location = New System.Drawing.Point(15, 54)
Me.dgvList.Name = "dgvList"
Me.dgvList.RowHeadersWidth = 25
Me.dgvList.RowTemplate.Height = 18
Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
Me.dgvList.Size = New System.Drawing.Size(249, 198)
Me.dgvList.TabIndex = 24
'
'ColumnName
'
Me.ColumnName.DataPropertyName = "Name"
Me.ColumnName.HeaderText = "Name"
Me.ColumnName.Name = "ColumnName"
Me.ColumnName.Width = 60
'
'frmFamilyList
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(284, 300)
Me.Controls.Add(Me.dgvList)
Me.Controls.Add(Me.btnRemove)
Me.Controls.Add(Me.btnSave)
Me.Controls.Add(Me.Label1)
Me.Controls.Add(Me.cmbListType)
Me.Controls.Add(Me.lblListType)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Name = "frmFamilyList"
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Manage List"
CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.DsReports, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

    End Sub
    Friend WithEvents DsReports As EVNEFEN.dsReports
    Friend WithEvents FamiliesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FamiliesTableAdapter As EVNEFEN.dsReportsTableAdapters.FamiliesTableAdapter
    Friend WithEvents DtCentreDetailsTableAdapter As EVNEFEN.dsReportsTableAdapters.dtCentreDetailsTableAdapter
    Friend WithEvents DtFamilyDetailsTableAdapter As EVNEFEN.dsReportsTableAdapters.dtFamilyDetailsTableAdapter
    Friend WithEvents DtFamilyStatementLargeTableAdapter As EVNEFEN.dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter
    Friend WithEvents lblListType As System.Windows.Forms.Label
    Friend WithEvents cmbListType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents ColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
End Class
