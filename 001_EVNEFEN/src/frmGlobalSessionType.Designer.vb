<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalSessionType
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
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalSessionType))
        Me.dtpSessionDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.cmbTypeOfCare = New System.Windows.Forms.ComboBox()
        Me.cmbSessionType = New System.Windows.Forms.ComboBox()
        Me.lblSession = New System.Windows.Forms.Label()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.butRefresh = New System.Windows.Forms.Button()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpSessionDate
        '
        Me.dtpSessionDate.Location = New System.Drawing.Point(122, 12)
        Me.dtpSessionDate.Name = "dtpSessionDate"
        Me.dtpSessionDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpSessionDate.TabIndex = 0
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(109, 13)
        Me.lblDate.TabIndex = 1
        Me.lblDate.Text = "Date to be Displayed:"
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(371, 16)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(70, 13)
        Me.lblTypeOfCare.TabIndex = 2
        Me.lblTypeOfCare.Text = "Type Of Care"
        '
        'cmbTypeOfCare
        '
        Me.cmbTypeOfCare.FormattingEnabled = True
        Me.cmbTypeOfCare.Location = New System.Drawing.Point(447, 13)
        Me.cmbTypeOfCare.Name = "cmbTypeOfCare"
        Me.cmbTypeOfCare.Size = New System.Drawing.Size(70, 21)
        Me.cmbTypeOfCare.TabIndex = 3
        '
        'cmbSessionType
        '
        Me.cmbSessionType.FormattingEnabled = True
        Me.cmbSessionType.Location = New System.Drawing.Point(246, 342)
        Me.cmbSessionType.Name = "cmbSessionType"
        Me.cmbSessionType.Size = New System.Drawing.Size(193, 21)
        Me.cmbSessionType.TabIndex = 5
        '
        'lblSession
        '
        Me.lblSession.AutoSize = True
        Me.lblSession.Location = New System.Drawing.Point(12, 345)
        Me.lblSession.Name = "lblSession"
        Me.lblSession.Size = New System.Drawing.Size(228, 13)
        Me.lblSession.TabIndex = 4
        Me.lblSession.Text = "Update Selected Records to this Session Type"
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(566, 335)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 6
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'GridEX1
        '
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(9, 40)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(632, 283)
        Me.GridEX1.TabIndex = 7
        '
        'btnUpdate
        '
        Me.btnUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(551, 373)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(90, 30)
        Me.btnUpdate.TabIndex = 8
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 390)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Add Comment (optional)"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(150, 383)
        Me.txtComments.MaxLength = 35
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(289, 20)
        Me.txtComments.TabIndex = 10
        '
        'butRefresh
        '
        Me.butRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butRefresh.Location = New System.Drawing.Point(551, 4)
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(90, 30)
        Me.butRefresh.TabIndex = 11
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.UseVisualStyleBackColor = True
        '
        'frmGlobalSessionType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(722, 426)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.cmbSessionType)
        Me.Controls.Add(Me.lblSession)
        Me.Controls.Add(Me.cmbTypeOfCare)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.dtpSessionDate)
        Me.Name = "frmGlobalSessionType"
        Me.Text = "Global Session Type Update"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dtpSessionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As Label
    Friend WithEvents lblTypeOfCare As Label
    Friend WithEvents cmbTypeOfCare As ComboBox
    Friend WithEvents cmbSessionType As ComboBox
    Friend WithEvents lblSession As Label
    Friend WithEvents butSelectAll As Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnUpdate As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents txtComments As TextBox
    Friend WithEvents butRefresh As Button
End Class
