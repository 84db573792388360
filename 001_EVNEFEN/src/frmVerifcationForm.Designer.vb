<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerifcationForm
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
        Me.butPrint = New System.Windows.Forms.Button()
        Me.pgbFamilies = New System.Windows.Forms.ProgressBar()
        Me.lblDisplayFullFamilyName = New System.Windows.Forms.Label()
        Me.dgvFamilies = New System.Windows.Forms.DataGridView()
        Me.GuardiansSurname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuardiansFirstname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FamilyID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkNoBooking = New System.Windows.Forms.CheckBox()
        Me.txtReportHeading = New System.Windows.Forms.TextBox()
        Me.txtReportFootNote = New System.Windows.Forms.TextBox()
        Me.lblReportHeading = New System.Windows.Forms.Label()
        Me.lblReportFootNote = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNoteForChanges = New System.Windows.Forms.TextBox()
        CType(Me.dgvFamilies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butPrint
        '
        Me.butPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butPrint.Location = New System.Drawing.Point(442, 576)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(117, 32)
        Me.butPrint.TabIndex = 0
        Me.butPrint.Text = "Print"
        Me.butPrint.UseVisualStyleBackColor = True
        '
        'pgbFamilies
        '
        Me.pgbFamilies.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbFamilies.Location = New System.Drawing.Point(12, 546)
        Me.pgbFamilies.Name = "pgbFamilies"
        Me.pgbFamilies.Size = New System.Drawing.Size(547, 24)
        Me.pgbFamilies.TabIndex = 1
        '
        'lblDisplayFullFamilyName
        '
        Me.lblDisplayFullFamilyName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayFullFamilyName.AutoSize = True
        Me.lblDisplayFullFamilyName.Location = New System.Drawing.Point(12, 576)
        Me.lblDisplayFullFamilyName.Name = "lblDisplayFullFamilyName"
        Me.lblDisplayFullFamilyName.Size = New System.Drawing.Size(36, 13)
        Me.lblDisplayFullFamilyName.TabIndex = 2
        Me.lblDisplayFullFamilyName.Text = "Family"
        '
        'dgvFamilies
        '
        Me.dgvFamilies.AllowUserToDeleteRows = False
        Me.dgvFamilies.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFamilies.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GuardiansSurname, Me.GuardiansFirstname, Me.Selected, Me.FamilyID})
        Me.dgvFamilies.Location = New System.Drawing.Point(15, 12)
        Me.dgvFamilies.Name = "dgvFamilies"
        Me.dgvFamilies.RowHeadersVisible = False
        Me.dgvFamilies.Size = New System.Drawing.Size(315, 417)
        Me.dgvFamilies.TabIndex = 3
        '
        'GuardiansSurname
        '
        Me.GuardiansSurname.DataPropertyName = "GuardiansSurname"
        Me.GuardiansSurname.HeaderText = "Surname"
        Me.GuardiansSurname.Name = "GuardiansSurname"
        '
        'GuardiansFirstname
        '
        Me.GuardiansFirstname.DataPropertyName = "GuardiansFirstName"
        Me.GuardiansFirstname.HeaderText = "First Name"
        Me.GuardiansFirstname.Name = "GuardiansFirstname"
        '
        'Selected
        '
        Me.Selected.HeaderText = "Select"
        Me.Selected.Name = "Selected"
        Me.Selected.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Selected.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'FamilyID
        '
        Me.FamilyID.DataPropertyName = "FamilyID"
        Me.FamilyID.HeaderText = "FamilyID"
        Me.FamilyID.Name = "FamilyID"
        Me.FamilyID.Visible = False
        Me.FamilyID.Width = 50
        '
        'chkNoBooking
        '
        Me.chkNoBooking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNoBooking.AutoSize = True
        Me.chkNoBooking.Location = New System.Drawing.Point(357, 74)
        Me.chkNoBooking.Name = "chkNoBooking"
        Me.chkNoBooking.Size = New System.Drawing.Size(197, 17)
        Me.chkNoBooking.TabIndex = 4
        Me.chkNoBooking.Text = "Included Children With No Bookings"
        Me.chkNoBooking.UseVisualStyleBackColor = True
        '
        'txtReportHeading
        '
        Me.txtReportHeading.Location = New System.Drawing.Point(108, 445)
        Me.txtReportHeading.Name = "txtReportHeading"
        Me.txtReportHeading.Size = New System.Drawing.Size(447, 20)
        Me.txtReportHeading.TabIndex = 6
        Me.txtReportHeading.Text = "Report Heading"
        '
        'txtReportFootNote
        '
        Me.txtReportFootNote.Location = New System.Drawing.Point(108, 497)
        Me.txtReportFootNote.MaxLength = 100
        Me.txtReportFootNote.Name = "txtReportFootNote"
        Me.txtReportFootNote.Size = New System.Drawing.Size(447, 20)
        Me.txtReportFootNote.TabIndex = 7
        Me.txtReportFootNote.Text = "I declare the above information is true as at the date shown below."
        '
        'lblReportHeading
        '
        Me.lblReportHeading.AutoSize = True
        Me.lblReportHeading.Location = New System.Drawing.Point(12, 448)
        Me.lblReportHeading.Name = "lblReportHeading"
        Me.lblReportHeading.Size = New System.Drawing.Size(82, 13)
        Me.lblReportHeading.TabIndex = 8
        Me.lblReportHeading.Text = "Report Heading"
        '
        'lblReportFootNote
        '
        Me.lblReportFootNote.AutoSize = True
        Me.lblReportFootNote.Location = New System.Drawing.Point(12, 500)
        Me.lblReportFootNote.Name = "lblReportFootNote"
        Me.lblReportFootNote.Size = New System.Drawing.Size(84, 13)
        Me.lblReportFootNote.TabIndex = 9
        Me.lblReportFootNote.Text = "Report Footnote"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 474)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Note for Changes"
        '
        'txtNoteForChanges
        '
        Me.txtNoteForChanges.Location = New System.Drawing.Point(108, 471)
        Me.txtNoteForChanges.Name = "txtNoteForChanges"
        Me.txtNoteForChanges.Size = New System.Drawing.Size(447, 20)
        Me.txtNoteForChanges.TabIndex = 10
        Me.txtNoteForChanges.Text = "Please Initial Any Minor Changes.  New Enrolment Form Required for All Other Upda" &
    "tes."
        '
        'frmVerifcationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 616)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNoteForChanges)
        Me.Controls.Add(Me.lblReportFootNote)
        Me.Controls.Add(Me.lblReportHeading)
        Me.Controls.Add(Me.txtReportFootNote)
        Me.Controls.Add(Me.txtReportHeading)
        Me.Controls.Add(Me.chkNoBooking)
        Me.Controls.Add(Me.dgvFamilies)
        Me.Controls.Add(Me.lblDisplayFullFamilyName)
        Me.Controls.Add(Me.pgbFamilies)
        Me.Controls.Add(Me.butPrint)
        Me.Name = "frmVerifcationForm"
        Me.Text = "Verification Form"
        CType(Me.dgvFamilies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents pgbFamilies As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDisplayFullFamilyName As System.Windows.Forms.Label
    Friend WithEvents dgvFamilies As System.Windows.Forms.DataGridView
    Friend WithEvents chkNoBooking As System.Windows.Forms.CheckBox
    Friend WithEvents GuardiansSurname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GuardiansFirstname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Selected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FamilyID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtReportHeading As System.Windows.Forms.TextBox
    Friend WithEvents txtReportFootNote As System.Windows.Forms.TextBox
    Friend WithEvents lblReportHeading As System.Windows.Forms.Label
    Friend WithEvents lblReportFootNote As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNoteForChanges As System.Windows.Forms.TextBox
End Class
