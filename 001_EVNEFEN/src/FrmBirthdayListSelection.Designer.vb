<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBirthdayListSelection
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
        Me.rdoAllChildren = New System.Windows.Forms.RadioButton()
        Me.rdoByClass = New System.Windows.Forms.RadioButton()
        Me.rdoByAgeGroup = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.chkBirthdayWithinWeek = New System.Windows.Forms.CheckBox()
        Me.rdoOrderByName = New System.Windows.Forms.RadioButton()
        Me.rdoOrderByAge = New System.Windows.Forms.RadioButton()
        Me.chkPageBreak = New System.Windows.Forms.CheckBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rdoAllChildren
        '
        Me.rdoAllChildren.AutoSize = True
        Me.rdoAllChildren.Checked = True
        Me.rdoAllChildren.Location = New System.Drawing.Point(12, 12)
        Me.rdoAllChildren.Name = "rdoAllChildren"
        Me.rdoAllChildren.Size = New System.Drawing.Size(120, 17)
        Me.rdoAllChildren.TabIndex = 0
        Me.rdoAllChildren.Text = "All Children"
        '
        'rdoByClass
        '
        Me.rdoByClass.AutoSize = True
        Me.rdoByClass.Location = New System.Drawing.Point(12, 35)
        Me.rdoByClass.Name = "rdoByClass"
        Me.rdoByClass.Size = New System.Drawing.Size(120, 17)
        Me.rdoByClass.TabIndex = 1
        Me.rdoByClass.Text = "By Class"
        '
        'rdoByAgeGroup
        '
        Me.rdoByAgeGroup.AutoSize = True
        Me.rdoByAgeGroup.Location = New System.Drawing.Point(12, 58)
        Me.rdoByAgeGroup.Name = "rdoByAgeGroup"
        Me.rdoByAgeGroup.Size = New System.Drawing.Size(120, 17)
        Me.rdoByAgeGroup.TabIndex = 2
        Me.rdoByAgeGroup.Text = "By Age Group"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(150, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Week No"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.MaxLength = 4
        Me.txtWeekNo.Location = New System.Drawing.Point(210, 12)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekNo.TabIndex = 4
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(150, 40)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(180, 13)
        Me.lblWeekEndingDate.TabIndex = 5
        Me.lblWeekEndingDate.Text = ""
        '
        'chkBirthdayWithinWeek
        '
        Me.chkBirthdayWithinWeek.AutoSize = True
        Me.chkBirthdayWithinWeek.Location = New System.Drawing.Point(150, 60)
        Me.chkBirthdayWithinWeek.Name = "chkBirthdayWithinWeek"
        Me.chkBirthdayWithinWeek.Size = New System.Drawing.Size(180, 17)
        Me.chkBirthdayWithinWeek.TabIndex = 6
        Me.chkBirthdayWithinWeek.Text = "Only Birthdays in the Week"
        '
        'rdoOrderByName
        '
        Me.rdoOrderByName.AutoSize = True
        Me.rdoOrderByName.Checked = True
        Me.rdoOrderByName.Location = New System.Drawing.Point(350, 12)
        Me.rdoOrderByName.Name = "rdoOrderByName"
        Me.rdoOrderByName.Size = New System.Drawing.Size(120, 17)
        Me.rdoOrderByName.TabIndex = 7
        Me.rdoOrderByName.Text = "Order by Name"
        '
        'rdoOrderByAge
        '
        Me.rdoOrderByAge.AutoSize = True
        Me.rdoOrderByAge.Location = New System.Drawing.Point(350, 35)
        Me.rdoOrderByAge.Name = "rdoOrderByAge"
        Me.rdoOrderByAge.Size = New System.Drawing.Size(120, 17)
        Me.rdoOrderByAge.TabIndex = 8
        Me.rdoOrderByAge.Text = "Order by Age"
        '
        'chkPageBreak
        '
        Me.chkPageBreak.AutoSize = True
        Me.chkPageBreak.Location = New System.Drawing.Point(350, 60)
        Me.chkPageBreak.Name = "chkPageBreak"
        Me.chkPageBreak.Size = New System.Drawing.Size(120, 17)
        Me.chkPageBreak.TabIndex = 9
        Me.chkPageBreak.Text = "Page per Group"
        '
        'butSelectAll
        '
        Me.butSelectAll.UseVisualStyleBackColor = True
        Me.butSelectAll.Location = New System.Drawing.Point(12, 90)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 10
        Me.butSelectAll.Text = "All"
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Enabled = False
        Me.lbClasses.Location = New System.Drawing.Point(12, 118)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.Size = New System.Drawing.Size(240, 199)
        Me.lbClasses.TabIndex = 11
        '
        'btnPrint
        '
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Location = New System.Drawing.Point(380, 260)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.Text = "Print"
        '
        'btnExcel
        '
        Me.btnExcel.UseVisualStyleBackColor = True
        Me.btnExcel.Location = New System.Drawing.Point(380, 290)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(75, 23)
        Me.btnExcel.TabIndex = 13
        Me.btnExcel.Text = "Excel"
        '
        'FrmBirthdayListSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 330)
        Me.Controls.Add(Me.rdoAllChildren)
        Me.Controls.Add(Me.rdoByClass)
        Me.Controls.Add(Me.rdoByAgeGroup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.chkBirthdayWithinWeek)
        Me.Controls.Add(Me.rdoOrderByName)
        Me.Controls.Add(Me.rdoOrderByAge)
        Me.Controls.Add(Me.chkPageBreak)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.lbClasses)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExcel)
        Me.Name = "FrmBirthdayListSelection"
        Me.Text = "Birthday List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoAllChildren As System.Windows.Forms.RadioButton
    Friend WithEvents rdoByClass As System.Windows.Forms.RadioButton
    Friend WithEvents rdoByAgeGroup As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents chkBirthdayWithinWeek As System.Windows.Forms.CheckBox
    Friend WithEvents rdoOrderByName As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOrderByAge As System.Windows.Forms.RadioButton
    Friend WithEvents chkPageBreak As System.Windows.Forms.CheckBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExcel As System.Windows.Forms.Button
End Class
