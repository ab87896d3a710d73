Partial Class MDIParent1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIParent1))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataTabelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PhotoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMapAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextFileFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CsvFileFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePhotoAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CameraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstrumentRackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenAnalProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddObjectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDztFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveProjectAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddMapLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Camera_on = New System.Windows.Forms.ToolStripButton()
        Me.Panel_on = New System.Windows.Forms.ToolStripButton()
        Me.Map_on = New System.Windows.Forms.ToolStripButton()
        Me.DB_on = New System.Windows.Forms.ToolStripButton()
        Me.Tree_On = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddNew = New System.Windows.Forms.ToolStripButton()
        Me.Add_Object = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.RUN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.Stop_run = New System.Windows.Forms.ToolStripButton()
        Me.Run1 = New System.Windows.Forms.ToolStripButton()
        Me.GPS_off = New System.Windows.Forms.ToolStripButton()
        Me.GPS_off1 = New System.Windows.Forms.ToolStripButton()
        Me.GPS_on = New System.Windows.Forms.ToolStripButton()
        Me.DB_off = New System.Windows.Forms.ToolStripButton()
        Me.Panel_off = New System.Windows.Forms.ToolStripButton()
        Me.Camera_off = New System.Windows.Forms.ToolStripButton()
        Me.Camera_on1 = New System.Windows.Forms.ToolStripButton()
        Me.Panel_on1 = New System.Windows.Forms.ToolStripButton()
        Me.Map_off = New System.Windows.Forms.ToolStripButton()
        Me.DB_on1 = New System.Windows.Forms.ToolStripButton()
        Me.Map_on1 = New System.Windows.Forms.ToolStripButton()
        Me.Tree_off = New System.Windows.Forms.ToolStripButton()
        Me.Tree_on1 = New System.Windows.Forms.ToolStripButton()
        Me.mnuObject = New System.Windows.Forms.ToolStripButton()
        Me.Obj_On1 = New System.Windows.Forms.ToolStripButton()
        Me.Obj_Off = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.GPS_st = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SatAm = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tbNorth = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tbEast = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtAnsw = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OPD = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.imgO = New System.Windows.Forms.ImageList(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.MySaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.tmFix = New System.Windows.Forms.Timer(Me.components)
        Me.tmDist = New System.Windows.Forms.Timer(Me.components)
        Me.tmPanel = New System.Windows.Forms.Timer(Me.components)
        Me.OpenDZT = New System.Windows.Forms.OpenFileDialog()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.txtTrig = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewMenu, Me.ProjectToolStripMenuItem, Me.ToolsMenu, Me.HelpMenu, Me.btnReg})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1090, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripMenuItem1, Me.ExitToolStripMenuItem1, Me.SaveMapAsToolStripMenuItem, Me.CreateRToolStripMenuItem, Me.SavePhotoAsToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MapToolStripMenuItem, Me.DataTabelToolStripMenuItem, Me.PhotoToolStripMenuItem})
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(158, 22)
        Me.PrintToolStripMenuItem1.Text = "Print"
        '
        'MapToolStripMenuItem
        '
        Me.MapToolStripMenuItem.Name = "MapToolStripMenuItem"
        Me.MapToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.MapToolStripMenuItem.Text = "Map"
        '
        'DataTabelToolStripMenuItem
        '
        Me.DataTabelToolStripMenuItem.Enabled = False
        Me.DataTabelToolStripMenuItem.Name = "DataTabelToolStripMenuItem"
        Me.DataTabelToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.DataTabelToolStripMenuItem.Text = "DataTabel"
        '
        'PhotoToolStripMenuItem
        '
        Me.PhotoToolStripMenuItem.Name = "PhotoToolStripMenuItem"
        Me.PhotoToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.PhotoToolStripMenuItem.Text = "Photo"
        Me.PhotoToolStripMenuItem.Visible = False
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(158, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'SaveMapAsToolStripMenuItem
        '
        Me.SaveMapAsToolStripMenuItem.Name = "SaveMapAsToolStripMenuItem"
        Me.SaveMapAsToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.SaveMapAsToolStripMenuItem.Text = "Save map as..."
        '
        'CreateRToolStripMenuItem
        '
        Me.CreateRToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextFileFormatToolStripMenuItem, Me.CsvFileFormatToolStripMenuItem})
        Me.CreateRToolStripMenuItem.Name = "CreateRToolStripMenuItem"
        Me.CreateRToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.CreateRToolStripMenuItem.Text = "Create Report"
        '
        'TextFileFormatToolStripMenuItem
        '
        Me.TextFileFormatToolStripMenuItem.Name = "TextFileFormatToolStripMenuItem"
        Me.TextFileFormatToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TextFileFormatToolStripMenuItem.Text = "Text file format "
        '
        'CsvFileFormatToolStripMenuItem
        '
        Me.CsvFileFormatToolStripMenuItem.Name = "CsvFileFormatToolStripMenuItem"
        Me.CsvFileFormatToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CsvFileFormatToolStripMenuItem.Text = "Csv file format"
        '
        'SavePhotoAsToolStripMenuItem
        '
        Me.SavePhotoAsToolStripMenuItem.Name = "SavePhotoAsToolStripMenuItem"
        Me.SavePhotoAsToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.SavePhotoAsToolStripMenuItem.Text = "Save photo "
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.CameraToolStripMenuItem, Me.InstrumentRackToolStripMenuItem, Me.MapToolStripMenuItem1, Me.DataGridToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(41, 20)
        Me.ViewMenu.Text = "&View"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Toolbar"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.StatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'CameraToolStripMenuItem
        '
        Me.CameraToolStripMenuItem.Image = My.Resources.Resources.Camera
        Me.CameraToolStripMenuItem.Name = "CameraToolStripMenuItem"
        Me.CameraToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CameraToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.CameraToolStripMenuItem.Text = "Camera"
        '
        'InstrumentRackToolStripMenuItem
        '
        Me.InstrumentRackToolStripMenuItem.Image = My.Resources.Resources.Control_panel
        Me.InstrumentRackToolStripMenuItem.Name = "InstrumentRackToolStripMenuItem"
        Me.InstrumentRackToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.InstrumentRackToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.InstrumentRackToolStripMenuItem.Text = "Instrument Rack"
        '
        'MapToolStripMenuItem1
        '
        Me.MapToolStripMenuItem1.Image = My.Resources.Resources.Map_view
        Me.MapToolStripMenuItem1.Name = "MapToolStripMenuItem1"
        Me.MapToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MapToolStripMenuItem1.Size = New System.Drawing.Size(196, 22)
        Me.MapToolStripMenuItem1.Text = "Map"
        '
        'DataGridToolStripMenuItem
        '
        Me.DataGridToolStripMenuItem.Image = My.Resources.Resources.Database
        Me.DataGridToolStripMenuItem.Name = "DataGridToolStripMenuItem"
        Me.DataGridToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DataGridToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.DataGridToolStripMenuItem.Text = "DataGrid"
        '
        'ProjectToolStripMenuItem
        '
        Me.ProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem1, Me.OpenAnalProjectToolStripMenuItem, Me.ToolStripMenuItem3, Me.ProjectSettingsToolStripMenuItem, Me.AddMapToolStripMenuItem, Me.AddObjectToolStripMenuItem1, Me.AddDztFileToolStripMenuItem, Me.ToolStripMenuItem2, Me.SaveProjectAsToolStripMenuItem, Me.NewProjectToolStripMenuItem, Me.RunToolStripMenuItem, Me.StopToolStripMenuItem})
        Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
        Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ProjectToolStripMenuItem.Text = "Project"
        '
        'NewToolStripMenuItem1
        '
        Me.NewToolStripMenuItem1.Name = "NewToolStripMenuItem1"
        Me.NewToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem1.Size = New System.Drawing.Size(229, 22)
        Me.NewToolStripMenuItem1.Text = "Create New"
        '
        'OpenAnalProjectToolStripMenuItem
        '
        Me.OpenAnalProjectToolStripMenuItem.Name = "OpenAnalProjectToolStripMenuItem"
        Me.OpenAnalProjectToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenAnalProjectToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.OpenAnalProjectToolStripMenuItem.Text = "Open"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Enabled = False
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(229, 22)
        Me.ToolStripMenuItem3.Text = "________________________"
        '
        'ProjectSettingsToolStripMenuItem
        '
        Me.ProjectSettingsToolStripMenuItem.Name = "ProjectSettingsToolStripMenuItem"
        Me.ProjectSettingsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.ProjectSettingsToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.ProjectSettingsToolStripMenuItem.Text = "Project Settings"
        '
        'AddMapToolStripMenuItem
        '
        Me.AddMapToolStripMenuItem.Name = "AddMapToolStripMenuItem"
        Me.AddMapToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.AddMapToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AddMapToolStripMenuItem.Text = "Add Map "
        '
        'AddObjectToolStripMenuItem1
        '
        Me.AddObjectToolStripMenuItem1.Name = "AddObjectToolStripMenuItem1"
        Me.AddObjectToolStripMenuItem1.Size = New System.Drawing.Size(229, 22)
        Me.AddObjectToolStripMenuItem1.Text = "Add Object Libraty"
        '
        'AddDztFileToolStripMenuItem
        '
        Me.AddDztFileToolStripMenuItem.Name = "AddDztFileToolStripMenuItem"
        Me.AddDztFileToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.AddDztFileToolStripMenuItem.Text = "Add DZT file"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(229, 22)
        Me.ToolStripMenuItem2.Text = "_______________________"
        '
        'SaveProjectAsToolStripMenuItem
        '
        Me.SaveProjectAsToolStripMenuItem.Name = "SaveProjectAsToolStripMenuItem"
        Me.SaveProjectAsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveProjectAsToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.SaveProjectAsToolStripMenuItem.Text = "Save Project As.."
        '
        'NewProjectToolStripMenuItem
        '
        Me.NewProjectToolStripMenuItem.Name = "NewProjectToolStripMenuItem"
        Me.NewProjectToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.NewProjectToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.NewProjectToolStripMenuItem.Text = "Close "
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.RunToolStripMenuItem.Text = "Run"
        Me.RunToolStripMenuItem.Visible = False
        '
        'StopToolStripMenuItem
        '
        Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
        Me.StopToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.StopToolStripMenuItem.Size = New System.Drawing.Size(229, 22)
        Me.StopToolStripMenuItem.Text = "Stop"
        Me.StopToolStripMenuItem.Visible = False
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.AddMapLibraryToolStripMenuItem})
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(44, 20)
        Me.ToolsMenu.Text = "&Tools"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'AddMapLibraryToolStripMenuItem
        '
        Me.AddMapLibraryToolStripMenuItem.Name = "AddMapLibraryToolStripMenuItem"
        Me.AddMapLibraryToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.AddMapLibraryToolStripMenuItem.Text = "Add Map Library"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IndexToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem1})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(40, 20)
        Me.HelpMenu.Text = "&Help"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Image = CType(resources.GetObject("IndexToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IndexToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(111, 6)
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(114, 22)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'btnReg
        '
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(77, 20)
        Me.btnReg.Text = "Registration"
        Me.btnReg.Visible = False
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.ToolStripSeparator2, Me.ToolStripButton8, Me.ToolStripButton1, Me.ToolStripSeparator3, Me.Camera_on, Me.Panel_on, Me.Map_on, Me.DB_on, Me.Tree_On, Me.ToolStripSeparator5, Me.AddNew, Me.Add_Object, Me.ToolStripButton3, Me.ToolStripSeparator4, Me.ToolStripButton6, Me.RUN, Me.ToolStripButton9, Me.Stop_run, Me.Run1, Me.GPS_off, Me.GPS_off1, Me.GPS_on, Me.DB_off, Me.Panel_off, Me.Camera_off, Me.Camera_on1, Me.Panel_on1, Me.Map_off, Me.DB_on1, Me.Map_on1, Me.Tree_off, Me.Tree_on1, Me.mnuObject, Me.Obj_On1, Me.Obj_Off})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1090, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "Save as..."
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "Print"
        Me.PrintToolStripButton.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Resources.P_settings
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "General settings"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.Add_map
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Add Map Library"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Camera_on
        '
        Me.Camera_on.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Camera_on.Image = My.Resources.Resources.Camera
        Me.Camera_on.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Camera_on.Name = "Camera_on"
        Me.Camera_on.Size = New System.Drawing.Size(23, 22)
        Me.Camera_on.Text = "Photo View"
        '
        'Panel_on
        '
        Me.Panel_on.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Panel_on.Image = My.Resources.Resources.Control_panel
        Me.Panel_on.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Panel_on.Name = "Panel_on"
        Me.Panel_on.Size = New System.Drawing.Size(23, 22)
        Me.Panel_on.Text = "Control Rack View"
        '
        'Map_on
        '
        Me.Map_on.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Map_on.Image = My.Resources.Resources.Map_view
        Me.Map_on.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Map_on.Name = "Map_on"
        Me.Map_on.Size = New System.Drawing.Size(23, 22)
        Me.Map_on.Text = "Map View"
        '
        'DB_on
        '
        Me.DB_on.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DB_on.Image = My.Resources.Resources.Database
        Me.DB_on.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DB_on.Name = "DB_on"
        Me.DB_on.Size = New System.Drawing.Size(23, 22)
        Me.DB_on.Text = "Database View"
        '
        'Tree_On
        '
        Me.Tree_On.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tree_On.Image = My.Resources.Resources.Boxes
        Me.Tree_On.ImageTransparentColor = System.Drawing.Color.Black
        Me.Tree_On.Name = "Tree_On"
        Me.Tree_On.Size = New System.Drawing.Size(23, 22)
        Me.Tree_On.Text = "Project Tree"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'AddNew
        '
        Me.AddNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AddNew.Image = My.Resources.Resources.New_DB
        Me.AddNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddNew.Name = "AddNew"
        Me.AddNew.Size = New System.Drawing.Size(23, 22)
        Me.AddNew.Text = "Add Database"
        '
        'Add_Object
        '
        Me.Add_Object.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Add_Object.Image = My.Resources.Resources.map_flag_red
        Me.Add_Object.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Add_Object.Name = "Add_Object"
        Me.Add_Object.Size = New System.Drawing.Size(23, 22)
        Me.Add_Object.Text = "Objects"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.Select_map
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "Add Map to Project"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.File_settings
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "Project settings"
        '
        'RUN
        '
        Me.RUN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RUN.Image = My.Resources.Resources.Run
        Me.RUN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RUN.Name = "RUN"
        Me.RUN.Size = New System.Drawing.Size(23, 22)
        Me.RUN.Text = "Run"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Resources.Rem_project
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton9.Text = "Remove Project"
        Me.ToolStripButton9.Visible = False
        '
        'Stop_run
        '
        Me.Stop_run.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Stop_run.Image = My.Resources.Resources.Stop_N
        Me.Stop_run.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Stop_run.Name = "Stop_run"
        Me.Stop_run.Size = New System.Drawing.Size(23, 22)
        Me.Stop_run.Text = "Stop"
        Me.Stop_run.Visible = False
        '
        'Run1
        '
        Me.Run1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Run1.Image = My.Resources.Resources.Run
        Me.Run1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Run1.Name = "Run1"
        Me.Run1.Size = New System.Drawing.Size(23, 22)
        Me.Run1.Text = "ToolStripButton13"
        Me.Run1.Visible = False
        '
        'GPS_off
        '
        Me.GPS_off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GPS_off.Image = My.Resources.Resources.Gps_off
        Me.GPS_off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GPS_off.Name = "GPS_off"
        Me.GPS_off.Size = New System.Drawing.Size(23, 22)
        Me.GPS_off.Text = "Connect GPS"
        '
        'GPS_off1
        '
        Me.GPS_off1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GPS_off1.Image = My.Resources.Resources.Gps_off
        Me.GPS_off1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GPS_off1.Name = "GPS_off1"
        Me.GPS_off1.Size = New System.Drawing.Size(23, 22)
        Me.GPS_off1.Text = "Connect GPS"
        Me.GPS_off1.Visible = False
        '
        'GPS_on
        '
        Me.GPS_on.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GPS_on.Image = My.Resources.Resources.Gps_on
        Me.GPS_on.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GPS_on.Name = "GPS_on"
        Me.GPS_on.Size = New System.Drawing.Size(23, 22)
        Me.GPS_on.Text = "Disconnect GPS"
        Me.GPS_on.Visible = False
        '
        'DB_off
        '
        Me.DB_off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DB_off.Image = My.Resources.Resources.Database_off
        Me.DB_off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DB_off.Name = "DB_off"
        Me.DB_off.Size = New System.Drawing.Size(23, 22)
        Me.DB_off.Text = "ToolStripButton10"
        Me.DB_off.Visible = False
        '
        'Panel_off
        '
        Me.Panel_off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Panel_off.Image = My.Resources.Resources.C_panel_off
        Me.Panel_off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Panel_off.Name = "Panel_off"
        Me.Panel_off.Size = New System.Drawing.Size(23, 22)
        Me.Panel_off.Text = "ToolStripButton10"
        Me.Panel_off.Visible = False
        '
        'Camera_off
        '
        Me.Camera_off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Camera_off.Image = My.Resources.Resources.Camera_off
        Me.Camera_off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Camera_off.Name = "Camera_off"
        Me.Camera_off.Size = New System.Drawing.Size(23, 22)
        Me.Camera_off.Text = "ToolStripButton10"
        Me.Camera_off.Visible = False
        '
        'Camera_on1
        '
        Me.Camera_on1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Camera_on1.Image = My.Resources.Resources.Camera
        Me.Camera_on1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Camera_on1.Name = "Camera_on1"
        Me.Camera_on1.Size = New System.Drawing.Size(23, 22)
        Me.Camera_on1.Text = "ToolStripButton2"
        Me.Camera_on1.Visible = False
        '
        'Panel_on1
        '
        Me.Panel_on1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Panel_on1.Image = My.Resources.Resources.Control_panel
        Me.Panel_on1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Panel_on1.Name = "Panel_on1"
        Me.Panel_on1.Size = New System.Drawing.Size(23, 22)
        Me.Panel_on1.Text = "ToolStripButton2"
        Me.Panel_on1.Visible = False
        '
        'Map_off
        '
        Me.Map_off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Map_off.Image = My.Resources.Resources.Map_view_off
        Me.Map_off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Map_off.Name = "Map_off"
        Me.Map_off.Size = New System.Drawing.Size(23, 22)
        Me.Map_off.Text = "ToolStripButton2"
        Me.Map_off.Visible = False
        '
        'DB_on1
        '
        Me.DB_on1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DB_on1.Image = My.Resources.Resources.Database
        Me.DB_on1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DB_on1.Name = "DB_on1"
        Me.DB_on1.Size = New System.Drawing.Size(23, 22)
        Me.DB_on1.Text = "ToolStripButton2"
        Me.DB_on1.Visible = False
        '
        'Map_on1
        '
        Me.Map_on1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Map_on1.Image = My.Resources.Resources.Map_view
        Me.Map_on1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Map_on1.Name = "Map_on1"
        Me.Map_on1.Size = New System.Drawing.Size(23, 22)
        Me.Map_on1.Text = "ToolStripButton2"
        Me.Map_on1.Visible = False
        '
        'Tree_off
        '
        Me.Tree_off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tree_off.Image = My.Resources.Resources.Boxes_off
        Me.Tree_off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tree_off.Name = "Tree_off"
        Me.Tree_off.Size = New System.Drawing.Size(23, 22)
        Me.Tree_off.Text = "ToolStripButton2"
        Me.Tree_off.Visible = False
        '
        'Tree_on1
        '
        Me.Tree_on1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Tree_on1.Image = My.Resources.Resources.Boxes
        Me.Tree_on1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tree_on1.Name = "Tree_on1"
        Me.Tree_on1.Size = New System.Drawing.Size(23, 22)
        Me.Tree_on1.Text = "ToolStripButton1"
        Me.Tree_on1.Visible = False
        '
        'mnuObject
        '
        Me.mnuObject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuObject.Image = My.Resources.Resources.bullet_red
        Me.mnuObject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuObject.Name = "mnuObject"
        Me.mnuObject.Size = New System.Drawing.Size(23, 22)
        Me.mnuObject.Text = "ToolStripButton1"
        Me.mnuObject.Visible = False
        '
        'Obj_On1
        '
        Me.Obj_On1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Obj_On1.Image = My.Resources.Resources.Object_on
        Me.Obj_On1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Obj_On1.Name = "Obj_On1"
        Me.Obj_On1.Size = New System.Drawing.Size(23, 22)
        Me.Obj_On1.Text = "ToolStripButton1"
        Me.Obj_On1.Visible = False
        '
        'Obj_Off
        '
        Me.Obj_Off.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Obj_Off.Image = My.Resources.Resources.Object_off
        Me.Obj_Off.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Obj_Off.Name = "Obj_Off"
        Me.Obj_Off.Size = New System.Drawing.Size(23, 22)
        Me.Obj_Off.Text = "ToolStripButton2"
        Me.Obj_Off.Visible = False
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GPS_st, Me.SatAm, Me.ToolStripStatusLabel1, Me.tbNorth, Me.tbEast})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 733)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1090, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'GPS_st
        '
        Me.GPS_st.Name = "GPS_st"
        Me.GPS_st.Size = New System.Drawing.Size(0, 17)
        '
        'SatAm
        '
        Me.SatAm.Name = "SatAm"
        Me.SatAm.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        Me.ToolStripStatusLabel1.Visible = False
        '
        'tbNorth
        '
        Me.tbNorth.Name = "tbNorth"
        Me.tbNorth.Size = New System.Drawing.Size(0, 17)
        Me.tbNorth.Visible = False
        '
        'tbEast
        '
        Me.tbEast.Name = "tbEast"
        Me.tbEast.Size = New System.Drawing.Size(0, 17)
        Me.tbEast.Visible = False
        '
        'txtAnsw
        '
        Me.txtAnsw.Location = New System.Drawing.Point(-98, 522)
        Me.txtAnsw.Name = "txtAnsw"
        Me.txtAnsw.Size = New System.Drawing.Size(98, 20)
        Me.txtAnsw.TabIndex = 14
        Me.txtAnsw.Text = "0"
        Me.txtAnsw.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Red
        Me.Button1.Location = New System.Drawing.Point(417, 59)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(59, 43)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'OPD
        '
        Me.OPD.FileName = "OpenFileDialog1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'imgO
        '
        Me.imgO.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgO.ImageSize = New System.Drawing.Size(24, 24)
        Me.imgO.TransparentColor = System.Drawing.Color.Transparent
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(943, 24)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 17)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(400, 111)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(102, 20)
        Me.TextBox1.TabIndex = 29
        Me.TextBox1.Visible = False
        '
        'tmDist
        '
        Me.tmDist.Interval = 1000
        '
        'tmPanel
        '
        Me.tmPanel.Interval = 1000
        '
        'OpenDZT
        '
        Me.OpenDZT.FileName = "OpenFileDialog1"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(523, 52)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 50)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(-390, -289)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(246, 269)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 27
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(136, 395)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 32)
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(528, 111)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(94, 20)
        Me.TextBox2.TabIndex = 33
        Me.TextBox2.Visible = False
        '
        'txtTrig
        '
        Me.txtTrig.Location = New System.Drawing.Point(414, 143)
        Me.txtTrig.Name = "txtTrig"
        Me.txtTrig.Size = New System.Drawing.Size(70, 20)
        Me.txtTrig.TabIndex = 35
        Me.txtTrig.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(392, 176)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(91, 20)
        Me.TextBox3.TabIndex = 39
        Me.TextBox3.Visible = False
        '
        'MDIParent1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1090, 755)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.txtTrig)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtAnsw)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDIParent1"
        Me.Text = "GeoPointer X"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
