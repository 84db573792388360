<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFamilyListingAll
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
        components = New ComponentModel.Container()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        chkFamilyNotes = New CheckBox()
        lblIncludeOnReport = New Label()
        Column2 = New DataGridViewTextBoxColumn()
        Column1 = New DataGridViewTextBoxColumn()
        chkEmergencyContacts = New CheckBox()
        chkEnrolmentDetails = New CheckBox()
        chkChildNames = New CheckBox()
        chkPersonalDetails = New CheckBox()
        btnPrintSelected = New Button()
        dgvFamilies = New DataGridView()
        colFamilyID = New DataGridViewTextBoxColumn()
        colFamilyGuid = New DataGridViewTextBoxColumn()
        colGuardiansName = New DataGridViewTextBoxColumn()
        colSelect = New DataGridViewCheckBoxColumn()
        butSelect = New Button()
        FamiliesDisplayTableAdapter = New EVNEFEN.dsReportListingsTableAdapters.FamiliesDisplayTableAdapter()
        ClassificationsTableAdapter = New EVNEFEN.dsReportListingsTableAdapters.ClassificationsTableAdapter()
        FamiliesDisplayBindingSource = New BindingSource(components)
        DsReportListings = New dsReportListings()
        ClassificationsBindingSource = New BindingSource(components)
        CType(dgvFamilies, ComponentModel.ISupportInitialize).BeginInit()
        CType(FamiliesDisplayBindingSource, ComponentModel.ISupportInitialize).BeginInit()
        CType(DsReportListings, ComponentModel.ISupportInitialize).BeginInit()
        CType(ClassificationsBindingSource, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        '
        'chkFamilyNotes
        '
        chkFamilyNotes.AutoSize = True
        chkFamilyNotes.Location = New Point(400, 96)
        chkFamilyNotes.Name = "chkFamilyNotes"
        chkFamilyNotes.Size = New Size(86, 17)
        chkFamilyNotes.TabIndex = 43
        chkFamilyNotes.Text = "Family Notes"
        chkFamilyNotes.UseVisualStyleBackColor = True
        '
        'lblIncludeOnReport
        '
        lblIncludeOnReport.AutoSize = True
        lblIncludeOnReport.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblIncludeOnReport.Location = New Point(396, 38)
        lblIncludeOnReport.Name = "lblIncludeOnReport"
        lblIncludeOnReport.Size = New Size(109, 13)
        lblIncludeOnReport.TabIndex = 40
        lblIncludeOnReport.Text = "Include on Report"
        '
        'Column2
        '
        Column2.DataPropertyName = "Name"
        Column2.HeaderText = "Column2"
        Column2.Name = "Column2"
        '
        'Column1
        '
        Column1.DataPropertyName = "Name"
        Column1.HeaderText = "Class"
        Column1.Name = "Column1"
        '
        'chkEmergencyContacts
        '
        chkEmergencyContacts.AutoSize = True
        chkEmergencyContacts.Location = New Point(400, 76)
        chkEmergencyContacts.Name = "chkEmergencyContacts"
        chkEmergencyContacts.Size = New Size(124, 17)
        chkEmergencyContacts.TabIndex = 35
        chkEmergencyContacts.Text = "Emergency Contacts"
        chkEmergencyContacts.UseVisualStyleBackColor = True
        '
        'chkEnrolmentDetails
        '
        chkEnrolmentDetails.AutoSize = True
        chkEnrolmentDetails.Location = New Point(399, 136)
        chkEnrolmentDetails.Name = "chkEnrolmentDetails"
        chkEnrolmentDetails.Size = New Size(108, 17)
        chkEnrolmentDetails.TabIndex = 34
        chkEnrolmentDetails.Text = "Enrolment Details"
        chkEnrolmentDetails.UseVisualStyleBackColor = True
        '
        'chkChildNames
        '
        chkChildNames.AutoSize = True
        chkChildNames.Location = New Point(400, 116)
        chkChildNames.Name = "chkChildNames"
        chkChildNames.Size = New Size(85, 17)
        chkChildNames.TabIndex = 33
        chkChildNames.Text = "Child Names"
        chkChildNames.UseVisualStyleBackColor = True
        '
        'chkPersonalDetails
        '
        chkPersonalDetails.AutoSize = True
        chkPersonalDetails.Location = New Point(400, 56)
        chkPersonalDetails.Name = "chkPersonalDetails"
        chkPersonalDetails.Size = New Size(102, 17)
        chkPersonalDetails.TabIndex = 32
        chkPersonalDetails.Text = "Personal Details"
        chkPersonalDetails.UseVisualStyleBackColor = True
        '
        'btnPrintSelected
        '
        btnPrintSelected.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        btnPrintSelected.Location = New Point(400, 159)
        btnPrintSelected.Name = "btnPrintSelected"
        btnPrintSelected.Size = New Size(108, 36)
        btnPrintSelected.TabIndex = 31
        btnPrintSelected.Text = "Print"
        btnPrintSelected.UseVisualStyleBackColor = True
        '
        'dgvFamilies
        '
        dgvFamilies.AllowUserToAddRows = False
        dgvFamilies.AllowUserToDeleteRows = False
        dgvFamilies.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        dgvFamilies.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgvFamilies.Columns.AddRange(New DataGridViewColumn() {colFamilyID, colFamilyGuid, colGuardiansName, colSelect})
        dgvFamilies.Location = New Point(12, 37)
        dgvFamilies.Name = "dgvFamilies"
        dgvFamilies.RowHeadersVisible = False
        dgvFamilies.Size = New Size(320, 383)
        dgvFamilies.TabIndex = 44
        '
        'colFamilyID
        '
        colFamilyID.DataPropertyName = "ID"
        colFamilyID.HeaderText = "ID"
        colFamilyID.Name = "colFamilyID"
        colFamilyID.Visible = False
        '
        'colFamilyGuid
        '
        colFamilyGuid.DataPropertyName = "FamilyGuid"
        colFamilyGuid.HeaderText = "FamilyGuid"
        colFamilyGuid.Name = "colFamilyGuid"
        colFamilyGuid.Visible = False
        '
        'colGuardiansName
        '
        colGuardiansName.DataPropertyName = "GuardiansName"
        colGuardiansName.HeaderText = "Guardians Name"
        colGuardiansName.Name = "colGuardiansName"
        colGuardiansName.Width = 250
        '
        'colSelect
        '
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.NullValue = False
        colSelect.DefaultCellStyle = DataGridViewCellStyle1
        colSelect.HeaderText = "Select"
        colSelect.Name = "colSelect"
        colSelect.Width = 60
        '
        'butSelect
        '
        butSelect.Location = New Point(251, 1)
        butSelect.Name = "butSelect"
        butSelect.Size = New Size(70, 30)
        butSelect.TabIndex = 45
        butSelect.Text = "Select All"
        butSelect.UseVisualStyleBackColor = True
        '
        'FamiliesDisplayTableAdapter
        '
        FamiliesDisplayTableAdapter.ClearBeforeFill = True
        '
        'ClassificationsTableAdapter
        '
        ClassificationsTableAdapter.ClearBeforeFill = True
        '
        'FamiliesDisplayBindingSource
        '
        FamiliesDisplayBindingSource.DataMember = "FamiliesDisplay"
        FamiliesDisplayBindingSource.DataSource = DsReportListings
        '
        'DsReportListings
        '
        DsReportListings.DataSetName = "dsReportListings"
        DsReportListings.SchemaSerializationMode = Data.SchemaSerializationMode.IncludeSchema
        '
        'ClassificationsBindingSource
        '
        ClassificationsBindingSource.DataMember = "Classifications"
        ClassificationsBindingSource.DataSource = DsReportListings
        '
        'frmFamilyListingAll
        '
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(552, 432)
        Controls.Add(butSelect)
        Controls.Add(dgvFamilies)
        Controls.Add(chkFamilyNotes)
        Controls.Add(lblIncludeOnReport)
        Controls.Add(chkEmergencyContacts)
        Controls.Add(chkEnrolmentDetails)
        Controls.Add(chkChildNames)
        Controls.Add(chkPersonalDetails)
        Controls.Add(btnPrintSelected)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Name = "frmFamilyListingAll"
        Text = "Family Listing All"
        CType(dgvFamilies, ComponentModel.ISupportInitialize).EndInit()
        CType(FamiliesDisplayBindingSource, ComponentModel.ISupportInitialize).EndInit()
        CType(DsReportListings, ComponentModel.ISupportInitialize).EndInit()
        CType(ClassificationsBindingSource, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents chkFamilyNotes As CheckBox
    Friend WithEvents FamiliesDisplayTableAdapter As dsReportListingsTableAdapters.FamiliesDisplayTableAdapter
    Friend WithEvents ClassificationsTableAdapter As dsReportListingsTableAdapters.ClassificationsTableAdapter
    Friend WithEvents lblIncludeOnReport As Label
    Friend WithEvents FamiliesDisplayBindingSource As BindingSource
    Friend WithEvents DsReportListings As dsReportListings
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents ClassificationsBindingSource As BindingSource
    Friend WithEvents chkEmergencyContacts As CheckBox
    Friend WithEvents chkEnrolmentDetails As CheckBox
    Friend WithEvents chkChildNames As CheckBox
    Friend WithEvents chkPersonalDetails As CheckBox
    Friend WithEvents btnPrintSelected As Button
    Friend WithEvents dgvFamilies As DataGridView
    Friend WithEvents butSelect As Button
    Friend WithEvents colFamilyID As DataGridViewTextBoxColumn
    Friend WithEvents colFamilyGuid As DataGridViewTextBoxColumn
    Friend WithEvents colGuardiansName As DataGridViewTextBoxColumn
    Friend WithEvents colSelect As DataGridViewCheckBoxColumn
End Class
