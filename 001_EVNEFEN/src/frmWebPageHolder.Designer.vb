<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebPageHolder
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
        Me.wbWebPage = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'wbWebPage
        '
        Me.wbWebPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbWebPage.Location = New System.Drawing.Point(0, 0)
        Me.wbWebPage.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbWebPage.Size = New System.Drawing.Size(984, 661)
        Me.wbWebPage.TabIndex = 0
        Me.wbWebPage.Name = "wbWebPage"
        '
        'frmWebPageHolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.wbWebPage)
        Me.Text = "Web Site"
        Me.Name = "frmWebPageHolder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents wbWebPage As WebBrowser
End Class
