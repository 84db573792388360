<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSMTestForm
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
        Me.btnQueryISClaimCases = New System.Windows.Forms.Button()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.btnPing = New System.Windows.Forms.Button()
        Me.btnCreateISCaseClaim = New System.Windows.Forms.Button()
        Me.btnQueryISCase = New System.Windows.Forms.Button()
        Me.btnCancelISCaseClaim = New System.Windows.Forms.Button()
        Me.btnQueryInnovativeCase = New System.Windows.Forms.Button()
        Me.btnQueryInnovativeClaim = New System.Windows.Forms.Button()
        Me.btnRetrieveMessages = New System.Windows.Forms.Button()
        Me.btnQueryRemittanceByApprovalId = New System.Windows.Forms.Button()
        Me.btnQueryRemittanceByPayee = New System.Windows.Forms.Button()
        Me.btnTestRestCcs = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnQueryISClaimCases
        '
        Me.btnQueryISClaimCases.Location = New System.Drawing.Point(394, 41)
        Me.btnQueryISClaimCases.Name = "btnQueryISClaimCases"
        Me.btnQueryISClaimCases.Size = New System.Drawing.Size(180, 23)
        Me.btnQueryISClaimCases.TabIndex = 0
        Me.btnQueryISClaimCases.Text = "Query IS Claim Cases"
        Me.btnQueryISClaimCases.UseVisualStyleBackColor = True
        '
        'txtOutput
        '
        Me.txtOutput.BackColor = System.Drawing.SystemColors.Info
        Me.txtOutput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtOutput.Location = New System.Drawing.Point(0, 149)
        Me.txtOutput.MaxLength = 999999999
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.Size = New System.Drawing.Size(1436, 573)
        Me.txtOutput.TabIndex = 1
        '
        'btnPing
        '
        Me.btnPing.Location = New System.Drawing.Point(22, 12)
        Me.btnPing.Name = "btnPing"
        Me.btnPing.Size = New System.Drawing.Size(180, 23)
        Me.btnPing.TabIndex = 2
        Me.btnPing.Text = "Ping"
        Me.btnPing.UseVisualStyleBackColor = True
        '
        'btnCreateISCaseClaim
        '
        Me.btnCreateISCaseClaim.Enabled = False
        Me.btnCreateISCaseClaim.Location = New System.Drawing.Point(22, 41)
        Me.btnCreateISCaseClaim.Name = "btnCreateISCaseClaim"
        Me.btnCreateISCaseClaim.Size = New System.Drawing.Size(180, 23)
        Me.btnCreateISCaseClaim.TabIndex = 3
        Me.btnCreateISCaseClaim.Text = "Create IS Case Claim"
        Me.btnCreateISCaseClaim.UseVisualStyleBackColor = True
        '
        'btnQueryISCase
        '
        Me.btnQueryISCase.Location = New System.Drawing.Point(22, 70)
        Me.btnQueryISCase.Name = "btnQueryISCase"
        Me.btnQueryISCase.Size = New System.Drawing.Size(180, 23)
        Me.btnQueryISCase.TabIndex = 4
        Me.btnQueryISCase.Text = "Query IS Case"
        Me.btnQueryISCase.UseVisualStyleBackColor = True
        '
        'btnCancelISCaseClaim
        '
        Me.btnCancelISCaseClaim.Enabled = False
        Me.btnCancelISCaseClaim.Location = New System.Drawing.Point(208, 41)
        Me.btnCancelISCaseClaim.Name = "btnCancelISCaseClaim"
        Me.btnCancelISCaseClaim.Size = New System.Drawing.Size(180, 23)
        Me.btnCancelISCaseClaim.TabIndex = 5
        Me.btnCancelISCaseClaim.Text = "Cancel IS Case Claim"
        Me.btnCancelISCaseClaim.UseVisualStyleBackColor = True
        '
        'btnQueryInnovativeCase
        '
        Me.btnQueryInnovativeCase.Location = New System.Drawing.Point(22, 99)
        Me.btnQueryInnovativeCase.Name = "btnQueryInnovativeCase"
        Me.btnQueryInnovativeCase.Size = New System.Drawing.Size(180, 23)
        Me.btnQueryInnovativeCase.TabIndex = 6
        Me.btnQueryInnovativeCase.Text = "Query Innovative Case"
        Me.btnQueryInnovativeCase.UseVisualStyleBackColor = True
        '
        'btnQueryInnovativeClaim
        '
        Me.btnQueryInnovativeClaim.Location = New System.Drawing.Point(208, 99)
        Me.btnQueryInnovativeClaim.Name = "btnQueryInnovativeClaim"
        Me.btnQueryInnovativeClaim.Size = New System.Drawing.Size(180, 23)
        Me.btnQueryInnovativeClaim.TabIndex = 7
        Me.btnQueryInnovativeClaim.Text = "Query Innovative Claim"
        Me.btnQueryInnovativeClaim.UseVisualStyleBackColor = True
        '
        'btnRetrieveMessages
        '
        Me.btnRetrieveMessages.Location = New System.Drawing.Point(208, 12)
        Me.btnRetrieveMessages.Name = "btnRetrieveMessages"
        Me.btnRetrieveMessages.Size = New System.Drawing.Size(180, 23)
        Me.btnRetrieveMessages.TabIndex = 8
        Me.btnRetrieveMessages.Text = "Retrieve Messages"
        Me.btnRetrieveMessages.UseVisualStyleBackColor = True
        '
        'btnQueryRemittanceByApprovalId
        '
        Me.btnQueryRemittanceByApprovalId.Location = New System.Drawing.Point(394, 12)
        Me.btnQueryRemittanceByApprovalId.Name = "btnQueryRemittanceByApprovalId"
        Me.btnQueryRemittanceByApprovalId.Size = New System.Drawing.Size(180, 23)
        Me.btnQueryRemittanceByApprovalId.TabIndex = 9
        Me.btnQueryRemittanceByApprovalId.Text = "Query Remittance (Approval ID)"
        Me.btnQueryRemittanceByApprovalId.UseVisualStyleBackColor = True
        '
        'btnQueryRemittanceByPayee
        '
        Me.btnQueryRemittanceByPayee.Location = New System.Drawing.Point(580, 12)
        Me.btnQueryRemittanceByPayee.Name = "btnQueryRemittanceByPayee"
        Me.btnQueryRemittanceByPayee.Size = New System.Drawing.Size(180, 23)
        Me.btnQueryRemittanceByPayee.TabIndex = 10
        Me.btnQueryRemittanceByPayee.Text = "Query Remittance (Payee)"
        Me.btnQueryRemittanceByPayee.UseVisualStyleBackColor = True
        '
        'btnTestRestCcs
        '
        Me.btnTestRestCcs.Location = New System.Drawing.Point(605, 80)
        Me.btnTestRestCcs.Name = "btnTestRestCcs"
        Me.btnTestRestCcs.Size = New System.Drawing.Size(180, 23)
        Me.btnTestRestCcs.TabIndex = 11
        Me.btnTestRestCcs.Text = "Test CCS"
        Me.btnTestRestCcs.UseVisualStyleBackColor = True
        '
        'frmCCSMTestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1436, 722)
        Me.Controls.Add(Me.btnTestRestCcs)
        Me.Controls.Add(Me.btnQueryRemittanceByPayee)
        Me.Controls.Add(Me.btnQueryRemittanceByApprovalId)
        Me.Controls.Add(Me.btnRetrieveMessages)
        Me.Controls.Add(Me.btnQueryInnovativeClaim)
        Me.Controls.Add(Me.btnQueryInnovativeCase)
        Me.Controls.Add(Me.btnCancelISCaseClaim)
        Me.Controls.Add(Me.btnQueryISCase)
        Me.Controls.Add(Me.btnCreateISCaseClaim)
        Me.Controls.Add(Me.btnPing)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.btnQueryISClaimCases)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCCSMTestForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCCSMTestForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnQueryISClaimCases As Button
    Friend WithEvents txtOutput As TextBox
    Friend WithEvents btnPing As Button
    Friend WithEvents btnCreateISCaseClaim As Button
    Friend WithEvents btnQueryISCase As Button
    Friend WithEvents btnCancelISCaseClaim As Button
    Friend WithEvents btnQueryInnovativeCase As Button
    Friend WithEvents btnQueryInnovativeClaim As Button
    Friend WithEvents btnRetrieveMessages As Button
    Friend WithEvents btnQueryRemittanceByApprovalId As Button
    Friend WithEvents btnQueryRemittanceByPayee As Button
    Friend WithEvents btnTestRestCcs As Button
End Class
