<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Msg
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Msg))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Pic15.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Pic14.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Pic13.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Pic12.bmp")
        Me.ImageList1.Images.SetKeyName(4, "Pic11.bmp")
        Me.ImageList1.Images.SetKeyName(5, "Pic10.bmp")
        Me.ImageList1.Images.SetKeyName(6, "Pic9.bmp")
        Me.ImageList1.Images.SetKeyName(7, "Pic8.bmp")
        Me.ImageList1.Images.SetKeyName(8, "Pic7.bmp")
        Me.ImageList1.Images.SetKeyName(9, "Pic6.bmp")
        Me.ImageList1.Images.SetKeyName(10, "Pic5.bmp")
        Me.ImageList1.Images.SetKeyName(11, "Pic4.bmp")
        Me.ImageList1.Images.SetKeyName(12, "Pic3.bmp")
        Me.ImageList1.Images.SetKeyName(13, "Pic2.bmp")
        Me.ImageList1.Images.SetKeyName(14, "Pic1.bmp")
        Me.ImageList1.Images.SetKeyName(15, "Pic0.bmp")
        '
        'Timer1
        '
        Me.Timer1.Interval = 40
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(2, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 256)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Msg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(165, 267)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "Msg"
        Me.Text = "Form5"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
