<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEziDebitCustomers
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
        Me.lblGateway = New System.Windows.Forms.Label()
        Me.grdFamilies = New System.Windows.Forms.DataGridView()
        Me.lblCustomerId = New System.Windows.Forms.Label()
        Me.txtCustomerId = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.btnLink = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.grdFamilies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGateway
        '
        Me.lblGateway.AutoSize = True
        Me.lblGateway.Location = New System.Drawing.Point(12, 15)
        Me.lblGateway.Name = "lblGateway"
        Me.lblGateway.TabIndex = 0
        Me.lblGateway.Text = ""
        '
        'grdFamilies
        '
        Me.grdFamilies.Location = New System.Drawing.Point(12, 40)
        Me.grdFamilies.Name = "grdFamilies"
        Me.grdFamilies.Size = New System.Drawing.Size(736, 330)
        Me.grdFamilies.TabIndex = 1
        Me.grdFamilies.AllowUserToAddRows = False
        Me.grdFamilies.AllowUserToDeleteRows = False
        Me.grdFamilies.ReadOnly = True
        Me.grdFamilies.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFamilies.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'lblCustomerId
        '
        Me.lblCustomerId.AutoSize = True
        Me.lblCustomerId.Location = New System.Drawing.Point(12, 385)
        Me.lblCustomerId.Name = "lblCustomerId"
        Me.lblCustomerId.TabIndex = 2
        Me.lblCustomerId.Text = "Customer ID"
        Me.lblCustomerId.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'txtCustomerId
        '
        Me.txtCustomerId.Location = New System.Drawing.Point(90, 382)
        Me.txtCustomerId.Name = "txtCustomerId"
        Me.txtCustomerId.Size = New System.Drawing.Size(180, 20)
        Me.txtCustomerId.TabIndex = 3
        Me.txtCustomerId.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(290, 385)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = ""
        Me.lblStatus.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(12, 420)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(110, 30)
        Me.btnRegister.TabIndex = 5
        Me.btnRegister.Text = "Register"
        Me.btnRegister.UseVisualStyleBackColor = True
        Me.btnRegister.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnLink
        '
        Me.btnLink.Location = New System.Drawing.Point(128, 420)
        Me.btnLink.Name = "btnLink"
        Me.btnLink.Size = New System.Drawing.Size(130, 30)
        Me.btnLink.TabIndex = 6
        Me.btnLink.Text = "Link Customer ID"
        Me.btnLink.UseVisualStyleBackColor = True
        Me.btnLink.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(648, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmEziDebitCustomers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 460)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnLink)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtCustomerId)
        Me.Controls.Add(Me.lblCustomerId)
        Me.Controls.Add(Me.grdFamilies)
        Me.Controls.Add(Me.lblGateway)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmEziDebitCustomers"
        Me.Text = "Payment Gateway Customers"
        CType(Me.grdFamilies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblGateway As System.Windows.Forms.Label
    Friend WithEvents grdFamilies As System.Windows.Forms.DataGridView
    Friend WithEvents lblCustomerId As System.Windows.Forms.Label
    Friend WithEvents txtCustomerId As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnLink As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
