<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKindyManagerCCSActivation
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKindyManagerCCSActivation))
        Me.pnStep1 = New System.Windows.Forms.Panel()
        Me.lblStep1Status = New System.Windows.Forms.Label()
        Me.btnRegisterDevice = New System.Windows.Forms.Button()
        Me.txtProviderId = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPersonnelId = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtActivationCode = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDeviceName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtProdaOrgId = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnStep2 = New System.Windows.Forms.Panel()
        Me.pnServiceOptions = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnStep3 = New System.Windows.Forms.Panel()
        Me.pnUserOptions = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnKindyManagerSite = New System.Windows.Forms.Button()
        Me.btnProviderEntryPointLogin = New System.Windows.Forms.Button()
        Me.btnProdaLogin = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSummaryProviderTitle = New System.Windows.Forms.Label()
        Me.lblSummaryPersonnelTitle = New System.Windows.Forms.Label()
        Me.lblSummaryActivationCodeTitle = New System.Windows.Forms.Label()
        Me.lblSummaryDeviceNameTitle = New System.Windows.Forms.Label()
        Me.lblSummaryProdaIdTitle = New System.Windows.Forms.Label()
        Me.lblSummaryServiceTitle = New System.Windows.Forms.Label()
        Me.lblSummaryKMUserTitle = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSummaryProviderId = New System.Windows.Forms.Label()
        Me.lblSummaryPersonnelId = New System.Windows.Forms.Label()
        Me.lblSummaryActivationCode = New System.Windows.Forms.Label()
        Me.lblSummaryDeviceName = New System.Windows.Forms.Label()
        Me.lblSummaryProdaOrgId = New System.Windows.Forms.Label()
        Me.lblSummaryService = New System.Windows.Forms.Label()
        Me.lblSummaryKMUser = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnRestart = New System.Windows.Forms.Button()
        Me.btnConfirm = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnTransparentPanel = New EVNEFEN.TransparentPanel()
        Me.lblProgressingStatus = New System.Windows.Forms.Label()
        Me.pbProcessing = New System.Windows.Forms.ProgressBar()
        Me.lkReloadKMUsers = New System.Windows.Forms.LinkLabel()
        Me.pnStep1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnStep2.SuspendLayout()
        Me.pnStep3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnTransparentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnStep1
        '
        Me.pnStep1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnStep1.Controls.Add(Me.lblStep1Status)
        Me.pnStep1.Controls.Add(Me.btnRegisterDevice)
        Me.pnStep1.Controls.Add(Me.txtProviderId)
        Me.pnStep1.Controls.Add(Me.Label6)
        Me.pnStep1.Controls.Add(Me.txtPersonnelId)
        Me.pnStep1.Controls.Add(Me.Label5)
        Me.pnStep1.Controls.Add(Me.txtActivationCode)
        Me.pnStep1.Controls.Add(Me.Label4)
        Me.pnStep1.Controls.Add(Me.txtDeviceName)
        Me.pnStep1.Controls.Add(Me.Label3)
        Me.pnStep1.Controls.Add(Me.txtProdaOrgId)
        Me.pnStep1.Controls.Add(Me.Label2)
        Me.pnStep1.Controls.Add(Me.Label1)
        Me.pnStep1.Location = New System.Drawing.Point(3, 3)
        Me.pnStep1.Name = "pnStep1"
        Me.pnStep1.Size = New System.Drawing.Size(918, 139)
        Me.pnStep1.TabIndex = 0
        '
        'lblStep1Status
        '
        Me.lblStep1Status.BackColor = System.Drawing.Color.Transparent
        Me.lblStep1Status.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStep1Status.Location = New System.Drawing.Point(14, 81)
        Me.lblStep1Status.Name = "lblStep1Status"
        Me.lblStep1Status.Size = New System.Drawing.Size(695, 58)
        Me.lblStep1Status.TabIndex = 12
        Me.lblStep1Status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRegisterDevice
        '
        Me.btnRegisterDevice.BackColor = System.Drawing.Color.SkyBlue
        Me.btnRegisterDevice.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRegisterDevice.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegisterDevice.Location = New System.Drawing.Point(715, 94)
        Me.btnRegisterDevice.Name = "btnRegisterDevice"
        Me.btnRegisterDevice.Size = New System.Drawing.Size(155, 32)
        Me.btnRegisterDevice.TabIndex = 11
        Me.btnRegisterDevice.Text = "Register Device"
        Me.btnRegisterDevice.UseVisualStyleBackColor = False
        '
        'txtProviderId
        '
        Me.txtProviderId.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProviderId.Location = New System.Drawing.Point(703, 55)
        Me.txtProviderId.Name = "txtProviderId"
        Me.txtProviderId.Size = New System.Drawing.Size(167, 23)
        Me.txtProviderId.TabIndex = 10
        Me.txtProviderId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(703, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 17)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Provider ID"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'txtPersonnelId
        '
        Me.txtPersonnelId.BackColor = System.Drawing.SystemColors.Window
        Me.txtPersonnelId.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPersonnelId.Location = New System.Drawing.Point(530, 55)
        Me.txtPersonnelId.Name = "txtPersonnelId"
        Me.txtPersonnelId.Size = New System.Drawing.Size(167, 23)
        Me.txtPersonnelId.TabIndex = 8
        Me.txtPersonnelId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(530, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Personnel ID"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'txtActivationCode
        '
        Me.txtActivationCode.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivationCode.Location = New System.Drawing.Point(357, 55)
        Me.txtActivationCode.Name = "txtActivationCode"
        Me.txtActivationCode.Size = New System.Drawing.Size(167, 23)
        Me.txtActivationCode.TabIndex = 6
        Me.txtActivationCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(357, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Activation Code"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'txtDeviceName
        '
        Me.txtDeviceName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeviceName.Location = New System.Drawing.Point(184, 55)
        Me.txtDeviceName.Name = "txtDeviceName"
        Me.txtDeviceName.Size = New System.Drawing.Size(167, 23)
        Me.txtDeviceName.TabIndex = 4
        Me.txtDeviceName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(184, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Device Name"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'txtProdaOrgId
        '
        Me.txtProdaOrgId.BackColor = System.Drawing.SystemColors.Window
        Me.txtProdaOrgId.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProdaOrgId.Location = New System.Drawing.Point(11, 55)
        Me.txtProdaOrgId.Name = "txtProdaOrgId"
        Me.txtProdaOrgId.Size = New System.Drawing.Size(167, 23)
        Me.txtProdaOrgId.TabIndex = 2
        Me.txtProdaOrgId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "PRODA Org ID"
        Me.ToolTip1.SetToolTip(Me.Label2, "This is your PRODA ORG ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Access your PRODA and go to Org" &
        "anisations > [Select your organisation] > B2B Devices > Register New Device >Type" &
        " the name of the device > Click in Register Device")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(347, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Step 1 - CCS Parameters and Device Registration"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.pnStep1)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnStep2)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnStep3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(926, 577)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'pnStep2
        '
        Me.pnStep2.Controls.Add(Me.pnServiceOptions)
        Me.pnStep2.Controls.Add(Me.Label8)
        Me.pnStep2.Location = New System.Drawing.Point(3, 148)
        Me.pnStep2.Name = "pnStep2"
        Me.pnStep2.Size = New System.Drawing.Size(918, 168)
        Me.pnStep2.TabIndex = 2
        Me.pnStep2.Visible = False
        '
        'pnServiceOptions
        '
        Me.pnServiceOptions.BackColor = System.Drawing.Color.White
        Me.pnServiceOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnServiceOptions.Location = New System.Drawing.Point(7, 51)
        Me.pnServiceOptions.Name = "pnServiceOptions"
        Me.pnServiceOptions.Size = New System.Drawing.Size(863, 100)
        Me.pnServiceOptions.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(465, 20)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Step 2 - Select the CCS Service for this instance of Kindy Manager"
        '
        'pnStep3
        '
        Me.pnStep3.Controls.Add(Me.lkReloadKMUsers)
        Me.pnStep3.Controls.Add(Me.pnUserOptions)
        Me.pnStep3.Controls.Add(Me.Label7)
        Me.pnStep3.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnStep3.Location = New System.Drawing.Point(3, 322)
        Me.pnStep3.Name = "pnStep3"
        Me.pnStep3.Size = New System.Drawing.Size(918, 160)
        Me.pnStep3.TabIndex = 1
        Me.pnStep3.Visible = False
        '
        'pnUserOptions
        '
        Me.pnUserOptions.BackColor = System.Drawing.Color.White
        Me.pnUserOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnUserOptions.Location = New System.Drawing.Point(7, 43)
        Me.pnUserOptions.Name = "pnUserOptions"
        Me.pnUserOptions.Size = New System.Drawing.Size(863, 100)
        Me.pnUserOptions.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(471, 20)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Step 3 - Select the Kindy Manager User to link to CCS Personnel ID"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.btnKindyManagerSite)
        Me.Panel1.Controls.Add(Me.btnProviderEntryPointLogin)
        Me.Panel1.Controls.Add(Me.btnProdaLogin)
        Me.Panel1.Location = New System.Drawing.Point(3, 488)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(918, 85)
        Me.Panel1.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 20)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Useful Links"
        '
        'btnKindyManagerSite
        '
        Me.btnKindyManagerSite.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnKindyManagerSite.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnKindyManagerSite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKindyManagerSite.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKindyManagerSite.ForeColor = System.Drawing.Color.White
        Me.btnKindyManagerSite.Location = New System.Drawing.Point(552, 27)
        Me.btnKindyManagerSite.Name = "btnKindyManagerSite"
        Me.btnKindyManagerSite.Size = New System.Drawing.Size(194, 46)
        Me.btnKindyManagerSite.TabIndex = 2
        Me.btnKindyManagerSite.Tag = "http://vendor-site.example/"
        Me.btnKindyManagerSite.Text = "KindyManager WebSite"
        Me.btnKindyManagerSite.UseVisualStyleBackColor = False
        '
        'btnProviderEntryPointLogin
        '
        Me.btnProviderEntryPointLogin.BackColor = System.Drawing.Color.BlueViolet
        Me.btnProviderEntryPointLogin.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnProviderEntryPointLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProviderEntryPointLogin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProviderEntryPointLogin.ForeColor = System.Drawing.Color.White
        Me.btnProviderEntryPointLogin.Location = New System.Drawing.Point(352, 27)
        Me.btnProviderEntryPointLogin.Name = "btnProviderEntryPointLogin"
        Me.btnProviderEntryPointLogin.Size = New System.Drawing.Size(194, 46)
        Me.btnProviderEntryPointLogin.TabIndex = 1
        Me.btnProviderEntryPointLogin.Tag = "https://businessonline.humanservices.gov.au/childcare/"
        Me.btnProviderEntryPointLogin.Text = "Provider Entry Point Login"
        Me.btnProviderEntryPointLogin.UseVisualStyleBackColor = False
        '
        'btnProdaLogin
        '
        Me.btnProdaLogin.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnProdaLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProdaLogin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProdaLogin.Location = New System.Drawing.Point(152, 27)
        Me.btnProdaLogin.Name = "btnProdaLogin"
        Me.btnProdaLogin.Size = New System.Drawing.Size(194, 46)
        Me.btnProdaLogin.TabIndex = 0
        Me.btnProdaLogin.Tag = "https://proda.humanservices.gov.au/prodalogin/pages/public/login.jsf"
        Me.btnProdaLogin.Text = "PRODA Login"
        Me.btnProdaLogin.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 620
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.OwnerDraw = True
        Me.ToolTip1.ReshowDelay = 124
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "What is this?"
        '
        'lblSummaryProviderTitle
        '
        Me.lblSummaryProviderTitle.AutoSize = True
        Me.lblSummaryProviderTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryProviderTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblSummaryProviderTitle.Name = "lblSummaryProviderTitle"
        Me.lblSummaryProviderTitle.Size = New System.Drawing.Size(76, 17)
        Me.lblSummaryProviderTitle.TabIndex = 14
        Me.lblSummaryProviderTitle.Text = "Provider ID"
        Me.ToolTip1.SetToolTip(Me.lblSummaryProviderTitle, resources.GetString("lblSummaryProviderTitle.ToolTip"))
        '
        'lblSummaryPersonnelTitle
        '
        Me.lblSummaryPersonnelTitle.AutoSize = True
        Me.lblSummaryPersonnelTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryPersonnelTitle.Location = New System.Drawing.Point(3, 46)
        Me.lblSummaryPersonnelTitle.Name = "lblSummaryPersonnelTitle"
        Me.lblSummaryPersonnelTitle.Size = New System.Drawing.Size(85, 17)
        Me.lblSummaryPersonnelTitle.TabIndex = 13
        Me.lblSummaryPersonnelTitle.Text = "Personnel ID"
        Me.ToolTip1.SetToolTip(Me.lblSummaryPersonnelTitle, resources.GetString("lblSummaryPersonnelTitle.ToolTip"))
        '
        'lblSummaryActivationCodeTitle
        '
        Me.lblSummaryActivationCodeTitle.AutoSize = True
        Me.lblSummaryActivationCodeTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryActivationCodeTitle.Location = New System.Drawing.Point(3, 92)
        Me.lblSummaryActivationCodeTitle.Name = "lblSummaryActivationCodeTitle"
        Me.lblSummaryActivationCodeTitle.Size = New System.Drawing.Size(104, 17)
        Me.lblSummaryActivationCodeTitle.TabIndex = 12
        Me.lblSummaryActivationCodeTitle.Text = "Activation Code"
        Me.ToolTip1.SetToolTip(Me.lblSummaryActivationCodeTitle, resources.GetString("lblSummaryActivationCodeTitle.ToolTip"))
        '
        'lblSummaryDeviceNameTitle
        '
        Me.lblSummaryDeviceNameTitle.AutoSize = True
        Me.lblSummaryDeviceNameTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryDeviceNameTitle.Location = New System.Drawing.Point(3, 138)
        Me.lblSummaryDeviceNameTitle.Name = "lblSummaryDeviceNameTitle"
        Me.lblSummaryDeviceNameTitle.Size = New System.Drawing.Size(87, 17)
        Me.lblSummaryDeviceNameTitle.TabIndex = 11
        Me.lblSummaryDeviceNameTitle.Text = "Device Name"
        Me.ToolTip1.SetToolTip(Me.lblSummaryDeviceNameTitle, resources.GetString("lblSummaryDeviceNameTitle.ToolTip"))
        '
        'lblSummaryProdaIdTitle
        '
        Me.lblSummaryProdaIdTitle.AutoSize = True
        Me.lblSummaryProdaIdTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryProdaIdTitle.Location = New System.Drawing.Point(3, 184)
        Me.lblSummaryProdaIdTitle.Name = "lblSummaryProdaIdTitle"
        Me.lblSummaryProdaIdTitle.Size = New System.Drawing.Size(96, 17)
        Me.lblSummaryProdaIdTitle.TabIndex = 10
        Me.lblSummaryProdaIdTitle.Text = "PRODA Org ID"
        Me.ToolTip1.SetToolTip(Me.lblSummaryProdaIdTitle, "This is your PRODA ORG ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Access your PRODA and go to Org" &
        "anisations > [Select your organisation] > B2B Devices > Register New Device >Type" &
        " the name of the device > Click in Register Device")
        '
        'lblSummaryServiceTitle
        '
        Me.lblSummaryServiceTitle.AutoSize = True
        Me.lblSummaryServiceTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryServiceTitle.Location = New System.Drawing.Point(3, 230)
        Me.lblSummaryServiceTitle.Name = "lblSummaryServiceTitle"
        Me.lblSummaryServiceTitle.Size = New System.Drawing.Size(51, 17)
        Me.lblSummaryServiceTitle.TabIndex = 20
        Me.lblSummaryServiceTitle.Text = "Service"
        Me.ToolTip1.SetToolTip(Me.lblSummaryServiceTitle, "This is your PRODA ORG ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Access your PRODA and go to Org" &
        "anisations > [Select your organisation] > B2B Devices > Register New Device >Type" &
        " the name of the device > Click in Register Device")
        '
        'lblSummaryKMUserTitle
        '
        Me.lblSummaryKMUserTitle.AutoSize = True
        Me.lblSummaryKMUserTitle.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryKMUserTitle.Location = New System.Drawing.Point(3, 276)
        Me.lblSummaryKMUserTitle.Name = "lblSummaryKMUserTitle"
        Me.lblSummaryKMUserTitle.Size = New System.Drawing.Size(59, 17)
        Me.lblSummaryKMUserTitle.TabIndex = 22
        Me.lblSummaryKMUserTitle.Text = "KM User"
        Me.ToolTip1.SetToolTip(Me.lblSummaryKMUserTitle, "This is your PRODA ORG ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Access your PRODA and go to Org" &
        "anisations > [Select your organisation] > B2B Devices > Register New Device >Type" &
        " the name of the device > Click in Register Device")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.FlowLayoutPanel4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer1.Size = New System.Drawing.Size(1231, 577)
        Me.SplitContainer1.SplitterDistance = 926
        Me.SplitContainer1.TabIndex = 3
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryProviderTitle)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryProviderId)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryPersonnelTitle)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryPersonnelId)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryActivationCodeTitle)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryActivationCode)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryDeviceNameTitle)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryDeviceName)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryProdaIdTitle)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryProdaOrgId)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryServiceTitle)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryService)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryKMUserTitle)
        Me.FlowLayoutPanel4.Controls.Add(Me.lblSummaryKMUser)
        Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(8, 38)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(284, 384)
        Me.FlowLayoutPanel4.TabIndex = 3
        '
        'lblSummaryProviderId
        '
        Me.lblSummaryProviderId.AutoSize = True
        Me.lblSummaryProviderId.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryProviderId.Location = New System.Drawing.Point(3, 17)
        Me.lblSummaryProviderId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.lblSummaryProviderId.Name = "lblSummaryProviderId"
        Me.lblSummaryProviderId.Size = New System.Drawing.Size(72, 19)
        Me.lblSummaryProviderId.TabIndex = 15
        Me.lblSummaryProviderId.Text = "ProviderId"
        '
        'lblSummaryPersonnelId
        '
        Me.lblSummaryPersonnelId.AutoSize = True
        Me.lblSummaryPersonnelId.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryPersonnelId.Location = New System.Drawing.Point(3, 63)
        Me.lblSummaryPersonnelId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.lblSummaryPersonnelId.Name = "lblSummaryPersonnelId"
        Me.lblSummaryPersonnelId.Size = New System.Drawing.Size(84, 19)
        Me.lblSummaryPersonnelId.TabIndex = 16
        Me.lblSummaryPersonnelId.Text = "Personnel Id"
        '
        'lblSummaryActivationCode
        '
        Me.lblSummaryActivationCode.AutoSize = True
        Me.lblSummaryActivationCode.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryActivationCode.Location = New System.Drawing.Point(3, 109)
        Me.lblSummaryActivationCode.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.lblSummaryActivationCode.Name = "lblSummaryActivationCode"
        Me.lblSummaryActivationCode.Size = New System.Drawing.Size(106, 19)
        Me.lblSummaryActivationCode.TabIndex = 17
        Me.lblSummaryActivationCode.Text = "Activation Code"
        '
        'lblSummaryDeviceName
        '
        Me.lblSummaryDeviceName.AutoSize = True
        Me.lblSummaryDeviceName.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryDeviceName.Location = New System.Drawing.Point(3, 155)
        Me.lblSummaryDeviceName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.lblSummaryDeviceName.Name = "lblSummaryDeviceName"
        Me.lblSummaryDeviceName.Size = New System.Drawing.Size(89, 19)
        Me.lblSummaryDeviceName.TabIndex = 18
        Me.lblSummaryDeviceName.Text = "Device Name"
        '
        'lblSummaryProdaOrgId
        '
        Me.lblSummaryProdaOrgId.AutoSize = True
        Me.lblSummaryProdaOrgId.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryProdaOrgId.Location = New System.Drawing.Point(3, 201)
        Me.lblSummaryProdaOrgId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.lblSummaryProdaOrgId.Name = "lblSummaryProdaOrgId"
        Me.lblSummaryProdaOrgId.Size = New System.Drawing.Size(101, 19)
        Me.lblSummaryProdaOrgId.TabIndex = 19
        Me.lblSummaryProdaOrgId.Text = "PRODA Org ID"
        '
        'lblSummaryService
        '
        Me.lblSummaryService.AutoSize = True
        Me.lblSummaryService.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryService.Location = New System.Drawing.Point(3, 247)
        Me.lblSummaryService.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.lblSummaryService.Name = "lblSummaryService"
        Me.lblSummaryService.Size = New System.Drawing.Size(67, 19)
        Me.lblSummaryService.TabIndex = 21
        Me.lblSummaryService.Text = "Service Id"
        '
        'lblSummaryKMUser
        '
        Me.lblSummaryKMUser.AutoSize = True
        Me.lblSummaryKMUser.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryKMUser.Location = New System.Drawing.Point(3, 293)
        Me.lblSummaryKMUser.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.lblSummaryKMUser.Name = "lblSummaryKMUser"
        Me.lblSummaryKMUser.Size = New System.Drawing.Size(62, 19)
        Me.lblSummaryKMUser.TabIndex = 23
        Me.lblSummaryKMUser.Text = "KM User"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnRestart)
        Me.Panel2.Controls.Add(Me.btnConfirm)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 527)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(301, 50)
        Me.Panel2.TabIndex = 2
        '
        'btnRestart
        '
        Me.btnRestart.BackColor = System.Drawing.Color.MistyRose
        Me.btnRestart.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRestart.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestart.Location = New System.Drawing.Point(11, 6)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(101, 32)
        Me.btnRestart.TabIndex = 13
        Me.btnRestart.Text = "Restart"
        Me.btnRestart.UseVisualStyleBackColor = False
        '
        'btnConfirm
        '
        Me.btnConfirm.BackColor = System.Drawing.Color.Aquamarine
        Me.btnConfirm.Enabled = False
        Me.btnConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnConfirm.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfirm.Location = New System.Drawing.Point(123, 6)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(166, 32)
        Me.btnConfirm.TabIndex = 12
        Me.btnConfirm.Text = "Confirm"
        Me.btnConfirm.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(45, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(167, 20)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Registration Summary"
        '
        'pnTransparentPanel
        '
        Me.pnTransparentPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnTransparentPanel.BackColor = System.Drawing.Color.Transparent
        Me.pnTransparentPanel.Controls.Add(Me.lblProgressingStatus)
        Me.pnTransparentPanel.Controls.Add(Me.pbProcessing)
        Me.pnTransparentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTransparentPanel.Location = New System.Drawing.Point(0, 0)
        Me.pnTransparentPanel.Name = "pnTransparentPanel"
        Me.pnTransparentPanel.Opacity = 90
        Me.pnTransparentPanel.Size = New System.Drawing.Size(1231, 577)
        Me.pnTransparentPanel.TabIndex = 0
        Me.pnTransparentPanel.Visible = False
        '
        'lblProgressingStatus
        '
        Me.lblProgressingStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressingStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressingStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgressingStatus.Location = New System.Drawing.Point(325, 239)
        Me.lblProgressingStatus.Name = "lblProgressingStatus"
        Me.lblProgressingStatus.Size = New System.Drawing.Size(584, 148)
        Me.lblProgressingStatus.TabIndex = 1
        Me.lblProgressingStatus.Text = "Label10"
        Me.lblProgressingStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbProcessing
        '
        Me.pbProcessing.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbProcessing.Location = New System.Drawing.Point(325, 201)
        Me.pbProcessing.MarqueeAnimationSpeed = 10
        Me.pbProcessing.Name = "pbProcessing"
        Me.pbProcessing.Size = New System.Drawing.Size(584, 35)
        Me.pbProcessing.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbProcessing.TabIndex = 0
        '
        'lkReloadKMUsers
        '
        Me.lkReloadKMUsers.AutoSize = True
        Me.lkReloadKMUsers.Location = New System.Drawing.Point(775, 23)
        Me.lkReloadKMUsers.Name = "lkReloadKMUsers"
        Me.lkReloadKMUsers.Size = New System.Drawing.Size(95, 15)
        Me.lkReloadKMUsers.TabIndex = 3
        Me.lkReloadKMUsers.TabStop = True
        Me.lkReloadKMUsers.Text = "Reload KM Users"
        Me.lkReloadKMUsers.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'frmKindyManagerCCSActivation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1231, 577)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnTransparentPanel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKindyManagerCCSActivation"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCS Activation"
        Me.pnStep1.ResumeLayout(False)
        Me.pnStep1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnStep2.ResumeLayout(False)
        Me.pnStep2.PerformLayout()
        Me.pnStep3.ResumeLayout(False)
        Me.pnStep3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.pnTransparentPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnStep1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtProdaOrgId As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtProviderId As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtPersonnelId As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtActivationCode As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtDeviceName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnRegisterDevice As Button
    Friend WithEvents pnStep3 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents pnUserOptions As FlowLayoutPanel
    Friend WithEvents pnStep2 As Panel
    Friend WithEvents pnServiceOptions As FlowLayoutPanel
    Friend WithEvents Label8 As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btnConfirm As Button
    Friend WithEvents FlowLayoutPanel4 As FlowLayoutPanel
    Friend WithEvents lblSummaryProviderTitle As Label
    Friend WithEvents lblSummaryProviderId As Label
    Friend WithEvents lblSummaryPersonnelTitle As Label
    Friend WithEvents lblSummaryPersonnelId As Label
    Friend WithEvents lblSummaryActivationCodeTitle As Label
    Friend WithEvents lblSummaryActivationCode As Label
    Friend WithEvents lblSummaryDeviceNameTitle As Label
    Friend WithEvents lblSummaryDeviceName As Label
    Friend WithEvents lblSummaryProdaIdTitle As Label
    Friend WithEvents lblSummaryProdaOrgId As Label
    Friend WithEvents pnTransparentPanel As TransparentPanel
    Friend WithEvents pbProcessing As ProgressBar
    Friend WithEvents lblProgressingStatus As Label
    Friend WithEvents lblStep1Status As Label
    Friend WithEvents lblSummaryServiceTitle As Label
    Friend WithEvents lblSummaryService As Label
    Friend WithEvents lblSummaryKMUserTitle As Label
    Friend WithEvents lblSummaryKMUser As Label
    Friend WithEvents btnRestart As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents btnKindyManagerSite As Button
    Friend WithEvents btnProviderEntryPointLogin As Button
    Friend WithEvents btnProdaLogin As Button
    Friend WithEvents lkReloadKMUsers As LinkLabel
End Class
