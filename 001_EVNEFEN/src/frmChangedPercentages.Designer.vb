<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangedPercentages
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
		Me.btnPrint = New System.Windows.Forms.Button()
		Me.ListView1 = New System.Windows.Forms.ListView()
		Me.Child = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.FromPercent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ToPercent = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
		Me.butClose = New System.Windows.Forms.Button()
		Me.SuspendLayout
		'
		'btnPrint
		'
		Me.btnPrint.Location = New System.Drawing.Point(33, 298)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.Size = New System.Drawing.Size(90, 29)
		Me.btnPrint.TabIndex = 1
		Me.btnPrint.Text = "Print"
		Me.btnPrint.UseVisualStyleBackColor = true
		'
		'ListView1
		'
		Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Child, Me.FromPercent, Me.ToPercent})
		Me.ListView1.Location = New System.Drawing.Point(12, 3)
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(322, 283)
		Me.ListView1.TabIndex = 2
		Me.ListView1.UseCompatibleStateImageBehavior = false
		Me.ListView1.View = System.Windows.Forms.View.Details
		'
		'Child
		'
		Me.Child.Text = "Child"
		Me.Child.Width = 180
		'
		'FromPercent
		'
		Me.FromPercent.Text = "From %"
		Me.FromPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'ToPercent
		'
		Me.ToPercent.Text = "To %"
		Me.ToPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'butClose
		'
		Me.butClose.Location = New System.Drawing.Point(227, 298)
		Me.butClose.Name = "butClose"
		Me.butClose.Size = New System.Drawing.Size(90, 29)
		Me.butClose.TabIndex = 3
		Me.butClose.Text = "Close"
		Me.butClose.UseVisualStyleBackColor = true
		'
		'frmChangedPercentages
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(346, 339)
		Me.Controls.Add(Me.butClose)
		Me.Controls.Add(Me.ListView1)
		Me.Controls.Add(Me.btnPrint)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "frmChangedPercentages"
		Me.Text = "Changed Percentages"
		Me.ResumeLayout(false)

End Sub
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Child As System.Windows.Forms.ColumnHeader
    Friend WithEvents FromPercent As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToPercent As System.Windows.Forms.ColumnHeader
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
