<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCSAttendancesUploadValidations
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
        Dim grdValidations_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSAttendancesUploadValidations))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.grdValidations = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        CType(Me.grdValidations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.lblSummary)
        Me.pnTop.Controls.Add(Me.btnClose)
        Me.pnTop.Controls.Add(Me.chkShowAll)
        Me.pnTop.Controls.Add(Me.btnValidate)
        Me.pnTop.Controls.Add(Me.txtYearWeek)
        Me.pnTop.Controls.Add(Me.lblYearWeek)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1000, 70)
        Me.pnTop.TabIndex = 0
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 16)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.TabIndex = 1
        Me.lblYearWeek.Text = "Week (YYWW):"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(100, 12)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(60, 23)
        Me.txtYearWeek.TabIndex = 2
        Me.txtYearWeek.MaxLength = 4
        '
        'btnValidate
        '
        Me.btnValidate.Location = New System.Drawing.Point(170, 10)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(110, 27)
        Me.btnValidate.TabIndex = 3
        Me.btnValidate.Text = "Validate"
        Me.btnValidate.UseVisualStyleBackColor = True
        '
        'chkShowAll
        '
        Me.chkShowAll.AutoSize = True
        Me.chkShowAll.Location = New System.Drawing.Point(290, 14)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.TabIndex = 4
        Me.chkShowAll.Text = "Show every session"
        Me.chkShowAll.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(888, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblSummary
        '
        Me.lblSummary.Location = New System.Drawing.Point(12, 46)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(970, 18)
        Me.lblSummary.TabIndex = 6
        '
        'grdValidations
        '
        grdValidations_DesignTimeLayout.LayoutString = resources.GetString("grdValidations_DesignTimeLayout.LayoutString")
        Me.grdValidations.DesignTimeLayout = grdValidations_DesignTimeLayout
        Me.grdValidations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdValidations.Location = New System.Drawing.Point(0, 70)
        Me.grdValidations.Name = "grdValidations"
        Me.grdValidations.Size = New System.Drawing.Size(1000, 450)
        Me.grdValidations.TabIndex = 7
        Me.grdValidations.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdValidations.GroupByBoxVisible = False
        '
        'frmCCSAttendancesUploadValidations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 520)
        Me.Controls.Add(Me.grdValidations)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCCSAttendancesUploadValidations"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Validate Attendances"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdValidations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents lblYearWeek As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents btnValidate As Button
    Friend WithEvents chkShowAll As CheckBox
    Friend WithEvents btnClose As Button
    Friend WithEvents lblSummary As Label
    Friend WithEvents grdValidations As Janus.Windows.GridEX.GridEX
End Class
