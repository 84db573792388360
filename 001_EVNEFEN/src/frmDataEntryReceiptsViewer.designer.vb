<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataEntryReceiptsViewer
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
        Dim grdHeader_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataEntryReceiptsViewer))
        Dim grdTransactions_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.txtFamilyName = New System.Windows.Forms.TextBox()
        Me.lblFamilyName = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.grdHeader = New Janus.Windows.GridEX.GridEX()
        Me.grdTransactions = New Janus.Windows.GridEX.GridEX()
        Me.lblUpdating = New System.Windows.Forms.Label()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.grdHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFamilyName
        '
        Me.txtFamilyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFamilyName.Location = New System.Drawing.Point(102, 12)
        Me.txtFamilyName.Name = "txtFamilyName"
        Me.txtFamilyName.Size = New System.Drawing.Size(298, 24)
        Me.txtFamilyName.TabIndex = 6
        '
        'lblFamilyName
        '
        Me.lblFamilyName.AutoSize = True
        Me.lblFamilyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilyName.Location = New System.Drawing.Point(6, 15)
        Me.lblFamilyName.Name = "lblFamilyName"
        Me.lblFamilyName.Size = New System.Drawing.Size(88, 16)
        Me.lblFamilyName.TabIndex = 5
        Me.lblFamilyName.Text = "Family Name"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(481, 283)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInsert.Location = New System.Drawing.Point(11, 283)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(100, 30)
        Me.btnInsert.TabIndex = 5
        Me.btnInsert.Text = "Add New"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(228, 290)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'grdHeader
        '
        grdHeader_DesignTimeLayout.LayoutString = resources.GetString("grdHeader_DesignTimeLayout.LayoutString")
        Me.grdHeader.DesignTimeLayout = grdHeader_DesignTimeLayout
        Me.grdHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdHeader.GroupByBoxVisible = False
        Me.grdHeader.Location = New System.Drawing.Point(9, 48)
        Me.grdHeader.Name = "grdHeader"
        Me.grdHeader.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdHeader.Size = New System.Drawing.Size(540, 82)
        Me.grdHeader.TabIndex = 11
        '
        'grdTransactions
        '
        grdTransactions_DesignTimeLayout.LayoutString = resources.GetString("grdTransactions_DesignTimeLayout.LayoutString")
        Me.grdTransactions.DesignTimeLayout = grdTransactions_DesignTimeLayout
        Me.grdTransactions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdTransactions.GroupByBoxVisible = False
        Me.grdTransactions.Location = New System.Drawing.Point(9, 136)
        Me.grdTransactions.Name = "grdTransactions"
        Me.grdTransactions.Size = New System.Drawing.Size(540, 127)
        Me.grdTransactions.TabIndex = 12
        '
        'lblUpdating
        '
        Me.lblUpdating.AutoSize = True
        Me.lblUpdating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdating.ForeColor = System.Drawing.Color.Green
        Me.lblUpdating.Location = New System.Drawing.Point(315, 290)
        Me.lblUpdating.Name = "lblUpdating"
        Me.lblUpdating.Size = New System.Drawing.Size(94, 13)
        Me.lblUpdating.TabIndex = 13
        Me.lblUpdating.Text = "Updating . . . . "
        Me.lblUpdating.Visible = False
        '
        'butPrint
        '
        Me.butPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butPrint.Location = New System.Drawing.Point(117, 283)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(100, 30)
        Me.butPrint.TabIndex = 14
        Me.butPrint.Text = "Print"
        Me.butPrint.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(336, 264)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 23)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Fix Missing Transaction"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(422, 13)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 23)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "Fix Missing Receipt"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'frmDataEntryReceiptsViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(587, 327)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.lblUpdating)
        Me.Controls.Add(Me.grdTransactions)
        Me.Controls.Add(Me.grdHeader)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.txtFamilyName)
        Me.Controls.Add(Me.lblFamilyName)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Name = "frmDataEntryReceiptsViewer"
        Me.Text = "Receipts / Refunds"
        CType(Me.grdHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFamilyName As System.Windows.Forms.TextBox
    Friend WithEvents lblFamilyName As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents grdHeader As Janus.Windows.GridEX.GridEX
    Friend WithEvents grdTransactions As Janus.Windows.GridEX.GridEX
    Friend WithEvents lblUpdating As System.Windows.Forms.Label
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
