<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCCSCorrespondenceList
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
        Me.grdCorrespondence = New System.Windows.Forms.DataGridView()
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.btnListServiceCorrespondence = New System.Windows.Forms.Button()
        Me.btnListProviderCorrespondence = New System.Windows.Forms.Button()
        Me.btnOpenAttachment = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdCorrespondence, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdCorrespondence
        '
        Me.grdCorrespondence.AllowUserToAddRows = False
        Me.grdCorrespondence.AllowUserToDeleteRows = False
        Me.grdCorrespondence.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdCorrespondence.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCorrespondence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCorrespondence.ReadOnly = True
        Me.grdCorrespondence.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCorrespondence.MultiSelect = False
        Me.grdCorrespondence.TabIndex = 1
        Me.grdCorrespondence.Name = "grdCorrespondence"
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.Label1)
        Me.pnTop.Controls.Add(Me.dtpFrom)
        Me.pnTop.Controls.Add(Me.Label2)
        Me.pnTop.Controls.Add(Me.dtpTo)
        Me.pnTop.Controls.Add(Me.btnListServiceCorrespondence)
        Me.pnTop.Controls.Add(Me.btnListProviderCorrespondence)
        Me.pnTop.Controls.Add(Me.btnOpenAttachment)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Size = New System.Drawing.Size(900, 45)
        Me.pnTop.TabIndex = 0
        Me.pnTop.Name = "pnTop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Text = "Date From"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(75, 10)
        Me.dtpFrom.Size = New System.Drawing.Size(105, 20)
        Me.dtpFrom.TabIndex = 1
        Me.dtpFrom.Name = "dtpFrom"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(190, 14)
        Me.Label2.Text = "Date To"
        Me.Label2.TabIndex = 2
        Me.Label2.Name = "Label2"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(240, 10)
        Me.dtpTo.Size = New System.Drawing.Size(105, 20)
        Me.dtpTo.TabIndex = 3
        Me.dtpTo.Name = "dtpTo"
        '
        'btnListServiceCorrespondence
        '
        Me.btnListServiceCorrespondence.Location = New System.Drawing.Point(360, 8)
        Me.btnListServiceCorrespondence.Size = New System.Drawing.Size(150, 25)
        Me.btnListServiceCorrespondence.Text = "Service Correspondence"
        Me.btnListServiceCorrespondence.TabIndex = 4
        Me.btnListServiceCorrespondence.UseVisualStyleBackColor = True
        Me.btnListServiceCorrespondence.Name = "btnListServiceCorrespondence"
        '
        'btnListProviderCorrespondence
        '
        Me.btnListProviderCorrespondence.Location = New System.Drawing.Point(515, 8)
        Me.btnListProviderCorrespondence.Size = New System.Drawing.Size(150, 25)
        Me.btnListProviderCorrespondence.Text = "Provider Correspondence"
        Me.btnListProviderCorrespondence.TabIndex = 5
        Me.btnListProviderCorrespondence.UseVisualStyleBackColor = True
        Me.btnListProviderCorrespondence.Name = "btnListProviderCorrespondence"
        '
        'btnOpenAttachment
        '
        Me.btnOpenAttachment.Location = New System.Drawing.Point(680, 8)
        Me.btnOpenAttachment.Size = New System.Drawing.Size(130, 25)
        Me.btnOpenAttachment.Text = "Open Attachment"
        Me.btnOpenAttachment.TabIndex = 6
        Me.btnOpenAttachment.UseVisualStyleBackColor = True
        Me.btnOpenAttachment.Name = "btnOpenAttachment"
        '
        'lblStatus
        '
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Size = New System.Drawing.Size(900, 22)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.TabIndex = 99
        Me.lblStatus.Name = "lblStatus"
        '
        'frmCCSCorrespondenceList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.grdCorrespondence)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmCCSCorrespondenceList"
        Me.Text = "CCS Correspondence"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdCorrespondence, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdCorrespondence As DataGridView
    Friend WithEvents pnTop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents btnListServiceCorrespondence As Button
    Friend WithEvents btnListProviderCorrespondence As Button
    Friend WithEvents btnOpenAttachment As Button
    Friend WithEvents lblStatus As Label
End Class
