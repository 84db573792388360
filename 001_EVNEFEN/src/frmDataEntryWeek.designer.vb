<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDataEntryWeek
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
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataEntryWeek))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtChildName = New System.Windows.Forms.TextBox()
        Me.txtFamilyName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEnrolmentID = New System.Windows.Forms.TextBox()
        Me.txtAbsToDate = New System.Windows.Forms.TextBox()
        Me.txtISSCaseID = New System.Windows.Forms.TextBox()
        Me.lblISSCaseID = New System.Windows.Forms.Label()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEstimateGCCB = New System.Windows.Forms.CheckBox()
        Me.chkHigherJetRate = New System.Windows.Forms.CheckBox()
        Me.cmbSpecialCCB = New System.Windows.Forms.ComboBox()
        Me.cmbExtendedHours = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkCCR = New System.Windows.Forms.CheckBox()
        Me.chkCCRless15 = New System.Windows.Forms.CheckBox()
        Me.chkSchoolAge = New System.Windows.Forms.CheckBox()
        Me.txtSiblingInOtherCare = New System.Windows.Forms.TextBox()
        Me.txtNominatedHours = New System.Windows.Forms.TextBox()
        Me.txtEstimatedCCB = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnDeleteAll = New System.Windows.Forms.Button()
        Me.lblCaseDays = New System.Windows.Forms.Label()
        Me.lblCaseDate = New System.Windows.Forms.Label()
        Me.lblEnrolmentType = New System.Windows.Forms.Label()
        Me.lblSessionMesssage = New System.Windows.Forms.Label()
        Me.butSyncWithCCMS = New System.Windows.Forms.Button()
        Me.butTempFix = New System.Windows.Forms.Button()
        CType(Me.GridEX1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        Me.SuspendLayout
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Child Name"
        '
        'txtChildName
        '
        Me.txtChildName.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtChildName.Location = New System.Drawing.Point(92, 6)
        Me.txtChildName.Name = "txtChildName"
        Me.txtChildName.ReadOnly = true
        Me.txtChildName.Size = New System.Drawing.Size(142, 20)
        Me.txtChildName.TabIndex = 1
        '
        'txtFamilyName
        '
        Me.txtFamilyName.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtFamilyName.Location = New System.Drawing.Point(92, 28)
        Me.txtFamilyName.Name = "txtFamilyName"
        Me.txtFamilyName.ReadOnly = true
        Me.txtFamilyName.Size = New System.Drawing.Size(142, 20)
        Me.txtFamilyName.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(12, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Family Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(241, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Enrolment ID"
        Me.Label3.Visible = false
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(241, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Abs To Date"
        Me.Label4.Visible = false
        '
        'txtEnrolmentID
        '
        Me.txtEnrolmentID.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtEnrolmentID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtEnrolmentID.Location = New System.Drawing.Point(315, 6)
        Me.txtEnrolmentID.Name = "txtEnrolmentID"
        Me.txtEnrolmentID.ReadOnly = true
        Me.txtEnrolmentID.Size = New System.Drawing.Size(75, 20)
        Me.txtEnrolmentID.TabIndex = 6
        Me.txtEnrolmentID.Visible = false
        '
        'txtAbsToDate
        '
        Me.txtAbsToDate.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtAbsToDate.Location = New System.Drawing.Point(315, 28)
        Me.txtAbsToDate.Name = "txtAbsToDate"
        Me.txtAbsToDate.ReadOnly = true
        Me.txtAbsToDate.Size = New System.Drawing.Size(36, 20)
        Me.txtAbsToDate.TabIndex = 7
        Me.txtAbsToDate.Visible = false
        '
        'txtISSCaseID
        '
        Me.txtISSCaseID.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtISSCaseID.Location = New System.Drawing.Point(574, 6)
        Me.txtISSCaseID.Name = "txtISSCaseID"
        Me.txtISSCaseID.ReadOnly = true
        Me.txtISSCaseID.Size = New System.Drawing.Size(96, 20)
        Me.txtISSCaseID.TabIndex = 11
        Me.txtISSCaseID.Visible = false
        '
        'lblISSCaseID
        '
        Me.lblISSCaseID.AutoSize = true
        Me.lblISSCaseID.Location = New System.Drawing.Point(503, 9)
        Me.lblISSCaseID.Name = "lblISSCaseID"
        Me.lblISSCaseID.Size = New System.Drawing.Size(65, 13)
        Me.lblISSCaseID.TabIndex = 10
        Me.lblISSCaseID.Text = "ISS Case ID"
        Me.lblISSCaseID.Visible = false
        '
        'GridEX1
        '
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GridEX1.GroupByBoxVisible = false
        Me.GridEX1.Location = New System.Drawing.Point(15, 71)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(1226, 140)
        Me.GridEX1.TabIndex = 12
        Me.GridEX1.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkEstimateGCCB)
        Me.GroupBox1.Controls.Add(Me.chkHigherJetRate)
        Me.GroupBox1.Controls.Add(Me.cmbSpecialCCB)
        Me.GroupBox1.Controls.Add(Me.cmbExtendedHours)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.chkCCR)
        Me.GroupBox1.Controls.Add(Me.chkCCRless15)
        Me.GroupBox1.Controls.Add(Me.chkSchoolAge)
        Me.GroupBox1.Controls.Add(Me.txtSiblingInOtherCare)
        Me.GroupBox1.Controls.Add(Me.txtNominatedHours)
        Me.GroupBox1.Controls.Add(Me.txtEstimatedCCB)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 217)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(423, 194)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Estimated Fee Relief  Variables"
        Me.GroupBox1.Visible = false
        '
        'chkEstimateGCCB
        '
        Me.chkEstimateGCCB.AutoSize = true
        Me.chkEstimateGCCB.Location = New System.Drawing.Point(130, 150)
        Me.chkEstimateGCCB.Name = "chkEstimateGCCB"
        Me.chkEstimateGCCB.Size = New System.Drawing.Size(15, 14)
        Me.chkEstimateGCCB.TabIndex = 20
        Me.chkEstimateGCCB.UseVisualStyleBackColor = true
        '
        'chkHigherJetRate
        '
        Me.chkHigherJetRate.AutoSize = true
        Me.chkHigherJetRate.Location = New System.Drawing.Point(130, 170)
        Me.chkHigherJetRate.Name = "chkHigherJetRate"
        Me.chkHigherJetRate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkHigherJetRate.Size = New System.Drawing.Size(15, 14)
        Me.chkHigherJetRate.TabIndex = 19
        Me.chkHigherJetRate.UseVisualStyleBackColor = true
        '
        'cmbSpecialCCB
        '
        Me.cmbSpecialCCB.FormattingEnabled = true
        Me.cmbSpecialCCB.Location = New System.Drawing.Point(350, 65)
        Me.cmbSpecialCCB.Name = "cmbSpecialCCB"
        Me.cmbSpecialCCB.Size = New System.Drawing.Size(47, 21)
        Me.cmbSpecialCCB.TabIndex = 18
        '
        'cmbExtendedHours
        '
        Me.cmbExtendedHours.FormattingEnabled = true
        Me.cmbExtendedHours.Location = New System.Drawing.Point(350, 40)
        Me.cmbExtendedHours.Name = "cmbExtendedHours"
        Me.cmbExtendedHours.Size = New System.Drawing.Size(47, 21)
        Me.cmbExtendedHours.TabIndex = 17
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Location = New System.Drawing.Point(200, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(121, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Reason for Special CCB"
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Location = New System.Drawing.Point(200, 45)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(138, 13)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Reason for Extended Hours"
        '
        'chkCCR
        '
        Me.chkCCR.AutoSize = true
        Me.chkCCR.Location = New System.Drawing.Point(130, 130)
        Me.chkCCR.Name = "chkCCR"
        Me.chkCCR.Size = New System.Drawing.Size(15, 14)
        Me.chkCCR.TabIndex = 14
        Me.chkCCR.UseVisualStyleBackColor = true
        '
        'chkCCRless15
        '
        Me.chkCCRless15.AutoSize = true
        Me.chkCCRless15.Location = New System.Drawing.Point(130, 110)
        Me.chkCCRless15.Name = "chkCCRless15"
        Me.chkCCRless15.Size = New System.Drawing.Size(15, 14)
        Me.chkCCRless15.TabIndex = 13
        Me.chkCCRless15.UseVisualStyleBackColor = true
        '
        'chkSchoolAge
        '
        Me.chkSchoolAge.AutoSize = true
        Me.chkSchoolAge.Location = New System.Drawing.Point(130, 90)
        Me.chkSchoolAge.Name = "chkSchoolAge"
        Me.chkSchoolAge.Size = New System.Drawing.Size(15, 14)
        Me.chkSchoolAge.TabIndex = 12
        Me.chkSchoolAge.UseVisualStyleBackColor = true
        '
        'txtSiblingInOtherCare
        '
        Me.txtSiblingInOtherCare.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtSiblingInOtherCare.Location = New System.Drawing.Point(130, 60)
        Me.txtSiblingInOtherCare.Name = "txtSiblingInOtherCare"
        Me.txtSiblingInOtherCare.Size = New System.Drawing.Size(36, 20)
        Me.txtSiblingInOtherCare.TabIndex = 11
        '
        'txtNominatedHours
        '
        Me.txtNominatedHours.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtNominatedHours.Location = New System.Drawing.Point(130, 40)
        Me.txtNominatedHours.Name = "txtNominatedHours"
        Me.txtNominatedHours.Size = New System.Drawing.Size(36, 20)
        Me.txtNominatedHours.TabIndex = 9
        '
        'txtEstimatedCCB
        '
        Me.txtEstimatedCCB.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtEstimatedCCB.Location = New System.Drawing.Point(130, 20)
        Me.txtEstimatedCCB.Name = "txtEstimatedCCB"
        Me.txtEstimatedCCB.Size = New System.Drawing.Size(36, 20)
        Me.txtEstimatedCCB.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(5, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Jet 10c Per Hour"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(5, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Estimated GCCB"
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Location = New System.Drawing.Point(5, 130)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Estimated CCR"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(5, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(122, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Estimated CCR less 15%"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(5, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "School Age"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(5, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Sibling/s in other care"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(5, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Estimated Max Hours"
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(5, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Estimated CCB%"
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOk.Location = New System.Drawing.Point(701, 380)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 14
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = true
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Location = New System.Drawing.Point(792, 380)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnInsert.Location = New System.Drawing.Point(630, 217)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(75, 23)
        Me.btnInsert.TabIndex = 16
        Me.btnInsert.Text = "Insert"
        Me.btnInsert.UseVisualStyleBackColor = true
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDelete.Location = New System.Drawing.Point(711, 217)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 17
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = true
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDeleteAll.Location = New System.Drawing.Point(792, 217)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAll.TabIndex = 18
        Me.btnDeleteAll.Text = "Delete All"
        Me.btnDeleteAll.UseVisualStyleBackColor = true
        '
        'lblCaseDays
        '
        Me.lblCaseDays.Location = New System.Drawing.Point(574, 29)
        Me.lblCaseDays.Name = "lblCaseDays"
        Me.lblCaseDays.Size = New System.Drawing.Size(348, 22)
        Me.lblCaseDays.TabIndex = 19
        Me.lblCaseDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCaseDate
        '
        Me.lblCaseDate.Location = New System.Drawing.Point(666, 51)
        Me.lblCaseDate.Name = "lblCaseDate"
        Me.lblCaseDate.Size = New System.Drawing.Size(259, 17)
        Me.lblCaseDate.TabIndex = 20
        '
        'lblEnrolmentType
        '
        Me.lblEnrolmentType.Location = New System.Drawing.Point(396, 5)
        Me.lblEnrolmentType.Name = "lblEnrolmentType"
        Me.lblEnrolmentType.Size = New System.Drawing.Size(97, 21)
        Me.lblEnrolmentType.TabIndex = 21
        Me.lblEnrolmentType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSessionMesssage
        '
        Me.lblSessionMesssage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSessionMesssage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblSessionMesssage.Location = New System.Drawing.Point(512, 309)
        Me.lblSessionMesssage.Name = "lblSessionMesssage"
        Me.lblSessionMesssage.Size = New System.Drawing.Size(410, 21)
        Me.lblSessionMesssage.TabIndex = 22
        Me.lblSessionMesssage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butSyncWithCCMS
        '
        Me.butSyncWithCCMS.Location = New System.Drawing.Point(457,380)
        Me.butSyncWithCCMS.Name = "butSyncWithCCMS"
        Me.butSyncWithCCMS.Size = New System.Drawing.Size(111,23)
        Me.butSyncWithCCMS.TabIndex = 23
        Me.butSyncWithCCMS.Text = "Sync with CCMS"
        Me.butSyncWithCCMS.UseVisualStyleBackColor = true
        '
        'butTempFix
        '
        Me.butTempFix.Location = New System.Drawing.Point(457,333)
        Me.butTempFix.Name = "butTempFix"
        Me.butTempFix.Size = New System.Drawing.Size(111,23)
        Me.butTempFix.TabIndex = 24
        Me.butTempFix.Text = "Temp Fix"
        Me.butTempFix.UseVisualStyleBackColor = true
        Me.butTempFix.Visible = false
        '
        'frmDataEntryWeek
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1256, 415)
        Me.Controls.Add(Me.butTempFix)
        Me.Controls.Add(Me.butSyncWithCCMS)
        Me.Controls.Add(Me.lblSessionMesssage)
        Me.Controls.Add(Me.lblEnrolmentType)
        Me.Controls.Add(Me.lblCaseDate)
        Me.Controls.Add(Me.lblCaseDays)
        Me.Controls.Add(Me.btnDeleteAll)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.txtISSCaseID)
        Me.Controls.Add(Me.lblISSCaseID)
        Me.Controls.Add(Me.txtAbsToDate)
        Me.Controls.Add(Me.txtEnrolmentID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFamilyName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtChildName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmDataEntryWeek"
        Me.Text = "Sessions"
        CType(Me.GridEX1,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtChildName As System.Windows.Forms.TextBox
    Friend WithEvents txtFamilyName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEnrolmentID As System.Windows.Forms.TextBox
    Friend WithEvents txtAbsToDate As System.Windows.Forms.TextBox
    Friend WithEvents txtISSCaseID As System.Windows.Forms.TextBox
    Friend WithEvents lblISSCaseID As System.Windows.Forms.Label
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSiblingInOtherCare As System.Windows.Forms.TextBox
    Friend WithEvents txtNominatedHours As System.Windows.Forms.TextBox
    Friend WithEvents txtEstimatedCCB As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbSpecialCCB As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExtendedHours As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkCCR As System.Windows.Forms.CheckBox
    Friend WithEvents chkCCRless15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSchoolAge As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAll As System.Windows.Forms.Button
    Friend WithEvents lblCaseDays As System.Windows.Forms.Label
    Friend WithEvents lblCaseDate As System.Windows.Forms.Label
    Friend WithEvents lblEnrolmentType As System.Windows.Forms.Label
    Friend WithEvents lblSessionMesssage As System.Windows.Forms.Label
    Friend WithEvents chkHigherJetRate As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkEstimateGCCB As System.Windows.Forms.CheckBox
    Friend WithEvents butSyncWithCCMS As System.Windows.Forms.Button
    Friend WithEvents butTempFix As System.Windows.Forms.Button
End Class
