Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCSEstimator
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXDisplay_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSEstimator))
        Me.txtFamilyPercentage = New System.Windows.Forms.TextBox()
        Me.lblFamilyPercentage = New System.Windows.Forms.Label()
        Me.lblHourlyCap = New System.Windows.Forms.Label()
        Me.txtGovHourlyRateCap = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkSchoolAge = New System.Windows.Forms.CheckBox()
        Me.cboHoursOfActivity = New System.Windows.Forms.ComboBox()
        Me.GridEXDisplay = New Janus.Windows.GridEX.GridEX()
        Me.btnDeleteAll = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.lblMaxCCSHours = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCentreHoulyRate = New System.Windows.Forms.TextBox()
        Me.lblQuickQuoteHours = New System.Windows.Forms.Label()
        Me.txtQuickQuoteHours = New System.Windows.Forms.TextBox()
        Me.lblQuickQuoteFees = New System.Windows.Forms.Label()
        Me.txtQuickQuoteFees = New System.Windows.Forms.TextBox()
        Me.GroupBoxQuickQuote = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtQuickQuoteWithHoldingAmount = New System.Windows.Forms.TextBox()
        Me.lblParentAmount = New System.Windows.Forms.Label()
        Me.txtQuickQuoteParentFee = New System.Windows.Forms.TextBox()
        Me.lblCCRAmount = New System.Windows.Forms.Label()
        Me.txtQuickQuoteCCRAmount = New System.Windows.Forms.TextBox()
        Me.cmbFinancialYear = New System.Windows.Forms.ComboBox()
        CType(Me.GridEXDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxQuickQuote.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFamilyPercentage
        '
        Me.txtFamilyPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFamilyPercentage.Location = New System.Drawing.Point(172, 5)
        Me.txtFamilyPercentage.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFamilyPercentage.Name = "txtFamilyPercentage"
        Me.txtFamilyPercentage.Size = New System.Drawing.Size(48, 22)
        Me.txtFamilyPercentage.TabIndex = 0
        Me.txtFamilyPercentage.Text = "85"
        '
        'lblFamilyPercentage
        '
        Me.lblFamilyPercentage.AutoSize = True
        Me.lblFamilyPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilyPercentage.Location = New System.Drawing.Point(15, 9)
        Me.lblFamilyPercentage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFamilyPercentage.Name = "lblFamilyPercentage"
        Me.lblFamilyPercentage.Size = New System.Drawing.Size(147, 16)
        Me.lblFamilyPercentage.TabIndex = 1
        Me.lblFamilyPercentage.Text = "Family Percentage  (%)"
        '
        'lblHourlyCap
        '
        Me.lblHourlyCap.AutoSize = True
        Me.lblHourlyCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHourlyCap.Location = New System.Drawing.Point(242, 9)
        Me.lblHourlyCap.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHourlyCap.Name = "lblHourlyCap"
        Me.lblHourlyCap.Size = New System.Drawing.Size(138, 16)
        Me.lblHourlyCap.TabIndex = 3
        Me.lblHourlyCap.Text = "Gov Hourly Rate Cap "
        '
        'txtGovHourlyRateCap
        '
        Me.txtGovHourlyRateCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGovHourlyRateCap.Location = New System.Drawing.Point(385, 7)
        Me.txtGovHourlyRateCap.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGovHourlyRateCap.Name = "txtGovHourlyRateCap"
        Me.txtGovHourlyRateCap.ReadOnly = True
        Me.txtGovHourlyRateCap.Size = New System.Drawing.Size(51, 22)
        Me.txtGovHourlyRateCap.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 60)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 41)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Hours of Activity (Per Fortnight)"
        '
        'chkSchoolAge
        '
        Me.chkSchoolAge.AutoSize = True
        Me.chkSchoolAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSchoolAge.Location = New System.Drawing.Point(468, 9)
        Me.chkSchoolAge.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSchoolAge.Name = "chkSchoolAge"
        Me.chkSchoolAge.Size = New System.Drawing.Size(97, 20)
        Me.chkSchoolAge.TabIndex = 16
        Me.chkSchoolAge.Text = "School Age"
        Me.chkSchoolAge.UseVisualStyleBackColor = True
        '
        'cboHoursOfActivity
        '
        Me.cboHoursOfActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHoursOfActivity.FormattingEnabled = True
        Me.cboHoursOfActivity.Location = New System.Drawing.Point(173, 60)
        Me.cboHoursOfActivity.Margin = New System.Windows.Forms.Padding(4)
        Me.cboHoursOfActivity.Name = "cboHoursOfActivity"
        Me.cboHoursOfActivity.Size = New System.Drawing.Size(173, 24)
        Me.cboHoursOfActivity.TabIndex = 17
        '
        'GridEXDisplay
        '
        Me.GridEXDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridEXDisplay.BoundMode = Janus.Windows.GridEX.BoundMode.Bound
        GridEXDisplay_DesignTimeLayout.LayoutString = resources.GetString("GridEXDisplay_DesignTimeLayout.LayoutString")
        Me.GridEXDisplay.DesignTimeLayout = GridEXDisplay_DesignTimeLayout
        Me.GridEXDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEXDisplay.GroupByBoxVisible = False
        Me.GridEXDisplay.Location = New System.Drawing.Point(13, 108)
        Me.GridEXDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.GridEXDisplay.Name = "GridEXDisplay"
        Me.GridEXDisplay.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEXDisplay.Size = New System.Drawing.Size(854, 234)
        Me.GridEXDisplay.TabIndex = 35
        Me.GridEXDisplay.TotalRow = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEXDisplay.UpdateMode = Janus.Windows.GridEX.UpdateMode.WhenValueChanges
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAll.Location = New System.Drawing.Point(184, 349)
        Me.btnDeleteAll.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(75, 28)
        Me.btnDeleteAll.TabIndex = 43
        Me.btnDeleteAll.Text = "Clear"
        Me.btnDeleteAll.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(101, 349)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 28)
        Me.btnDelete.TabIndex = 42
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsert.Location = New System.Drawing.Point(18, 349)
        Me.btnInsert.Margin = New System.Windows.Forms.Padding(4)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(75, 28)
        Me.btnInsert.TabIndex = 41
        Me.btnInsert.Text = "Insert"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'lblMaxCCSHours
        '
        Me.lblMaxCCSHours.AutoSize = True
        Me.lblMaxCCSHours.Location = New System.Drawing.Point(172, 90)
        Me.lblMaxCCSHours.Name = "lblMaxCCSHours"
        Me.lblMaxCCSHours.Size = New System.Drawing.Size(102, 16)
        Me.lblMaxCCSHours.TabIndex = 44
        Me.lblMaxCCSHours.Text = "Max CCS Hours"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(458, 80)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 25)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Running Totals"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(226, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 16)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Centre  Hourly Rate"
        '
        'txtCentreHoulyRate
        '
        Me.txtCentreHoulyRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCentreHoulyRate.Location = New System.Drawing.Point(385, 32)
        Me.txtCentreHoulyRate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCentreHoulyRate.Name = "txtCentreHoulyRate"
        Me.txtCentreHoulyRate.ReadOnly = True
        Me.txtCentreHoulyRate.Size = New System.Drawing.Size(51, 22)
        Me.txtCentreHoulyRate.TabIndex = 48
        '
        'lblQuickQuoteHours
        '
        Me.lblQuickQuoteHours.AutoSize = True
        Me.lblQuickQuoteHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuickQuoteHours.Location = New System.Drawing.Point(19, 24)
        Me.lblQuickQuoteHours.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuickQuoteHours.Name = "lblQuickQuoteHours"
        Me.lblQuickQuoteHours.Size = New System.Drawing.Size(44, 16)
        Me.lblQuickQuoteHours.TabIndex = 50
        Me.lblQuickQuoteHours.Text = "Hours"
        '
        'txtQuickQuoteHours
        '
        Me.txtQuickQuoteHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuickQuoteHours.Location = New System.Drawing.Point(71, 21)
        Me.txtQuickQuoteHours.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQuickQuoteHours.Name = "txtQuickQuoteHours"
        Me.txtQuickQuoteHours.Size = New System.Drawing.Size(48, 22)
        Me.txtQuickQuoteHours.TabIndex = 49
        '
        'lblQuickQuoteFees
        '
        Me.lblQuickQuoteFees.AutoSize = True
        Me.lblQuickQuoteFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuickQuoteFees.Location = New System.Drawing.Point(126, 24)
        Me.lblQuickQuoteFees.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuickQuoteFees.Name = "lblQuickQuoteFees"
        Me.lblQuickQuoteFees.Size = New System.Drawing.Size(49, 16)
        Me.lblQuickQuoteFees.TabIndex = 52
        Me.lblQuickQuoteFees.Text = "Fees $"
        '
        'txtQuickQuoteFees
        '
        Me.txtQuickQuoteFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuickQuoteFees.Location = New System.Drawing.Point(176, 21)
        Me.txtQuickQuoteFees.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQuickQuoteFees.Name = "txtQuickQuoteFees"
        Me.txtQuickQuoteFees.Size = New System.Drawing.Size(48, 22)
        Me.txtQuickQuoteFees.TabIndex = 51
        '
        'GroupBoxQuickQuote
        '
        Me.GroupBoxQuickQuote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxQuickQuote.BackColor = System.Drawing.SystemColors.ControlDark
        Me.GroupBoxQuickQuote.Controls.Add(Me.Label4)
        Me.GroupBoxQuickQuote.Controls.Add(Me.txtQuickQuoteWithHoldingAmount)
        Me.GroupBoxQuickQuote.Controls.Add(Me.lblParentAmount)
        Me.GroupBoxQuickQuote.Controls.Add(Me.txtQuickQuoteParentFee)
        Me.GroupBoxQuickQuote.Controls.Add(Me.lblCCRAmount)
        Me.GroupBoxQuickQuote.Controls.Add(Me.txtQuickQuoteCCRAmount)
        Me.GroupBoxQuickQuote.Controls.Add(Me.txtQuickQuoteHours)
        Me.GroupBoxQuickQuote.Controls.Add(Me.lblQuickQuoteFees)
        Me.GroupBoxQuickQuote.Controls.Add(Me.lblQuickQuoteHours)
        Me.GroupBoxQuickQuote.Controls.Add(Me.txtQuickQuoteFees)
        Me.GroupBoxQuickQuote.Location = New System.Drawing.Point(351, 349)
        Me.GroupBoxQuickQuote.Name = "GroupBoxQuickQuote"
        Me.GroupBoxQuickQuote.Size = New System.Drawing.Size(516, 70)
        Me.GroupBoxQuickQuote.TabIndex = 54
        Me.GroupBoxQuickQuote.TabStop = False
        Me.GroupBoxQuickQuote.Text = "Quick Quote"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(227, 44)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 16)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = " 5% "
        '
        'txtQuickQuoteWithHoldingAmount
        '
        Me.txtQuickQuoteWithHoldingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuickQuoteWithHoldingAmount.Location = New System.Drawing.Point(275, 41)
        Me.txtQuickQuoteWithHoldingAmount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQuickQuoteWithHoldingAmount.Name = "txtQuickQuoteWithHoldingAmount"
        Me.txtQuickQuoteWithHoldingAmount.Size = New System.Drawing.Size(60, 22)
        Me.txtQuickQuoteWithHoldingAmount.TabIndex = 58
        '
        'lblParentAmount
        '
        Me.lblParentAmount.AutoSize = True
        Me.lblParentAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParentAmount.Location = New System.Drawing.Point(341, 24)
        Me.lblParentAmount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParentAmount.Name = "lblParentAmount"
        Me.lblParentAmount.Size = New System.Drawing.Size(84, 16)
        Me.lblParentAmount.TabIndex = 57
        Me.lblParentAmount.Text = "Parent Fee $"
        '
        'txtQuickQuoteParentFee
        '
        Me.txtQuickQuoteParentFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuickQuoteParentFee.Location = New System.Drawing.Point(425, 21)
        Me.txtQuickQuoteParentFee.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQuickQuoteParentFee.Name = "txtQuickQuoteParentFee"
        Me.txtQuickQuoteParentFee.Size = New System.Drawing.Size(65, 22)
        Me.txtQuickQuoteParentFee.TabIndex = 56
        '
        'lblCCRAmount
        '
        Me.lblCCRAmount.AutoSize = True
        Me.lblCCRAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCRAmount.Location = New System.Drawing.Point(227, 24)
        Me.lblCCRAmount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCCRAmount.Name = "lblCCRAmount"
        Me.lblCCRAmount.Size = New System.Drawing.Size(45, 16)
        Me.lblCCRAmount.TabIndex = 55
        Me.lblCCRAmount.Text = "CCS $"
        '
        'txtQuickQuoteCCRAmount
        '
        Me.txtQuickQuoteCCRAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuickQuoteCCRAmount.Location = New System.Drawing.Point(275, 21)
        Me.txtQuickQuoteCCRAmount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQuickQuoteCCRAmount.Name = "txtQuickQuoteCCRAmount"
        Me.txtQuickQuoteCCRAmount.Size = New System.Drawing.Size(60, 22)
        Me.txtQuickQuoteCCRAmount.TabIndex = 54
        '
        'cmbFinancialYear
        '
        Me.cmbFinancialYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFinancialYear.FormattingEnabled = True
        Me.cmbFinancialYear.Location = New System.Drawing.Point(655, 7)
        Me.cmbFinancialYear.Name = "cmbFinancialYear"
        Me.cmbFinancialYear.Size = New System.Drawing.Size(121, 24)
        Me.cmbFinancialYear.TabIndex = 55
        '
        'frmCCSEstimator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 431)
        Me.Controls.Add(Me.cmbFinancialYear)
        Me.Controls.Add(Me.GroupBoxQuickQuote)
        Me.Controls.Add(Me.txtCentreHoulyRate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMaxCCSHours)
        Me.Controls.Add(Me.btnDeleteAll)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.GridEXDisplay)
        Me.Controls.Add(Me.cboHoursOfActivity)
        Me.Controls.Add(Me.chkSchoolAge)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblHourlyCap)
        Me.Controls.Add(Me.txtGovHourlyRateCap)
        Me.Controls.Add(Me.lblFamilyPercentage)
        Me.Controls.Add(Me.txtFamilyPercentage)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCCSEstimator"
        Me.Text = "CCS Estimator"
        CType(Me.GridEXDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxQuickQuote.ResumeLayout(False)
        Me.GroupBoxQuickQuote.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtFamilyPercentage As TextBox
    Friend WithEvents lblFamilyPercentage As Label
    Friend WithEvents lblHourlyCap As Label
    Friend WithEvents txtGovHourlyRateCap As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chkSchoolAge As CheckBox
    Friend WithEvents cboHoursOfActivity As ComboBox
    Friend WithEvents GridEXDisplay As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnDeleteAll As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnInsert As Button
    Friend WithEvents lblMaxCCSHours As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCentreHoulyRate As TextBox
    Friend WithEvents lblQuickQuoteHours As Label
    Friend WithEvents txtQuickQuoteHours As TextBox
    Friend WithEvents lblQuickQuoteFees As Label
    Friend WithEvents txtQuickQuoteFees As TextBox
    Friend WithEvents GroupBoxQuickQuote As GroupBox
    Friend WithEvents lblParentAmount As Label
    Friend WithEvents txtQuickQuoteParentFee As TextBox
    Friend WithEvents lblCCRAmount As Label
    Friend WithEvents txtQuickQuoteCCRAmount As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtQuickQuoteWithHoldingAmount As TextBox
    Friend WithEvents cmbFinancialYear As ComboBox
End Class
