<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Carta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Carta))
        Me.OP = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.mnuObj = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhotoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LatitudeLongitudeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VelosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteObjToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowMarkerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblLL = New System.Windows.Forms.Label()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.mnuObj.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OP
        '
        Me.OP.FileName = "OpenFileDialog1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'mnuObj
        '
        Me.mnuObj.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowNotesToolStripMenuItem, Me.PhotoToolStripMenuItem, Me.LatitudeLongitudeToolStripMenuItem, Me.VelosToolStripMenuItem, Me.CreateReportToolStripMenuItem, Me.XYToolStripMenuItem, Me.DeleteObjToolStripMenuItem, Me.ShowMarkerToolStripMenuItem})
        Me.mnuObj.Name = "mnuObj"
        Me.mnuObj.Size = New System.Drawing.Size(178, 180)
        '
        'ShowNotesToolStripMenuItem
        '
        Me.ShowNotesToolStripMenuItem.Name = "ShowNotesToolStripMenuItem"
        Me.ShowNotesToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ShowNotesToolStripMenuItem.Text = "Notes"
        '
        'PhotoToolStripMenuItem
        '
        Me.PhotoToolStripMenuItem.Name = "PhotoToolStripMenuItem"
        Me.PhotoToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.PhotoToolStripMenuItem.Text = "Photo"
        '
        'LatitudeLongitudeToolStripMenuItem
        '
        Me.LatitudeLongitudeToolStripMenuItem.Name = "LatitudeLongitudeToolStripMenuItem"
        Me.LatitudeLongitudeToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.LatitudeLongitudeToolStripMenuItem.Text = "Latitude & Longitude"
        '
        'VelosToolStripMenuItem
        '
        Me.VelosToolStripMenuItem.Name = "VelosToolStripMenuItem"
        Me.VelosToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.VelosToolStripMenuItem.Text = "Velocity"
        '
        'CreateReportToolStripMenuItem
        '
        Me.CreateReportToolStripMenuItem.Name = "CreateReportToolStripMenuItem"
        Me.CreateReportToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.CreateReportToolStripMenuItem.Text = "Create Report"
        '
        'XYToolStripMenuItem
        '
        Me.XYToolStripMenuItem.Name = "XYToolStripMenuItem"
        Me.XYToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.XYToolStripMenuItem.Text = "X & Y"
        '
        'DeleteObjToolStripMenuItem
        '
        Me.DeleteObjToolStripMenuItem.Name = "DeleteObjToolStripMenuItem"
        Me.DeleteObjToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.DeleteObjToolStripMenuItem.Text = "Delete Obj"
        '
        'ShowMarkerToolStripMenuItem
        '
        Me.ShowMarkerToolStripMenuItem.Name = "ShowMarkerToolStripMenuItem"
        Me.ShowMarkerToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ShowMarkerToolStripMenuItem.Text = "Show Marker"
        '
        'lblLL
        '
        Me.lblLL.AutoSize = True
        Me.lblLL.BackColor = System.Drawing.Color.White
        Me.lblLL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLL.Location = New System.Drawing.Point(0, 391)
        Me.lblLL.Name = "lblLL"
        Me.lblLL.Size = New System.Drawing.Size(21, 15)
        Me.lblLL.TabIndex = 4
        Me.lblLL.Text = "00"
        Me.lblLL.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(253, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 32)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.MinimumSize = New System.Drawing.Size(100, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(481, 440)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(-800, -800)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(181, 113)
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'Carta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(481, 440)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblLL)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Carta"
        Me.Text = "Map"
        Me.mnuObj.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OP As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuObj As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteObjToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LatitudeLongitudeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VelosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XYToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLL As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ShowNotesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ShowMarkerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
