<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransportBookings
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
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransportBookings))
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblWeekDates = New System.Windows.Forms.Label()
        Me.lblBusRun = New System.Windows.Forms.Label()
        Me.cmbBusRun = New System.Windows.Forms.ComboBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.lblProcessing = New System.Windows.Forms.Label()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnBook = New System.Windows.Forms.Button()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 16)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.TabIndex = 0
        Me.lblYearWeek.Text = "Week:"
        '
        'btnPrevious
        '
        Me.btnPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.Location = New System.Drawing.Point(60, 10)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(30, 25)
        Me.btnPrevious.TabIndex = 1
        Me.btnPrevious.Text = "<"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(94, 12)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(40, 20)
        Me.txtYearWeek.TabIndex = 2
        '
        'btnNext
        '
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(138, 10)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 25)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = ">"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lblWeekDates
        '
        Me.lblWeekDates.AutoSize = True
        Me.lblWeekDates.Location = New System.Drawing.Point(176, 16)
        Me.lblWeekDates.Name = "lblWeekDates"
        Me.lblWeekDates.TabIndex = 4
        Me.lblWeekDates.Text = ""
        '
        'lblBusRun
        '
        Me.lblBusRun.AutoSize = True
        Me.lblBusRun.Location = New System.Drawing.Point(340, 16)
        Me.lblBusRun.Name = "lblBusRun"
        Me.lblBusRun.TabIndex = 5
        Me.lblBusRun.Text = "Bus Run:"
        '
        'cmbBusRun
        '
        Me.cmbBusRun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBusRun.Location = New System.Drawing.Point(450, 12)
        Me.cmbBusRun.Name = "cmbBusRun"
        Me.cmbBusRun.Size = New System.Drawing.Size(240, 21)
        Me.cmbBusRun.TabIndex = 6
        '
        'butSelectAll
        '
        Me.butSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSelectAll.Location = New System.Drawing.Point(9, 72)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(100, 28)
        Me.butSelectAll.TabIndex = 7
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'GridEX1
        '
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(9, 104)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(682, 290)
        Me.GridEX1.TabIndex = 8
        '
        'lblProcessing
        '
        Me.lblProcessing.Location = New System.Drawing.Point(9, 410)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(300, 20)
        Me.lblProcessing.TabIndex = 9
        Me.lblProcessing.Text = ""
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.Location = New System.Drawing.Point(441, 402)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(120, 30)
        Me.btnRemove.TabIndex = 10
        Me.btnRemove.Text = "Remove Run"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnBook
        '
        Me.btnBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBook.Location = New System.Drawing.Point(571, 402)
        Me.btnBook.Name = "btnBook"
        Me.btnBook.Size = New System.Drawing.Size(120, 30)
        Me.btnBook.TabIndex = 11
        Me.btnBook.Text = "Book Run"
        Me.btnBook.UseVisualStyleBackColor = True
        '
        'frmTransportBookings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 444)
        Me.Controls.Add(Me.btnBook)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.cmbBusRun)
        Me.Controls.Add(Me.lblBusRun)
        Me.Controls.Add(Me.lblWeekDates)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.lblYearWeek)
        Me.Name = "frmTransportBookings"
        Me.Text = "Transport Bookings"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblWeekDates As System.Windows.Forms.Label
    Friend WithEvents lblBusRun As System.Windows.Forms.Label
    Friend WithEvents cmbBusRun As System.Windows.Forms.ComboBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnBook As System.Windows.Forms.Button
End Class
