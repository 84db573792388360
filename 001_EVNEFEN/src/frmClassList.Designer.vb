<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassList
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
        Me.lblClasses = New System.Windows.Forms.Label()
        Me.dgvClasses = New System.Windows.Forms.DataGridView()
        Me.colClassCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClassName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMaximum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblSessions = New System.Windows.Forms.Label()
        Me.dgvSessions = New System.Windows.Forms.DataGridView()
        Me.colSessionName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFinish = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCost = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddClass = New System.Windows.Forms.Button()
        Me.btnEditClass = New System.Windows.Forms.Button()
        Me.btnDeleteClass = New System.Windows.Forms.Button()
        Me.btnAddSession = New System.Windows.Forms.Button()
        Me.btnEditSession = New System.Windows.Forms.Button()
        Me.btnDeleteSession = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvClasses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSessions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblClasses
        '
        Me.lblClasses.AutoSize = True
        Me.lblClasses.Location = New System.Drawing.Point(12, 9)
        Me.lblClasses.Name = "lblClasses"
        Me.lblClasses.TabIndex = 0
        Me.lblClasses.Text = "Classes"
        '
        'dgvClasses
        '
        Me.dgvClasses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvClasses.AllowUserToAddRows = False
        Me.dgvClasses.AllowUserToDeleteRows = False
        Me.dgvClasses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvClasses.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colClassCode, Me.colClassName, Me.colMaximum})
        Me.dgvClasses.Location = New System.Drawing.Point(12, 28)
        Me.dgvClasses.Name = "dgvClasses"
        Me.dgvClasses.Size = New System.Drawing.Size(330, 330)
        Me.dgvClasses.TabIndex = 1
        Me.dgvClasses.AutoGenerateColumns = False
        Me.dgvClasses.MultiSelect = False
        Me.dgvClasses.ReadOnly = True
        Me.dgvClasses.RowHeadersVisible = False
        Me.dgvClasses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colClassCode
        '
        Me.colClassCode.DataPropertyName = "Code"
        Me.colClassCode.HeaderText = "Code"
        Me.colClassCode.Name = "colClassCode"
        Me.colClassCode.ReadOnly = True
        Me.colClassCode.Width = 60
        '
        'colClassName
        '
        Me.colClassName.DataPropertyName = "Name"
        Me.colClassName.HeaderText = "Name"
        Me.colClassName.Name = "colClassName"
        Me.colClassName.ReadOnly = True
        Me.colClassName.Width = 170
        '
        'colMaximum
        '
        Me.colMaximum.DataPropertyName = "Maximum"
        Me.colMaximum.HeaderText = "Maximum"
        Me.colMaximum.Name = "colMaximum"
        Me.colMaximum.ReadOnly = True
        Me.colMaximum.Width = 70
        '
        'lblSessions
        '
        Me.lblSessions.AutoSize = True
        Me.lblSessions.Location = New System.Drawing.Point(354, 9)
        Me.lblSessions.Name = "lblSessions"
        Me.lblSessions.TabIndex = 2
        Me.lblSessions.Text = "Sessions of the selected class"
        '
        'dgvSessions
        '
        Me.dgvSessions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSessions.AllowUserToAddRows = False
        Me.dgvSessions.AllowUserToDeleteRows = False
        Me.dgvSessions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSessions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSessionName, Me.colStart, Me.colFinish, Me.colHours, Me.colCost})
        Me.dgvSessions.Location = New System.Drawing.Point(354, 28)
        Me.dgvSessions.Name = "dgvSessions"
        Me.dgvSessions.Size = New System.Drawing.Size(454, 330)
        Me.dgvSessions.TabIndex = 3
        Me.dgvSessions.AutoGenerateColumns = False
        Me.dgvSessions.MultiSelect = False
        Me.dgvSessions.ReadOnly = True
        Me.dgvSessions.RowHeadersVisible = False
        Me.dgvSessions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colSessionName
        '
        Me.colSessionName.DataPropertyName = "Name"
        Me.colSessionName.HeaderText = "Session"
        Me.colSessionName.Name = "colSessionName"
        Me.colSessionName.ReadOnly = True
        Me.colSessionName.Width = 160
        '
        'colStart
        '
        Me.colStart.DataPropertyName = "Start"
        Me.colStart.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle With {.Format = "HH:mm"}
        Me.colStart.HeaderText = "Start"
        Me.colStart.Name = "colStart"
        Me.colStart.ReadOnly = True
        Me.colStart.Width = 60
        '
        'colFinish
        '
        Me.colFinish.DataPropertyName = "Finish"
        Me.colFinish.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle With {.Format = "HH:mm"}
        Me.colFinish.HeaderText = "Finish"
        Me.colFinish.Name = "colFinish"
        Me.colFinish.ReadOnly = True
        Me.colFinish.Width = 60
        '
        'colHours
        '
        Me.colHours.DataPropertyName = "Hours"
        Me.colHours.HeaderText = "Hours"
        Me.colHours.Name = "colHours"
        Me.colHours.ReadOnly = True
        Me.colHours.Width = 60
        '
        'colCost
        '
        Me.colCost.DataPropertyName = "Cost"
        Me.colCost.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle With {.Format = "c2"}
        Me.colCost.HeaderText = "Cost"
        Me.colCost.Name = "colCost"
        Me.colCost.ReadOnly = True
        Me.colCost.Width = 80
        '
        'btnAddClass
        '
        Me.btnAddClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddClass.Location = New System.Drawing.Point(12, 370)
        Me.btnAddClass.Name = "btnAddClass"
        Me.btnAddClass.Size = New System.Drawing.Size(75, 30)
        Me.btnAddClass.TabIndex = 4
        Me.btnAddClass.Text = "Add"
        Me.btnAddClass.UseVisualStyleBackColor = True
        '
        'btnEditClass
        '
        Me.btnEditClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditClass.Location = New System.Drawing.Point(93, 370)
        Me.btnEditClass.Name = "btnEditClass"
        Me.btnEditClass.Size = New System.Drawing.Size(75, 30)
        Me.btnEditClass.TabIndex = 5
        Me.btnEditClass.Text = "Edit"
        Me.btnEditClass.UseVisualStyleBackColor = True
        '
        'btnDeleteClass
        '
        Me.btnDeleteClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteClass.Location = New System.Drawing.Point(174, 370)
        Me.btnDeleteClass.Name = "btnDeleteClass"
        Me.btnDeleteClass.Size = New System.Drawing.Size(75, 30)
        Me.btnDeleteClass.TabIndex = 6
        Me.btnDeleteClass.Text = "Delete"
        Me.btnDeleteClass.UseVisualStyleBackColor = True
        '
        'btnAddSession
        '
        Me.btnAddSession.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddSession.Location = New System.Drawing.Point(354, 370)
        Me.btnAddSession.Name = "btnAddSession"
        Me.btnAddSession.Size = New System.Drawing.Size(90, 30)
        Me.btnAddSession.TabIndex = 7
        Me.btnAddSession.Text = "Add Session"
        Me.btnAddSession.UseVisualStyleBackColor = True
        '
        'btnEditSession
        '
        Me.btnEditSession.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditSession.Location = New System.Drawing.Point(450, 370)
        Me.btnEditSession.Name = "btnEditSession"
        Me.btnEditSession.Size = New System.Drawing.Size(90, 30)
        Me.btnEditSession.TabIndex = 8
        Me.btnEditSession.Text = "Edit Session"
        Me.btnEditSession.UseVisualStyleBackColor = True
        '
        'btnDeleteSession
        '
        Me.btnDeleteSession.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteSession.Location = New System.Drawing.Point(546, 370)
        Me.btnDeleteSession.Name = "btnDeleteSession"
        Me.btnDeleteSession.Size = New System.Drawing.Size(100, 30)
        Me.btnDeleteSession.TabIndex = 9
        Me.btnDeleteSession.Text = "Delete Session"
        Me.btnDeleteSession.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(733, 370)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmClassList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(820, 420)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDeleteSession)
        Me.Controls.Add(Me.btnEditSession)
        Me.Controls.Add(Me.btnAddSession)
        Me.Controls.Add(Me.btnDeleteClass)
        Me.Controls.Add(Me.btnEditClass)
        Me.Controls.Add(Me.btnAddClass)
        Me.Controls.Add(Me.dgvSessions)
        Me.Controls.Add(Me.lblSessions)
        Me.Controls.Add(Me.dgvClasses)
        Me.Controls.Add(Me.lblClasses)
        Me.Name = "frmClassList"
        Me.Text = "Classes / Sessions"
        CType(Me.dgvClasses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSessions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblClasses As System.Windows.Forms.Label
    Friend WithEvents dgvClasses As System.Windows.Forms.DataGridView
    Friend WithEvents colClassCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colClassName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMaximum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblSessions As System.Windows.Forms.Label
    Friend WithEvents dgvSessions As System.Windows.Forms.DataGridView
    Friend WithEvents colSessionName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFinish As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHours As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAddClass As System.Windows.Forms.Button
    Friend WithEvents btnEditClass As System.Windows.Forms.Button
    Friend WithEvents btnDeleteClass As System.Windows.Forms.Button
    Friend WithEvents btnAddSession As System.Windows.Forms.Button
    Friend WithEvents btnEditSession As System.Windows.Forms.Button
    Friend WithEvents btnDeleteSession As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
