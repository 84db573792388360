<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountEntryWeek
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
        Dim grdTransactions_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountEntryWeek))
        Me.lblCaseDays = New System.Windows.Forms.Label()
        Me.btnDeleteAll = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.txtChildName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFamilyName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtISSCaseID = New System.Windows.Forms.TextBox()
        Me.txtAbsToDate = New System.Windows.Forms.TextBox()
        Me.grdTransactions = New Janus.Windows.GridEX.GridEX()
        Me.lblISSCaseID = New System.Windows.Forms.Label()
        Me.txtEnrolmentID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEnrolmentStartDate = New System.Windows.Forms.TextBox()
        Me.txtFamilyPercentage = New System.Windows.Forms.TextBox()
        Me.lblFamilyPercentage = New System.Windows.Forms.Label()
        Me.lblFamilyMaximumHours = New System.Windows.Forms.Label()
        Me.txtFamilyMaximumHours = New System.Windows.Forms.TextBox()
        Me.lblEstimatedHoursPerFortnight = New System.Windows.Forms.Label()
        Me.chkAccountReport = New System.Windows.Forms.CheckedListBox()
        Me.btnRemoveFee = New System.Windows.Forms.Button()
        Me.lblCaseDate = New System.Windows.Forms.Label()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCaseDays
        '
        Me.lblCaseDays.Location = New System.Drawing.Point(884, 37)
        Me.lblCaseDays.Name = "lblCaseDays"
        Me.lblCaseDays.Size = New System.Drawing.Size(406, 25)
        Me.lblCaseDays.TabIndex = 41
        Me.lblCaseDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDeleteAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAll.Location = New System.Drawing.Point(199, 400)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(87, 27)
        Me.btnDeleteAll.TabIndex = 40
        Me.btnDeleteAll.Text = "Delete All"
        Me.btnDeleteAll.UseVisualStyleBackColor = True
        Me.btnDeleteAll.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDelete.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(199, 362)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(87, 27)
        Me.btnDelete.TabIndex = 39
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnInsert.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsert.Location = New System.Drawing.Point(88, 362)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(87, 27)
        Me.btnInsert.TabIndex = 38
        Me.btnInsert.Text = "Insert"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(783, 362)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(651, 362)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(105, 27)
        Me.btnOk.TabIndex = 36
        Me.btnOk.Text = "Save Changes"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtChildName
        '
        Me.txtChildName.BackColor = System.Drawing.SystemColors.Info
        Me.txtChildName.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtChildName.Location = New System.Drawing.Point(108, 3)
        Me.txtChildName.Name = "txtChildName"
        Me.txtChildName.ReadOnly = True
        Me.txtChildName.Size = New System.Drawing.Size(165, 23)
        Me.txtChildName.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 15)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Child Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(282, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 15)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Abs To Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(282, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 15)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Enrolment ID"
        '
        'txtFamilyName
        '
        Me.txtFamilyName.BackColor = System.Drawing.SystemColors.Info
        Me.txtFamilyName.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtFamilyName.Location = New System.Drawing.Point(108, 29)
        Me.txtFamilyName.Name = "txtFamilyName"
        Me.txtFamilyName.ReadOnly = True
        Me.txtFamilyName.Size = New System.Drawing.Size(165, 23)
        Me.txtFamilyName.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 15)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Family Name"
        '
        'txtISSCaseID
        '
        Me.txtISSCaseID.BackColor = System.Drawing.SystemColors.Info
        Me.txtISSCaseID.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtISSCaseID.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtISSCaseID.Location = New System.Drawing.Point(626, 33)
        Me.txtISSCaseID.Name = "txtISSCaseID"
        Me.txtISSCaseID.ReadOnly = True
        Me.txtISSCaseID.Size = New System.Drawing.Size(122, 23)
        Me.txtISSCaseID.TabIndex = 33
        '
        'txtAbsToDate
        '
        Me.txtAbsToDate.BackColor = System.Drawing.SystemColors.Info
        Me.txtAbsToDate.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtAbsToDate.Location = New System.Drawing.Point(369, 29)
        Me.txtAbsToDate.Name = "txtAbsToDate"
        Me.txtAbsToDate.ReadOnly = True
        Me.txtAbsToDate.Size = New System.Drawing.Size(41, 23)
        Me.txtAbsToDate.TabIndex = 31
        '
        'grdTransactions
        '
        Me.grdTransactions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        grdTransactions_DesignTimeLayout.LayoutString = resources.GetString("grdTransactions_DesignTimeLayout.LayoutString")
        Me.grdTransactions.DesignTimeLayout = grdTransactions_DesignTimeLayout
        Me.grdTransactions.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.grdTransactions.GroupByBoxVisible = False
        Me.grdTransactions.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.True
        Me.grdTransactions.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdTransactions.Location = New System.Drawing.Point(17, 92)
        Me.grdTransactions.Name = "grdTransactions"
        Me.grdTransactions.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdTransactions.Size = New System.Drawing.Size(1412, 261)
        Me.grdTransactions.TabIndex = 34
        Me.grdTransactions.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        Me.grdTransactions.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'lblISSCaseID
        '
        Me.lblISSCaseID.AutoSize = True
        Me.lblISSCaseID.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblISSCaseID.Location = New System.Drawing.Point(524, 37)
        Me.lblISSCaseID.Name = "lblISSCaseID"
        Me.lblISSCaseID.Size = New System.Drawing.Size(69, 15)
        Me.lblISSCaseID.TabIndex = 32
        Me.lblISSCaseID.Text = "ISS Case ID"
        '
        'txtEnrolmentID
        '
        Me.txtEnrolmentID.BackColor = System.Drawing.SystemColors.Info
        Me.txtEnrolmentID.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtEnrolmentID.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtEnrolmentID.Location = New System.Drawing.Point(370, 3)
        Me.txtEnrolmentID.Name = "txtEnrolmentID"
        Me.txtEnrolmentID.ReadOnly = True
        Me.txtEnrolmentID.Size = New System.Drawing.Size(148, 23)
        Me.txtEnrolmentID.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(524, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 15)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Enrolment Dates"
        '
        'txtEnrolmentStartDate
        '
        Me.txtEnrolmentStartDate.BackColor = System.Drawing.SystemColors.Info
        Me.txtEnrolmentStartDate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtEnrolmentStartDate.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtEnrolmentStartDate.Location = New System.Drawing.Point(628, 2)
        Me.txtEnrolmentStartDate.Name = "txtEnrolmentStartDate"
        Me.txtEnrolmentStartDate.ReadOnly = True
        Me.txtEnrolmentStartDate.Size = New System.Drawing.Size(230, 23)
        Me.txtEnrolmentStartDate.TabIndex = 46
        '
        'txtFamilyPercentage
        '
        Me.txtFamilyPercentage.BackColor = System.Drawing.SystemColors.Info
        Me.txtFamilyPercentage.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtFamilyPercentage.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtFamilyPercentage.Location = New System.Drawing.Point(108, 59)
        Me.txtFamilyPercentage.Name = "txtFamilyPercentage"
        Me.txtFamilyPercentage.ReadOnly = True
        Me.txtFamilyPercentage.Size = New System.Drawing.Size(38, 23)
        Me.txtFamilyPercentage.TabIndex = 48
        '
        'lblFamilyPercentage
        '
        Me.lblFamilyPercentage.AutoSize = True
        Me.lblFamilyPercentage.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilyPercentage.Location = New System.Drawing.Point(17, 62)
        Me.lblFamilyPercentage.Name = "lblFamilyPercentage"
        Me.lblFamilyPercentage.Size = New System.Drawing.Size(41, 15)
        Me.lblFamilyPercentage.TabIndex = 49
        Me.lblFamilyPercentage.Text = "CCS %"
        '
        'lblFamilyMaximumHours
        '
        Me.lblFamilyMaximumHours.AutoSize = True
        Me.lblFamilyMaximumHours.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilyMaximumHours.Location = New System.Drawing.Point(157, 62)
        Me.lblFamilyMaximumHours.Name = "lblFamilyMaximumHours"
        Me.lblFamilyMaximumHours.Size = New System.Drawing.Size(67, 15)
        Me.lblFamilyMaximumHours.TabIndex = 51
        Me.lblFamilyMaximumHours.Text = "Max Hours"
        '
        'txtFamilyMaximumHours
        '
        Me.txtFamilyMaximumHours.BackColor = System.Drawing.SystemColors.Info
        Me.txtFamilyMaximumHours.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtFamilyMaximumHours.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtFamilyMaximumHours.Location = New System.Drawing.Point(233, 59)
        Me.txtFamilyMaximumHours.Name = "txtFamilyMaximumHours"
        Me.txtFamilyMaximumHours.ReadOnly = True
        Me.txtFamilyMaximumHours.Size = New System.Drawing.Size(38, 23)
        Me.txtFamilyMaximumHours.TabIndex = 50
        '
        'lblEstimatedHoursPerFortnight
        '
        Me.lblEstimatedHoursPerFortnight.AutoSize = True
        Me.lblEstimatedHoursPerFortnight.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimatedHoursPerFortnight.Location = New System.Drawing.Point(282, 62)
        Me.lblEstimatedHoursPerFortnight.Name = "lblEstimatedHoursPerFortnight"
        Me.lblEstimatedHoursPerFortnight.Size = New System.Drawing.Size(81, 15)
        Me.lblEstimatedHoursPerFortnight.TabIndex = 52
        Me.lblEstimatedHoursPerFortnight.Text = "Per Fortnight"
        '
        'chkAccountReport
        '
        Me.chkAccountReport.Enabled = False
        Me.chkAccountReport.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAccountReport.FormattingEnabled = True
        Me.chkAccountReport.Location = New System.Drawing.Point(1076, 359)
        Me.chkAccountReport.Name = "chkAccountReport"
        Me.chkAccountReport.Size = New System.Drawing.Size(353, 92)
        Me.chkAccountReport.TabIndex = 53
        '
        'btnRemoveFee
        '
        Me.btnRemoveFee.Enabled = False
        Me.btnRemoveFee.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveFee.Location = New System.Drawing.Point(317, 362)
        Me.btnRemoveFee.Name = "btnRemoveFee"
        Me.btnRemoveFee.Size = New System.Drawing.Size(107, 27)
        Me.btnRemoveFee.TabIndex = 54
        Me.btnRemoveFee.Text = "Remove Fee"
        Me.btnRemoveFee.UseVisualStyleBackColor = True
        '
        'lblCaseDate
        '
        Me.lblCaseDate.Location = New System.Drawing.Point(940, 7)
        Me.lblCaseDate.Name = "lblCaseDate"
        Me.lblCaseDate.Size = New System.Drawing.Size(302, 20)
        Me.lblCaseDate.TabIndex = 42
        '
        'frmAccountEntryWeek
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1443, 458)
        Me.Controls.Add(Me.btnRemoveFee)
        Me.Controls.Add(Me.chkAccountReport)
        Me.Controls.Add(Me.lblEstimatedHoursPerFortnight)
        Me.Controls.Add(Me.lblFamilyMaximumHours)
        Me.Controls.Add(Me.txtFamilyMaximumHours)
        Me.Controls.Add(Me.lblFamilyPercentage)
        Me.Controls.Add(Me.txtFamilyPercentage)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtEnrolmentStartDate)
        Me.Controls.Add(Me.lblCaseDate)
        Me.Controls.Add(Me.lblCaseDays)
        Me.Controls.Add(Me.btnDeleteAll)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtChildName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFamilyName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtISSCaseID)
        Me.Controls.Add(Me.txtAbsToDate)
        Me.Controls.Add(Me.grdTransactions)
        Me.Controls.Add(Me.lblISSCaseID)
        Me.Controls.Add(Me.txtEnrolmentID)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAccountEntryWeek"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Account Entry Week"
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCaseDays As Label
    Friend WithEvents btnDeleteAll As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnInsert As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOk As Button
    Friend WithEvents txtChildName As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFamilyName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtISSCaseID As TextBox
    Friend WithEvents txtAbsToDate As TextBox
    Friend WithEvents grdTransactions As Janus.Windows.GridEX.GridEX
    Friend WithEvents lblISSCaseID As Label
    Friend WithEvents txtEnrolmentID As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtEnrolmentStartDate As TextBox
    Friend WithEvents txtFamilyPercentage As TextBox
    Friend WithEvents lblFamilyPercentage As Label
    Friend WithEvents lblFamilyMaximumHours As Label
    Friend WithEvents txtFamilyMaximumHours As TextBox
    Friend WithEvents lblEstimatedHoursPerFortnight As Label
    Friend WithEvents chkAccountReport As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnRemoveFee As Button
    Friend WithEvents lblCaseDate As Label
End Class
