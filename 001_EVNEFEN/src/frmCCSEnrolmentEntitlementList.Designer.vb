<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCSEnrolmentEntitlementList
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
        Dim grdEntitlements_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSEnrolmentEntitlementList))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.btnRefreshEntitlements = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grdEntitlements = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        CType(Me.grdEntitlements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.btnClose)
        Me.pnTop.Controls.Add(Me.lblProgress)
        Me.pnTop.Controls.Add(Me.btnRefreshEntitlements)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(900, 44)
        Me.pnTop.TabIndex = 0
        '
        'btnRefreshEntitlements
        '
        Me.btnRefreshEntitlements.Location = New System.Drawing.Point(12, 9)
        Me.btnRefreshEntitlements.Name = "btnRefreshEntitlements"
        Me.btnRefreshEntitlements.Size = New System.Drawing.Size(200, 27)
        Me.btnRefreshEntitlements.TabIndex = 1
        Me.btnRefreshEntitlements.Text = "Refresh Entitlements from CCS"
        Me.btnRefreshEntitlements.UseVisualStyleBackColor = True
        '
        'lblProgress
        '
        Me.lblProgress.Location = New System.Drawing.Point(222, 14)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(560, 18)
        Me.lblProgress.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(788, 9)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grdEntitlements
        '
        grdEntitlements_DesignTimeLayout.LayoutString = resources.GetString("grdEntitlements_DesignTimeLayout.LayoutString")
        Me.grdEntitlements.DesignTimeLayout = grdEntitlements_DesignTimeLayout
        Me.grdEntitlements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEntitlements.Location = New System.Drawing.Point(0, 44)
        Me.grdEntitlements.Name = "grdEntitlements"
        Me.grdEntitlements.Size = New System.Drawing.Size(900, 436)
        Me.grdEntitlements.TabIndex = 4
        Me.grdEntitlements.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdEntitlements.GroupByBoxVisible = False
        '
        'frmCCSEnrolmentEntitlementList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.grdEntitlements)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCCSEnrolmentEntitlementList"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCS Enrolment Entitlements"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdEntitlements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents btnRefreshEntitlements As Button
    Friend WithEvents lblProgress As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents grdEntitlements As Janus.Windows.GridEX.GridEX
End Class
