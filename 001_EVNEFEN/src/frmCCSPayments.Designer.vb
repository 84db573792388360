<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCSPayments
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
        Dim grdPayments_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSPayments))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.btnList = New System.Windows.Forms.Button()
        Me.btnDownloadPayments = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.grdPayments = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        CType(Me.grdPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.lblStatus)
        Me.pnTop.Controls.Add(Me.btnClose)
        Me.pnTop.Controls.Add(Me.lblTotal)
        Me.pnTop.Controls.Add(Me.btnDownloadPayments)
        Me.pnTop.Controls.Add(Me.btnList)
        Me.pnTop.Controls.Add(Me.dtpDateTo)
        Me.pnTop.Controls.Add(Me.lblDateTo)
        Me.pnTop.Controls.Add(Me.dtpDateFrom)
        Me.pnTop.Controls.Add(Me.lblDateFrom)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1000, 70)
        Me.pnTop.TabIndex = 0
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Location = New System.Drawing.Point(12, 16)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.TabIndex = 1
        Me.lblDateFrom.Text = "Paid from:"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(80, 12)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(110, 23)
        Me.dtpDateFrom.TabIndex = 2
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(200, 16)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.TabIndex = 3
        Me.lblDateTo.Text = "to:"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(226, 12)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(110, 23)
        Me.dtpDateTo.TabIndex = 4
        '
        'btnList
        '
        Me.btnList.Location = New System.Drawing.Point(346, 10)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(90, 27)
        Me.btnList.TabIndex = 5
        Me.btnList.Text = "List"
        Me.btnList.UseVisualStyleBackColor = True
        '
        'btnDownloadPayments
        '
        Me.btnDownloadPayments.Location = New System.Drawing.Point(446, 10)
        Me.btnDownloadPayments.Name = "btnDownloadPayments"
        Me.btnDownloadPayments.Size = New System.Drawing.Size(200, 27)
        Me.btnDownloadPayments.TabIndex = 6
        Me.btnDownloadPayments.Text = "Download Payments from CCS"
        Me.btnDownloadPayments.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(660, 16)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(200, 18)
        Me.lblTotal.TabIndex = 7
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(888, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 46)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(970, 18)
        Me.lblStatus.TabIndex = 9
        '
        'grdPayments
        '
        grdPayments_DesignTimeLayout.LayoutString = resources.GetString("grdPayments_DesignTimeLayout.LayoutString")
        Me.grdPayments.DesignTimeLayout = grdPayments_DesignTimeLayout
        Me.grdPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayments.Location = New System.Drawing.Point(0, 70)
        Me.grdPayments.Name = "grdPayments"
        Me.grdPayments.Size = New System.Drawing.Size(1000, 450)
        Me.grdPayments.TabIndex = 10
        Me.grdPayments.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdPayments.GroupByBoxVisible = False
        '
        'frmCCSPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 520)
        Me.Controls.Add(Me.grdPayments)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCCSPayments"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCS Payments"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents lblDateFrom As Label
    Friend WithEvents dtpDateFrom As DateTimePicker
    Friend WithEvents lblDateTo As Label
    Friend WithEvents dtpDateTo As DateTimePicker
    Friend WithEvents btnList As Button
    Friend WithEvents btnDownloadPayments As Button
    Friend WithEvents lblTotal As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents grdPayments As Janus.Windows.GridEX.GridEX
End Class
