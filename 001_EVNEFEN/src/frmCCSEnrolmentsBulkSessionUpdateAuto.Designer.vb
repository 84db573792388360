<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSEnrolmentsBulkSessionUpdateAuto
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
        Me.grdSessions = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnList = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdSessions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdSessions
        '
        Me.grdSessions.AllowUserToAddRows = False
        Me.grdSessions.AllowUserToDeleteRows = False
        Me.grdSessions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdSessions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSessions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSessions.ReadOnly = False
        Me.grdSessions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSessions.MultiSelect = False
        Me.grdSessions.TabIndex = 1
        Me.grdSessions.Name = "grdSessions"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.btnList)
        Me.pnTop.Controls.Add(Me.btnUpdate)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Text = "Enrolment sessions whose fee differs from the session cost:"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'btnList
        '
        Me.btnList.Location = New System.Drawing.Point(350, 8)
        Me.btnList.Size = New System.Drawing.Size(100, 25)
        Me.btnList.Text = "List"
        Me.btnList.TabIndex = 1
        Me.btnList.UseVisualStyleBackColor = True
        Me.btnList.Name = "btnList"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(460, 8)
        Me.btnUpdate.Size = New System.Drawing.Size(180, 25)
        Me.btnUpdate.Text = "Update and Submit"
        Me.btnUpdate.TabIndex = 2
        Me.btnUpdate.UseVisualStyleBackColor = True
        Me.btnUpdate.Name = "btnUpdate"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmCCSEnrolmentsBulkSessionUpdateAuto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 480)
        Me.Controls.Add(Me.grdSessions)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCCSEnrolmentsBulkSessionUpdateAuto"
        Me.Text = "Bulk Session Cost Update"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdSessions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdSessions As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents btnList As Button
    Friend WithEvents btnUpdate As Button
    Friend WithEvents lblStatus As Label
End Class
