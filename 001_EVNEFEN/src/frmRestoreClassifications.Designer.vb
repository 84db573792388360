<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRestoreClassifications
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRestoreClassifications))
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.butRestore = New System.Windows.Forms.Button()
        Me.butEmptyRecycleBin = New System.Windows.Forms.Button()
        Me.butSelectAll = New System.Windows.Forms.Button()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridEX1
        '
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.Location = New System.Drawing.Point(7, 53)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(520, 355)
        Me.GridEX1.TabIndex = 0
        Me.GridEX1.AllowColumnDrag = False
        Me.GridEX1.BoundMode = Janus.Windows.GridEX.BoundMode.Unbound
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        '
        'butRestore
        '
        Me.butRestore.Location = New System.Drawing.Point(7, 7)
        Me.butRestore.Name = "butRestore"
        Me.butRestore.Size = New System.Drawing.Size(117, 40)
        Me.butRestore.TabIndex = 1
        Me.butRestore.Text = "Restore Selected"
        Me.butRestore.UseVisualStyleBackColor = True
        '
        'butEmptyRecycleBin
        '
        Me.butEmptyRecycleBin.Location = New System.Drawing.Point(130, 7)
        Me.butEmptyRecycleBin.Name = "butEmptyRecycleBin"
        Me.butEmptyRecycleBin.Size = New System.Drawing.Size(117, 40)
        Me.butEmptyRecycleBin.TabIndex = 2
        Me.butEmptyRecycleBin.Text = "Empty Recycle Bin"
        Me.butEmptyRecycleBin.UseVisualStyleBackColor = True
        '
        'butSelectAll
        '
        Me.butSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSelectAll.Location = New System.Drawing.Point(452, 24)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 3
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'frmRestoreClassifications
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 420)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.butEmptyRecycleBin)
        Me.Controls.Add(Me.butRestore)
        Me.Controls.Add(Me.GridEX1)
        Me.Name = "frmRestoreClassifications"
        Me.Text = "Deleted Classifications"
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents butRestore As System.Windows.Forms.Button
    Friend WithEvents butEmptyRecycleBin As System.Windows.Forms.Button
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
End Class
