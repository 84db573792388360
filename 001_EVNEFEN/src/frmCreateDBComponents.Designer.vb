<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateDBComponents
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.clbComponents = New System.Windows.Forms.CheckedListBox()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.Text = "Components to build"
        Me.Label1.TabIndex = 0
        Me.Label1.Name = "Label1"
        '
        'clbComponents
        '
        Me.clbComponents.CheckOnClick = True
        Me.clbComponents.FormattingEnabled = True
        Me.clbComponents.Location = New System.Drawing.Point(12, 30)
        Me.clbComponents.Size = New System.Drawing.Size(360, 169)
        Me.clbComponents.TabIndex = 1
        Me.clbComponents.Name = "clbComponents"
        '
        'btnBuild
        '
        Me.btnBuild.Location = New System.Drawing.Point(272, 205)
        Me.btnBuild.Size = New System.Drawing.Size(100, 23)
        Me.btnBuild.Text = "Build"
        Me.btnBuild.UseVisualStyleBackColor = True
        Me.btnBuild.TabIndex = 2
        Me.btnBuild.Name = "btnBuild"
        '
        'lstLog
        '
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.Location = New System.Drawing.Point(12, 236)
        Me.lstLog.Size = New System.Drawing.Size(360, 134)
        Me.lstLog.TabIndex = 3
        Me.lstLog.Name = "lstLog"
        '
        'frmCreateDBComponents
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 382)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.clbComponents)
        Me.Controls.Add(Me.btnBuild)
        Me.Controls.Add(Me.lstLog)
        Me.Text = "Build Database Components"
        Me.Name = "frmCreateDBComponents"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents clbComponents As CheckedListBox
    Friend WithEvents btnBuild As Button
    Friend WithEvents lstLog As ListBox
End Class
