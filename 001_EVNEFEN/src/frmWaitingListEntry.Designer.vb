<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaitingListEntry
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
        Dim grdDaysRequired_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWaitingListEntry))
        Me.grdDaysRequired = New Janus.Windows.GridEX.GridEX()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.butInsert = New System.Windows.Forms.Button()
        Me.butDeleteAll = New System.Windows.Forms.Button()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.butSave = New System.Windows.Forms.Button()
        Me.txtDateRequired = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDateApplied = New System.Windows.Forms.TextBox()
        Me.cmbPriority = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbChild = New System.Windows.Forms.ComboBox()
        Me.lblChild = New System.Windows.Forms.Label()
        Me.dtpWaitingListRequired = New System.Windows.Forms.DateTimePicker()
        Me.dtpWaitingListApplied = New System.Windows.Forms.DateTimePicker()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.grdDaysRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdDaysRequired
        '
        Me.grdDaysRequired.AutomaticSort = False
        grdDaysRequired_DesignTimeLayout.LayoutString = resources.GetString("grdDaysRequired_DesignTimeLayout.LayoutString")
        Me.grdDaysRequired.DesignTimeLayout = grdDaysRequired_DesignTimeLayout
        Me.grdDaysRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.grdDaysRequired.GroupByBoxVisible = False
        Me.grdDaysRequired.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdDaysRequired.Location = New System.Drawing.Point(3, 197)
        Me.grdDaysRequired.Name = "grdDaysRequired"
        Me.grdDaysRequired.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdDaysRequired.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdDaysRequired.ScrollBars = Janus.Windows.GridEX.ScrollBars.None
        Me.grdDaysRequired.Size = New System.Drawing.Size(525, 216)
        Me.grdDaysRequired.TabIndex = 22
        Me.grdDaysRequired.TableHeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdDaysRequired.TableHeaderFormatStyle.FontSize = 14.0!
        Me.grdDaysRequired.TableHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdDaysRequired.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        Me.grdDaysRequired.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.butInsert)
        Me.Panel4.Controls.Add(Me.butDeleteAll)
        Me.Panel4.Controls.Add(Me.butDelete)
        Me.Panel4.Controls.Add(Me.butSave)
        Me.Panel4.Location = New System.Drawing.Point(11, 423)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel4.Size = New System.Drawing.Size(372, 58)
        Me.Panel4.TabIndex = 21
        '
        'butInsert
        '
        Me.butInsert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butInsert.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butInsert.Location = New System.Drawing.Point(6, 15)
        Me.butInsert.Name = "butInsert"
        Me.butInsert.Size = New System.Drawing.Size(75, 30)
        Me.butInsert.TabIndex = 7
        Me.butInsert.Text = "Insert"
        Me.butInsert.UseVisualStyleBackColor = True
        '
        'butDeleteAll
        '
        Me.butDeleteAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butDeleteAll.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butDeleteAll.Location = New System.Drawing.Point(168, 15)
        Me.butDeleteAll.Name = "butDeleteAll"
        Me.butDeleteAll.Size = New System.Drawing.Size(75, 30)
        Me.butDeleteAll.TabIndex = 9
        Me.butDeleteAll.Text = "Delete All"
        Me.butDeleteAll.UseVisualStyleBackColor = True
        '
        'butDelete
        '
        Me.butDelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butDelete.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butDelete.Location = New System.Drawing.Point(87, 15)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(75, 30)
        Me.butDelete.TabIndex = 8
        Me.butDelete.Text = "Delete"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'butSave
        '
        Me.butSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butSave.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSave.Location = New System.Drawing.Point(249, 15)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(69, 30)
        Me.butSave.TabIndex = 21
        Me.butSave.Text = "Save"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'txtDateRequired
        '
        Me.txtDateRequired.Location = New System.Drawing.Point(335, 33)
        Me.txtDateRequired.Name = "txtDateRequired"
        Me.txtDateRequired.Size = New System.Drawing.Size(86, 20)
        Me.txtDateRequired.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(241, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Required From"
        '
        'txtDateApplied
        '
        Me.txtDateApplied.Location = New System.Drawing.Point(97, 33)
        Me.txtDateApplied.Name = "txtDateApplied"
        Me.txtDateApplied.Size = New System.Drawing.Size(86, 20)
        Me.txtDateApplied.TabIndex = 24
        '
        'cmbPriority
        '
        Me.cmbPriority.FormattingEnabled = True
        Me.cmbPriority.Location = New System.Drawing.Point(97, 62)
        Me.cmbPriority.Name = "cmbPriority"
        Me.cmbPriority.Size = New System.Drawing.Size(404, 21)
        Me.cmbPriority.TabIndex = 28
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 62)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 13)
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "Priority"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Date Applied"
        '
        'cmbChild
        '
        Me.cmbChild.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChild.FormattingEnabled = True
        Me.cmbChild.Location = New System.Drawing.Point(97, 6)
        Me.cmbChild.Name = "cmbChild"
        Me.cmbChild.Size = New System.Drawing.Size(404, 24)
        Me.cmbChild.TabIndex = 29
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Location = New System.Drawing.Point(3, 9)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.Size = New System.Drawing.Size(30, 13)
        Me.lblChild.TabIndex = 30
        Me.lblChild.Text = "Child"
        '
        'dtpWaitingListRequired
        '
        Me.dtpWaitingListRequired.Location = New System.Drawing.Point(427, 34)
        Me.dtpWaitingListRequired.Name = "dtpWaitingListRequired"
        Me.dtpWaitingListRequired.Size = New System.Drawing.Size(18, 20)
        Me.dtpWaitingListRequired.TabIndex = 32
        '
        'dtpWaitingListApplied
        '
        Me.dtpWaitingListApplied.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpWaitingListApplied.Location = New System.Drawing.Point(189, 33)
        Me.dtpWaitingListApplied.Name = "dtpWaitingListApplied"
        Me.dtpWaitingListApplied.Size = New System.Drawing.Size(18, 20)
        Me.dtpWaitingListApplied.TabIndex = 31
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.Location = New System.Drawing.Point(3, 92)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(56, 13)
        Me.lblComments.TabIndex = 34
        Me.lblComments.Text = "Comments"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(97, 89)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(404, 97)
        Me.txtComments.TabIndex = 35
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Info
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblChild)
        Me.Panel1.Controls.Add(Me.txtComments)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.lblComments)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.cmbPriority)
        Me.Panel1.Controls.Add(Me.dtpWaitingListRequired)
        Me.Panel1.Controls.Add(Me.txtDateApplied)
        Me.Panel1.Controls.Add(Me.dtpWaitingListApplied)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtDateRequired)
        Me.Panel1.Controls.Add(Me.cmbChild)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(528, 191)
        Me.Panel1.TabIndex = 36
        '
        'frmWaitingListEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 487)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.grdDaysRequired)
        Me.Controls.Add(Me.Panel4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmWaitingListEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Waiting List Entry"
        CType(Me.grdDaysRequired, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdDaysRequired As Janus.Windows.GridEX.GridEX
    Friend WithEvents Panel4 As Panel
    Friend WithEvents butInsert As Button
    Friend WithEvents butDeleteAll As Button
    Friend WithEvents butDelete As Button
    Friend WithEvents butSave As Button
    Friend WithEvents txtDateRequired As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtDateApplied As TextBox
    Friend WithEvents cmbPriority As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents cmbChild As ComboBox
    Friend WithEvents lblChild As Label
    Friend WithEvents dtpWaitingListRequired As DateTimePicker
    Friend WithEvents dtpWaitingListApplied As DateTimePicker
    Friend WithEvents lblComments As Label
    Friend WithEvents txtComments As TextBox
    Friend WithEvents Panel1 As Panel
End Class
