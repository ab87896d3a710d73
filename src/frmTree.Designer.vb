<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTree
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTree))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.SelectDBToolStripMenuItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectDBToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddMapToLibToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditPoint1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.treeFiles = New System.Windows.Forms.TreeView()
        Me.IconsImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnsave = New System.Windows.Forms.Button()
        Me.btSelect = New System.Windows.Forms.Button()
        Me.picLM = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbXYMode = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtNorth2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEast2 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNorth1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEast1 = New System.Windows.Forms.TextBox()
        Me.OP = New System.Windows.Forms.OpenFileDialog()
        Me.SV = New System.Windows.Forms.SaveFileDialog()
        Me.mnuMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddMapToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObject = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteLibToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRaport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenRaportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.mnuData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1.SuspendLayout()
        Me.SelectDBToolStripMenuItem.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.picLM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.mnuMap.SuspendLayout()
        Me.mnuObject.SuspendLayout()
        Me.mnuRaport.SuspendLayout()
        Me.mnuData.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.ContextMenuStrip = Me.SelectDBToolStripMenuItem
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(189, 396)
        Me.TabControl1.TabIndex = 1
        '
        'SelectDBToolStripMenuItem
        '
        Me.SelectDBToolStripMenuItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectDBToolStripMenuItem1, Me.AddMapToLibToolStripMenuItem, Me.EditPoint1ToolStripMenuItem})
        Me.SelectDBToolStripMenuItem.Name = "ContextMenuMap"
        Me.SelectDBToolStripMenuItem.Size = New System.Drawing.Size(141, 70)
        '
        'SelectDBToolStripMenuItem1
        '
        Me.SelectDBToolStripMenuItem1.Name = "SelectDBToolStripMenuItem1"
        Me.SelectDBToolStripMenuItem1.Size = New System.Drawing.Size(140, 22)
        Me.SelectDBToolStripMenuItem1.Text = "Select DB"
        '
        'AddMapToLibToolStripMenuItem
        '
        Me.AddMapToLibToolStripMenuItem.Name = "AddMapToLibToolStripMenuItem"
        Me.AddMapToLibToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.AddMapToLibToolStripMenuItem.Text = "Rename DB"
        '
        'EditPoint1ToolStripMenuItem
        '
        Me.EditPoint1ToolStripMenuItem.Name = "EditPoint1ToolStripMenuItem"
        Me.EditPoint1ToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.EditPoint1ToolStripMenuItem.Text = "Delete DB"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Controls.Add(Me.txtSource)
        Me.TabPage1.Controls.Add(Me.treeFiles)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(181, 370)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Project Explorer"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(410, 447)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(121, 97)
        Me.ListView1.TabIndex = 33
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.Visible = False
        '
        'txtSource
        '
        Me.txtSource.Location = New System.Drawing.Point(421, 477)
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSource.Size = New System.Drawing.Size(110, 50)
        Me.txtSource.TabIndex = 32
        Me.txtSource.Visible = False
        '
        'treeFiles
        '
        Me.treeFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeFiles.FullRowSelect = True
        Me.treeFiles.Location = New System.Drawing.Point(6, 6)
        Me.treeFiles.Name = "treeFiles"
        Me.treeFiles.Size = New System.Drawing.Size(169, 412)
        Me.treeFiles.StateImageList = Me.IconsImageList
        Me.treeFiles.TabIndex = 4
        '
        'IconsImageList
        '
        Me.IconsImageList.ImageStream = CType(resources.GetObject("IconsImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconsImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconsImageList.Images.SetKeyName(0, "")
        Me.IconsImageList.Images.SetKeyName(1, "")
        Me.IconsImageList.Images.SetKeyName(2, "")
        Me.IconsImageList.Images.SetKeyName(3, "")
        Me.IconsImageList.Images.SetKeyName(4, "Map_nt.ico")
        Me.IconsImageList.Images.SetKeyName(5, "Mark_nt.ico")
        Me.IconsImageList.Images.SetKeyName(6, "Report_nt.ico")
        Me.IconsImageList.Images.SetKeyName(7, "Database_nt.ico")
        Me.IconsImageList.Images.SetKeyName(8, "selected_db_nt.ico")
        Me.IconsImageList.Images.SetKeyName(9, "Select map.ico")
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(12, 346)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(136, 20)
        Me.TextBox2.TabIndex = 3
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(137, 500)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(85, 20)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.btnsave)
        Me.TabPage2.Controls.Add(Me.btSelect)
        Me.TabPage2.Controls.Add(Me.picLM)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.cmbXYMode)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.txtName)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(181, 370)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Add map to lib."
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Button2.Location = New System.Drawing.Point(89, 292)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 26)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Reset Point2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Red
        Me.Button1.Location = New System.Drawing.Point(10, 292)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(77, 26)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Reset Point1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(245, 264)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Label8"
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(245, 282)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Label9"
        Me.Label9.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(245, 245)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Label7"
        Me.Label7.Visible = False
        '
        'btnsave
        '
        Me.btnsave.Enabled = False
        Me.btnsave.Location = New System.Drawing.Point(138, 333)
        Me.btnsave.Name = "btnsave"
        Me.btnsave.Size = New System.Drawing.Size(37, 26)
        Me.btnsave.TabIndex = 38
        Me.btnsave.Text = "Add "
        Me.btnsave.UseVisualStyleBackColor = True
        '
        'btSelect
        '
        Me.btSelect.Location = New System.Drawing.Point(15, 6)
        Me.btSelect.Name = "btSelect"
        Me.btSelect.Size = New System.Drawing.Size(124, 26)
        Me.btSelect.TabIndex = 37
        Me.btSelect.Text = "Open Image"
        Me.btSelect.UseVisualStyleBackColor = True
        '
        'picLM
        '
        Me.picLM.Location = New System.Drawing.Point(6, 516)
        Me.picLM.Name = "picLM"
        Me.picLM.Size = New System.Drawing.Size(114, 107)
        Me.picLM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLM.TabIndex = 36
        Me.picLM.TabStop = False
        Me.picLM.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Add XY mode:"
        '
        'cmbXYMode
        '
        Me.cmbXYMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbXYMode.FormattingEnabled = True
        Me.cmbXYMode.Items.AddRange(New Object() {"Two Points ", "Upper/Lower Corners", "GeoTIFF"})
        Me.cmbXYMode.Location = New System.Drawing.Point(15, 51)
        Me.cmbXYMode.Name = "cmbXYMode"
        Me.cmbXYMode.Size = New System.Drawing.Size(148, 21)
        Me.cmbXYMode.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 321)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Map Name"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(6, 337)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 20)
        Me.txtName.TabIndex = 31
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.txtNorth2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtEast2)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 185)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(166, 101)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Control Point 2"
        '
        'txtNorth2
        '
        Me.txtNorth2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNorth2.Location = New System.Drawing.Point(15, 71)
        Me.txtNorth2.Name = "txtNorth2"
        Me.txtNorth2.Size = New System.Drawing.Size(134, 20)
        Me.txtNorth2.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Northing (X)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Easting  (Y)"
        '
        'txtEast2
        '
        Me.txtEast2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEast2.Location = New System.Drawing.Point(14, 32)
        Me.txtEast2.Name = "txtEast2"
        Me.txtEast2.Size = New System.Drawing.Size(134, 20)
        Me.txtEast2.TabIndex = 5
        Me.txtEast2.Text = "                    "
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtNorth1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtEast1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(166, 101)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Control Point 1"
        '
        'txtNorth1
        '
        Me.txtNorth1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNorth1.Location = New System.Drawing.Point(14, 71)
        Me.txtNorth1.Name = "txtNorth1"
        Me.txtNorth1.Size = New System.Drawing.Size(133, 20)
        Me.txtNorth1.TabIndex = 8
        Me.txtNorth1.Text = " "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Northing (X)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Easting  (Y)"
        '
        'txtEast1
        '
        Me.txtEast1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEast1.Location = New System.Drawing.Point(14, 32)
        Me.txtEast1.Name = "txtEast1"
        Me.txtEast1.Size = New System.Drawing.Size(133, 20)
        Me.txtEast1.TabIndex = 5
        Me.txtEast1.Text = " "
        '
        'OP
        '
        Me.OP.FileName = "OpenFileDialog1"
        Me.OP.Multiselect = True
        Me.OP.SupportMultiDottedExtensions = True
        '
        'mnuMap
        '
        Me.mnuMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddMapToolStripMenuItem1, Me.DeleteMapToolStripMenuItem, Me.SelectMapToolStripMenuItem})
        Me.mnuMap.Name = "mnuMap"
        Me.mnuMap.Size = New System.Drawing.Size(140, 70)
        '
        'AddMapToolStripMenuItem1
        '
        Me.AddMapToolStripMenuItem1.Name = "AddMapToolStripMenuItem1"
        Me.AddMapToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.AddMapToolStripMenuItem1.Text = "Add Map"
        '
        'DeleteMapToolStripMenuItem
        '
        Me.DeleteMapToolStripMenuItem.Name = "DeleteMapToolStripMenuItem"
        Me.DeleteMapToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.DeleteMapToolStripMenuItem.Text = "Delete Map"
        '
        'SelectMapToolStripMenuItem
        '
        Me.SelectMapToolStripMenuItem.Name = "SelectMapToolStripMenuItem"
        Me.SelectMapToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.SelectMapToolStripMenuItem.Text = "Select Map"
        '
        'mnuObject
        '
        Me.mnuObject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectLibraryToolStripMenuItem, Me.DeleteLibToolStripMenuItem})
        Me.mnuObject.Name = "mnuObject"
        Me.mnuObject.Size = New System.Drawing.Size(153, 70)
        '
        'SelectLibraryToolStripMenuItem
        '
        Me.SelectLibraryToolStripMenuItem.Name = "SelectLibraryToolStripMenuItem"
        Me.SelectLibraryToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SelectLibraryToolStripMenuItem.Text = "Select Library"
        '
        'DeleteLibToolStripMenuItem
        '
        Me.DeleteLibToolStripMenuItem.Name = "DeleteLibToolStripMenuItem"
        Me.DeleteLibToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteLibToolStripMenuItem.Text = "Delete Library"
        '
        'mnuRaport
        '
        Me.mnuRaport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenRaportToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.RenameToolStripMenuItem})
        Me.mnuRaport.Name = "mnuRaport"
        Me.mnuRaport.Size = New System.Drawing.Size(125, 70)
        '
        'OpenRaportToolStripMenuItem
        '
        Me.OpenRaportToolStripMenuItem.Name = "OpenRaportToolStripMenuItem"
        Me.OpenRaportToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.OpenRaportToolStripMenuItem.Text = "Open "
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'mnuData
        '
        Me.mnuData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteFileToolStripMenuItem})
        Me.mnuData.Name = "mnuData"
        Me.mnuData.Size = New System.Drawing.Size(134, 26)
        '
        'DeleteFileToolStripMenuItem
        '
        Me.DeleteFileToolStripMenuItem.Name = "DeleteFileToolStripMenuItem"
        Me.DeleteFileToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DeleteFileToolStripMenuItem.Text = "Delete file"
        '
        'frmTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(194, 400)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTree"
        Me.Text = "Project"
        Me.TabControl1.ResumeLayout(False)
        Me.SelectDBToolStripMenuItem.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.picLM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.mnuMap.ResumeLayout(False)
        Me.mnuObject.ResumeLayout(False)
        Me.mnuRaport.ResumeLayout(False)
        Me.mnuData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNorth1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEast1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNorth2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEast2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbXYMode As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SelectDBToolStripMenuItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddMapToLibToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditPoint1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picLM As System.Windows.Forms.PictureBox
    Friend WithEvents btnsave As System.Windows.Forms.Button
    Friend WithEvents btSelect As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents treeFiles As System.Windows.Forms.TreeView
    Friend WithEvents OP As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SV As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuMap As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddMapToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObject As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SelectLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteLibToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IconsImageList As System.Windows.Forms.ImageList
    Friend WithEvents mnuRaport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenRaportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents SelectDBToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
