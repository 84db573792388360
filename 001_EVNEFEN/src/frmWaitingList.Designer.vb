<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaitingList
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
        Me.dgvWaitingList = New System.Windows.Forms.DataGridView()
        Me.colList = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChildsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDateApplied = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDateRequired = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPriority = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDays = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComments = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddExisting = New System.Windows.Forms.Button()
        Me.btnAddPending = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnEnrol = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvWaitingList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvWaitingList
        '
        Me.dgvWaitingList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvWaitingList.AllowUserToAddRows = False
        Me.dgvWaitingList.AllowUserToDeleteRows = False
        Me.dgvWaitingList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWaitingList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colList, Me.colChildsName, Me.colDateApplied, Me.colDateRequired, Me.colPriority, Me.colDays, Me.colComments})
        Me.dgvWaitingList.Location = New System.Drawing.Point(12, 12)
        Me.dgvWaitingList.Name = "dgvWaitingList"
        Me.dgvWaitingList.Size = New System.Drawing.Size(796, 350)
        Me.dgvWaitingList.TabIndex = 0
        Me.dgvWaitingList.AutoGenerateColumns = False
        Me.dgvWaitingList.MultiSelect = False
        Me.dgvWaitingList.ReadOnly = True
        Me.dgvWaitingList.RowHeadersVisible = False
        Me.dgvWaitingList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colList
        '
        Me.colList.DataPropertyName = "List"
        Me.colList.HeaderText = "List"
        Me.colList.Name = "colList"
        Me.colList.ReadOnly = True
        Me.colList.Width = 70
        '
        'colChildsName
        '
        Me.colChildsName.DataPropertyName = "ChildsName"
        Me.colChildsName.HeaderText = "Child"
        Me.colChildsName.Name = "colChildsName"
        Me.colChildsName.ReadOnly = True
        Me.colChildsName.Width = 180
        '
        'colDateApplied
        '
        Me.colDateApplied.DataPropertyName = "WaitListDateApplied"
        Me.colDateApplied.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle With {.Format = "dd/MM/yyyy"}
        Me.colDateApplied.HeaderText = "Applied"
        Me.colDateApplied.Name = "colDateApplied"
        Me.colDateApplied.ReadOnly = True
        Me.colDateApplied.Width = 80
        '
        'colDateRequired
        '
        Me.colDateRequired.DataPropertyName = "WaitListDateRequired"
        Me.colDateRequired.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle With {.Format = "dd/MM/yyyy"}
        Me.colDateRequired.HeaderText = "Required"
        Me.colDateRequired.Name = "colDateRequired"
        Me.colDateRequired.ReadOnly = True
        Me.colDateRequired.Width = 80
        '
        'colPriority
        '
        Me.colPriority.DataPropertyName = "Priority"
        Me.colPriority.HeaderText = "Priority"
        Me.colPriority.Name = "colPriority"
        Me.colPriority.ReadOnly = True
        Me.colPriority.Width = 150
        '
        'colDays
        '
        Me.colDays.DataPropertyName = "Days"
        Me.colDays.HeaderText = "Days"
        Me.colDays.Name = "colDays"
        Me.colDays.ReadOnly = True
        Me.colDays.Width = 60
        '
        'colComments
        '
        Me.colComments.DataPropertyName = "WaitListComments"
        Me.colComments.HeaderText = "Comments"
        Me.colComments.Name = "colComments"
        Me.colComments.ReadOnly = True
        Me.colComments.Width = 160
        '
        'btnAddExisting
        '
        Me.btnAddExisting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddExisting.Location = New System.Drawing.Point(12, 374)
        Me.btnAddExisting.Name = "btnAddExisting"
        Me.btnAddExisting.Size = New System.Drawing.Size(95, 30)
        Me.btnAddExisting.TabIndex = 1
        Me.btnAddExisting.Text = "Add Child"
        Me.btnAddExisting.UseVisualStyleBackColor = True
        '
        'btnAddPending
        '
        Me.btnAddPending.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddPending.Location = New System.Drawing.Point(113, 374)
        Me.btnAddPending.Name = "btnAddPending"
        Me.btnAddPending.Size = New System.Drawing.Size(115, 30)
        Me.btnAddPending.TabIndex = 2
        Me.btnAddPending.Text = "Add Pending Child"
        Me.btnAddPending.UseVisualStyleBackColor = True
        '
        'btnModify
        '
        Me.btnModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnModify.Location = New System.Drawing.Point(234, 374)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(75, 30)
        Me.btnModify.TabIndex = 3
        Me.btnModify.Text = "Modify"
        Me.btnModify.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Location = New System.Drawing.Point(315, 374)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 30)
        Me.btnRemove.TabIndex = 4
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnEnrol
        '
        Me.btnEnrol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEnrol.Location = New System.Drawing.Point(396, 374)
        Me.btnEnrol.Name = "btnEnrol"
        Me.btnEnrol.Size = New System.Drawing.Size(95, 30)
        Me.btnEnrol.TabIndex = 5
        Me.btnEnrol.Text = "Enrol Child"
        Me.btnEnrol.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(733, 374)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmWaitingList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(820, 420)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEnrol)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAddPending)
        Me.Controls.Add(Me.btnAddExisting)
        Me.Controls.Add(Me.dgvWaitingList)
        Me.Name = "frmWaitingList"
        Me.Text = "Waiting List"
        CType(Me.dgvWaitingList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvWaitingList As System.Windows.Forms.DataGridView
    Friend WithEvents colList As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colChildsName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateApplied As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDateRequired As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPriority As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colComments As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAddExisting As System.Windows.Forms.Button
    Friend WithEvents btnAddPending As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnEnrol As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
