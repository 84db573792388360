<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseLocation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnManual = New System.Windows.Forms.Button()
        Me.btnCreateNew = New System.Windows.Forms.Button()
        Me.btnFindDB = New System.Windows.Forms.Button()
        Me.txtConnectionString = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnSaveURL = New System.Windows.Forms.Button()
        Me.txtFaCSIA_URL = New System.Windows.Forms.TextBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.butConvert = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butNewOwner = New System.Windows.Forms.Button()
        Me.butImportFromSampleXL = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnManual)
        Me.GroupBox2.Controls.Add(Me.btnCreateNew)
        Me.GroupBox2.Controls.Add(Me.btnFindDB)
        Me.GroupBox2.Controls.Add(Me.txtConnectionString)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(639, 111)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Kindy Manager Database Connection "
        '
        'btnManual
        '
        Me.btnManual.Location = New System.Drawing.Point(415, 81)
        Me.btnManual.Name = "btnManual"
        Me.btnManual.Size = New System.Drawing.Size(128, 23)
        Me.btnManual.TabIndex = 12
        Me.btnManual.Text = "Manual Link"
        Me.btnManual.UseVisualStyleBackColor = True
        '
        'btnCreateNew
        '
        Me.btnCreateNew.Location = New System.Drawing.Point(415, 52)
        Me.btnCreateNew.Name = "btnCreateNew"
        Me.btnCreateNew.Size = New System.Drawing.Size(128, 23)
        Me.btnCreateNew.TabIndex = 8
        Me.btnCreateNew.Text = "Create New"
        Me.btnCreateNew.UseVisualStyleBackColor = True
        '
        'btnFindDB
        '
        Me.btnFindDB.Location = New System.Drawing.Point(415, 19)
        Me.btnFindDB.Name = "btnFindDB"
        Me.btnFindDB.Size = New System.Drawing.Size(128, 27)
        Me.btnFindDB.TabIndex = 11
        Me.btnFindDB.Text = "Locate Existing"
        Me.btnFindDB.UseVisualStyleBackColor = True
        '
        'txtConnectionString
        '
        Me.txtConnectionString.BackColor = System.Drawing.SystemColors.Window
        Me.txtConnectionString.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConnectionString.Location = New System.Drawing.Point(6, 19)
        Me.txtConnectionString.Multiline = True
        Me.txtConnectionString.Name = "txtConnectionString"
        Me.txtConnectionString.Size = New System.Drawing.Size(388, 85)
        Me.txtConnectionString.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(558, 21)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.btnSaveURL)
        Me.GroupBox1.Controls.Add(Me.txtFaCSIA_URL)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(639, 68)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "URL for CCMS Connection"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(558, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnSaveURL
        '
        Me.btnSaveURL.Location = New System.Drawing.Point(415, 24)
        Me.btnSaveURL.Name = "btnSaveURL"
        Me.btnSaveURL.Size = New System.Drawing.Size(128, 23)
        Me.btnSaveURL.TabIndex = 2
        Me.btnSaveURL.Text = "Test Connection"
        Me.btnSaveURL.UseVisualStyleBackColor = True
        '
        'txtFaCSIA_URL
        '
        Me.txtFaCSIA_URL.Location = New System.Drawing.Point(6, 24)
        Me.txtFaCSIA_URL.Name = "txtFaCSIA_URL"
        Me.txtFaCSIA_URL.Size = New System.Drawing.Size(388, 20)
        Me.txtFaCSIA_URL.TabIndex = 0
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(12, 222)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(98, 41)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        Me.btnImport.Visible = False
        '
        'butConvert
        '
        Me.butConvert.Location = New System.Drawing.Point(484, 225)
        Me.butConvert.Name = "butConvert"
        Me.butConvert.Size = New System.Drawing.Size(160, 22)
        Me.butConvert.TabIndex = 8
        Me.butConvert.Text = "Convert"
        Me.butConvert.UseVisualStyleBackColor = True
        Me.butConvert.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(392, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'butNewOwner
        '
        Me.butNewOwner.Location = New System.Drawing.Point(170, 222)
        Me.butNewOwner.Name = "butNewOwner"
        Me.butNewOwner.Size = New System.Drawing.Size(110, 41)
        Me.butNewOwner.TabIndex = 10
        Me.butNewOwner.Text = "Clear Tables For New Owner"
        Me.butNewOwner.UseVisualStyleBackColor = True
        Me.butNewOwner.Visible = False
        '
        'butImportFromSampleXL
        '
        Me.butImportFromSampleXL.Location = New System.Drawing.Point(484, 250)
        Me.butImportFromSampleXL.Name = "butImportFromSampleXL"
        Me.butImportFromSampleXL.Size = New System.Drawing.Size(160, 23)
        Me.butImportFromSampleXL.TabIndex = 11
        Me.butImportFromSampleXL.Text = "Import Sample Data"
        Me.butImportFromSampleXL.UseVisualStyleBackColor = True
        Me.butImportFromSampleXL.Visible = False
        '
        'frmDatabaseLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(706, 275)
        Me.Controls.Add(Me.butImportFromSampleXL)
        Me.Controls.Add(Me.butNewOwner)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.butConvert)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDatabaseLocation"
        Me.Tag = "DatabaseLocation"
        Me.Text = "Database Location"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnFindDB As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSaveURL As System.Windows.Forms.Button
    Friend WithEvents txtFaCSIA_URL As System.Windows.Forms.TextBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnCreateNew As System.Windows.Forms.Button
    Friend WithEvents btnManual As System.Windows.Forms.Button
    Friend WithEvents butConvert As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butNewOwner As System.Windows.Forms.Button
    Friend WithEvents butImportFromSampleXL As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
