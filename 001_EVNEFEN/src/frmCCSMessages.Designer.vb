<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSMessages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim gdNotifications_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSMessages))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cmbSource = New System.Windows.Forms.ComboBox()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnListProviderMessages = New System.Windows.Forms.Button()
        Me.btnListServiceMessages = New System.Windows.Forms.Button()
        Me.gdNotifications = New Janus.Windows.GridEX.GridEX()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.gdNotifications, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbSource)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dtpTo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dtpFrom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnListProviderMessages)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnListServiceMessages)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gdNotifications)
        Me.SplitContainer1.Size = New System.Drawing.Size(1092, 598)
        Me.SplitContainer1.SplitterDistance = 68
        Me.SplitContainer1.TabIndex = 0
        '
        'cmbSource
        '
        Me.cmbSource.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbSource.FormattingEnabled = True
        Me.cmbSource.Location = New System.Drawing.Point(431, 34)
        Me.cmbSource.Name = "cmbSource"
        Me.cmbSource.Size = New System.Drawing.Size(237, 21)
        Me.cmbSource.TabIndex = 9
        '
        'cmbType
        '
        Me.cmbType.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Location = New System.Drawing.Point(262, 34)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(163, 21)
        Me.cmbType.TabIndex = 8
        '
        'dtpTo
        '
        Me.dtpTo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(131, 33)
        Me.dtpTo.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(105, 22)
        Me.dtpTo.TabIndex = 7
        '
        'dtpFrom
        '
        Me.dtpFrom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(16, 33)
        Me.dtpFrom.MinDate = New Date(2018, 1, 1, 0, 0, 0, 0)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(105, 22)
        Me.dtpFrom.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(428, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Source"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(259, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Type"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(128, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Date To"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Date From"
        '
        'btnListProviderMessages
        '
        Me.btnListProviderMessages.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnListProviderMessages.BackColor = System.Drawing.Color.DarkTurquoise
        Me.btnListProviderMessages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnListProviderMessages.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListProviderMessages.Location = New System.Drawing.Point(896, 13)
        Me.btnListProviderMessages.Name = "btnListProviderMessages"
        Me.btnListProviderMessages.Size = New System.Drawing.Size(184, 45)
        Me.btnListProviderMessages.TabIndex = 1
        Me.btnListProviderMessages.Text = "Provider Messages"
        Me.btnListProviderMessages.UseVisualStyleBackColor = False
        '
        'btnListServiceMessages
        '
        Me.btnListServiceMessages.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnListServiceMessages.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnListServiceMessages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnListServiceMessages.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListServiceMessages.Location = New System.Drawing.Point(691, 13)
        Me.btnListServiceMessages.Name = "btnListServiceMessages"
        Me.btnListServiceMessages.Size = New System.Drawing.Size(184, 45)
        Me.btnListServiceMessages.TabIndex = 0
        Me.btnListServiceMessages.Text = "Service Messages"
        Me.btnListServiceMessages.UseVisualStyleBackColor = False
        '
        'gdNotifications
        '
        Me.gdNotifications.AlternatingColors = True
        Me.gdNotifications.CardCaptionFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.gdNotifications.CardColumnHeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        gdNotifications_DesignTimeLayout.LayoutString = resources.GetString("gdNotifications_DesignTimeLayout.LayoutString")
        Me.gdNotifications.DesignTimeLayout = gdNotifications_DesignTimeLayout
        Me.gdNotifications.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdNotifications.Location = New System.Drawing.Point(0, 0)
        Me.gdNotifications.Name = "gdNotifications"
        Me.gdNotifications.RecordNavigator = True
        Me.gdNotifications.Size = New System.Drawing.Size(1092, 526)
        Me.gdNotifications.TabIndex = 0
        Me.gdNotifications.View = Janus.Windows.GridEX.View.CardView
        Me.gdNotifications.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        '
        'frmCCSMessages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1092, 598)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.Name = "frmCCSMessages"
        Me.ShowIcon = False
        Me.Text = "CCS Notifications"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.gdNotifications, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents btnListProviderMessages As Button
    Friend WithEvents btnListServiceMessages As Button
    Friend WithEvents gdNotifications As Janus.Windows.GridEX.GridEX
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbSource As ComboBox
    Friend WithEvents cmbType As ComboBox
End Class
