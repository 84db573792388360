<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcursionsByChildCCS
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
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcursionsByChildCCS))
        Me.butRemoveExcursion = New System.Windows.Forms.Button()
        Me.butDeleteBooking = New System.Windows.Forms.Button()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.lblWeeks = New System.Windows.Forms.Label()
        Me.txtWeeks = New System.Windows.Forms.TextBox()
        Me.butSaveSessions = New System.Windows.Forms.Button()
        Me.dtpTimeOfExcursion = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDateOfExcursion = New System.Windows.Forms.DateTimePicker()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblEnterYearWeek = New System.Windows.Forms.Label()
        Me.lblChild = New System.Windows.Forms.Label()
        Me.cmbChildren = New System.Windows.Forms.ComboBox()
        Me.gridexBookings = New Janus.Windows.GridEX.GridEX()
        CType(Me.gridexBookings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butRemoveExcursion
        '
        Me.butRemoveExcursion.Location = New System.Drawing.Point(932, 45)
        Me.butRemoveExcursion.Margin = New System.Windows.Forms.Padding(4)
        Me.butRemoveExcursion.Name = "butRemoveExcursion"
        Me.butRemoveExcursion.Size = New System.Drawing.Size(146, 28)
        Me.butRemoveExcursion.TabIndex = 53
        Me.butRemoveExcursion.Text = "Remove Excursion"
        Me.butRemoveExcursion.UseVisualStyleBackColor = True
        '
        'butDeleteBooking
        '
        Me.butDeleteBooking.Location = New System.Drawing.Point(578, 42)
        Me.butDeleteBooking.Margin = New System.Windows.Forms.Padding(4)
        Me.butDeleteBooking.Name = "butDeleteBooking"
        Me.butDeleteBooking.Size = New System.Drawing.Size(145, 28)
        Me.butDeleteBooking.TabIndex = 52
        Me.butDeleteBooking.Text = "Delete Booking"
        Me.butDeleteBooking.UseVisualStyleBackColor = True
        '
        'butPrint
        '
        Me.butPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butPrint.Location = New System.Drawing.Point(1316, 677)
        Me.butPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(191, 37)
        Me.butPrint.TabIndex = 51
        Me.butPrint.Text = "Print Confirmation"
        Me.butPrint.UseVisualStyleBackColor = True
        '
        'lblWeeks
        '
        Me.lblWeeks.AutoSize = True
        Me.lblWeeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeeks.Location = New System.Drawing.Point(284, 10)
        Me.lblWeeks.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWeeks.Name = "lblWeeks"
        Me.lblWeeks.Size = New System.Drawing.Size(61, 16)
        Me.lblWeeks.TabIndex = 50
        Me.lblWeeks.Text = "Weeks #"
        '
        'txtWeeks
        '
        Me.txtWeeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeeks.Location = New System.Drawing.Point(350, 7)
        Me.txtWeeks.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWeeks.Name = "txtWeeks"
        Me.txtWeeks.Size = New System.Drawing.Size(38, 22)
        Me.txtWeeks.TabIndex = 49
        '
        'butSaveSessions
        '
        Me.butSaveSessions.Location = New System.Drawing.Point(1134, 7)
        Me.butSaveSessions.Margin = New System.Windows.Forms.Padding(4)
        Me.butSaveSessions.Name = "butSaveSessions"
        Me.butSaveSessions.Size = New System.Drawing.Size(284, 37)
        Me.butSaveSessions.TabIndex = 48
        Me.butSaveSessions.Text = "Save Session Bookings"
        Me.butSaveSessions.UseVisualStyleBackColor = True
        '
        'dtpTimeOfExcursion
        '
        Me.dtpTimeOfExcursion.CustomFormat = "hh:mm"
        Me.dtpTimeOfExcursion.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpTimeOfExcursion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpTimeOfExcursion.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTimeOfExcursion.Location = New System.Drawing.Point(894, 7)
        Me.dtpTimeOfExcursion.Name = "dtpTimeOfExcursion"
        Me.dtpTimeOfExcursion.Size = New System.Drawing.Size(107, 24)
        Me.dtpTimeOfExcursion.TabIndex = 47
        Me.dtpTimeOfExcursion.Value = New Date(2017, 12, 1, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(575, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 16)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Booking Form Received On:"
        '
        'dtpDateOfExcursion
        '
        Me.dtpDateOfExcursion.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateOfExcursion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateOfExcursion.Location = New System.Drawing.Point(757, 7)
        Me.dtpDateOfExcursion.Name = "dtpDateOfExcursion"
        Me.dtpDateOfExcursion.Size = New System.Drawing.Size(113, 24)
        Me.dtpDateOfExcursion.TabIndex = 45
        Me.dtpDateOfExcursion.Value = New Date(2017, 11, 19, 0, 0, 0, 0)
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(411, 3)
        Me.butRefresh.Margin = New System.Windows.Forms.Padding(4)
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(100, 28)
        Me.butRefresh.TabIndex = 44
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.UseVisualStyleBackColor = True
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYearWeek.Location = New System.Drawing.Point(176, 10)
        Me.lblYearWeek.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(89, 16)
        Me.lblYearWeek.TabIndex = 43
        Me.lblYearWeek.Text = "Week Ending"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYearWeek.Location = New System.Drawing.Point(96, 7)
        Me.txtYearWeek.Margin = New System.Windows.Forms.Padding(4)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(72, 22)
        Me.txtYearWeek.TabIndex = 42
        '
        'lblEnterYearWeek
        '
        Me.lblEnterYearWeek.AutoSize = True
        Me.lblEnterYearWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterYearWeek.Location = New System.Drawing.Point(12, 10)
        Me.lblEnterYearWeek.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnterYearWeek.Name = "lblEnterYearWeek"
        Me.lblEnterYearWeek.Size = New System.Drawing.Size(76, 16)
        Me.lblEnterYearWeek.TabIndex = 41
        Me.lblEnterYearWeek.Text = "Year Week"
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChild.Location = New System.Drawing.Point(12, 45)
        Me.lblChild.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.Size = New System.Drawing.Size(38, 16)
        Me.lblChild.TabIndex = 40
        Me.lblChild.Text = "Child"
        '
        'cmbChildren
        '
        Me.cmbChildren.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChildren.FormattingEnabled = True
        Me.cmbChildren.Location = New System.Drawing.Point(96, 42)
        Me.cmbChildren.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbChildren.Name = "cmbChildren"
        Me.cmbChildren.Size = New System.Drawing.Size(415, 28)
        Me.cmbChildren.TabIndex = 39
        '
        'gridexBookings
        '
        Me.gridexBookings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridexBookings.CellSelectionMode = Janus.Windows.GridEX.CellSelectionMode.SingleCell
        GridEXLayout2.LayoutString = resources.GetString("gridexBookings_DesignTimeLayout.LayoutString")
        Me.gridexBookings.DesignTimeLayout = GridEXLayout2
        Me.gridexBookings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridexBookings.GroupByBoxVisible = False
        Me.gridexBookings.Location = New System.Drawing.Point(96, 74)
        Me.gridexBookings.Margin = New System.Windows.Forms.Padding(4)
        Me.gridexBookings.Name = "gridexBookings"
        Me.gridexBookings.Size = New System.Drawing.Size(1411, 600)
        Me.gridexBookings.TabIndex = 38
        Me.gridexBookings.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        Me.gridexBookings.UpdateOnLeave = False
        '
        'frmExcursionsByChildCCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1549, 713)
        Me.Controls.Add(Me.butRemoveExcursion)
        Me.Controls.Add(Me.butDeleteBooking)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.lblWeeks)
        Me.Controls.Add(Me.txtWeeks)
        Me.Controls.Add(Me.butSaveSessions)
        Me.Controls.Add(Me.dtpTimeOfExcursion)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpDateOfExcursion)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.lblYearWeek)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblEnterYearWeek)
        Me.Controls.Add(Me.lblChild)
        Me.Controls.Add(Me.cmbChildren)
        Me.Controls.Add(Me.gridexBookings)
        Me.Name = "frmExcursionsByChildCCS"
        Me.Text = "Excursions By Child CCS"
        CType(Me.gridexBookings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butRemoveExcursion As Button
    Friend WithEvents butDeleteBooking As Button
    Friend WithEvents butPrint As Button
    Friend WithEvents lblWeeks As Label
    Friend WithEvents txtWeeks As TextBox
    Friend WithEvents butSaveSessions As Button
    Friend WithEvents dtpTimeOfExcursion As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents dtpDateOfExcursion As DateTimePicker
    Friend WithEvents butRefresh As Button
    Friend WithEvents lblYearWeek As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents lblEnterYearWeek As Label
    Friend WithEvents lblChild As Label
    Friend WithEvents cmbChildren As ComboBox
    Friend WithEvents gridexBookings As Janus.Windows.GridEX.GridEX
End Class
