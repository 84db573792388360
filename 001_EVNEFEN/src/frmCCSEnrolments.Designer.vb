<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCSEnrolments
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
        Dim grdEnrolments_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSEnrolments))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.lblChild = New System.Windows.Forms.Label()
        Me.cboChildren = New System.Windows.Forms.ComboBox()
        Me.btnNewEnrolment = New System.Windows.Forms.Button()
        Me.btnOpenEnrolment = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnDownloadEnrolments = New System.Windows.Forms.Button()
        Me.chkShowInactive = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.grdEnrolments = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        CType(Me.grdEnrolments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.lblStatus)
        Me.pnTop.Controls.Add(Me.chkShowInactive)
        Me.pnTop.Controls.Add(Me.btnDownloadEnrolments)
        Me.pnTop.Controls.Add(Me.btnRefresh)
        Me.pnTop.Controls.Add(Me.btnOpenEnrolment)
        Me.pnTop.Controls.Add(Me.btnNewEnrolment)
        Me.pnTop.Controls.Add(Me.cboChildren)
        Me.pnTop.Controls.Add(Me.lblChild)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1000, 70)
        Me.pnTop.TabIndex = 0
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Location = New System.Drawing.Point(12, 16)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.TabIndex = 1
        Me.lblChild.Text = "Child:"
        '
        'cboChildren
        '
        Me.cboChildren.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChildren.Location = New System.Drawing.Point(60, 12)
        Me.cboChildren.Name = "cboChildren"
        Me.cboChildren.Size = New System.Drawing.Size(240, 23)
        Me.cboChildren.TabIndex = 2
        '
        'btnNewEnrolment
        '
        Me.btnNewEnrolment.Location = New System.Drawing.Point(310, 10)
        Me.btnNewEnrolment.Name = "btnNewEnrolment"
        Me.btnNewEnrolment.Size = New System.Drawing.Size(120, 27)
        Me.btnNewEnrolment.TabIndex = 3
        Me.btnNewEnrolment.Text = "New Enrolment"
        Me.btnNewEnrolment.UseVisualStyleBackColor = True
        '
        'btnOpenEnrolment
        '
        Me.btnOpenEnrolment.Location = New System.Drawing.Point(440, 10)
        Me.btnOpenEnrolment.Name = "btnOpenEnrolment"
        Me.btnOpenEnrolment.Size = New System.Drawing.Size(120, 27)
        Me.btnOpenEnrolment.TabIndex = 4
        Me.btnOpenEnrolment.Text = "Open Enrolment"
        Me.btnOpenEnrolment.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(570, 10)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 27)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnDownloadEnrolments
        '
        Me.btnDownloadEnrolments.Location = New System.Drawing.Point(670, 10)
        Me.btnDownloadEnrolments.Name = "btnDownloadEnrolments"
        Me.btnDownloadEnrolments.Size = New System.Drawing.Size(180, 27)
        Me.btnDownloadEnrolments.TabIndex = 6
        Me.btnDownloadEnrolments.Text = "Download from CCS"
        Me.btnDownloadEnrolments.UseVisualStyleBackColor = True
        '
        'chkShowInactive
        '
        Me.chkShowInactive.AutoSize = True
        Me.chkShowInactive.Location = New System.Drawing.Point(860, 14)
        Me.chkShowInactive.Name = "chkShowInactive"
        Me.chkShowInactive.TabIndex = 7
        Me.chkShowInactive.Text = "Show Inactive"
        Me.chkShowInactive.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 46)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(970, 18)
        Me.lblStatus.TabIndex = 8
        '
        'grdEnrolments
        '
        grdEnrolments_DesignTimeLayout.LayoutString = resources.GetString("grdEnrolments_DesignTimeLayout.LayoutString")
        Me.grdEnrolments.DesignTimeLayout = grdEnrolments_DesignTimeLayout
        Me.grdEnrolments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEnrolments.Location = New System.Drawing.Point(0, 70)
        Me.grdEnrolments.Name = "grdEnrolments"
        Me.grdEnrolments.Size = New System.Drawing.Size(1000, 450)
        Me.grdEnrolments.TabIndex = 9
        Me.grdEnrolments.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdEnrolments.GroupByBoxVisible = False
        '
        'frmCCSEnrolments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 520)
        Me.Controls.Add(Me.grdEnrolments)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCCSEnrolments"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCS Enrolments"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdEnrolments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents lblChild As Label
    Friend WithEvents cboChildren As ComboBox
    Friend WithEvents btnNewEnrolment As Button
    Friend WithEvents btnOpenEnrolment As Button
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnDownloadEnrolments As Button
    Friend WithEvents chkShowInactive As CheckBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents grdEnrolments As Janus.Windows.GridEX.GridEX
End Class
