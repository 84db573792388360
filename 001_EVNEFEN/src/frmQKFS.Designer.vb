<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQKFS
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblIndigenousStatus = New System.Windows.Forms.Label()
        Me.lblClasses = New System.Windows.Forms.Label()
        Me.cmbIndigenous = New System.Windows.Forms.ComboBox()
        Me.cmbHealthCareCard = New System.Windows.Forms.ComboBox()
        Me.cmbClasses = New System.Windows.Forms.ComboBox()
        Me.butCalculate = New System.Windows.Forms.Button()
        Me.Details = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ClassGuid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblHealthCareNo = New System.Windows.Forms.Label()
        Me.ActualAttendance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WeekNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtToWeek = New System.Windows.Forms.TextBox()
        Me.txtFromWeek = New System.Windows.Forms.TextBox()
        Me.lblDisplayTo = New System.Windows.Forms.Label()
        Me.lblDisplayFrom = New System.Windows.Forms.Label()
        Me.lblClaimPeriodTo = New System.Windows.Forms.Label()
        Me.lblClaimPeriodFrom = New System.Windows.Forms.Label()
        Me.EnrolledChildren = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblIndigenousStatus
        '
        Me.lblIndigenousStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIndigenousStatus.AutoSize = True
        Me.lblIndigenousStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndigenousStatus.Location = New System.Drawing.Point(429, 73)
        Me.lblIndigenousStatus.Name = "lblIndigenousStatus"
        Me.lblIndigenousStatus.Size = New System.Drawing.Size(139, 20)
        Me.lblIndigenousStatus.TabIndex = 27
        Me.lblIndigenousStatus.Text = "Indigenous Status"
        '
        'lblClasses
        '
        Me.lblClasses.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClasses.AutoSize = True
        Me.lblClasses.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClasses.Location = New System.Drawing.Point(429, 11)
        Me.lblClasses.Name = "lblClasses"
        Me.lblClasses.Size = New System.Drawing.Size(65, 20)
        Me.lblClasses.TabIndex = 25
        Me.lblClasses.Text = "Classes"
        '
        'cmbIndigenous
        '
        Me.cmbIndigenous.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbIndigenous.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbIndigenous.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbIndigenous.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndigenous.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIndigenous.FormattingEnabled = True
        Me.cmbIndigenous.Items.AddRange(New Object() {"All Children", "Aboriginal not TS Islander", "TS Islander not Aboriginal", "Aboriginal and TS Islander", "Not Aboriginal nor TS Islander"})
        Me.cmbIndigenous.Location = New System.Drawing.Point(598, 70)
        Me.cmbIndigenous.Name = "cmbIndigenous"
        Me.cmbIndigenous.Size = New System.Drawing.Size(222, 28)
        Me.cmbIndigenous.TabIndex = 24
        '
        'cmbHealthCareCard
        '
        Me.cmbHealthCareCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHealthCareCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHealthCareCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHealthCareCard.FormattingEnabled = True
        Me.cmbHealthCareCard.Location = New System.Drawing.Point(598, 37)
        Me.cmbHealthCareCard.Name = "cmbHealthCareCard"
        Me.cmbHealthCareCard.Size = New System.Drawing.Size(222, 28)
        Me.cmbHealthCareCard.TabIndex = 23
        '
        'cmbClasses
        '
        Me.cmbClasses.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbClasses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasses.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbClasses.FormattingEnabled = True
        Me.cmbClasses.Location = New System.Drawing.Point(598, 6)
        Me.cmbClasses.Name = "cmbClasses"
        Me.cmbClasses.Size = New System.Drawing.Size(222, 28)
        Me.cmbClasses.TabIndex = 22
        '
        'butCalculate
        '
        Me.butCalculate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCalculate.Location = New System.Drawing.Point(598, 114)
        Me.butCalculate.Name = "butCalculate"
        Me.butCalculate.Size = New System.Drawing.Size(222, 34)
        Me.butCalculate.TabIndex = 21
        Me.butCalculate.Text = "Refresh"
        Me.butCalculate.UseVisualStyleBackColor = True
        '
        'Details
        '
        Me.Details.HeaderText = ""
        Me.Details.Name = "Details"
        Me.Details.ReadOnly = True
        '
        'ClassGuid
        '
        Me.ClassGuid.HeaderText = "Class"
        Me.ClassGuid.Name = "ClassGuid"
        Me.ClassGuid.ReadOnly = True
        '
        'lblHealthCareNo
        '
        Me.lblHealthCareNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHealthCareNo.AutoSize = True
        Me.lblHealthCareNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHealthCareNo.Location = New System.Drawing.Point(429, 40)
        Me.lblHealthCareNo.Name = "lblHealthCareNo"
        Me.lblHealthCareNo.Size = New System.Drawing.Size(118, 20)
        Me.lblHealthCareNo.TabIndex = 26
        Me.lblHealthCareNo.Text = "Health Care No"
        '
        'ActualAttendance
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.ActualAttendance.DefaultCellStyle = DataGridViewCellStyle1
        Me.ActualAttendance.HeaderText = "Actual Attendance (in hours)"
        Me.ActualAttendance.Name = "ActualAttendance"
        Me.ActualAttendance.ReadOnly = True
        '
        'WeekNumber
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.WeekNumber.DefaultCellStyle = DataGridViewCellStyle2
        Me.WeekNumber.HeaderText = "Week Number"
        Me.WeekNumber.Name = "WeekNumber"
        Me.WeekNumber.ReadOnly = True
        '
        'txtToWeek
        '
        Me.txtToWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToWeek.Location = New System.Drawing.Point(178, 45)
        Me.txtToWeek.Name = "txtToWeek"
        Me.txtToWeek.Size = New System.Drawing.Size(56, 26)
        Me.txtToWeek.TabIndex = 19
        '
        'txtFromWeek
        '
        Me.txtFromWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromWeek.Location = New System.Drawing.Point(178, 13)
        Me.txtFromWeek.Name = "txtFromWeek"
        Me.txtFromWeek.Size = New System.Drawing.Size(56, 26)
        Me.txtFromWeek.TabIndex = 18
        '
        'lblDisplayTo
        '
        Me.lblDisplayTo.AutoSize = True
        Me.lblDisplayTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayTo.Location = New System.Drawing.Point(249, 48)
        Me.lblDisplayTo.Name = "lblDisplayTo"
        Me.lblDisplayTo.Size = New System.Drawing.Size(27, 20)
        Me.lblDisplayTo.TabIndex = 17
        Me.lblDisplayTo.Text = "To"
        '
        'lblDisplayFrom
        '
        Me.lblDisplayFrom.AutoSize = True
        Me.lblDisplayFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayFrom.Location = New System.Drawing.Point(249, 16)
        Me.lblDisplayFrom.Name = "lblDisplayFrom"
        Me.lblDisplayFrom.Size = New System.Drawing.Size(46, 20)
        Me.lblDisplayFrom.TabIndex = 16
        Me.lblDisplayFrom.Text = "From"
        '
        'lblClaimPeriodTo
        '
        Me.lblClaimPeriodTo.AutoSize = True
        Me.lblClaimPeriodTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClaimPeriodTo.Location = New System.Drawing.Point(23, 48)
        Me.lblClaimPeriodTo.Name = "lblClaimPeriodTo"
        Me.lblClaimPeriodTo.Size = New System.Drawing.Size(119, 20)
        Me.lblClaimPeriodTo.TabIndex = 15
        Me.lblClaimPeriodTo.Text = "Claim Period To"
        '
        'lblClaimPeriodFrom
        '
        Me.lblClaimPeriodFrom.AutoSize = True
        Me.lblClaimPeriodFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClaimPeriodFrom.Location = New System.Drawing.Point(23, 16)
        Me.lblClaimPeriodFrom.Name = "lblClaimPeriodFrom"
        Me.lblClaimPeriodFrom.Size = New System.Drawing.Size(138, 20)
        Me.lblClaimPeriodFrom.TabIndex = 14
        Me.lblClaimPeriodFrom.Text = "Claim Period From"
        '
        'EnrolledChildren
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.EnrolledChildren.DefaultCellStyle = DataGridViewCellStyle3
        Me.EnrolledChildren.HeaderText = "Enrolled Children"
        Me.EnrolledChildren.Name = "EnrolledChildren"
        Me.EnrolledChildren.ReadOnly = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WeekNumber, Me.EnrolledChildren, Me.ActualAttendance, Me.ClassGuid, Me.Details})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 101)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(556, 340)
        Me.DataGridView1.TabIndex = 20
        '
        'frmQKFS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(832, 453)
        Me.Controls.Add(Me.lblIndigenousStatus)
        Me.Controls.Add(Me.lblClasses)
        Me.Controls.Add(Me.cmbIndigenous)
        Me.Controls.Add(Me.cmbHealthCareCard)
        Me.Controls.Add(Me.cmbClasses)
        Me.Controls.Add(Me.butCalculate)
        Me.Controls.Add(Me.lblHealthCareNo)
        Me.Controls.Add(Me.txtToWeek)
        Me.Controls.Add(Me.txtFromWeek)
        Me.Controls.Add(Me.lblDisplayTo)
        Me.Controls.Add(Me.lblDisplayFrom)
        Me.Controls.Add(Me.lblClaimPeriodTo)
        Me.Controls.Add(Me.lblClaimPeriodFrom)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "frmQKFS"
        Me.Text = "QKFS Attendances"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIndigenousStatus As System.Windows.Forms.Label
    Friend WithEvents lblClasses As System.Windows.Forms.Label
    Friend WithEvents cmbIndigenous As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHealthCareCard As System.Windows.Forms.ComboBox
    Friend WithEvents cmbClasses As System.Windows.Forms.ComboBox
    Friend WithEvents butCalculate As System.Windows.Forms.Button
    Friend WithEvents Details As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ClassGuid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblHealthCareNo As System.Windows.Forms.Label
    Friend WithEvents ActualAttendance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WeekNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtToWeek As System.Windows.Forms.TextBox
    Friend WithEvents txtFromWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblDisplayTo As System.Windows.Forms.Label
    Friend WithEvents lblDisplayFrom As System.Windows.Forms.Label
    Friend WithEvents lblClaimPeriodTo As System.Windows.Forms.Label
    Friend WithEvents lblClaimPeriodFrom As System.Windows.Forms.Label
    Friend WithEvents EnrolledChildren As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
End Class
