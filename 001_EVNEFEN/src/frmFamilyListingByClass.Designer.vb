<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFamilyListingByClass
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
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.lblIncludeOnReport = New System.Windows.Forms.Label()
        Me.chkPersonalDetails = New System.Windows.Forms.CheckBox()
        Me.chkEmergencyContacts = New System.Windows.Forms.CheckBox()
        Me.chkChildNames = New System.Windows.Forms.CheckBox()
        Me.chkFamilyNotes = New System.Windows.Forms.CheckBox()
        Me.btnPrintSelected = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'butSelectAll
        '
        Me.butSelectAll.UseVisualStyleBackColor = True
        Me.butSelectAll.Location = New System.Drawing.Point(12, 8)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 0
        Me.butSelectAll.Text = "All"
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Location = New System.Drawing.Point(12, 37)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.Size = New System.Drawing.Size(220, 277)
        Me.lbClasses.TabIndex = 1
        '
        'lblIncludeOnReport
        '
        Me.lblIncludeOnReport.AutoSize = True
        Me.lblIncludeOnReport.Location = New System.Drawing.Point(250, 37)
        Me.lblIncludeOnReport.Name = "lblIncludeOnReport"
        Me.lblIncludeOnReport.Size = New System.Drawing.Size(100, 13)
        Me.lblIncludeOnReport.TabIndex = 2
        Me.lblIncludeOnReport.Text = "Include on Report"
        '
        'chkPersonalDetails
        '
        Me.chkPersonalDetails.AutoSize = True
        Me.chkPersonalDetails.Checked = True
        Me.chkPersonalDetails.Location = New System.Drawing.Point(250, 60)
        Me.chkPersonalDetails.Name = "chkPersonalDetails"
        Me.chkPersonalDetails.Size = New System.Drawing.Size(120, 17)
        Me.chkPersonalDetails.TabIndex = 3
        Me.chkPersonalDetails.Text = "Personal Details"
        '
        'chkEmergencyContacts
        '
        Me.chkEmergencyContacts.AutoSize = True
        Me.chkEmergencyContacts.Checked = True
        Me.chkEmergencyContacts.Location = New System.Drawing.Point(250, 83)
        Me.chkEmergencyContacts.Name = "chkEmergencyContacts"
        Me.chkEmergencyContacts.Size = New System.Drawing.Size(120, 17)
        Me.chkEmergencyContacts.TabIndex = 4
        Me.chkEmergencyContacts.Text = "Emergency Contacts"
        '
        'chkChildNames
        '
        Me.chkChildNames.AutoSize = True
        Me.chkChildNames.Checked = True
        Me.chkChildNames.Location = New System.Drawing.Point(250, 106)
        Me.chkChildNames.Name = "chkChildNames"
        Me.chkChildNames.Size = New System.Drawing.Size(120, 17)
        Me.chkChildNames.TabIndex = 5
        Me.chkChildNames.Text = "Child Names"
        '
        'chkFamilyNotes
        '
        Me.chkFamilyNotes.AutoSize = True
        Me.chkFamilyNotes.Location = New System.Drawing.Point(250, 129)
        Me.chkFamilyNotes.Name = "chkFamilyNotes"
        Me.chkFamilyNotes.Size = New System.Drawing.Size(120, 17)
        Me.chkFamilyNotes.TabIndex = 6
        Me.chkFamilyNotes.Text = "Family Notes"
        '
        'btnPrintSelected
        '
        Me.btnPrintSelected.UseVisualStyleBackColor = True
        Me.btnPrintSelected.Location = New System.Drawing.Point(250, 290)
        Me.btnPrintSelected.Name = "btnPrintSelected"
        Me.btnPrintSelected.Size = New System.Drawing.Size(100, 23)
        Me.btnPrintSelected.TabIndex = 7
        Me.btnPrintSelected.Text = "Print"
        '
        'frmFamilyListingByClass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 330)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.lbClasses)
        Me.Controls.Add(Me.lblIncludeOnReport)
        Me.Controls.Add(Me.chkPersonalDetails)
        Me.Controls.Add(Me.chkEmergencyContacts)
        Me.Controls.Add(Me.chkChildNames)
        Me.Controls.Add(Me.chkFamilyNotes)
        Me.Controls.Add(Me.btnPrintSelected)
        Me.Name = "frmFamilyListingByClass"
        Me.Text = "Family Listing - By Class"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents lblIncludeOnReport As System.Windows.Forms.Label
    Friend WithEvents chkPersonalDetails As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmergencyContacts As System.Windows.Forms.CheckBox
    Friend WithEvents chkChildNames As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamilyNotes As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrintSelected As System.Windows.Forms.Button
End Class
