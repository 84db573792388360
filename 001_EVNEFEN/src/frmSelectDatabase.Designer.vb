<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectDatabase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectDatabase))
        Me.rdoExisting = New System.Windows.Forms.RadioButton()
        Me.rdoNew = New System.Windows.Forms.RadioButton()
        Me.rdoExit = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rdoExisting
        '
        Me.rdoExisting.AutoSize = True
        Me.rdoExisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoExisting.Location = New System.Drawing.Point(12, 12)
        Me.rdoExisting.Name = "rdoExisting"
        Me.rdoExisting.Size = New System.Drawing.Size(163, 20)
        Me.rdoExisting.TabIndex = 0
        Me.rdoExisting.Text = "Use Existing Database"
        Me.rdoExisting.UseVisualStyleBackColor = True
        '
        'rdoNew
        '
        Me.rdoNew.AutoSize = True
        Me.rdoNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNew.Location = New System.Drawing.Point(12, 53)
        Me.rdoNew.Name = "rdoNew"
        Me.rdoNew.Size = New System.Drawing.Size(170, 20)
        Me.rdoNew.TabIndex = 1
        Me.rdoNew.Text = "Create a New Database"
        Me.rdoNew.UseVisualStyleBackColor = True
        '
        'rdoExit
        '
        Me.rdoExit.AutoSize = True
        Me.rdoExit.Checked = True
        Me.rdoExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoExit.Location = New System.Drawing.Point(12, 106)
        Me.rdoExit.Name = "rdoExit"
        Me.rdoExit.Size = New System.Drawing.Size(269, 20)
        Me.rdoExit.TabIndex = 2
        Me.rdoExit.TabStop = True
        Me.rdoExit.Text = "Exit (I am not sure where the Database is)"
        Me.rdoExit.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(249, 132)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.access_search_64
        Me.PictureBox1.Location = New System.Drawing.Point(229, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(78, 73)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'frmSelectDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 167)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.rdoExit)
        Me.Controls.Add(Me.rdoNew)
        Me.Controls.Add(Me.rdoExisting)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmSelectDatabase"
        Me.Text = "Select Database"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoExisting As RadioButton
    Friend WithEvents rdoNew As RadioButton
    Friend WithEvents rdoExit As RadioButton
    Friend WithEvents btnOk As Button
    Friend WithEvents PictureBox1 As PictureBox
End Class
