<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThirdPartyStatements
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
        Me.components = New System.ComponentModel.Container()
        Me.ListFamilyTableAdapter = New EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter()
        Me.DtFamilyDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyDetailsTableAdapter()
        Me.DtCentreDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtCentreDetailsTableAdapter()
        Me.FamiliesTableAdapter = New EVNEFEN.dsReportsTableAdapters.FamiliesTableAdapter()
        Me.DsReports = New EVNEFEN.dsReports()
        Me.FamiliesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FamiliesListFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DtFamilyStatementLargeTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblProgressText = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.butEmail = New System.Windows.Forms.Button()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.butPDFs = New System.Windows.Forms.Button()
        Me.progbarUpdate = New System.Windows.Forms.ProgressBar()
        Me.butSelect = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtToWeekNo = New System.Windows.Forms.TextBox()
        Me.txtFromWeekNo = New System.Windows.Forms.TextBox()
        Me.DgvThirdParties = New System.Windows.Forms.DataGridView()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtStatementMessage = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ThirdPartiesGuid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Surname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FirstName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.finalEmail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintStatement = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Message = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DsReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FamiliesListFamilyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DgvThirdParties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListFamilyTableAdapter
        '
        Me.ListFamilyTableAdapter.ClearBeforeFill = True
        '
        'DtFamilyDetailsTableAdapter
        '
        Me.DtFamilyDetailsTableAdapter.ClearBeforeFill = True
        '
        'DtCentreDetailsTableAdapter
        '
        Me.DtCentreDetailsTableAdapter.ClearBeforeFill = True
        '
        'FamiliesTableAdapter
        '
        Me.FamiliesTableAdapter.ClearBeforeFill = True
        '
        'DsReports
        '
        Me.DsReports.DataSetName = "dsReports"
        Me.DsReports.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FamiliesBindingSource
        '
        Me.FamiliesBindingSource.DataMember = "Families"
        Me.FamiliesBindingSource.DataSource = Me.DsReports
        '
        'FamiliesListFamilyBindingSource
        '
        Me.FamiliesListFamilyBindingSource.DataMember = "Families_ListFamily"
        Me.FamiliesListFamilyBindingSource.DataSource = Me.FamiliesBindingSource
        '
        'DtFamilyStatementLargeTableAdapter
        '
        Me.DtFamilyStatementLargeTableAdapter.ClearBeforeFill = True
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(154, 36)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtMessage.Size = New System.Drawing.Size(600, 64)
        Me.txtMessage.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Email Subject:"
        '
        'lblProgressText
        '
        Me.lblProgressText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgressText.Location = New System.Drawing.Point(163, 219)
        Me.lblProgressText.Name = "lblProgressText"
        Me.lblProgressText.Size = New System.Drawing.Size(316, 20)
        Me.lblProgressText.TabIndex = 62
        Me.lblProgressText.Text = "Progress Text"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(154, 10)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(428, 20)
        Me.txtSubject.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtMessage)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSubject)
        Me.GroupBox1.Controls.Add(Me.butEmail)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 349)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(899, 116)
        Me.GroupBox1.TabIndex = 63
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Email Options"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(9, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(139, 43)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "(This will appear in the body of the Email message.)"
        '
        'butEmail
        '
        Me.butEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butEmail.BackColor = System.Drawing.Color.Cyan
        Me.butEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEmail.Location = New System.Drawing.Point(781, 57)
        Me.butEmail.Name = "butEmail"
        Me.butEmail.Size = New System.Drawing.Size(80, 30)
        Me.butEmail.TabIndex = 10
        Me.butEmail.Text = "Email"
        Me.butEmail.UseVisualStyleBackColor = False
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(399, 9)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(20, 13)
        Me.lblToDate.TabIndex = 61
        Me.lblToDate.Text = "To"
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(149, 8)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(30, 13)
        Me.lblFromDate.TabIndex = 60
        Me.lblFromDate.Text = "From"
        '
        'butPDFs
        '
        Me.butPDFs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPDFs.Location = New System.Drawing.Point(781, 53)
        Me.butPDFs.Name = "butPDFs"
        Me.butPDFs.Size = New System.Drawing.Size(80, 30)
        Me.butPDFs.TabIndex = 59
        Me.butPDFs.Text = "PDF"
        Me.butPDFs.UseVisualStyleBackColor = True
        '
        'progbarUpdate
        '
        Me.progbarUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.progbarUpdate.Location = New System.Drawing.Point(18, 219)
        Me.progbarUpdate.Name = "progbarUpdate"
        Me.progbarUpdate.Size = New System.Drawing.Size(125, 17)
        Me.progbarUpdate.TabIndex = 58
        Me.progbarUpdate.Visible = False
        '
        'butSelect
        '
        Me.butSelect.Location = New System.Drawing.Point(720, 5)
        Me.butSelect.Name = "butSelect"
        Me.butSelect.Size = New System.Drawing.Size(72, 30)
        Me.butSelect.TabIndex = 56
        Me.butSelect.Text = "Select All"
        Me.butSelect.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "From Week No:"
        '
        'txtToWeekNo
        '
        Me.txtToWeekNo.Location = New System.Drawing.Point(349, 6)
        Me.txtToWeekNo.Name = "txtToWeekNo"
        Me.txtToWeekNo.Size = New System.Drawing.Size(44, 20)
        Me.txtToWeekNo.TabIndex = 53
        '
        'txtFromWeekNo
        '
        Me.txtFromWeekNo.Location = New System.Drawing.Point(101, 5)
        Me.txtFromWeekNo.Name = "txtFromWeekNo"
        Me.txtFromWeekNo.Size = New System.Drawing.Size(42, 20)
        Me.txtFromWeekNo.TabIndex = 52
        '
        'DgvThirdParties
        '
        Me.DgvThirdParties.AllowUserToAddRows = False
        Me.DgvThirdParties.AllowUserToDeleteRows = False
        Me.DgvThirdParties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvThirdParties.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DgvThirdParties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvThirdParties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ThirdPartiesGuid, Me.Surname, Me.FirstName, Me.finalEmail, Me.PrintStatement, Me.Message})
        Me.DgvThirdParties.Location = New System.Drawing.Point(9, 40)
        Me.DgvThirdParties.Name = "DgvThirdParties"
        Me.DgvThirdParties.RowHeadersWidth = 10
        Me.DgvThirdParties.RowTemplate.Height = 18
        Me.DgvThirdParties.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvThirdParties.Size = New System.Drawing.Size(902, 173)
        Me.DgvThirdParties.TabIndex = 50
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(781, 19)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 30)
        Me.btnPrint.TabIndex = 51
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(272, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "To Week No:"
        '
        'txtStatementMessage
        '
        Me.txtStatementMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtStatementMessage.Location = New System.Drawing.Point(151, 20)
        Me.txtStatementMessage.Multiline = True
        Me.txtStatementMessage.Name = "txtStatementMessage"
        Me.txtStatementMessage.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtStatementMessage.Size = New System.Drawing.Size(600, 63)
        Me.txtStatementMessage.TabIndex = 64
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(6, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 43)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "(This will be printed on the bottom of the statement.)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtStatementMessage)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.btnPrint)
        Me.GroupBox2.Controls.Add(Me.butPDFs)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 242)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(899, 101)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Statement Message"
        '
        'ThirdPartiesGuid
        '
        Me.ThirdPartiesGuid.DataPropertyName = "ThirdPartiesGuid"
        Me.ThirdPartiesGuid.HeaderText = "ThirdPartiesGuid"
        Me.ThirdPartiesGuid.Name = "ThirdPartiesGuid"
        Me.ThirdPartiesGuid.Visible = False
        '
        'Surname
        '
        Me.Surname.DataPropertyName = "Surname"
        Me.Surname.HeaderText = "Surname"
        Me.Surname.Name = "Surname"
        Me.Surname.ReadOnly = True
        '
        'FirstName
        '
        Me.FirstName.DataPropertyName = "FirstName"
        Me.FirstName.HeaderText = "First Name"
        Me.FirstName.Name = "FirstName"
        Me.FirstName.ReadOnly = True
        '
        'finalEmail
        '
        Me.finalEmail.DataPropertyName = "Email"
        Me.finalEmail.HeaderText = "Email"
        Me.finalEmail.Name = "finalEmail"
        Me.finalEmail.Width = 200
        '
        'PrintStatement
        '
        Me.PrintStatement.DataPropertyName = "PrintStatement"
        Me.PrintStatement.HeaderText = "Select"
        Me.PrintStatement.Name = "PrintStatement"
        '
        'Message
        '
        Me.Message.DataPropertyName = "Message"
        Me.Message.HeaderText = "Message"
        Me.Message.Name = "Message"
        Me.Message.Width = 400
        '
        'frmThirdPartyStatements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 477)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblProgressText)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblToDate)
        Me.Controls.Add(Me.lblFromDate)
        Me.Controls.Add(Me.progbarUpdate)
        Me.Controls.Add(Me.butSelect)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtToWeekNo)
        Me.Controls.Add(Me.txtFromWeekNo)
        Me.Controls.Add(Me.DgvThirdParties)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmThirdPartyStatements"
        Me.Text = "Third Party Statements"
        CType(Me.DsReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FamiliesListFamilyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DgvThirdParties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListFamilyTableAdapter As EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter
    Friend WithEvents DtFamilyDetailsTableAdapter As EVNEFEN.dsReportsTableAdapters.dtFamilyDetailsTableAdapter
    Friend WithEvents DtCentreDetailsTableAdapter As EVNEFEN.dsReportsTableAdapters.dtCentreDetailsTableAdapter
    Friend WithEvents FamiliesTableAdapter As EVNEFEN.dsReportsTableAdapters.FamiliesTableAdapter
    Friend WithEvents DsReports As EVNEFEN.dsReports
    Friend WithEvents FamiliesBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents FamiliesListFamilyBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DtFamilyStatementLargeTableAdapter As EVNEFEN.dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblProgressText As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents butEmail As System.Windows.Forms.Button
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents butPDFs As System.Windows.Forms.Button
    Friend WithEvents progbarUpdate As System.Windows.Forms.ProgressBar
    Friend WithEvents butSelect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtToWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents txtFromWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents DgvThirdParties As System.Windows.Forms.DataGridView
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStatementMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ThirdPartiesGuid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Surname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FirstName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents finalEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintStatement As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Message As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
