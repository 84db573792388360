<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRetrieveMessages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetrieveMessages))
        Me.butRetrieveMessages = New System.Windows.Forms.Button()
        Me.cbTypeOfCare = New MTGCCombobox.MTGCComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lvMessages = New System.Windows.Forms.ListView()
        Me.chMessageDate = New System.Windows.Forms.ColumnHeader()
        Me.chSource = New System.Windows.Forms.ColumnHeader()
        Me.chSourceID = New System.Windows.Forms.ColumnHeader()
        Me.chType = New System.Windows.Forms.ColumnHeader()
        Me.chDateOfEffect = New System.Windows.Forms.ColumnHeader()
        Me.chMessage = New System.Windows.Forms.ColumnHeader()
        Me.cnChildName = New System.Windows.Forms.ColumnHeader()
        Me.lblRetrieve = New System.Windows.Forms.Label()
        Me.txtNumberOfDays = New System.Windows.Forms.TextBox()
        Me.lblDys = New System.Windows.Forms.Label()
        Me.btnLastWeek = New System.Windows.Forms.Button()
        Me.btnLastMonth = New System.Windows.Forms.Button()
        Me.btnLastYear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'butRetrieveMessages
        '
        Me.butRetrieveMessages.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butRetrieveMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butRetrieveMessages.Location = New System.Drawing.Point(522, 5)
        Me.butRetrieveMessages.Name = "butRetrieveMessages"
        Me.butRetrieveMessages.Size = New System.Drawing.Size(141, 27)
        Me.butRetrieveMessages.TabIndex = 4
        Me.butRetrieveMessages.Text = "Retrieve All"
        Me.butRetrieveMessages.UseVisualStyleBackColor = False
        '
        'cbTypeOfCare
        '
        Me.cbTypeOfCare.ArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.ArrowColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.BindedControl = CType(resources.GetObject("cbTypeOfCare.BindedControl"), MTGCCombobox.MTGCComboBox.ControlloAssociato)
        Me.cbTypeOfCare.BorderStyle = MTGCCombobox.MTGCComboBox.TipiBordi.S3d
        Me.cbTypeOfCare.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbTypeOfCare.ColumnNum = CType(3, Long)
        Me.cbTypeOfCare.ColumnWidth = "60; 60;60"
        Me.cbTypeOfCare.DisabledArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.DisabledArrowColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.DisabledBorderColor = System.Drawing.SystemColors.InactiveBorder
        Me.cbTypeOfCare.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.cbTypeOfCare.DisplayMember = "Text"
        Me.cbTypeOfCare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbTypeOfCare.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbTypeOfCare.DropDownForeColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.DropDownStyle = MTGCCombobox.MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cbTypeOfCare.DropDownWidth = 200
        Me.cbTypeOfCare.GridLineColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.GridLineHorizontal = True
        Me.cbTypeOfCare.GridLineVertical = True
        Me.cbTypeOfCare.LoadingType = MTGCCombobox.MTGCComboBox.CaricamentoCombo.Manuale
        Me.cbTypeOfCare.Location = New System.Drawing.Point(141, 111)
        Me.cbTypeOfCare.ManagingFastMouseMoving = True
        Me.cbTypeOfCare.ManagingFastMouseMovingInterval = 30
        Me.cbTypeOfCare.Name = "cbTypeOfCare"
        Me.cbTypeOfCare.SelectedItem = Nothing
        Me.cbTypeOfCare.SelectedValue = Nothing
        Me.cbTypeOfCare.Size = New System.Drawing.Size(112, 22)
        Me.cbTypeOfCare.TabIndex = 10
        Me.cbTypeOfCare.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "By Type of Care:"
        Me.Label3.Visible = False
        '
        'lvMessages
        '
        Me.lvMessages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lvMessages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chMessageDate, Me.chSource, Me.chSourceID, Me.chType, Me.chDateOfEffect, Me.chMessage, Me.cnChildName})
        Me.lvMessages.FullRowSelect = True
        Me.lvMessages.GridLines = True
        Me.lvMessages.Location = New System.Drawing.Point(12, 38)
        Me.lvMessages.Name = "lvMessages"
        Me.lvMessages.Size = New System.Drawing.Size(1001, 460)
        Me.lvMessages.TabIndex = 12
        Me.lvMessages.UseCompatibleStateImageBehavior = False
        Me.lvMessages.View = System.Windows.Forms.View.Details
        '
        'chMessageDate
        '
        Me.chMessageDate.Text = "Date"
        Me.chMessageDate.Width = 96
        '
        'chSource
        '
        Me.chSource.Text = "Source"
        Me.chSource.Width = 0
        '
        'chSourceID
        '
        Me.chSourceID.Text = "Message ID"
        Me.chSourceID.Width = 90
        '
        'chType
        '
        Me.chType.Text = "Type"
        Me.chType.Width = 0
        '
        'chDateOfEffect
        '
        Me.chDateOfEffect.Text = "Date Of Effect"
        Me.chDateOfEffect.Width = 103
        '
        'chMessage
        '
        Me.chMessage.Text = "Message"
        Me.chMessage.Width = 500
        '
        'cnChildName
        '
        Me.cnChildName.Text = "Child"
        Me.cnChildName.Width = 200
        '
        'lblRetrieve
        '
        Me.lblRetrieve.AutoSize = True
        Me.lblRetrieve.Location = New System.Drawing.Point(293, 116)
        Me.lblRetrieve.Name = "lblRetrieve"
        Me.lblRetrieve.Size = New System.Drawing.Size(223, 13)
        Me.lblRetrieve.TabIndex = 13
        Me.lblRetrieve.Text = "Retrieve Messages Posted in the Last "
        Me.lblRetrieve.Visible = False
        '
        'txtNumberOfDays
        '
        Me.txtNumberOfDays.Location = New System.Drawing.Point(522, 113)
        Me.txtNumberOfDays.Name = "txtNumberOfDays"
        Me.txtNumberOfDays.Size = New System.Drawing.Size(37, 21)
        Me.txtNumberOfDays.TabIndex = 14
        Me.txtNumberOfDays.Text = "7"
        Me.txtNumberOfDays.Visible = False
        '
        'lblDys
        '
        Me.lblDys.AutoSize = True
        Me.lblDys.Location = New System.Drawing.Point(565, 116)
        Me.lblDys.Name = "lblDys"
        Me.lblDys.Size = New System.Drawing.Size(36, 13)
        Me.lblDys.TabIndex = 15
        Me.lblDys.Text = "Days"
        Me.lblDys.Visible = False
        '
        'btnLastWeek
        '
        Me.btnLastWeek.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnLastWeek.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLastWeek.Location = New System.Drawing.Point(12, 5)
        Me.btnLastWeek.Name = "btnLastWeek"
        Me.btnLastWeek.Size = New System.Drawing.Size(147, 27)
        Me.btnLastWeek.TabIndex = 16
        Me.btnLastWeek.Text = "Retrieve Last Week"
        Me.btnLastWeek.UseVisualStyleBackColor = False
        '
        'btnLastMonth
        '
        Me.btnLastMonth.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnLastMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLastMonth.Location = New System.Drawing.Point(181, 5)
        Me.btnLastMonth.Name = "btnLastMonth"
        Me.btnLastMonth.Size = New System.Drawing.Size(147, 27)
        Me.btnLastMonth.TabIndex = 17
        Me.btnLastMonth.Text = "Retrieve Last Month"
        Me.btnLastMonth.UseVisualStyleBackColor = False
        '
        'btnLastYear
        '
        Me.btnLastYear.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnLastYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLastYear.Location = New System.Drawing.Point(351, 5)
        Me.btnLastYear.Name = "btnLastYear"
        Me.btnLastYear.Size = New System.Drawing.Size(147, 27)
        Me.btnLastYear.TabIndex = 18
        Me.btnLastYear.Text = "Retrieve Last Year"
        Me.btnLastYear.UseVisualStyleBackColor = False
        '
        'frmRetrieveMessages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1025, 506)
        Me.Controls.Add(Me.btnLastYear)
        Me.Controls.Add(Me.btnLastMonth)
        Me.Controls.Add(Me.btnLastWeek)
        Me.Controls.Add(Me.lblDys)
        Me.Controls.Add(Me.txtNumberOfDays)
        Me.Controls.Add(Me.lblRetrieve)
        Me.Controls.Add(Me.lvMessages)
        Me.Controls.Add(Me.cbTypeOfCare)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.butRetrieveMessages)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(50, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRetrieveMessages"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Retrieve Messages"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butRetrieveMessages As System.Windows.Forms.Button
    Friend WithEvents cbTypeOfCare As MTGCCombobox.MTGCComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lvMessages As System.Windows.Forms.ListView
    Friend WithEvents chMessageDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSource As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSourceID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDateOfEffect As System.Windows.Forms.ColumnHeader
    Friend WithEvents chMessage As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblRetrieve As System.Windows.Forms.Label
    Friend WithEvents txtNumberOfDays As System.Windows.Forms.TextBox
    Friend WithEvents lblDys As System.Windows.Forms.Label
    Friend WithEvents btnLastWeek As System.Windows.Forms.Button
    Friend WithEvents btnLastMonth As System.Windows.Forms.Button
    Friend WithEvents btnLastYear As System.Windows.Forms.Button
    Friend WithEvents cnChildName As System.Windows.Forms.ColumnHeader
End Class
