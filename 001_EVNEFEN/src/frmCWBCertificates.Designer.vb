<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCWBCertificates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCWBCertificates))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.chkFilterByCertificateSubmission = New System.Windows.Forms.CheckBox()
        Me.chkFilterByCertificateRange = New System.Windows.Forms.CheckBox()
        Me.btnListCertificates = New System.Windows.Forms.Button()
        Me.btnLocateChild = New System.Windows.Forms.Button()
        Me.lblChildDetails = New System.Windows.Forms.Label()
        Me.dtpCertSubmissionTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpCertSubmissionFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpCertificateDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpCertificateDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.pnBottom = New System.Windows.Forms.Panel()
        Me.btnSubmitNewCertificate = New System.Windows.Forms.Button()
        Me.grdCertificates = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        CType(Me.grdCertificates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.btnSubmitNewCertificate)
        Me.pnTop.Controls.Add(Me.btnClear)
        Me.pnTop.Controls.Add(Me.chkFilterByCertificateSubmission)
        Me.pnTop.Controls.Add(Me.chkFilterByCertificateRange)
        Me.pnTop.Controls.Add(Me.btnListCertificates)
        Me.pnTop.Controls.Add(Me.btnLocateChild)
        Me.pnTop.Controls.Add(Me.lblChildDetails)
        Me.pnTop.Controls.Add(Me.dtpCertSubmissionTo)
        Me.pnTop.Controls.Add(Me.dtpCertSubmissionFrom)
        Me.pnTop.Controls.Add(Me.dtpCertificateDateTo)
        Me.pnTop.Controls.Add(Me.dtpCertificateDateFrom)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1182, 91)
        Me.pnTop.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClear.Location = New System.Drawing.Point(633, 23)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 11
        Me.btnClear.Text = "Clear Child"
        Me.btnClear.UseVisualStyleBackColor = True
        Me.btnClear.Visible = False
        '
        'chkFilterByCertificateSubmission
        '
        Me.chkFilterByCertificateSubmission.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkFilterByCertificateSubmission.AutoSize = True
        Me.chkFilterByCertificateSubmission.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterByCertificateSubmission.Location = New System.Drawing.Point(287, 6)
        Me.chkFilterByCertificateSubmission.Name = "chkFilterByCertificateSubmission"
        Me.chkFilterByCertificateSubmission.Size = New System.Drawing.Size(192, 19)
        Me.chkFilterByCertificateSubmission.TabIndex = 10
        Me.chkFilterByCertificateSubmission.Text = "Filter by Certificate Submission:"
        Me.chkFilterByCertificateSubmission.UseVisualStyleBackColor = True
        '
        'chkFilterByCertificateRange
        '
        Me.chkFilterByCertificateRange.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkFilterByCertificateRange.AutoSize = True
        Me.chkFilterByCertificateRange.Checked = True
        Me.chkFilterByCertificateRange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilterByCertificateRange.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterByCertificateRange.Location = New System.Drawing.Point(79, 6)
        Me.chkFilterByCertificateRange.Name = "chkFilterByCertificateRange"
        Me.chkFilterByCertificateRange.Size = New System.Drawing.Size(163, 19)
        Me.chkFilterByCertificateRange.TabIndex = 9
        Me.chkFilterByCertificateRange.Text = "Filter by Certificate Range:"
        Me.chkFilterByCertificateRange.UseVisualStyleBackColor = True
        '
        'btnListCertificates
        '
        Me.btnListCertificates.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnListCertificates.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnListCertificates.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnListCertificates.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListCertificates.ForeColor = System.Drawing.Color.LightCyan
        Me.btnListCertificates.Location = New System.Drawing.Point(493, 57)
        Me.btnListCertificates.Name = "btnListCertificates"
        Me.btnListCertificates.Size = New System.Drawing.Size(141, 23)
        Me.btnListCertificates.TabIndex = 8
        Me.btnListCertificates.Text = "List Certificates"
        Me.btnListCertificates.UseVisualStyleBackColor = False
        '
        'btnLocateChild
        '
        Me.btnLocateChild.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnLocateChild.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLocateChild.Location = New System.Drawing.Point(491, 18)
        Me.btnLocateChild.Name = "btnLocateChild"
        Me.btnLocateChild.Size = New System.Drawing.Size(109, 33)
        Me.btnLocateChild.TabIndex = 7
        Me.btnLocateChild.Text = "Locate Child"
        Me.btnLocateChild.UseVisualStyleBackColor = True
        '
        'lblChildDetails
        '
        Me.lblChildDetails.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblChildDetails.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildDetails.Location = New System.Drawing.Point(54, 55)
        Me.lblChildDetails.Name = "lblChildDetails"
        Me.lblChildDetails.Size = New System.Drawing.Size(431, 33)
        Me.lblChildDetails.TabIndex = 6
        '
        'dtpCertSubmissionTo
        '
        Me.dtpCertSubmissionTo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpCertSubmissionTo.Enabled = False
        Me.dtpCertSubmissionTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCertSubmissionTo.Location = New System.Drawing.Point(386, 28)
        Me.dtpCertSubmissionTo.Name = "dtpCertSubmissionTo"
        Me.dtpCertSubmissionTo.Size = New System.Drawing.Size(99, 23)
        Me.dtpCertSubmissionTo.TabIndex = 5
        '
        'dtpCertSubmissionFrom
        '
        Me.dtpCertSubmissionFrom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpCertSubmissionFrom.Enabled = False
        Me.dtpCertSubmissionFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCertSubmissionFrom.Location = New System.Drawing.Point(281, 28)
        Me.dtpCertSubmissionFrom.Name = "dtpCertSubmissionFrom"
        Me.dtpCertSubmissionFrom.Size = New System.Drawing.Size(99, 23)
        Me.dtpCertSubmissionFrom.TabIndex = 4
        '
        'dtpCertificateDateTo
        '
        Me.dtpCertificateDateTo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpCertificateDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCertificateDateTo.Location = New System.Drawing.Point(162, 28)
        Me.dtpCertificateDateTo.Name = "dtpCertificateDateTo"
        Me.dtpCertificateDateTo.Size = New System.Drawing.Size(99, 23)
        Me.dtpCertificateDateTo.TabIndex = 2
        '
        'dtpCertificateDateFrom
        '
        Me.dtpCertificateDateFrom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtpCertificateDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCertificateDateFrom.Location = New System.Drawing.Point(57, 28)
        Me.dtpCertificateDateFrom.Name = "dtpCertificateDateFrom"
        Me.dtpCertificateDateFrom.Size = New System.Drawing.Size(99, 23)
        Me.dtpCertificateDateFrom.TabIndex = 1
        '
        'pnBottom
        '
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBottom.Location = New System.Drawing.Point(0, 437)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.Size = New System.Drawing.Size(1182, 42)
        Me.pnBottom.TabIndex = 1
        '
        'btnSubmitNewCertificate
        '
        Me.btnSubmitNewCertificate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnSubmitNewCertificate.BackColor = System.Drawing.Color.PaleGreen
        Me.btnSubmitNewCertificate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmitNewCertificate.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubmitNewCertificate.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnSubmitNewCertificate.Location = New System.Drawing.Point(852, 18)
        Me.btnSubmitNewCertificate.Name = "btnSubmitNewCertificate"
        Me.btnSubmitNewCertificate.Size = New System.Drawing.Size(201, 62)
        Me.btnSubmitNewCertificate.TabIndex = 9
        Me.btnSubmitNewCertificate.Text = "Submit New Certificate"
        Me.btnSubmitNewCertificate.UseVisualStyleBackColor = False
        '
        'grdCertificates
        '
        GridEXLayout1.LayoutString = resources.GetString("grdCertificates_DesignTimeLayout.LayoutString")
        Me.grdCertificates.DesignTimeLayout = GridEXLayout1
        Me.grdCertificates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCertificates.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.grdCertificates.FilterRowButtonStyle = Janus.Windows.GridEX.FilterRowButtonStyle.ConditionOperatorDropDown
        Me.grdCertificates.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.grdCertificates.GroupByBoxVisible = False
        Me.grdCertificates.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.True
        Me.grdCertificates.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdCertificates.HideSelection = Janus.Windows.GridEX.HideSelection.Highlight
        Me.grdCertificates.Location = New System.Drawing.Point(0, 91)
        Me.grdCertificates.Name = "grdCertificates"
        Me.grdCertificates.Size = New System.Drawing.Size(1182, 346)
        Me.grdCertificates.TabIndex = 2
        Me.grdCertificates.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'frmCWBCertificates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1182, 479)
        Me.Controls.Add(Me.grdCertificates)
        Me.Controls.Add(Me.pnBottom)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCWBCertificates"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Child Wellbeing Certificates"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdCertificates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnTop As Panel
    Friend WithEvents pnBottom As Panel
    Friend WithEvents grdCertificates As Janus.Windows.GridEX.GridEX
    Friend WithEvents dtpCertificateDateTo As DateTimePicker
    Friend WithEvents dtpCertificateDateFrom As DateTimePicker
    Friend WithEvents dtpCertSubmissionTo As DateTimePicker
    Friend WithEvents dtpCertSubmissionFrom As DateTimePicker
    Friend WithEvents btnLocateChild As Button
    Friend WithEvents lblChildDetails As Label
    Friend WithEvents btnListCertificates As Button
    Friend WithEvents chkFilterByCertificateRange As CheckBox
    Friend WithEvents chkFilterByCertificateSubmission As CheckBox
    Friend WithEvents btnClear As Button
    Friend WithEvents btnSubmitNewCertificate As Button
End Class
