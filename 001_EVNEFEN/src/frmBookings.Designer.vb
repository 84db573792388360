<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBooking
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
        Dim grdSummary_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBooking))
        Dim grdTemplate_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim grdBooking_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.grdSummary = New Janus.Windows.GridEX.GridEX()
        Me.UpDownHiden = New System.Windows.Forms.NumericUpDown()
        Me.btnSelectChild = New System.Windows.Forms.Button()
        Me.txtChildFirstname = New System.Windows.Forms.TextBox()
        Me.txtChildLastname = New System.Windows.Forms.TextBox()
        Me.lblChild = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnUpdateBookingsFromTemplate = New System.Windows.Forms.Button()
        Me.btn_Down = New System.Windows.Forms.Button()
        Me.btn_Up = New System.Windows.Forms.Button()
        Me.chkUseWeeklyRange = New System.Windows.Forms.CheckBox()
        Me.txtStartWeek = New System.Windows.Forms.TextBox()
        Me.txtEndWeek = New System.Windows.Forms.TextBox()
        Me.lblStartWeek = New System.Windows.Forms.Label()
        Me.lblEndWeek = New System.Windows.Forms.Label()
        Me.chkAltWeeks = New System.Windows.Forms.CheckBox()
        Me.txtEnrolmentDetails = New System.Windows.Forms.TextBox()
        Me.btnReverse = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblEOFMessage = New System.Windows.Forms.Label()
        Me.butGlobal = New System.Windows.Forms.Button()
        Me.KmGroupBox2 = New KMGroupBox()
        Me.butUpdateTemplateFromSelectedWeek = New System.Windows.Forms.Button()
        Me.grdTemplate = New Janus.Windows.GridEX.GridEX()
        Me.btnTemplateInsert = New System.Windows.Forms.Button()
        Me.butSaveTemplate = New System.Windows.Forms.Button()
        Me.btnTemplateDelete = New System.Windows.Forms.Button()
        Me.btnTemplateDeleteAll = New System.Windows.Forms.Button()
        Me.KmGroupBox1 = New KMGroupBox()
        Me.grdBooking = New Janus.Windows.GridEX.GridEX()
        Me.btnBookingDeleteAll = New System.Windows.Forms.Button()
        Me.btnBookingInsert = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnBookingDelete = New System.Windows.Forms.Button()
        CType(Me.grdSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownHiden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KmGroupBox2.SuspendLayout()
        CType(Me.grdTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KmGroupBox1.SuspendLayout()
        CType(Me.grdBooking, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSummary
        '
        Me.grdSummary.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSummary.ColumnAutoResize = True
        grdSummary_DesignTimeLayout.LayoutString = resources.GetString("grdSummary_DesignTimeLayout.LayoutString")
        Me.grdSummary.DesignTimeLayout = grdSummary_DesignTimeLayout
        Me.grdSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdSummary.GridLineColor = System.Drawing.SystemColors.[Desktop]
        Me.grdSummary.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Solid
        Me.grdSummary.GroupByBoxVisible = False
        Me.grdSummary.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
        Me.grdSummary.Location = New System.Drawing.Point(778, 53)
        Me.grdSummary.Name = "grdSummary"
        Me.grdSummary.SelectedInactiveFormatStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.grdSummary.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.grdSummary.Size = New System.Drawing.Size(354, 332)
        Me.grdSummary.TabIndex = 6
        Me.grdSummary.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        '
        'UpDownHiden
        '
        Me.UpDownHiden.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDownHiden.Location = New System.Drawing.Point(393, -2)
        Me.UpDownHiden.Margin = New System.Windows.Forms.Padding(0)
        Me.UpDownHiden.Name = "UpDownHiden"
        Me.UpDownHiden.Size = New System.Drawing.Size(20, 35)
        Me.UpDownHiden.TabIndex = 16
        Me.UpDownHiden.Visible = False
        '
        'btnSelectChild
        '
        Me.btnSelectChild.Location = New System.Drawing.Point(315, 3)
        Me.btnSelectChild.Name = "btnSelectChild"
        Me.btnSelectChild.Size = New System.Drawing.Size(75, 25)
        Me.btnSelectChild.TabIndex = 15
        Me.btnSelectChild.Text = "&Find"
        Me.btnSelectChild.UseVisualStyleBackColor = True
        '
        'txtChildFirstname
        '
        Me.txtChildFirstname.Location = New System.Drawing.Point(190, 6)
        Me.txtChildFirstname.Name = "txtChildFirstname"
        Me.txtChildFirstname.Size = New System.Drawing.Size(119, 20)
        Me.txtChildFirstname.TabIndex = 14
        '
        'txtChildLastname
        '
        Me.txtChildLastname.Location = New System.Drawing.Point(50, 7)
        Me.txtChildLastname.Name = "txtChildLastname"
        Me.txtChildLastname.Size = New System.Drawing.Size(134, 20)
        Me.txtChildLastname.TabIndex = 13
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChild.Location = New System.Drawing.Point(9, 10)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.Size = New System.Drawing.Size(38, 16)
        Me.lblChild.TabIndex = 12
        Me.lblChild.Text = "Child"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(961, 541)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(180, 25)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Booking Summary"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotes.Location = New System.Drawing.Point(781, 459)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(351, 76)
        Me.txtNotes.TabIndex = 25
        '
        'btnUpdateBookingsFromTemplate
        '
        Me.btnUpdateBookingsFromTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateBookingsFromTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdateBookingsFromTemplate.Location = New System.Drawing.Point(952, 409)
        Me.btnUpdateBookingsFromTemplate.Name = "btnUpdateBookingsFromTemplate"
        Me.btnUpdateBookingsFromTemplate.Size = New System.Drawing.Size(180, 42)
        Me.btnUpdateBookingsFromTemplate.TabIndex = 5
        Me.btnUpdateBookingsFromTemplate.Text = "Update Select Week/s Bookings From Template"
        Me.btnUpdateBookingsFromTemplate.UseVisualStyleBackColor = True
        '
        'btn_Down
        '
        Me.btn_Down.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn_Down.BackColor = System.Drawing.Color.Transparent
        Me.btn_Down.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_Down.FlatAppearance.BorderSize = 0
        Me.btn_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Down.Image = CType(resources.GetObject("btn_Down.Image"), System.Drawing.Image)
        Me.btn_Down.Location = New System.Drawing.Point(413, 3)
        Me.btn_Down.Name = "btn_Down"
        Me.btn_Down.Size = New System.Drawing.Size(26, 26)
        Me.btn_Down.TabIndex = 27
        Me.btn_Down.UseVisualStyleBackColor = False
        '
        'btn_Up
        '
        Me.btn_Up.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn_Up.BackColor = System.Drawing.Color.Transparent
        Me.btn_Up.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn_Up.FlatAppearance.BorderSize = 0
        Me.btn_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Up.Image = CType(resources.GetObject("btn_Up.Image"), System.Drawing.Image)
        Me.btn_Up.Location = New System.Drawing.Point(445, 3)
        Me.btn_Up.Name = "btn_Up"
        Me.btn_Up.Size = New System.Drawing.Size(26, 26)
        Me.btn_Up.TabIndex = 28
        Me.btn_Up.UseVisualStyleBackColor = False
        '
        'chkUseWeeklyRange
        '
        Me.chkUseWeeklyRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUseWeeklyRange.AutoSize = True
        Me.chkUseWeeklyRange.Location = New System.Drawing.Point(794, 391)
        Me.chkUseWeeklyRange.Name = "chkUseWeeklyRange"
        Me.chkUseWeeklyRange.Size = New System.Drawing.Size(112, 17)
        Me.chkUseWeeklyRange.TabIndex = 29
        Me.chkUseWeeklyRange.Text = "Use Week Range"
        Me.chkUseWeeklyRange.UseVisualStyleBackColor = True
        '
        'txtStartWeek
        '
        Me.txtStartWeek.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartWeek.Location = New System.Drawing.Point(821, 409)
        Me.txtStartWeek.MaxLength = 4
        Me.txtStartWeek.Name = "txtStartWeek"
        Me.txtStartWeek.Size = New System.Drawing.Size(30, 20)
        Me.txtStartWeek.TabIndex = 30
        Me.txtStartWeek.Visible = False
        '
        'txtEndWeek
        '
        Me.txtEndWeek.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEndWeek.Location = New System.Drawing.Point(891, 409)
        Me.txtEndWeek.MaxLength = 4
        Me.txtEndWeek.Name = "txtEndWeek"
        Me.txtEndWeek.Size = New System.Drawing.Size(30, 20)
        Me.txtEndWeek.TabIndex = 31
        Me.txtEndWeek.Visible = False
        '
        'lblStartWeek
        '
        Me.lblStartWeek.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStartWeek.AutoSize = True
        Me.lblStartWeek.Location = New System.Drawing.Point(787, 413)
        Me.lblStartWeek.Name = "lblStartWeek"
        Me.lblStartWeek.Size = New System.Drawing.Size(29, 13)
        Me.lblStartWeek.TabIndex = 32
        Me.lblStartWeek.Text = "Start"
        Me.lblStartWeek.Visible = False
        '
        'lblEndWeek
        '
        Me.lblEndWeek.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEndWeek.AutoSize = True
        Me.lblEndWeek.Location = New System.Drawing.Point(861, 413)
        Me.lblEndWeek.Name = "lblEndWeek"
        Me.lblEndWeek.Size = New System.Drawing.Size(26, 13)
        Me.lblEndWeek.TabIndex = 33
        Me.lblEndWeek.Text = "End"
        Me.lblEndWeek.Visible = False
        '
        'chkAltWeeks
        '
        Me.chkAltWeeks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAltWeeks.AutoSize = True
        Me.chkAltWeeks.Location = New System.Drawing.Point(794, 434)
        Me.chkAltWeeks.Name = "chkAltWeeks"
        Me.chkAltWeeks.Size = New System.Drawing.Size(105, 17)
        Me.chkAltWeeks.TabIndex = 34
        Me.chkAltWeeks.Text = "Alternate Weeks"
        Me.chkAltWeeks.UseVisualStyleBackColor = True
        Me.chkAltWeeks.Visible = False
        '
        'txtEnrolmentDetails
        '
        Me.txtEnrolmentDetails.Location = New System.Drawing.Point(485, 2)
        Me.txtEnrolmentDetails.Multiline = True
        Me.txtEnrolmentDetails.Name = "txtEnrolmentDetails"
        Me.txtEnrolmentDetails.ReadOnly = True
        Me.txtEnrolmentDetails.Size = New System.Drawing.Size(273, 50)
        Me.txtEnrolmentDetails.TabIndex = 35
        Me.txtEnrolmentDetails.Text = "CCMS Enrolment Details"
        Me.txtEnrolmentDetails.Visible = False
        '
        'btnReverse
        '
        Me.btnReverse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReverse.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnReverse.BackColor = System.Drawing.Color.Transparent
        Me.btnReverse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnReverse.FlatAppearance.BorderSize = 0
        Me.btnReverse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReverse.Image = CType(resources.GetObject("btnReverse.Image"), System.Drawing.Image)
        Me.btnReverse.Location = New System.Drawing.Point(1057, 12)
        Me.btnReverse.Name = "btnReverse"
        Me.btnReverse.Size = New System.Drawing.Size(26, 26)
        Me.btnReverse.TabIndex = 36
        Me.btnReverse.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(1089, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 26)
        Me.Button2.TabIndex = 37
        Me.Button2.UseVisualStyleBackColor = False
        '
        'lblEOFMessage
        '
        Me.lblEOFMessage.AutoSize = True
        Me.lblEOFMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEOFMessage.ForeColor = System.Drawing.Color.Red
        Me.lblEOFMessage.Location = New System.Drawing.Point(196, 34)
        Me.lblEOFMessage.Name = "lblEOFMessage"
        Me.lblEOFMessage.Size = New System.Drawing.Size(107, 13)
        Me.lblEOFMessage.TabIndex = 38
        Me.lblEOFMessage.Text = "Last Child On File"
        Me.lblEOFMessage.Visible = False
        '
        'butGlobal
        '
        Me.butGlobal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGlobal.Location = New System.Drawing.Point(787, 541)
        Me.butGlobal.Name = "butGlobal"
        Me.butGlobal.Size = New System.Drawing.Size(170, 25)
        Me.butGlobal.TabIndex = 39
        Me.butGlobal.Text = "Quick Link to Global Bookings"
        Me.butGlobal.UseVisualStyleBackColor = True
        '
        'KmGroupBox2
        '
        Me.KmGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KmGroupBox2.Controls.Add(Me.butUpdateTemplateFromSelectedWeek)
        Me.KmGroupBox2.Controls.Add(Me.grdTemplate)
        Me.KmGroupBox2.Controls.Add(Me.btnTemplateInsert)
        Me.KmGroupBox2.Controls.Add(Me.butSaveTemplate)
        Me.KmGroupBox2.Controls.Add(Me.btnTemplateDelete)
        Me.KmGroupBox2.Controls.Add(Me.btnTemplateDeleteAll)
        Me.KmGroupBox2.HeaderColor = System.Drawing.Color.LightSkyBlue
        Me.KmGroupBox2.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KmGroupBox2.IsTransparent = False
        Me.KmGroupBox2.Location = New System.Drawing.Point(12, 315)
        Me.KmGroupBox2.Name = "KmGroupBox2"
        Me.KmGroupBox2.Size = New System.Drawing.Size(755, 264)
        Me.KmGroupBox2.TabIndex = 24
        Me.KmGroupBox2.Text = "Booking Template"
        '
        'butUpdateTemplateFromSelectedWeek
        '
        Me.butUpdateTemplateFromSelectedWeek.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butUpdateTemplateFromSelectedWeek.Location = New System.Drawing.Point(401, 236)
        Me.butUpdateTemplateFromSelectedWeek.Name = "butUpdateTemplateFromSelectedWeek"
        Me.butUpdateTemplateFromSelectedWeek.Size = New System.Drawing.Size(169, 22)
        Me.butUpdateTemplateFromSelectedWeek.TabIndex = 22
        Me.butUpdateTemplateFromSelectedWeek.Text = "Update From Selected Week"
        Me.butUpdateTemplateFromSelectedWeek.UseVisualStyleBackColor = True
        '
        'grdTemplate
        '
        Me.grdTemplate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTemplate.ColumnAutoResize = True
        grdTemplate_DesignTimeLayout.LayoutString = resources.GetString("grdTemplate_DesignTimeLayout.LayoutString")
        Me.grdTemplate.DesignTimeLayout = grdTemplate_DesignTimeLayout
        Me.grdTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdTemplate.GroupByBoxVisible = False
        Me.grdTemplate.Location = New System.Drawing.Point(7, 22)
        Me.grdTemplate.Name = "grdTemplate"
        Me.grdTemplate.ScrollBars = Janus.Windows.GridEX.ScrollBars.None
        Me.grdTemplate.Size = New System.Drawing.Size(756, 208)
        Me.grdTemplate.TabIndex = 1
        Me.grdTemplate.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        '
        'btnTemplateInsert
        '
        Me.btnTemplateInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTemplateInsert.Location = New System.Drawing.Point(59, 235)
        Me.btnTemplateInsert.Name = "btnTemplateInsert"
        Me.btnTemplateInsert.Size = New System.Drawing.Size(75, 23)
        Me.btnTemplateInsert.TabIndex = 7
        Me.btnTemplateInsert.Text = "Insert"
        Me.btnTemplateInsert.UseVisualStyleBackColor = True
        '
        'butSaveTemplate
        '
        Me.butSaveTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSaveTemplate.Location = New System.Drawing.Point(302, 235)
        Me.butSaveTemplate.Name = "butSaveTemplate"
        Me.butSaveTemplate.Size = New System.Drawing.Size(69, 23)
        Me.butSaveTemplate.TabIndex = 21
        Me.butSaveTemplate.Text = "Save"
        Me.butSaveTemplate.UseVisualStyleBackColor = True
        '
        'btnTemplateDelete
        '
        Me.btnTemplateDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTemplateDelete.Location = New System.Drawing.Point(140, 235)
        Me.btnTemplateDelete.Name = "btnTemplateDelete"
        Me.btnTemplateDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnTemplateDelete.TabIndex = 8
        Me.btnTemplateDelete.Text = "Delete"
        Me.btnTemplateDelete.UseVisualStyleBackColor = True
        '
        'btnTemplateDeleteAll
        '
        Me.btnTemplateDeleteAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTemplateDeleteAll.Location = New System.Drawing.Point(221, 235)
        Me.btnTemplateDeleteAll.Name = "btnTemplateDeleteAll"
        Me.btnTemplateDeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.btnTemplateDeleteAll.TabIndex = 9
        Me.btnTemplateDeleteAll.Text = "Delete All"
        Me.btnTemplateDeleteAll.UseVisualStyleBackColor = True
        '
        'KmGroupBox1
        '
        Me.KmGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KmGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.KmGroupBox1.Controls.Add(Me.grdBooking)
        Me.KmGroupBox1.Controls.Add(Me.btnBookingDeleteAll)
        Me.KmGroupBox1.Controls.Add(Me.btnBookingInsert)
        Me.KmGroupBox1.Controls.Add(Me.btnSave)
        Me.KmGroupBox1.Controls.Add(Me.btnBookingDelete)
        Me.KmGroupBox1.HeaderColor = System.Drawing.Color.LightSkyBlue
        Me.KmGroupBox1.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KmGroupBox1.IsTransparent = True
        Me.KmGroupBox1.Location = New System.Drawing.Point(10, 53)
        Me.KmGroupBox1.Name = "KmGroupBox1"
        Me.KmGroupBox1.Size = New System.Drawing.Size(757, 255)
        Me.KmGroupBox1.TabIndex = 23
        Me.KmGroupBox1.Text = "Week No"
        '
        'grdBooking
        '
        Me.grdBooking.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBooking.CellSelectionMode = Janus.Windows.GridEX.CellSelectionMode.SingleCell
        Me.grdBooking.ColumnAutoResize = True
        grdBooking_DesignTimeLayout.LayoutString = resources.GetString("grdBooking_DesignTimeLayout.LayoutString")
        Me.grdBooking.DesignTimeLayout = grdBooking_DesignTimeLayout
        Me.grdBooking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdBooking.GroupByBoxVisible = False
        Me.grdBooking.Location = New System.Drawing.Point(6, 24)
        Me.grdBooking.Name = "grdBooking"
        Me.grdBooking.Size = New System.Drawing.Size(759, 200)
        Me.grdBooking.TabIndex = 0
        Me.grdBooking.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        '
        'btnBookingDeleteAll
        '
        Me.btnBookingDeleteAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBookingDeleteAll.Location = New System.Drawing.Point(226, 228)
        Me.btnBookingDeleteAll.Name = "btnBookingDeleteAll"
        Me.btnBookingDeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.btnBookingDeleteAll.TabIndex = 4
        Me.btnBookingDeleteAll.Text = "Delete All"
        Me.btnBookingDeleteAll.UseVisualStyleBackColor = True
        '
        'btnBookingInsert
        '
        Me.btnBookingInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBookingInsert.Location = New System.Drawing.Point(64, 228)
        Me.btnBookingInsert.Name = "btnBookingInsert"
        Me.btnBookingInsert.Size = New System.Drawing.Size(75, 23)
        Me.btnBookingInsert.TabIndex = 2
        Me.btnBookingInsert.Text = "Insert"
        Me.btnBookingInsert.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(309, 228)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(69, 23)
        Me.btnSave.TabIndex = 21
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnBookingDelete
        '
        Me.btnBookingDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBookingDelete.Location = New System.Drawing.Point(145, 228)
        Me.btnBookingDelete.Name = "btnBookingDelete"
        Me.btnBookingDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnBookingDelete.TabIndex = 3
        Me.btnBookingDelete.Text = "Delete"
        Me.btnBookingDelete.UseVisualStyleBackColor = True
        '
        'frmBooking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1152, 582)
        Me.Controls.Add(Me.butGlobal)
        Me.Controls.Add(Me.lblEOFMessage)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnReverse)
        Me.Controls.Add(Me.txtEnrolmentDetails)
        Me.Controls.Add(Me.chkAltWeeks)
        Me.Controls.Add(Me.lblEndWeek)
        Me.Controls.Add(Me.lblStartWeek)
        Me.Controls.Add(Me.btn_Up)
        Me.Controls.Add(Me.btn_Down)
        Me.Controls.Add(Me.txtEndWeek)
        Me.Controls.Add(Me.btnUpdateBookingsFromTemplate)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtStartWeek)
        Me.Controls.Add(Me.KmGroupBox2)
        Me.Controls.Add(Me.KmGroupBox1)
        Me.Controls.Add(Me.chkUseWeeklyRange)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.UpDownHiden)
        Me.Controls.Add(Me.btnSelectChild)
        Me.Controls.Add(Me.txtChildFirstname)
        Me.Controls.Add(Me.txtChildLastname)
        Me.Controls.Add(Me.lblChild)
        Me.Controls.Add(Me.grdSummary)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBooking"
        Me.Text = " Bookings"
        CType(Me.grdSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownHiden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KmGroupBox2.ResumeLayout(False)
        CType(Me.grdTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KmGroupBox1.ResumeLayout(False)
        CType(Me.grdBooking, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdBooking As Janus.Windows.GridEX.GridEX
    Friend WithEvents grdTemplate As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnBookingInsert As System.Windows.Forms.Button
    Friend WithEvents btnBookingDelete As System.Windows.Forms.Button
    Friend WithEvents btnBookingDeleteAll As System.Windows.Forms.Button
    Friend WithEvents btnUpdateBookingsFromTemplate As System.Windows.Forms.Button
    Friend WithEvents grdSummary As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnTemplateDeleteAll As System.Windows.Forms.Button
    Friend WithEvents btnTemplateDelete As System.Windows.Forms.Button
    Friend WithEvents btnTemplateInsert As System.Windows.Forms.Button
    Friend WithEvents UpDownHiden As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSelectChild As System.Windows.Forms.Button
    Friend WithEvents txtChildFirstname As System.Windows.Forms.TextBox
    Friend WithEvents txtChildLastname As System.Windows.Forms.TextBox
    Friend WithEvents lblChild As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents KmGroupBox1 As KMGroupBox
    Friend WithEvents KmGroupBox2 As KMGroupBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents butSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents btn_Down As System.Windows.Forms.Button
    Friend WithEvents btn_Up As System.Windows.Forms.Button
    Friend WithEvents chkUseWeeklyRange As CheckBox
    Friend WithEvents txtStartWeek As TextBox
    Friend WithEvents txtEndWeek As TextBox
    Friend WithEvents lblStartWeek As Label
    Friend WithEvents lblEndWeek As Label
    Friend WithEvents chkAltWeeks As CheckBox
    Friend WithEvents txtEnrolmentDetails As TextBox
    Friend WithEvents btnReverse As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents lblEOFMessage As Label
    Friend WithEvents butUpdateTemplateFromSelectedWeek As Button
    Friend WithEvents butGlobal As Button
End Class
