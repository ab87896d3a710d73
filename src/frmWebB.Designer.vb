<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebB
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
        Me.WebContent = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'WebContent
        '
        Me.WebContent.AllowNavigation = False
        Me.WebContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebContent.Location = New System.Drawing.Point(0, 0)
        Me.WebContent.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebContent.Name = "WebContent"
        Me.WebContent.Size = New System.Drawing.Size(748, 669)
        Me.WebContent.TabIndex = 0
        '
        'frmWebB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 669)
        Me.Controls.Add(Me.WebContent)
        Me.Name = "frmWebB"
        Me.Text = "Form5"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebContent As System.Windows.Forms.WebBrowser
End Class
