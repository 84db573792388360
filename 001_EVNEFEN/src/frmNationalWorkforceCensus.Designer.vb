<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNationalWorkforceCensus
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.colAgeGorup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAttended = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblDisplayDates = New System.Windows.Forms.Label()
        Me.txtReferenceWeek = New System.Windows.Forms.TextBox()
        Me.butRecalc = New System.Windows.Forms.Button()
        Me.lblReferenceWeek = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNonEnglish = New System.Windows.Forms.Label()
        Me.lblDisabilities = New System.Windows.Forms.Label()
        Me.cmbNonEnglish = New System.Windows.Forms.ComboBox()
        Me.cmbDisabilities = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbIndigenous = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAgeGorup, Me.colAttended})
        Me.DataGridView1.Location = New System.Drawing.Point(70, 94)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(280, 351)
        Me.DataGridView1.TabIndex = 46
        '
        'colAgeGorup
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colAgeGorup.DefaultCellStyle = DataGridViewCellStyle1
        Me.colAgeGorup.HeaderText = "Age (Years)"
        Me.colAgeGorup.Name = "colAgeGorup"
        Me.colAgeGorup.ReadOnly = True
        Me.colAgeGorup.Width = 130
        '
        'colAttended
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colAttended.DefaultCellStyle = DataGridViewCellStyle2
        Me.colAttended.HeaderText = "Attended"
        Me.colAttended.Name = "colAttended"
        Me.colAttended.ReadOnly = True
        '
        'lblDisplayDates
        '
        Me.lblDisplayDates.AutoSize = True
        Me.lblDisplayDates.Location = New System.Drawing.Point(274, 34)
        Me.lblDisplayDates.Name = "lblDisplayDates"
        Me.lblDisplayDates.Size = New System.Drawing.Size(65, 13)
        Me.lblDisplayDates.TabIndex = 45
        Me.lblDisplayDates.Text = "Date Range"
        '
        'txtReferenceWeek
        '
        Me.txtReferenceWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferenceWeek.Location = New System.Drawing.Point(205, 26)
        Me.txtReferenceWeek.Name = "txtReferenceWeek"
        Me.txtReferenceWeek.Size = New System.Drawing.Size(63, 26)
        Me.txtReferenceWeek.TabIndex = 44
        '
        'butRecalc
        '
        Me.butRecalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butRecalc.Location = New System.Drawing.Point(70, 58)
        Me.butRecalc.Name = "butRecalc"
        Me.butRecalc.Size = New System.Drawing.Size(252, 30)
        Me.butRecalc.TabIndex = 43
        Me.butRecalc.Text = "ReCalc"
        Me.butRecalc.UseVisualStyleBackColor = True
        '
        'lblReferenceWeek
        '
        Me.lblReferenceWeek.AutoSize = True
        Me.lblReferenceWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenceWeek.Location = New System.Drawing.Point(67, 30)
        Me.lblReferenceWeek.Name = "lblReferenceWeek"
        Me.lblReferenceWeek.Size = New System.Drawing.Size(123, 18)
        Me.lblReferenceWeek.TabIndex = 42
        Me.lblReferenceWeek.Text = "Reference Week:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(67, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(275, 18)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Question B1. Attendance By Age Groups"
        '
        'lblNonEnglish
        '
        Me.lblNonEnglish.AutoSize = True
        Me.lblNonEnglish.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonEnglish.Location = New System.Drawing.Point(374, 220)
        Me.lblNonEnglish.Name = "lblNonEnglish"
        Me.lblNonEnglish.Size = New System.Drawing.Size(255, 20)
        Me.lblNonEnglish.TabIndex = 53
        Me.lblNonEnglish.Text = "Non English Speaking Background"
        '
        'lblDisabilities
        '
        Me.lblDisabilities.AutoSize = True
        Me.lblDisabilities.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisabilities.Location = New System.Drawing.Point(374, 186)
        Me.lblDisabilities.Name = "lblDisabilities"
        Me.lblDisabilities.Size = New System.Drawing.Size(211, 20)
        Me.lblDisabilities.TabIndex = 52
        Me.lblDisabilities.Text = "Has a Diagnosed Disabilities"
        '
        'cmbNonEnglish
        '
        Me.cmbNonEnglish.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbNonEnglish.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbNonEnglish.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNonEnglish.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNonEnglish.FormattingEnabled = True
        Me.cmbNonEnglish.Items.AddRange(New Object() {"", "No", "Yes"})
        Me.cmbNonEnglish.Location = New System.Drawing.Point(653, 212)
        Me.cmbNonEnglish.MaxLength = 50
        Me.cmbNonEnglish.Name = "cmbNonEnglish"
        Me.cmbNonEnglish.Size = New System.Drawing.Size(80, 28)
        Me.cmbNonEnglish.Sorted = True
        Me.cmbNonEnglish.TabIndex = 51
        '
        'cmbDisabilities
        '
        Me.cmbDisabilities.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbDisabilities.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDisabilities.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisabilities.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDisabilities.FormattingEnabled = True
        Me.cmbDisabilities.Items.AddRange(New Object() {"", "No", "Yes"})
        Me.cmbDisabilities.Location = New System.Drawing.Point(653, 178)
        Me.cmbDisabilities.MaxLength = 50
        Me.cmbDisabilities.Name = "cmbDisabilities"
        Me.cmbDisabilities.Size = New System.Drawing.Size(80, 28)
        Me.cmbDisabilities.Sorted = True
        Me.cmbDisabilities.TabIndex = 50
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(374, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 20)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Indigenous"
        '
        'cmbIndigenous
        '
        Me.cmbIndigenous.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbIndigenous.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbIndigenous.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndigenous.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIndigenous.FormattingEnabled = True
        Me.cmbIndigenous.Items.AddRange(New Object() {"", "Aboriginal not TS Islander", "TS Islander not Aboriginal", "Aboriginal and TS Islander", "Not Aboriginal nor TS Islander"})
        Me.cmbIndigenous.Location = New System.Drawing.Point(477, 142)
        Me.cmbIndigenous.Name = "cmbIndigenous"
        Me.cmbIndigenous.Size = New System.Drawing.Size(256, 28)
        Me.cmbIndigenous.TabIndex = 48
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(374, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 20)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Filters"
        '
        'frmNationalWorkforceCensus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 471)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblDisplayDates)
        Me.Controls.Add(Me.txtReferenceWeek)
        Me.Controls.Add(Me.butRecalc)
        Me.Controls.Add(Me.lblReferenceWeek)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblNonEnglish)
        Me.Controls.Add(Me.lblDisabilities)
        Me.Controls.Add(Me.cmbNonEnglish)
        Me.Controls.Add(Me.cmbDisabilities)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbIndigenous)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmNationalWorkforceCensus"
        Me.Text = "National Workforce Census"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents colAgeGorup As DataGridViewTextBoxColumn
    Friend WithEvents colAttended As DataGridViewTextBoxColumn
    Friend WithEvents lblDisplayDates As Label
    Friend WithEvents txtReferenceWeek As TextBox
    Friend WithEvents butRecalc As Button
    Friend WithEvents lblReferenceWeek As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblNonEnglish As Label
    Friend WithEvents lblDisabilities As Label
    Friend WithEvents cmbNonEnglish As ComboBox
    Friend WithEvents cmbDisabilities As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cmbIndigenous As ComboBox
    Friend WithEvents Label2 As Label
End Class
