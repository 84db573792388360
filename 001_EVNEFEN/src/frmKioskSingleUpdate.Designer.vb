<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKioskSingleUpdate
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
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKioskSingleUpdate))
        Me.gridBookings = New Janus.Windows.GridEX.GridEX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtStartYearWeek = New System.Windows.Forms.MaskedTextBox()
        Me.txtEndYearWeek = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClearFilter = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chklistFilter = New System.Windows.Forms.CheckedListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnDeleteBookings = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.lblItemsSelected = New System.Windows.Forms.Label()
        CType(Me.gridBookings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridBookings
        '
        Me.gridBookings.AlternatingColors = True
        GridEXLayout1.LayoutString = resources.GetString("gridBookings_DesignTimeLayout.LayoutString")
        Me.gridBookings.DesignTimeLayout = GridEXLayout1
        Me.gridBookings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridBookings.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.gridBookings.FilterRowUpdateMode = Janus.Windows.GridEX.FilterRowUpdateMode.WhenValueChanges
        Me.gridBookings.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridBookings.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.True
        Me.gridBookings.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
        Me.gridBookings.Location = New System.Drawing.Point(0, 90)
        Me.gridBookings.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gridBookings.Name = "gridBookings"
        Me.gridBookings.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.gridBookings.Size = New System.Drawing.Size(1168, 562)
        Me.gridBookings.TabIndex = 0
        Me.gridBookings.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Year Week:"
        '
        'txtStartYearWeek
        '
        Me.txtStartYearWeek.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtStartYearWeek.Enabled = False
        Me.txtStartYearWeek.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartYearWeek.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtStartYearWeek.Location = New System.Drawing.Point(89, 36)
        Me.txtStartYearWeek.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtStartYearWeek.Mask = "0 0 0 0"
        Me.txtStartYearWeek.Name = "txtStartYearWeek"
        Me.txtStartYearWeek.PromptChar = Global.Microsoft.VisualBasic.ChrW(45)
        Me.txtStartYearWeek.Size = New System.Drawing.Size(116, 25)
        Me.txtStartYearWeek.TabIndex = 2
        Me.txtStartYearWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEndYearWeek
        '
        Me.txtEndYearWeek.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtEndYearWeek.Enabled = False
        Me.txtEndYearWeek.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndYearWeek.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtEndYearWeek.Location = New System.Drawing.Point(208, 36)
        Me.txtEndYearWeek.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEndYearWeek.Mask = "0 0 0 0"
        Me.txtEndYearWeek.Name = "txtEndYearWeek"
        Me.txtEndYearWeek.PromptChar = Global.Microsoft.VisualBasic.ChrW(45)
        Me.txtEndYearWeek.Size = New System.Drawing.Size(116, 25)
        Me.txtEndYearWeek.TabIndex = 3
        Me.txtEndYearWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(124, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 19)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Begin:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(249, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "End:"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnSearch.FlatAppearance.BorderColor = System.Drawing.Color.MidnightBlue
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(330, 35)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(118, 26)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "Refresh"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel1.Controls.Add(Me.btnClearFilter)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.chklistFilter)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.txtStartYearWeek)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtEndYearWeek)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1168, 90)
        Me.Panel1.TabIndex = 8
        '
        'btnClearFilter
        '
        Me.btnClearFilter.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClearFilter.FlatAppearance.BorderColor = System.Drawing.Color.MidnightBlue
        Me.btnClearFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearFilter.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearFilter.Location = New System.Drawing.Point(1004, 35)
        Me.btnClearFilter.Name = "btnClearFilter"
        Me.btnClearFilter.Size = New System.Drawing.Size(118, 26)
        Me.btnClearFilter.TabIndex = 9
        Me.btnClearFilter.Text = "Clear Filter"
        Me.btnClearFilter.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(475, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 19)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Filter By:"
        '
        'chklistFilter
        '
        Me.chklistFilter.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chklistFilter.BackColor = System.Drawing.Color.LightSteelBlue
        Me.chklistFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklistFilter.CheckOnClick = True
        Me.chklistFilter.ColumnWidth = 180
        Me.chklistFilter.FormattingEnabled = True
        Me.chklistFilter.Items.AddRange(New Object() {"Bookings NOT uploaded", "Status Booked", "Status Incomplete", "Status Complete"})
        Me.chklistFilter.Location = New System.Drawing.Point(555, 26)
        Me.chklistFilter.MultiColumn = True
        Me.chklistFilter.Name = "chklistFilter"
        Me.chklistFilter.Size = New System.Drawing.Size(415, 40)
        Me.chklistFilter.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel2.Controls.Add(Me.btnDeleteBookings)
        Me.Panel2.Controls.Add(Me.lblStatus)
        Me.Panel2.Controls.Add(Me.btnUpload)
        Me.Panel2.Controls.Add(Me.lblItemsSelected)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 652)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1168, 75)
        Me.Panel2.TabIndex = 9
        '
        'btnDeleteBookings
        '
        Me.btnDeleteBookings.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDeleteBookings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDeleteBookings.BackColor = System.Drawing.Color.LightCoral
        Me.btnDeleteBookings.Enabled = False
        Me.btnDeleteBookings.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnDeleteBookings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteBookings.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteBookings.Location = New System.Drawing.Point(593, 9)
        Me.btnDeleteBookings.Name = "btnDeleteBookings"
        Me.btnDeleteBookings.Size = New System.Drawing.Size(271, 41)
        Me.btnDeleteBookings.TabIndex = 9
        Me.btnDeleteBookings.Text = "Delete Selected Bookings"
        Me.btnDeleteBookings.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(0, 53)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Padding = New System.Windows.Forms.Padding(0, 0, 30, 0)
        Me.lblStatus.Size = New System.Drawing.Size(1168, 22)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnUpload
        '
        Me.btnUpload.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnUpload.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpload.BackColor = System.Drawing.Color.LightGreen
        Me.btnUpload.Enabled = False
        Me.btnUpload.FlatAppearance.BorderColor = System.Drawing.Color.DarkGreen
        Me.btnUpload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpload.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpload.Location = New System.Drawing.Point(305, 9)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(271, 41)
        Me.btnUpload.TabIndex = 7
        Me.btnUpload.Text = "Upload Selected Bookings"
        Me.btnUpload.UseVisualStyleBackColor = False
        '
        'lblItemsSelected
        '
        Me.lblItemsSelected.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblItemsSelected.Location = New System.Drawing.Point(893, 4)
        Me.lblItemsSelected.Name = "lblItemsSelected"
        Me.lblItemsSelected.Size = New System.Drawing.Size(272, 23)
        Me.lblItemsSelected.TabIndex = 0
        Me.lblItemsSelected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmKioskSingleUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1168, 727)
        Me.Controls.Add(Me.gridBookings)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmKioskSingleUpdate"
        Me.ShowIcon = False
        Me.Text = "Kiosk Single Update"
        CType(Me.gridBookings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridBookings As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label1 As Label
    Friend WithEvents txtStartYearWeek As MaskedTextBox
    Friend WithEvents txtEndYearWeek As MaskedTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnSearch As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents chklistFilter As CheckedListBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btnClearFilter As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents lblItemsSelected As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents btnDeleteBookings As Button
End Class
