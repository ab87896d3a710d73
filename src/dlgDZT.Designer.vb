<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgDZT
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
        Me.picBscan = New System.Windows.Forms.PictureBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsTrace = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsMarkers = New System.Windows.Forms.ToolStripStatusLabel
        Me.tcScansSecond = New System.Windows.Forms.ToolStripStatusLabel
        CType(Me.picBscan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'picBscan
        '
        Me.picBscan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBscan.Location = New System.Drawing.Point(1, 1)
        Me.picBscan.Name = "picBscan"
        Me.picBscan.Size = New System.Drawing.Size(400, 248)
        Me.picBscan.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBscan.TabIndex = 0
        Me.picBscan.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsTrace, Me.tsMarkers, Me.tcScansSecond})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 252)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(404, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsTrace
        '
        Me.tsTrace.Name = "tsTrace"
        Me.tsTrace.Size = New System.Drawing.Size(0, 17)
        '
        'tsMarkers
        '
        Me.tsMarkers.Name = "tsMarkers"
        Me.tsMarkers.Size = New System.Drawing.Size(111, 17)
        Me.tsMarkers.Text = "ToolStripStatusLabel2"
        '
        'tcScansSecond
        '
        Me.tcScansSecond.Name = "tcScansSecond"
        Me.tcScansSecond.Size = New System.Drawing.Size(111, 17)
        Me.tcScansSecond.Text = "ToolStripStatusLabel3"
        '
        'dlgDZT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 274)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.picBscan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgDZT"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dialog4"
        CType(Me.picBscan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picBscan As System.Windows.Forms.PictureBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsTrace As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsMarkers As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tcScansSecond As System.Windows.Forms.ToolStripStatusLabel
End Class
