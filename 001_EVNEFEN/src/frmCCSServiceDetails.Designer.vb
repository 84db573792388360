<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSServiceDetails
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
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtServiceId = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtServiceName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtProviderId = New System.Windows.Forms.TextBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.txtServiceId)
        Me.pnTop.Controls.Add(Me.Label2)
        Me.pnTop.Controls.Add(Me.txtServiceName)
        Me.pnTop.Controls.Add(Me.Label3)
        Me.pnTop.Controls.Add(Me.txtProviderId)
        Me.pnTop.Controls.Add(Me.btnRefresh)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 140)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Service ID"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'txtServiceId
        '
        Me.txtServiceId.Location = New System.Drawing.Point(110, 12)
        Me.txtServiceId.Size = New System.Drawing.Size(150, 20)
        Me.txtServiceId.TabIndex = 1
        Me.txtServiceId.ReadOnly = True
        Me.txtServiceId.Name = "txtServiceId"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Text = "Service Name"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'txtServiceName
        '
        Me.txtServiceName.Location = New System.Drawing.Point(110, 42)
        Me.txtServiceName.Size = New System.Drawing.Size(380, 20)
        Me.txtServiceName.TabIndex = 3
        Me.txtServiceName.ReadOnly = True
        Me.txtServiceName.Name = "txtServiceName"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Text = "Provider ID"
        Me.Label3.TabIndex = 4
        Me.Label3.Name = "Label3"
        '
        'txtProviderId
        '
        Me.txtProviderId.Location = New System.Drawing.Point(110, 72)
        Me.txtProviderId.Size = New System.Drawing.Size(150, 20)
        Me.txtProviderId.TabIndex = 5
        Me.txtProviderId.ReadOnly = True
        Me.txtProviderId.Name = "txtProviderId"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(110, 104)
        Me.btnRefresh.Size = New System.Drawing.Size(100, 25)
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TabIndex = 6
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Name = "btnRefresh"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmCCSServiceDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 170)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCCSServiceDetails"
        Me.Text = "CCS Service"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtServiceId As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtServiceName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtProviderId As TextBox
    Friend WithEvents btnRefresh As Button
    Friend WithEvents lblStatus As Label
End Class
