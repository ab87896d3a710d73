<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lPosCnt As System.Windows.Forms.Label
    Friend WithEvents GPSDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents label13 As System.Windows.Forms.Label
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mnuReport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CreateReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNotesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhotoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowMarkerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lPosCnt = New System.Windows.Forms.Label
        Me.GPSDataGrid = New System.Windows.Forms.DataGridView
        Me.label13 = New System.Windows.Forms.Label
        Me.txtSpeed = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.mnuReport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SerchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PhotoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowMarkerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.GPSDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'lPosCnt
        '
        Me.lPosCnt.Location = New System.Drawing.Point(97, 782)
        Me.lPosCnt.Name = "lPosCnt"
        Me.lPosCnt.Size = New System.Drawing.Size(100, 23)
        Me.lPosCnt.TabIndex = 21
        Me.lPosCnt.Text = "0"
        '
        'GPSDataGrid
        '
        Me.GPSDataGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.GPSDataGrid.AllowUserToAddRows = False
        Me.GPSDataGrid.AllowUserToDeleteRows = False
        Me.GPSDataGrid.AllowUserToOrderColumns = True
        Me.GPSDataGrid.AllowUserToResizeRows = False
        Me.GPSDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GPSDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GPSDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.GPSDataGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.GPSDataGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        Me.GPSDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.GPSDataGrid.EnableHeadersVisualStyles = False
        Me.GPSDataGrid.Location = New System.Drawing.Point(0, 0)
        Me.GPSDataGrid.Name = "GPSDataGrid"
        Me.GPSDataGrid.ReadOnly = True
        Me.GPSDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GPSDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GPSDataGrid.ShowCellToolTips = False
        Me.GPSDataGrid.Size = New System.Drawing.Size(444, 248)
        Me.GPSDataGrid.TabIndex = 22
        '
        'label13
        '
        Me.label13.Location = New System.Drawing.Point(275, 623)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(72, 23)
        Me.label13.TabIndex = 27
        Me.label13.Text = "Speed (m/s)"
        Me.label13.Visible = False
        '
        'txtSpeed
        '
        Me.txtSpeed.Location = New System.Drawing.Point(347, 623)
        Me.txtSpeed.Name = "txtSpeed"
        Me.txtSpeed.Size = New System.Drawing.Size(100, 20)
        Me.txtSpeed.TabIndex = 26
        Me.txtSpeed.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(256, 619)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 19)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "00"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(443, 582)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(97, 35)
        Me.Button2.TabIndex = 34
        Me.Button2.Text = "FTDI"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(92, 505)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(18, 14)
        Me.lblStatus.TabIndex = 67
        Me.lblStatus.Visible = False
        '
        'mnuReport
        '
        Me.mnuReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNotesToolStripMenuItem, Me.CreateReportToolStripMenuItem, Me.SerchToolStripMenuItem, Me.PhotoToolStripMenuItem, Me.ShowMarkerToolStripMenuItem})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(184, 136)
        '
        'AddNotesToolStripMenuItem
        '
        Me.AddNotesToolStripMenuItem.Name = "AddNotesToolStripMenuItem"
        Me.AddNotesToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.AddNotesToolStripMenuItem.Text = "Notes"
        '
        'CreateReportToolStripMenuItem
        '
        Me.CreateReportToolStripMenuItem.Name = "CreateReportToolStripMenuItem"
        Me.CreateReportToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.CreateReportToolStripMenuItem.Text = "Create HTML Report"
        '
        'SerchToolStripMenuItem
        '
        Me.SerchToolStripMenuItem.Name = "SerchToolStripMenuItem"
        Me.SerchToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.SerchToolStripMenuItem.Text = "Search"
        '
        'PhotoToolStripMenuItem
        '
        Me.PhotoToolStripMenuItem.Name = "PhotoToolStripMenuItem"
        Me.PhotoToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.PhotoToolStripMenuItem.Text = "Photo"
        '
        'ShowMarkerToolStripMenuItem
        '
        Me.ShowMarkerToolStripMenuItem.Name = "ShowMarkerToolStripMenuItem"
        Me.ShowMarkerToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ShowMarkerToolStripMenuItem.Text = "Show Marker"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(444, 248)
        Me.ContextMenuStrip = Me.mnuReport
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.label13)
        Me.Controls.Add(Me.txtSpeed)
        Me.Controls.Add(Me.lPosCnt)
        Me.Controls.Add(Me.GPSDataGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DataBase"
        CType(Me.GPSDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuReport.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
