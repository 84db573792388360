<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEmailing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.cmbList = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkIncludePartnersEmail = New System.Windows.Forms.CheckBox()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.butEmail = New System.Windows.Forms.Button()
        Me.lblProgressText = New System.Windows.Forms.Label()
        Me.butPDFs = New System.Windows.Forms.Button()
        Me.progbarUpdate = New System.Windows.Forms.ProgressBar()
        Me.butSetasDefault = New System.Windows.Forms.Button()
        Me.butSelect = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.DgvFamilies = New System.Windows.Forms.DataGridView()
        Me.Message = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnPrintSelected = New System.Windows.Forms.Button()
        Me.butRetryEmails = New System.Windows.Forms.Button()
        Me.txtActivitySince = New System.Windows.Forms.TextBox()
        Me.lblSince = New System.Windows.Forms.Label()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuardiansSurnameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuardiansFirstNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EMail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintStatement = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FamiliesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsReports = New EVNEFEN.dsReports()
        Me.FamiliesTableAdapter = New EVNEFEN.dsReportsTableAdapters.FamiliesTableAdapter()
        Me.DtCentreDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtCentreDetailsTableAdapter()
        Me.DtFamilyDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyDetailsTableAdapter()
        Me.DtFamilyStatementLargeTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DgvFamilies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbList
        '
        Me.cmbList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbList.FormattingEnabled = True
        Me.cmbList.Location = New System.Drawing.Point(320, 389)
        Me.cmbList.Name = "cmbList"
        Me.cmbList.Size = New System.Drawing.Size(153, 21)
        Me.cmbList.TabIndex = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkIncludePartnersEmail)
        Me.GroupBox1.Controls.Add(Me.txtMessage)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSubject)
        Me.GroupBox1.Controls.Add(Me.butEmail)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 428)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(804, 146)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Email Options"
        '
        'chkIncludePartnersEmail
        '
        Me.chkIncludePartnersEmail.AutoSize = True
        Me.chkIncludePartnersEmail.Checked = True
        Me.chkIncludePartnersEmail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludePartnersEmail.Location = New System.Drawing.Point(656, 42)
        Me.chkIncludePartnersEmail.Name = "chkIncludePartnersEmail"
        Me.chkIncludePartnersEmail.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIncludePartnersEmail.Size = New System.Drawing.Size(131, 17)
        Me.chkIncludePartnersEmail.TabIndex = 15
        Me.chkIncludePartnersEmail.Text = "Include Partners Email"
        Me.chkIncludePartnersEmail.UseVisualStyleBackColor = True
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(69, 55)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtMessage.Size = New System.Drawing.Size(581, 80)
        Me.txtMessage.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Message"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Subject"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(69, 29)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(581, 20)
        Me.txtSubject.TabIndex = 11
        '
        'butEmail
        '
        Me.butEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butEmail.BackColor = System.Drawing.Color.Cyan
        Me.butEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEmail.Location = New System.Drawing.Point(707, 110)
        Me.butEmail.Name = "butEmail"
        Me.butEmail.Size = New System.Drawing.Size(80, 30)
        Me.butEmail.TabIndex = 10
        Me.butEmail.Text = "Email"
        Me.butEmail.UseVisualStyleBackColor = False
        '
        'lblProgressText
        '
        Me.lblProgressText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgressText.Location = New System.Drawing.Point(13, 411)
        Me.lblProgressText.Name = "lblProgressText"
        Me.lblProgressText.Size = New System.Drawing.Size(316, 16)
        Me.lblProgressText.TabIndex = 28
        Me.lblProgressText.Text = "Progress Text"
        '
        'butPDFs
        '
        Me.butPDFs.Location = New System.Drawing.Point(748, 3)
        Me.butPDFs.Name = "butPDFs"
        Me.butPDFs.Size = New System.Drawing.Size(118, 30)
        Me.butPDFs.TabIndex = 25
        Me.butPDFs.Text = "Attach PDF"
        Me.butPDFs.UseVisualStyleBackColor = True
        '
        'progbarUpdate
        '
        Me.progbarUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.progbarUpdate.Location = New System.Drawing.Point(16, 388)
        Me.progbarUpdate.Name = "progbarUpdate"
        Me.progbarUpdate.Size = New System.Drawing.Size(170, 17)
        Me.progbarUpdate.TabIndex = 24
        '
        'butSetasDefault
        '
        Me.butSetasDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSetasDefault.Location = New System.Drawing.Point(199, 383)
        Me.butSetasDefault.Name = "butSetasDefault"
        Me.butSetasDefault.Size = New System.Drawing.Size(109, 27)
        Me.butSetasDefault.TabIndex = 23
        Me.butSetasDefault.Text = "Save List"
        Me.butSetasDefault.UseVisualStyleBackColor = True
        '
        'butSelect
        '
        Me.butSelect.BackColor = System.Drawing.SystemColors.Control
        Me.butSelect.Location = New System.Drawing.Point(516, 3)
        Me.butSelect.Name = "butSelect"
        Me.butSelect.Size = New System.Drawing.Size(85, 30)
        Me.butSelect.TabIndex = 22
        Me.butSelect.Text = "Select All"
        Me.butSelect.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(479, 385)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 27)
        Me.btnPrint.TabIndex = 17
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'DgvFamilies
        '
        Me.DgvFamilies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvFamilies.AllowUserToAddRows = False
        Me.DgvFamilies.AutoGenerateColumns = False
        Me.DgvFamilies.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DgvFamilies.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvFamilies.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.GuardiansSurnameDataGridViewTextBoxColumn, Me.GuardiansFirstNameDataGridViewTextBoxColumn, Me.EMail, Me.PrintStatement, Me.Message})
        Me.DgvFamilies.DataSource = Me.FamiliesBindingSource
        Me.DgvFamilies.Location = New System.Drawing.Point(12, 39)
        Me.DgvFamilies.Name = "DgvFamilies"
        Me.DgvFamilies.RowHeadersWidth = 10
        Me.DgvFamilies.RowTemplate.Height = 18
        Me.DgvFamilies.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvFamilies.Size = New System.Drawing.Size(959, 340)
        Me.DgvFamilies.TabIndex = 31
        '
        'Message
        '
        Me.Message.DataPropertyName = "Message"
        Me.Message.HeaderText = "Message"
        Me.Message.Name = "Message"
        Me.Message.ReadOnly = True
        Me.Message.Width = 300
        '
        'lblFile
        '
        Me.lblFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFile.Location = New System.Drawing.Point(130, 420)
        Me.lblFile.Margin = New System.Windows.Forms.Padding(1)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(316, 16)
        Me.lblFile.TabIndex = 32
        '
        'btnPrintSelected
        '
        Me.btnPrintSelected.Location = New System.Drawing.Point(373, 3)
        Me.btnPrintSelected.Name = "btnPrintSelected"
        Me.btnPrintSelected.Size = New System.Drawing.Size(100, 30)
        Me.btnPrintSelected.TabIndex = 16
        Me.btnPrintSelected.Text = "Print Selected"
        Me.btnPrintSelected.UseVisualStyleBackColor = True
        '
        'butRetryEmails
        '
        Me.butRetryEmails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butRetryEmails.Location = New System.Drawing.Point(853, 539)
        Me.butRetryEmails.Name = "butRetryEmails"
        Me.butRetryEmails.Size = New System.Drawing.Size(88, 29)
        Me.butRetryEmails.TabIndex = 33
        Me.butRetryEmails.Text = "Retry Emails"
        Me.butRetryEmails.UseVisualStyleBackColor = True
        Me.butRetryEmails.Visible = False
        '
        'txtActivitySince
        '
        Me.txtActivitySince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtActivitySince.Location = New System.Drawing.Point(739, 392)
        Me.txtActivitySince.Name = "txtActivitySince"
        Me.txtActivitySince.Size = New System.Drawing.Size(53, 20)
        Me.txtActivitySince.TabIndex = 34
        '
        'lblSince
        '
        Me.lblSince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSince.AutoSize = True
        Me.lblSince.Location = New System.Drawing.Point(582, 395)
        Me.lblSince.Name = "lblSince"
        Me.lblSince.Size = New System.Drawing.Size(151, 13)
        Me.lblSince.TabIndex = 35
        Me.lblSince.Text = "With Activity Since (Week No)"
        '
        'butRefresh
        '
        Me.butRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butRefresh.Location = New System.Drawing.Point(798, 387)
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(68, 25)
        Me.butRefresh.TabIndex = 36
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.UseVisualStyleBackColor = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.MinimumWidth = 2
        Me.ID.Name = "ID"
        Me.ID.Width = 2
        '
        'GuardiansSurnameDataGridViewTextBoxColumn
        '
        Me.GuardiansSurnameDataGridViewTextBoxColumn.DataPropertyName = "GuardiansSurname"
        Me.GuardiansSurnameDataGridViewTextBoxColumn.HeaderText = "Surname"
        Me.GuardiansSurnameDataGridViewTextBoxColumn.Name = "GuardiansSurnameDataGridViewTextBoxColumn"
        Me.GuardiansSurnameDataGridViewTextBoxColumn.ReadOnly = True
        Me.GuardiansSurnameDataGridViewTextBoxColumn.Width = 150
        '
        'GuardiansFirstNameDataGridViewTextBoxColumn
        '
        Me.GuardiansFirstNameDataGridViewTextBoxColumn.DataPropertyName = "GuardiansFirstName"
        Me.GuardiansFirstNameDataGridViewTextBoxColumn.HeaderText = "First Name"
        Me.GuardiansFirstNameDataGridViewTextBoxColumn.Name = "GuardiansFirstNameDataGridViewTextBoxColumn"
        Me.GuardiansFirstNameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EMail
        '
        Me.EMail.DataPropertyName = "EMail"
        Me.EMail.HeaderText = "EMail"
        Me.EMail.Name = "EMail"
        Me.EMail.ReadOnly = True
        Me.EMail.Width = 350
        '
        'PrintStatement
        '
        Me.PrintStatement.DataPropertyName = "PrintStatement"
        Me.PrintStatement.HeaderText = "Select"
        Me.PrintStatement.IndeterminateValue = "False"
        Me.PrintStatement.Name = "PrintStatement"
        Me.PrintStatement.Width = 50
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
        'frmEmailing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(998, 587)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.lblSince)
        Me.Controls.Add(Me.txtActivitySince)
        Me.Controls.Add(Me.butRetryEmails)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.DgvFamilies)
        Me.Controls.Add(Me.cmbList)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblProgressText)
        Me.Controls.Add(Me.btnPrintSelected)
        Me.Controls.Add(Me.butPDFs)
        Me.Controls.Add(Me.progbarUpdate)
        Me.Controls.Add(Me.butSetasDefault)
        Me.Controls.Add(Me.butSelect)
        Me.Controls.Add(Me.btnPrint)
        Me.Name = "frmEmailing"
        Me.Text = "Emailing"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DgvFamilies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbList As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents butEmail As System.Windows.Forms.Button
    Friend WithEvents lblProgressText As System.Windows.Forms.Label
    Friend WithEvents butPDFs As System.Windows.Forms.Button
    Friend WithEvents progbarUpdate As System.Windows.Forms.ProgressBar
    Friend WithEvents butSetasDefault As System.Windows.Forms.Button
    Friend WithEvents butSelect As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents FamiliesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsReports As EVNEFEN.dsReports
    Friend WithEvents FamiliesTableAdapter As EVNEFEN.dsReportsTableAdapters.FamiliesTableAdapter
    Friend WithEvents DtCentreDetailsTableAdapter As EVNEFEN.dsReportsTableAdapters.dtCentreDetailsTableAdapter
    Friend WithEvents DtFamilyDetailsTableAdapter As EVNEFEN.dsReportsTableAdapters.dtFamilyDetailsTableAdapter
    Friend WithEvents DtFamilyStatementLargeTableAdapter As EVNEFEN.dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter
    Friend WithEvents DgvFamilies As System.Windows.Forms.DataGridView
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnPrintSelected As System.Windows.Forms.Button
    Friend WithEvents butRetryEmails As System.Windows.Forms.Button
    Friend WithEvents txtActivitySince As System.Windows.Forms.TextBox
    Friend WithEvents lblSince As System.Windows.Forms.Label
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GuardiansSurnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GuardiansFirstNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EMail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintStatement As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Message As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkIncludePartnersEmail As System.Windows.Forms.CheckBox
End Class
