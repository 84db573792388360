<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEziUploadPayment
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
        Me.FamiliesDataGridView = New System.Windows.Forms.DataGridView()
        Me.GuardianLastName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuardianFirstName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Balance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaxEziDebit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UploadAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Selected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EziYourSystemReference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.lblFormCaption = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbList = New System.Windows.Forms.ComboBox()
        Me.butSaveList = New System.Windows.Forms.Button()
        Me.butSelect = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnPrintSelected = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEndingWeek = New System.Windows.Forms.TextBox()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        CType(Me.FamiliesDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FamiliesDataGridView
        '
        Me.FamiliesDataGridView.AllowUserToAddRows = False
        Me.FamiliesDataGridView.AllowUserToDeleteRows = False
        Me.FamiliesDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FamiliesDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FamiliesDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GuardianLastName, Me.GuardianFirstName, Me.ChildsName, Me.Balance, Me.MaxEziDebit, Me.UploadAmount, Me.Selected, Me.Status, Me.ParentName, Me.EziYourSystemReference})
        Me.FamiliesDataGridView.Location = New System.Drawing.Point(12, 49)
        Me.FamiliesDataGridView.Name = "FamiliesDataGridView"
        Me.FamiliesDataGridView.RowTemplate.Height = 20
        Me.FamiliesDataGridView.Size = New System.Drawing.Size(990, 470)
        Me.FamiliesDataGridView.TabIndex = 0
        '
        'GuardianLastName
        '
        Me.GuardianLastName.DataPropertyName = "GuardiansSurname"
        Me.GuardianLastName.HeaderText = "Guardian Last Name"
        Me.GuardianLastName.Name = "GuardianLastName"
        Me.GuardianLastName.ReadOnly = True
        Me.GuardianLastName.Width = 150
        '
        'GuardianFirstName
        '
        Me.GuardianFirstName.DataPropertyName = "GuardiansFirstName"
        Me.GuardianFirstName.HeaderText = "Guardian First Name"
        Me.GuardianFirstName.Name = "GuardianFirstName"
        Me.GuardianFirstName.ReadOnly = True
        Me.GuardianFirstName.Width = 150
        '
        'ChildsName
        '
        Me.ChildsName.DataPropertyName = "ChildsName"
        Me.ChildsName.HeaderText = "Childs Name"
        Me.ChildsName.Name = "ChildsName"
        Me.ChildsName.ReadOnly = True
        Me.ChildsName.Width = 200
        '
        'Balance
        '
        Me.Balance.DataPropertyName = "Balance"
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Balance.DefaultCellStyle = DataGridViewCellStyle1
        Me.Balance.HeaderText = "Balance"
        Me.Balance.Name = "Balance"
        Me.Balance.ReadOnly = True
        '
        'MaxEziDebit
        '
        Me.MaxEziDebit.DataPropertyName = "EziDebitMaxAmount"
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.MaxEziDebit.DefaultCellStyle = DataGridViewCellStyle2
        Me.MaxEziDebit.HeaderText = "Max Ezi Debit"
        Me.MaxEziDebit.Name = "MaxEziDebit"
        Me.MaxEziDebit.ReadOnly = True
        Me.MaxEziDebit.Visible = False
        '
        'UploadAmount
        '
        Me.UploadAmount.DataPropertyName = "UploadAmount"
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.UploadAmount.DefaultCellStyle = DataGridViewCellStyle3
        Me.UploadAmount.HeaderText = "UploadAmount"
        Me.UploadAmount.Name = "UploadAmount"
        '
        'Selected
        '
        Me.Selected.DataPropertyName = "Selected"
        Me.Selected.HeaderText = "Selected"
        Me.Selected.Name = "Selected"
        Me.Selected.Width = 75
        '
        'Status
        '
        Me.Status.DataPropertyName = "Status"
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Width = 300
        '
        'ParentName
        '
        Me.ParentName.DataPropertyName = "ParentName"
        Me.ParentName.HeaderText = "ParentName"
        Me.ParentName.Name = "ParentName"
        Me.ParentName.ReadOnly = True
        Me.ParentName.Visible = False
        '
        'EziYourSystemReference
        '
        Me.EziYourSystemReference.DataPropertyName = "EziYourSystemReference"
        Me.EziYourSystemReference.HeaderText = "EziYourSystemReference"
        Me.EziYourSystemReference.Name = "EziYourSystemReference"
        Me.EziYourSystemReference.ReadOnly = True
        '
        'btnUpload
        '
        Me.btnUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpload.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnUpload.Location = New System.Drawing.Point(846, 526)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(142, 45)
        Me.btnUpload.TabIndex = 1
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.UseVisualStyleBackColor = False
        '
        'lblFormCaption
        '
        Me.lblFormCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormCaption.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblFormCaption.Location = New System.Drawing.Point(12, 5)
        Me.lblFormCaption.Name = "lblFormCaption"
        Me.lblFormCaption.Size = New System.Drawing.Size(528, 34)
        Me.lblFormCaption.TabIndex = 3
        Me.lblFormCaption.Text = "Loading Data Please Wait ."
        Me.lblFormCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(624, 523)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Select List"
        '
        'cmbList
        '
        Me.cmbList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbList.FormattingEnabled = True
        Me.cmbList.Location = New System.Drawing.Point(603, 539)
        Me.cmbList.Name = "cmbList"
        Me.cmbList.Size = New System.Drawing.Size(159, 21)
        Me.cmbList.TabIndex = 5
        '
        'butSaveList
        '
        Me.butSaveList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSaveList.Enabled = False
        Me.butSaveList.Location = New System.Drawing.Point(485, 533)
        Me.butSaveList.Name = "butSaveList"
        Me.butSaveList.Size = New System.Drawing.Size(109, 30)
        Me.butSaveList.TabIndex = 8
        Me.butSaveList.Text = "Save List"
        Me.butSaveList.UseVisualStyleBackColor = True
        '
        'butSelect
        '
        Me.butSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSelect.Location = New System.Drawing.Point(837, 17)
        Me.butSelect.Name = "butSelect"
        Me.butSelect.Size = New System.Drawing.Size(72, 30)
        Me.butSelect.TabIndex = 9
        Me.butSelect.Text = "Select All"
        Me.butSelect.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Button1.Location = New System.Drawing.Point(337, 526)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(142, 45)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Upload"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(624, 523)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select List"
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(172, 539)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(159, 21)
        Me.ComboBox1.TabIndex = 5
        Me.ComboBox1.Visible = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(57, 533)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(109, 30)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Save List"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'btnPrintSelected
        '
        Me.btnPrintSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintSelected.Location = New System.Drawing.Point(915, 17)
        Me.btnPrintSelected.Name = "btnPrintSelected"
        Me.btnPrintSelected.Size = New System.Drawing.Size(88, 30)
        Me.btnPrintSelected.TabIndex = 10
        Me.btnPrintSelected.Text = "Print Selected"
        Me.btnPrintSelected.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(564, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Ending Week No"
        Me.Label3.Visible = False
        '
        'txtEndingWeek
        '
        Me.txtEndingWeek.Location = New System.Drawing.Point(659, 23)
        Me.txtEndingWeek.Name = "txtEndingWeek"
        Me.txtEndingWeek.Size = New System.Drawing.Size(78, 20)
        Me.txtEndingWeek.TabIndex = 12
        Me.txtEndingWeek.Visible = False
        '
        'btnCalculate
        '
        Me.btnCalculate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalculate.Location = New System.Drawing.Point(758, 17)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(72, 30)
        Me.btnCalculate.TabIndex = 13
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = True
        Me.btnCalculate.Visible = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(581, -7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(72, 30)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "Calculate"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'frmEziUploadPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.OrangeRed
        Me.ClientSize = New System.Drawing.Size(1014, 581)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.txtEndingWeek)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnPrintSelected)
        Me.Controls.Add(Me.butSelect)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.butSaveList)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.cmbList)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblFormCaption)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.FamiliesDataGridView)
        Me.Name = "frmEziUploadPayment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ezidebit Payments Upload"
        CType(Me.FamiliesDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FamiliesDataGridView As DataGridView
    Friend WithEvents btnUpload As Button
    Friend WithEvents lblFormCaption As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbList As ComboBox
    Friend WithEvents butSaveList As Button
    Friend WithEvents butSelect As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button2 As Button
    Friend WithEvents btnPrintSelected As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents txtEndingWeek As TextBox
    Friend WithEvents btnCalculate As Button
    Friend WithEvents GuardianLastName As DataGridViewTextBoxColumn
    Friend WithEvents GuardianFirstName As DataGridViewTextBoxColumn
    Friend WithEvents ChildsName As DataGridViewTextBoxColumn
    Friend WithEvents Balance As DataGridViewTextBoxColumn
    Friend WithEvents MaxEziDebit As DataGridViewTextBoxColumn
    Friend WithEvents UploadAmount As DataGridViewTextBoxColumn
    Friend WithEvents Selected As DataGridViewCheckBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents ParentName As DataGridViewTextBoxColumn
    Friend WithEvents EziYourSystemReference As DataGridViewTextBoxColumn
    Friend WithEvents Button3 As Button
End Class
