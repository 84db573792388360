<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOasisImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOasisImport))
        Me.butImport = New System.Windows.Forms.Button()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.lblDisplayDate = New System.Windows.Forms.Label()
        Me.butSave = New System.Windows.Forms.Button()
        Me.butCompare = New System.Windows.Forms.Button()
        Me.lblSelectClass = New System.Windows.Forms.Label()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.cmbClasses = New System.Windows.Forms.ComboBox()
        Me.butKMData = New System.Windows.Forms.Button()
        Me.butOasisData = New System.Windows.Forms.Button()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butImport
        '
        Me.butImport.Location = New System.Drawing.Point(600, 5)
        Me.butImport.Name = "butImport"
        Me.butImport.Size = New System.Drawing.Size(133, 27)
        Me.butImport.TabIndex = 5
        Me.butImport.Text = "Import"
        Me.butImport.UseVisualStyleBackColor = True
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(96, 9)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(44, 20)
        Me.txtYearWeek.TabIndex = 26
        Me.txtYearWeek.Text = "1723"
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(20, 12)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(53, 13)
        Me.lblYearWeek.TabIndex = 27
        Me.lblYearWeek.Text = "Week No"
        '
        'lblDisplayDate
        '
        Me.lblDisplayDate.AutoSize = True
        Me.lblDisplayDate.Location = New System.Drawing.Point(158, 12)
        Me.lblDisplayDate.Name = "lblDisplayDate"
        Me.lblDisplayDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDisplayDate.TabIndex = 28
        Me.lblDisplayDate.Text = "Date"
        '
        'butSave
        '
        Me.butSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSave.Location = New System.Drawing.Point(181, 634)
        Me.butSave.Name = "butSave"
        Me.butSave.Size = New System.Drawing.Size(105, 26)
        Me.butSave.TabIndex = 30
        Me.butSave.Text = "Save"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'butCompare
        '
        Me.butCompare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCompare.Location = New System.Drawing.Point(23, 634)
        Me.butCompare.Name = "butCompare"
        Me.butCompare.Size = New System.Drawing.Size(105, 26)
        Me.butCompare.TabIndex = 31
        Me.butCompare.Text = "Compare"
        Me.butCompare.UseVisualStyleBackColor = True
        '
        'lblSelectClass
        '
        Me.lblSelectClass.AutoSize = True
        Me.lblSelectClass.Location = New System.Drawing.Point(20, 38)
        Me.lblSelectClass.Name = "lblSelectClass"
        Me.lblSelectClass.Size = New System.Drawing.Size(65, 13)
        Me.lblSelectClass.TabIndex = 33
        Me.lblSelectClass.Text = "Select Class"
        '
        'GridEX1
        '
        Me.GridEX1.AllowCardSizing = False
        Me.GridEX1.AllowColumnDrag = False
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.CellSelectionMode = Janus.Windows.GridEX.CellSelectionMode.SingleCell
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(15, 62)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX1.Size = New System.Drawing.Size(1240, 566)
        Me.GridEX1.TabIndex = 34
        Me.GridEX1.UpdateMode = Janus.Windows.GridEX.UpdateMode.NoUpdate
        '
        'cmbClasses
        '
        Me.cmbClasses.FormattingEnabled = True
        Me.cmbClasses.Location = New System.Drawing.Point(96, 35)
        Me.cmbClasses.Name = "cmbClasses"
        Me.cmbClasses.Size = New System.Drawing.Size(251, 21)
        Me.cmbClasses.TabIndex = 32
        '
        'butKMData
        '
        Me.butKMData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butKMData.Location = New System.Drawing.Point(430, 636)
        Me.butKMData.Name = "butKMData"
        Me.butKMData.Size = New System.Drawing.Size(181, 23)
        Me.butKMData.TabIndex = 35
        Me.butKMData.Text = "Display KM Data"
        Me.butKMData.UseVisualStyleBackColor = True
        '
        'butOasisData
        '
        Me.butOasisData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butOasisData.Location = New System.Drawing.Point(633, 636)
        Me.butOasisData.Name = "butOasisData"
        Me.butOasisData.Size = New System.Drawing.Size(181, 23)
        Me.butOasisData.TabIndex = 36
        Me.butOasisData.Text = "Display Oasis Data"
        Me.butOasisData.UseVisualStyleBackColor = True
        '
        'frmOasisImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1274, 674)
        Me.Controls.Add(Me.butOasisData)
        Me.Controls.Add(Me.butKMData)
        Me.Controls.Add(Me.GridEX1)
        Me.Controls.Add(Me.lblSelectClass)
        Me.Controls.Add(Me.cmbClasses)
        Me.Controls.Add(Me.butCompare)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.lblDisplayDate)
        Me.Controls.Add(Me.lblYearWeek)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.butImport)
        Me.Name = "frmOasisImport"
        Me.Text = "Oasis - Import Attendances"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butImport As System.Windows.Forms.Button
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents lblDisplayDate As System.Windows.Forms.Label
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents butCompare As System.Windows.Forms.Button
    Friend WithEvents lblSelectClass As System.Windows.Forms.Label
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbClasses As System.Windows.Forms.ComboBox
    Friend WithEvents butKMData As Button
    Friend WithEvents butOasisData As Button
End Class
