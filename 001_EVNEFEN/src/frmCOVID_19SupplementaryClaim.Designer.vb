<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCOVID_19SupplementaryClaim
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
        Dim grdAttendances_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCOVID_19SupplementaryClaim))
        Me.txtProviderCRN = New System.Windows.Forms.TextBox()
        Me.txtServiceCRN = New System.Windows.Forms.TextBox()
        Me.lblProviderCRN = New System.Windows.Forms.Label()
        Me.lblServiceCRN = New System.Windows.Forms.Label()
        Me.butDisplay = New System.Windows.Forms.Button()
        Me.grdAttendances = New Janus.Windows.GridEX.GridEX()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.txtFromWeekNo = New System.Windows.Forms.TextBox()
        Me.txtToWeekNo = New System.Windows.Forms.TextBox()
        Me.lblFromWeek = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.chkPrintChildsName = New System.Windows.Forms.CheckBox()
        Me.chkDetailed = New System.Windows.Forms.CheckBox()
        CType(Me.grdAttendances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtProviderCRN
        '
        Me.txtProviderCRN.BackColor = System.Drawing.SystemColors.Info
        Me.txtProviderCRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProviderCRN.Location = New System.Drawing.Point(119, 5)
        Me.txtProviderCRN.Name = "txtProviderCRN"
        Me.txtProviderCRN.ReadOnly = True
        Me.txtProviderCRN.Size = New System.Drawing.Size(95, 26)
        Me.txtProviderCRN.TabIndex = 128
        '
        'txtServiceCRN
        '
        Me.txtServiceCRN.BackColor = System.Drawing.SystemColors.Info
        Me.txtServiceCRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServiceCRN.Location = New System.Drawing.Point(352, 5)
        Me.txtServiceCRN.Name = "txtServiceCRN"
        Me.txtServiceCRN.ReadOnly = True
        Me.txtServiceCRN.Size = New System.Drawing.Size(95, 26)
        Me.txtServiceCRN.TabIndex = 127
        '
        'lblProviderCRN
        '
        Me.lblProviderCRN.AutoSize = True
        Me.lblProviderCRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProviderCRN.Location = New System.Drawing.Point(5, 8)
        Me.lblProviderCRN.Name = "lblProviderCRN"
        Me.lblProviderCRN.Size = New System.Drawing.Size(108, 20)
        Me.lblProviderCRN.TabIndex = 126
        Me.lblProviderCRN.Text = "Provider CRN:"
        '
        'lblServiceCRN
        '
        Me.lblServiceCRN.AutoSize = True
        Me.lblServiceCRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceCRN.Location = New System.Drawing.Point(246, 8)
        Me.lblServiceCRN.Name = "lblServiceCRN"
        Me.lblServiceCRN.Size = New System.Drawing.Size(103, 20)
        Me.lblServiceCRN.TabIndex = 125
        Me.lblServiceCRN.Text = "Service CRN:"
        '
        'butDisplay
        '
        Me.butDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butDisplay.Location = New System.Drawing.Point(557, 3)
        Me.butDisplay.Name = "butDisplay"
        Me.butDisplay.Size = New System.Drawing.Size(114, 29)
        Me.butDisplay.TabIndex = 129
        Me.butDisplay.Text = "Display"
        Me.butDisplay.UseVisualStyleBackColor = True
        '
        'grdAttendances
        '
        Me.grdAttendances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        grdAttendances_DesignTimeLayout.LayoutString = resources.GetString("grdAttendances_DesignTimeLayout.LayoutString")
        Me.grdAttendances.DesignTimeLayout = grdAttendances_DesignTimeLayout
        Me.grdAttendances.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAttendances.GroupByBoxVisible = False
        Me.grdAttendances.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.grdAttendances.Location = New System.Drawing.Point(0, 97)
        Me.grdAttendances.Name = "grdAttendances"
        Me.grdAttendances.Size = New System.Drawing.Size(689, 383)
        Me.grdAttendances.TabIndex = 134
        Me.grdAttendances.TableHeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdAttendances.TableHeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.grdAttendances.TableHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdAttendances.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'butPrint
        '
        Me.butPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butPrint.Location = New System.Drawing.Point(557, 62)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(114, 29)
        Me.butPrint.TabIndex = 135
        Me.butPrint.Text = "Print"
        Me.butPrint.UseVisualStyleBackColor = True
        '
        'txtFromWeekNo
        '
        Me.txtFromWeekNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromWeekNo.Location = New System.Drawing.Point(119, 36)
        Me.txtFromWeekNo.Name = "txtFromWeekNo"
        Me.txtFromWeekNo.Size = New System.Drawing.Size(57, 26)
        Me.txtFromWeekNo.TabIndex = 136
        '
        'txtToWeekNo
        '
        Me.txtToWeekNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToWeekNo.Location = New System.Drawing.Point(119, 68)
        Me.txtToWeekNo.Name = "txtToWeekNo"
        Me.txtToWeekNo.Size = New System.Drawing.Size(57, 26)
        Me.txtToWeekNo.TabIndex = 137
        '
        'lblFromWeek
        '
        Me.lblFromWeek.AutoSize = True
        Me.lblFromWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromWeek.Location = New System.Drawing.Point(5, 38)
        Me.lblFromWeek.Name = "lblFromWeek"
        Me.lblFromWeek.Size = New System.Drawing.Size(91, 20)
        Me.lblFromWeek.TabIndex = 138
        Me.lblFromWeek.Text = "From Week"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 139
        Me.Label1.Text = "To Week"
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDate.Location = New System.Drawing.Point(188, 39)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(65, 20)
        Me.lblFromDate.TabIndex = 140
        Me.lblFromDate.Text = "Monday"
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDate.Location = New System.Drawing.Point(188, 71)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(63, 20)
        Me.lblToDate.TabIndex = 141
        Me.lblToDate.Text = "Sunday"
        '
        'chkPrintChildsName
        '
        Me.chkPrintChildsName.AutoSize = True
        Me.chkPrintChildsName.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrintChildsName.Location = New System.Drawing.Point(455, 75)
        Me.chkPrintChildsName.Name = "chkPrintChildsName"
        Me.chkPrintChildsName.Size = New System.Drawing.Size(78, 17)
        Me.chkPrintChildsName.TabIndex = 142
        Me.chkPrintChildsName.Text = "Print Name"
        Me.chkPrintChildsName.UseVisualStyleBackColor = True
        '
        'chkDetailed
        '
        Me.chkDetailed.AutoSize = True
        Me.chkDetailed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDetailed.Location = New System.Drawing.Point(378, 74)
        Me.chkDetailed.Name = "chkDetailed"
        Me.chkDetailed.Size = New System.Drawing.Size(65, 17)
        Me.chkDetailed.TabIndex = 143
        Me.chkDetailed.Text = "Detailed"
        Me.chkDetailed.UseVisualStyleBackColor = True
        '
        'frmCOVID_19SupplementaryClaim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 492)
        Me.Controls.Add(Me.chkDetailed)
        Me.Controls.Add(Me.chkPrintChildsName)
        Me.Controls.Add(Me.lblToDate)
        Me.Controls.Add(Me.lblFromDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblFromWeek)
        Me.Controls.Add(Me.txtToWeekNo)
        Me.Controls.Add(Me.txtFromWeekNo)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.grdAttendances)
        Me.Controls.Add(Me.butDisplay)
        Me.Controls.Add(Me.txtProviderCRN)
        Me.Controls.Add(Me.txtServiceCRN)
        Me.Controls.Add(Me.lblProviderCRN)
        Me.Controls.Add(Me.lblServiceCRN)
        Me.Name = "frmCOVID_19SupplementaryClaim"
        Me.Text = "COVID19 Supplementary Claim Info"
        CType(Me.grdAttendances, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtProviderCRN As TextBox
    Friend WithEvents txtServiceCRN As TextBox
    Friend WithEvents lblProviderCRN As Label
    Friend WithEvents lblServiceCRN As Label
    Friend WithEvents butDisplay As Button
    Friend WithEvents grdAttendances As Janus.Windows.GridEX.GridEX
    Friend WithEvents butPrint As Button
    Friend WithEvents txtFromWeekNo As TextBox
    Friend WithEvents txtToWeekNo As TextBox
    Friend WithEvents lblFromWeek As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblFromDate As Label
    Friend WithEvents lblToDate As Label
    Friend WithEvents chkPrintChildsName As CheckBox
    Friend WithEvents chkDetailed As CheckBox
End Class
