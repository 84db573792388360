<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRetrieveKMMessages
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.KMMessagesDataGridView = New System.Windows.Forms.DataGridView()
        Me.butRetrieve = New System.Windows.Forms.Button()
        Me.lblUpdatingMessage = New System.Windows.Forms.Label()
        Me.DsMessages = New EVNEFEN.dsMessages()
        Me.DsMessagesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.KMMessagesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.KMMessagesTableAdapter = New EVNEFEN.dsMessagesTableAdapters.KMMessagesTableAdapter()
        Me.DatePostedDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CategoryDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubjectDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MessageDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.KMMessagesDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsMessagesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KMMessagesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KMMessagesDataGridView
        '
        Me.KMMessagesDataGridView.AllowUserToAddRows = False
        Me.KMMessagesDataGridView.AllowUserToDeleteRows = False
        Me.KMMessagesDataGridView.AllowUserToOrderColumns = True
        Me.KMMessagesDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KMMessagesDataGridView.AutoGenerateColumns = False
        Me.KMMessagesDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.KMMessagesDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DatePostedDataGridViewTextBoxColumn, Me.CategoryDataGridViewTextBoxColumn, Me.SubjectDataGridViewTextBoxColumn, Me.MessageDataGridViewTextBoxColumn, Me.GroupCodeDataGridViewTextBoxColumn, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn6})
        Me.KMMessagesDataGridView.DataSource = Me.KMMessagesBindingSource
        Me.KMMessagesDataGridView.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.KMMessagesDataGridView.Location = New System.Drawing.Point(12, 53)
        Me.KMMessagesDataGridView.Name = "KMMessagesDataGridView"
        Me.KMMessagesDataGridView.ReadOnly = True
        Me.KMMessagesDataGridView.RowHeadersWidth = 20
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KMMessagesDataGridView.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.KMMessagesDataGridView.RowTemplate.Height = 18
        Me.KMMessagesDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.KMMessagesDataGridView.Size = New System.Drawing.Size(786, 258)
        Me.KMMessagesDataGridView.TabIndex = 1
        '
        'butRetrieve
        '
        Me.butRetrieve.Location = New System.Drawing.Point(12, 12)
        Me.butRetrieve.Name = "butRetrieve"
        Me.butRetrieve.Size = New System.Drawing.Size(109, 35)
        Me.butRetrieve.TabIndex = 2
        Me.butRetrieve.Text = "Retrieve"
        Me.butRetrieve.UseVisualStyleBackColor = True
        '
        'lblUpdatingMessage
        '
        Me.lblUpdatingMessage.AutoSize = True
        Me.lblUpdatingMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatingMessage.Location = New System.Drawing.Point(147, 31)
        Me.lblUpdatingMessage.Name = "lblUpdatingMessage"
        Me.lblUpdatingMessage.Size = New System.Drawing.Size(90, 16)
        Me.lblUpdatingMessage.TabIndex = 3
        Me.lblUpdatingMessage.Text = "Updating . . . . "
        Me.lblUpdatingMessage.Visible = False
        '
        'DsMessages
        '
        Me.DsMessages.DataSetName = "dsMessages"
        Me.DsMessages.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DsMessagesBindingSource
        '
        Me.DsMessagesBindingSource.DataSource = Me.DsMessages
        Me.DsMessagesBindingSource.Position = 0
        '
        'KMMessagesBindingSource
        '
        Me.KMMessagesBindingSource.DataMember = "KMMessages"
        Me.KMMessagesBindingSource.DataSource = Me.DsMessagesBindingSource
        '
        'KMMessagesTableAdapter
        '
        Me.KMMessagesTableAdapter.ClearBeforeFill = True
        '
        'DatePostedDataGridViewTextBoxColumn
        '
        Me.DatePostedDataGridViewTextBoxColumn.DataPropertyName = "DatePosted"
        Me.DatePostedDataGridViewTextBoxColumn.HeaderText = "DatePosted"
        Me.DatePostedDataGridViewTextBoxColumn.Name = "DatePostedDataGridViewTextBoxColumn"
        Me.DatePostedDataGridViewTextBoxColumn.ReadOnly = True
        Me.DatePostedDataGridViewTextBoxColumn.Width = 88
        '
        'CategoryDataGridViewTextBoxColumn
        '
        Me.CategoryDataGridViewTextBoxColumn.DataPropertyName = "Category"
        Me.CategoryDataGridViewTextBoxColumn.HeaderText = "Category"
        Me.CategoryDataGridViewTextBoxColumn.Name = "CategoryDataGridViewTextBoxColumn"
        Me.CategoryDataGridViewTextBoxColumn.ReadOnly = True
        Me.CategoryDataGridViewTextBoxColumn.Width = 74
        '
        'SubjectDataGridViewTextBoxColumn
        '
        Me.SubjectDataGridViewTextBoxColumn.DataPropertyName = "Subject"
        Me.SubjectDataGridViewTextBoxColumn.HeaderText = "Subject"
        Me.SubjectDataGridViewTextBoxColumn.Name = "SubjectDataGridViewTextBoxColumn"
        Me.SubjectDataGridViewTextBoxColumn.ReadOnly = True
        Me.SubjectDataGridViewTextBoxColumn.Width = 68
        '
        'MessageDataGridViewTextBoxColumn
        '
        Me.MessageDataGridViewTextBoxColumn.DataPropertyName = "Message"
        Me.MessageDataGridViewTextBoxColumn.HeaderText = "Message"
        Me.MessageDataGridViewTextBoxColumn.Name = "MessageDataGridViewTextBoxColumn"
        Me.MessageDataGridViewTextBoxColumn.ReadOnly = True
        Me.MessageDataGridViewTextBoxColumn.Width = 75
        '
        'GroupCodeDataGridViewTextBoxColumn
        '
        Me.GroupCodeDataGridViewTextBoxColumn.DataPropertyName = "GroupCode"
        Me.GroupCodeDataGridViewTextBoxColumn.HeaderText = "GroupCode"
        Me.GroupCodeDataGridViewTextBoxColumn.Name = "GroupCodeDataGridViewTextBoxColumn"
        Me.GroupCodeDataGridViewTextBoxColumn.ReadOnly = True
        Me.GroupCodeDataGridViewTextBoxColumn.Width = 86
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ExpiryDate"
        Me.DataGridViewTextBoxColumn1.HeaderText = "ExpiryDate"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 83
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "PCFrom"
        Me.DataGridViewTextBoxColumn2.HeaderText = "PCFrom"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 69
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "PCTo"
        Me.DataGridViewTextBoxColumn3.HeaderText = "PCTo"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 59
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "MessageID"
        Me.DataGridViewTextBoxColumn4.HeaderText = "MessageID"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 86
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ID"
        Me.DataGridViewTextBoxColumn6.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 43
        '
        'FrmRetrieveKMMessages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 323)
        Me.Controls.Add(Me.lblUpdatingMessage)
        Me.Controls.Add(Me.butRetrieve)
        Me.Controls.Add(Me.KMMessagesDataGridView)
        Me.Name = "FrmRetrieveKMMessages"
        Me.Text = "KM Messages"
        CType(Me.KMMessagesDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsMessagesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KMMessagesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents KMMessagesDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents IDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChgDateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChgUserDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MessageIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GeneratedOnDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CentreIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExpiryDateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCFromDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCToDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents butRetrieve As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblUpdatingMessage As System.Windows.Forms.Label
    Friend WithEvents DsMessagesBindingSource As BindingSource
    Friend WithEvents DsMessages As dsMessages
    Friend WithEvents KMMessagesBindingSource As BindingSource
    Friend WithEvents KMMessagesTableAdapter As dsMessagesTableAdapters.KMMessagesTableAdapter
    Friend WithEvents DatePostedDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents CategoryDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents SubjectDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents MessageDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents GroupCodeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
End Class
