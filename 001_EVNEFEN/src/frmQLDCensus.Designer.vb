<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQLDCensus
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
        Me.lblReferenceWeek = New System.Windows.Forms.Label()
        Me.txtCensusWeek = New System.Windows.Forms.TextBox()
        Me.lblDisplayDates = New System.Windows.Forms.Label()
        Me.butRecalc = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblReferenceWeek
        '
        Me.lblReferenceWeek.AutoSize = True
        Me.lblReferenceWeek.Location = New System.Drawing.Point(12, 15)
        Me.lblReferenceWeek.Name = "lblReferenceWeek"
        Me.lblReferenceWeek.Size = New System.Drawing.Size(75, 13)
        Me.lblReferenceWeek.TabIndex = 0
        Me.lblReferenceWeek.Text = "Census Week"
        '
        'txtCensusWeek
        '
        Me.txtCensusWeek.MaxLength = 4
        Me.txtCensusWeek.Location = New System.Drawing.Point(95, 12)
        Me.txtCensusWeek.Name = "txtCensusWeek"
        Me.txtCensusWeek.Size = New System.Drawing.Size(48, 20)
        Me.txtCensusWeek.TabIndex = 1
        '
        'lblDisplayDates
        '
        Me.lblDisplayDates.AutoSize = True
        Me.lblDisplayDates.Location = New System.Drawing.Point(150, 15)
        Me.lblDisplayDates.Name = "lblDisplayDates"
        Me.lblDisplayDates.Size = New System.Drawing.Size(160, 13)
        Me.lblDisplayDates.TabIndex = 2
        Me.lblDisplayDates.Text = ""
        '
        'butRecalc
        '
        Me.butRecalc.UseVisualStyleBackColor = True
        Me.butRecalc.Location = New System.Drawing.Point(320, 10)
        Me.butRecalc.Name = "butRecalc"
        Me.butRecalc.Size = New System.Drawing.Size(75, 23)
        Me.butRecalc.TabIndex = 3
        Me.butRecalc.Text = "Recalc"
        '
        'DataGridView1
        '
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDescription, Me.colCount})
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Location = New System.Drawing.Point(12, 45)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(396, 320)
        Me.DataGridView1.TabIndex = 4
        '
        'colDescription
        '
        Me.colDescription.HeaderText = "Children"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.Width = 260
        '
        'colCount
        '
        Me.colCount.HeaderText = "Count"
        Me.colCount.Name = "colCount"
        Me.colCount.ReadOnly = True
        Me.colCount.Width = 100
        '
        'frmQLDCensus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 380)
        Me.Controls.Add(Me.lblReferenceWeek)
        Me.Controls.Add(Me.txtCensusWeek)
        Me.Controls.Add(Me.lblDisplayDates)
        Me.Controls.Add(Me.butRecalc)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "frmQLDCensus"
        Me.Text = "QLD Census"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReferenceWeek As System.Windows.Forms.Label
    Friend WithEvents txtCensusWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblDisplayDates As System.Windows.Forms.Label
    Friend WithEvents butRecalc As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCount As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
