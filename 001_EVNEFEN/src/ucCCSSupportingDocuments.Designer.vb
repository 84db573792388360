<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucCCSSupportingDocuments
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.gbNewDocuments = New System.Windows.Forms.GroupBox()
        Me.grdNewDocuments = New System.Windows.Forms.DataGridView()
        Me.pnNewDocuments = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDocumentType = New System.Windows.Forms.ComboBox()
        Me.btnAddDocument = New System.Windows.Forms.Button()
        Me.btnRemoveDocument = New System.Windows.Forms.Button()
        Me.btnUploadDocuments = New System.Windows.Forms.Button()
        Me.gbUploadedDocuments = New System.Windows.Forms.GroupBox()
        Me.grdUploadedDocuments = New System.Windows.Forms.DataGridView()
        Me.dlgOpenDocument = New System.Windows.Forms.OpenFileDialog()
        Me.gbNewDocuments.SuspendLayout()
        CType(Me.grdNewDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnNewDocuments.SuspendLayout()
        Me.gbUploadedDocuments.SuspendLayout()
        CType(Me.grdUploadedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbNewDocuments
        '
        Me.gbNewDocuments.Controls.Add(Me.grdNewDocuments)
        Me.gbNewDocuments.Controls.Add(Me.pnNewDocuments)
        Me.gbNewDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbNewDocuments.Location = New System.Drawing.Point(0, 0)
        Me.gbNewDocuments.Name = "gbNewDocuments"
        Me.gbNewDocuments.Size = New System.Drawing.Size(700, 260)
        Me.gbNewDocuments.TabIndex = 0
        Me.gbNewDocuments.TabStop = False
        Me.gbNewDocuments.Text = "New Documents"
        '
        'grdNewDocuments
        '
        Me.grdNewDocuments.AllowUserToAddRows = False
        Me.grdNewDocuments.AllowUserToDeleteRows = False
        Me.grdNewDocuments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdNewDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdNewDocuments.Location = New System.Drawing.Point(3, 52)
        Me.grdNewDocuments.Name = "grdNewDocuments"
        Me.grdNewDocuments.ReadOnly = True
        Me.grdNewDocuments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNewDocuments.Size = New System.Drawing.Size(694, 205)
        Me.grdNewDocuments.TabIndex = 1
        '
        'pnNewDocuments
        '
        Me.pnNewDocuments.Controls.Add(Me.Label1)
        Me.pnNewDocuments.Controls.Add(Me.cboDocumentType)
        Me.pnNewDocuments.Controls.Add(Me.btnAddDocument)
        Me.pnNewDocuments.Controls.Add(Me.btnRemoveDocument)
        Me.pnNewDocuments.Controls.Add(Me.btnUploadDocuments)
        Me.pnNewDocuments.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnNewDocuments.Location = New System.Drawing.Point(3, 16)
        Me.pnNewDocuments.Name = "pnNewDocuments"
        Me.pnNewDocuments.Size = New System.Drawing.Size(694, 36)
        Me.pnNewDocuments.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Document Type"
        '
        'cboDocumentType
        '
        Me.cboDocumentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocumentType.Location = New System.Drawing.Point(93, 6)
        Me.cboDocumentType.Name = "cboDocumentType"
        Me.cboDocumentType.Size = New System.Drawing.Size(300, 21)
        Me.cboDocumentType.TabIndex = 1
        '
        'btnAddDocument
        '
        Me.btnAddDocument.Location = New System.Drawing.Point(400, 5)
        Me.btnAddDocument.Name = "btnAddDocument"
        Me.btnAddDocument.Size = New System.Drawing.Size(90, 24)
        Me.btnAddDocument.TabIndex = 2
        Me.btnAddDocument.Text = "Add..."
        '
        'btnRemoveDocument
        '
        Me.btnRemoveDocument.Location = New System.Drawing.Point(495, 5)
        Me.btnRemoveDocument.Name = "btnRemoveDocument"
        Me.btnRemoveDocument.Size = New System.Drawing.Size(90, 24)
        Me.btnRemoveDocument.TabIndex = 3
        Me.btnRemoveDocument.Text = "Remove"
        '
        'btnUploadDocuments
        '
        Me.btnUploadDocuments.Location = New System.Drawing.Point(590, 5)
        Me.btnUploadDocuments.Name = "btnUploadDocuments"
        Me.btnUploadDocuments.Size = New System.Drawing.Size(100, 24)
        Me.btnUploadDocuments.TabIndex = 4
        Me.btnUploadDocuments.Text = "Upload"
        '
        'gbUploadedDocuments
        '
        Me.gbUploadedDocuments.Controls.Add(Me.grdUploadedDocuments)
        Me.gbUploadedDocuments.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbUploadedDocuments.Location = New System.Drawing.Point(0, 260)
        Me.gbUploadedDocuments.Name = "gbUploadedDocuments"
        Me.gbUploadedDocuments.Size = New System.Drawing.Size(700, 140)
        Me.gbUploadedDocuments.TabIndex = 1
        Me.gbUploadedDocuments.TabStop = False
        Me.gbUploadedDocuments.Text = "Uploaded Documents"
        '
        'grdUploadedDocuments
        '
        Me.grdUploadedDocuments.AllowUserToAddRows = False
        Me.grdUploadedDocuments.AllowUserToDeleteRows = False
        Me.grdUploadedDocuments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdUploadedDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUploadedDocuments.Name = "grdUploadedDocuments"
        Me.grdUploadedDocuments.ReadOnly = True
        Me.grdUploadedDocuments.TabIndex = 0
        '
        'dlgOpenDocument
        '
        Me.dlgOpenDocument.Filter = "Documents (*.pdf;*.jpg;*.jpeg;*.png;*.tif;*.doc;*.docx)|*.pdf;*.jpg;*.jpeg;*.png;*.tif;*.doc;*.docx|All files (*.*)|*.*"
        '
        'ucCCSSupportingDocuments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbNewDocuments)
        Me.Controls.Add(Me.gbUploadedDocuments)
        Me.Name = "ucCCSSupportingDocuments"
        Me.Size = New System.Drawing.Size(700, 400)
        Me.gbNewDocuments.ResumeLayout(False)
        CType(Me.grdNewDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnNewDocuments.ResumeLayout(False)
        Me.pnNewDocuments.PerformLayout()
        Me.gbUploadedDocuments.ResumeLayout(False)
        CType(Me.grdUploadedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbNewDocuments As GroupBox
    Friend WithEvents grdNewDocuments As DataGridView
    Friend WithEvents pnNewDocuments As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cboDocumentType As ComboBox
    Friend WithEvents btnAddDocument As Button
    Friend WithEvents btnRemoveDocument As Button
    Friend WithEvents btnUploadDocuments As Button
    Friend WithEvents gbUploadedDocuments As GroupBox
    Friend WithEvents grdUploadedDocuments As DataGridView
    Friend WithEvents dlgOpenDocument As OpenFileDialog
End Class
