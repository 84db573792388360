<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmJFA
        Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Start = New System.Windows.Forms.ColumnHeader()
        Me.EndDate = New System.Windows.Forms.ColumnHeader()
        Me.Days = New System.Windows.Forms.ColumnHeader()
        Me.Comments = New System.Windows.Forms.ColumnHeader()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Start, Me.EndDate, Me.Days, Me.Comments})
        Me.ListView1.Location = New System.Drawing.Point(12, 46)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(581, 139)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Start
        '
        Me.Start.Text = "Start"
        Me.Start.Width = 100
        '
        'EndDate
        '
        Me.EndDate.Text = "End"
        Me.EndDate.Width = 100
        '
        'Days
        '
        Me.Days.Text = "Days"
        Me.Days.Width = 100
        '
        'Comments
        '
        Me.Comments.Text = "Comments"
        Me.Comments.Width = 500
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "JFA Elegibility Records"
        '
        'frmJFA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 197)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListView1)
        Me.Name = "frmJFA"
        Me.Text = "JFA Eligibility"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListView1 As ListView
    Friend WithEvents Start As ColumnHeader
    Friend WithEvents EndDate As ColumnHeader
    Friend WithEvents Days As ColumnHeader
    Friend WithEvents Comments As ColumnHeader
    Friend WithEvents Label1 As Label
End Class
