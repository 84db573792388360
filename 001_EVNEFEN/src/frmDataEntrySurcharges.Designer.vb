<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataEntrySurcharges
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
        Dim grdSurcharges_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataEntrySurcharges))
        Dim grdCredit_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim grdBond_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim grdBondRefunds_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.tpSurcharges = New System.Windows.Forms.TabPage()
        Me.grdSurcharges = New Janus.Windows.GridEX.GridEX()
        Me.tpCredits = New System.Windows.Forms.TabPage()
        Me.grdCredit = New Janus.Windows.GridEX.GridEX()
        Me.tpBonds = New System.Windows.Forms.TabPage()
        Me.grdBond = New Janus.Windows.GridEX.GridEX()
        Me.tpBondRefunds = New System.Windows.Forms.TabPage()
        Me.grdBondRefunds = New Janus.Windows.GridEX.GridEX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtChildName = New System.Windows.Forms.TextBox()
        Me.txtFamilyName = New System.Windows.Forms.TextBox()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnDeleteAll = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tabControl1.SuspendLayout()
        Me.tpSurcharges.SuspendLayout()
        CType(Me.grdSurcharges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCredits.SuspendLayout()
        CType(Me.grdCredit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBonds.SuspendLayout()
        CType(Me.grdBond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBondRefunds.SuspendLayout()
        CType(Me.grdBondRefunds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tpSurcharges)
        Me.tabControl1.Controls.Add(Me.tpCredits)
        Me.tabControl1.Controls.Add(Me.tpBonds)
        Me.tabControl1.Controls.Add(Me.tpBondRefunds)
        Me.tabControl1.Location = New System.Drawing.Point(12, 68)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(604, 239)
        Me.tabControl1.TabIndex = 0
        '
        'tpSurcharges
        '
        Me.tpSurcharges.Controls.Add(Me.grdSurcharges)
        Me.tpSurcharges.Location = New System.Drawing.Point(4, 22)
        Me.tpSurcharges.Name = "tpSurcharges"
        Me.tpSurcharges.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSurcharges.Size = New System.Drawing.Size(596, 213)
        Me.tpSurcharges.TabIndex = 0
        Me.tpSurcharges.Text = "Surcharges"
        Me.tpSurcharges.UseVisualStyleBackColor = True
        '
        'grdSurcharges
        '
        grdSurcharges_DesignTimeLayout.LayoutString = resources.GetString("grdSurcharges_DesignTimeLayout.LayoutString")
        Me.grdSurcharges.DesignTimeLayout = grdSurcharges_DesignTimeLayout
        Me.grdSurcharges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSurcharges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdSurcharges.GroupByBoxVisible = False
        Me.grdSurcharges.Location = New System.Drawing.Point(3, 3)
        Me.grdSurcharges.Name = "grdSurcharges"
        Me.grdSurcharges.Size = New System.Drawing.Size(590, 207)
        Me.grdSurcharges.TabIndex = 0
        '
        'tpCredits
        '
        Me.tpCredits.Controls.Add(Me.grdCredit)
        Me.tpCredits.Location = New System.Drawing.Point(4, 22)
        Me.tpCredits.Name = "tpCredits"
        Me.tpCredits.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCredits.Size = New System.Drawing.Size(596, 213)
        Me.tpCredits.TabIndex = 1
        Me.tpCredits.Text = "Credits"
        Me.tpCredits.UseVisualStyleBackColor = True
        '
        'grdCredit
        '
        grdCredit_DesignTimeLayout.LayoutString = resources.GetString("grdCredit_DesignTimeLayout.LayoutString")
        Me.grdCredit.DesignTimeLayout = grdCredit_DesignTimeLayout
        Me.grdCredit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdCredit.GroupByBoxVisible = False
        Me.grdCredit.Location = New System.Drawing.Point(3, 3)
        Me.grdCredit.Name = "grdCredit"
        Me.grdCredit.Size = New System.Drawing.Size(590, 207)
        Me.grdCredit.TabIndex = 1
        '
        'tpBonds
        '
        Me.tpBonds.Controls.Add(Me.grdBond)
        Me.tpBonds.Location = New System.Drawing.Point(4, 22)
        Me.tpBonds.Name = "tpBonds"
        Me.tpBonds.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBonds.Size = New System.Drawing.Size(596, 213)
        Me.tpBonds.TabIndex = 2
        Me.tpBonds.Text = "Bonds"
        Me.tpBonds.UseVisualStyleBackColor = True
        '
        'grdBond
        '
        grdBond_DesignTimeLayout.LayoutString = resources.GetString("grdBond_DesignTimeLayout.LayoutString")
        Me.grdBond.DesignTimeLayout = grdBond_DesignTimeLayout
        Me.grdBond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdBond.GroupByBoxVisible = False
        Me.grdBond.Location = New System.Drawing.Point(3, 3)
        Me.grdBond.Name = "grdBond"
        Me.grdBond.Size = New System.Drawing.Size(590, 207)
        Me.grdBond.TabIndex = 1
        '
        'tpBondRefunds
        '
        Me.tpBondRefunds.Controls.Add(Me.grdBondRefunds)
        Me.tpBondRefunds.Location = New System.Drawing.Point(4, 22)
        Me.tpBondRefunds.Name = "tpBondRefunds"
        Me.tpBondRefunds.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBondRefunds.Size = New System.Drawing.Size(596, 213)
        Me.tpBondRefunds.TabIndex = 3
        Me.tpBondRefunds.Text = "Bond Refunds"
        Me.tpBondRefunds.UseVisualStyleBackColor = True
        '
        'grdBondRefunds
        '
        grdBondRefunds_DesignTimeLayout.LayoutString = resources.GetString("grdBondRefunds_DesignTimeLayout.LayoutString")
        Me.grdBondRefunds.DesignTimeLayout = grdBondRefunds_DesignTimeLayout
        Me.grdBondRefunds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBondRefunds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdBondRefunds.GroupByBoxVisible = False
        Me.grdBondRefunds.Location = New System.Drawing.Point(3, 3)
        Me.grdBondRefunds.Name = "grdBondRefunds"
        Me.grdBondRefunds.Size = New System.Drawing.Size(590, 207)
        Me.grdBondRefunds.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Child Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Family Name"
        '
        'txtChildName
        '
        Me.txtChildName.Location = New System.Drawing.Point(112, 18)
        Me.txtChildName.Name = "txtChildName"
        Me.txtChildName.Size = New System.Drawing.Size(207, 20)
        Me.txtChildName.TabIndex = 3
        '
        'txtFamilyName
        '
        Me.txtFamilyName.Location = New System.Drawing.Point(112, 42)
        Me.txtFamilyName.Name = "txtFamilyName"
        Me.txtFamilyName.Size = New System.Drawing.Size(207, 20)
        Me.txtFamilyName.TabIndex = 4
        '
        'btnInsert
        '
        Me.btnInsert.Location = New System.Drawing.Point(16, 320)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(75, 23)
        Me.btnInsert.TabIndex = 5
        Me.btnInsert.Text = "Insert"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(97, 320)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Location = New System.Drawing.Point(178, 320)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAll.TabIndex = 7
        Me.btnDeleteAll.Text = "Delete All"
        Me.btnDeleteAll.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(453, 320)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 8
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(541, 320)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDataEntrySurcharges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(628, 355)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnDeleteAll)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.txtFamilyName)
        Me.Controls.Add(Me.txtChildName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tabControl1)
        Me.Name = "frmDataEntrySurcharges"
        Me.Text = "Surcharges Credits and Bonds"
        Me.tabControl1.ResumeLayout(False)
        Me.tpSurcharges.ResumeLayout(False)
        CType(Me.grdSurcharges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCredits.ResumeLayout(False)
        CType(Me.grdCredit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBonds.ResumeLayout(False)
        CType(Me.grdBond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBondRefunds.ResumeLayout(False)
        CType(Me.grdBondRefunds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpSurcharges As System.Windows.Forms.TabPage
    Friend WithEvents grdSurcharges As Janus.Windows.GridEX.GridEX
    Friend WithEvents tpCredits As System.Windows.Forms.TabPage
    Friend WithEvents tpBonds As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtChildName As System.Windows.Forms.TextBox
    Friend WithEvents txtFamilyName As System.Windows.Forms.TextBox
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAll As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdCredit As Janus.Windows.GridEX.GridEX
    Friend WithEvents grdBond As Janus.Windows.GridEX.GridEX
    Friend WithEvents tpBondRefunds As System.Windows.Forms.TabPage
    Friend WithEvents grdBondRefunds As Janus.Windows.GridEX.GridEX
End Class
