' Handles the project and GPS side of the main MDI window: it reads a project's header, marker CSV
' and .gpx list into shared globals, moves or closes a project, and toggles the camera, instrument
' panel, map and data-grid child windows. GPS work runs through the serialPort settings and a
' GpsToolsNET parser (objParser). GPS_off_Click configures the port and calls GPS_connect, and
' objParser_OnComStatus then switches the GPS buttons between connected, trying and disconnected.
' Each objParser_OnGpsFix formats the position, converts it to grid coordinates and, while
' RUN_Click has recording on (startD), adds up the travelled distance. Most methods share
' module-level flags such as ProjectFolder, startD, GPSConnected, DrawMap and ShowGreed.
Imports System.Windows.forms
Imports Microsoft.Win32
Imports System.IO.Ports
Imports GpsToolsNET
Imports System.Math
Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    Public Sub ReadHeader_File()
        Dim Head() As String = New String(0) {}
        Dim getinfo As String
        Dim i As Long

        i = 0
        Dim srHead2 As System.IO.StreamReader = New System.IO.StreamReader(Path_info)

        Do While srHead2.Peek <> -1
            getinfo = srHead2.ReadLine()
            ' ReDim Preserve grows the array by one slot per line while keeping the lines already
            ' read.
            ReDim Preserve Head(i)
            Head(i) = getinfo
            i = i + 1
        Loop
        srHead2.Close()
        OrigFileName = Head(0)
        Sp_Samples = Head(2)
        Sp_bits = Head(3)
        SP_ScansSecond = Head(4)
        Time_Range = Head(6)
        Sp_Amount = Head(7)
        RecMarker = Head(8)
        MaxB_y = Head(9)
        min_y = Head(10)
    End Sub


    ''' <summary>
    ''' Fills SpMarkers with one number per line of csvFile and sets Amount_Markers to the line
    ''' count. Val turns each line into its leading number, so "12.5 m" gives 12.5 and a non-numeric
    ''' line gives 0. Such lines are kept, so indexes still match file lines. On an empty file
    ''' SpMarkers keeps one zero slot while Amount_Markers is 0.
    ''' </summary>
    Public Sub ReadCSV_File() 'Read the CSV FIle to Project Menager

        Dim getinfo As String
        Dim i As Long

        ReDim SpMarkers(0)
        i = 0
        Amount_Markers = 0
        ReDim SpMarkers(0)
        Dim sr2 As System.IO.StreamReader = New System.IO.StreamReader(csvFile)
        Do While sr2.Peek <> -1
            getinfo = sr2.ReadLine()
            ReDim Preserve SpMarkers(i)
            SpMarkers(i) = Val(getinfo)
            i = i + 1
        Loop
        sr2.Close()
        Amount_Markers = i
    End Sub

    ''' <summary>
    ''' Parses the project's .gpx list, where each line holds two parts split at its first "#". For
    ''' example, "Survey.mdb#C:\data\line3.dzt" gives DBnames "Survey.mdb", SPnames
    ''' "C:\data\line3.dzt" and SpNoPath "line3.dzt". Lines without "#" are skipped and take no
    ''' index. Later "#" characters stay in the right part. A "#" in first place gives an empty left
    ''' part. SpCounter ends as the number of parsed lines, so only indexes 0 to SpCounter-1 hold
    ''' data from this read. If the file is missing, SpCounter becomes 0 and the arrays are left as
    ''' they were.
    ''' </summary>
    Public Sub ReadGPX_file()
        Dim Ii, MidIndex As Integer
        Dim Cc As String
        Dim Read, Temp As String
        Dim IndexS As Integer

        Dim ProjectFile As String = ProjectFile_gpx

        Read = ""
        IndexS = 0
        SpCounter = 0
        If System.IO.File.Exists(ProjectFile) Then
            ReDim DBnames(0)
            ReDim SpNoPath(0)
            Dim GTU As System.IO.StreamReader = New System.IO.StreamReader(ProjectFile)
            Do While GTU.Peek <> -1
                Read = GTU.ReadLine()
                MidIndex = 0
                ' Mid is 1-based, so MidIndex is the 1-based position of the first "#", and 0
                ' means none was found.
                For Ii = 1 To Read.Length
                    Cc = Mid(Read, Ii, 1)
                    If Cc = "#" Then
                        MidIndex = Ii
                        Exit For
                    End If
                Next Ii
                If MidIndex > 0 Then
                    'ReadDB
                    Temp = ""
                    For Ii = 1 To (MidIndex - 1)
                        Cc = Mid(Read, Ii, 1)
                        Temp = Temp + Cc
                    Next Ii
                    ReDim Preserve DBnames(IndexS)
                    DBnames(IndexS) = Temp

                    'ReadSp
                    Temp = ""

                    For Ii = (MidIndex + 1) To Read.Length
                        Cc = Mid(Read, Ii, 1)
                        Temp = Temp + Cc
                    Next Ii

                    ReDim Preserve SPnames(IndexS)
                    SPnames(IndexS) = Temp
                    ReDim Preserve SpNoPath(IndexS)
                    ' GetName keeps only the last path component, the file name without its
                    ' folders.
                    SpNoPath(IndexS) = My.Computer.FileSystem.GetName(SPnames(IndexS))
                    IndexS = IndexS + 1

                End If
            Loop
            GTU.Close()
        End If
        SpCounter = IndexS

    End Sub


    ''' <summary>
    ''' Sets Sp_name to the text after the last backslash in SelectedSPnames, so "C:\d\a.dzt" gives
    ''' "a.dzt". If there is no backslash, or the string is empty, Sp_name stays empty rather than
    ''' taking the whole string. The Short counter overflows for strings longer than 32767
    ''' characters.
    ''' </summary>
    Public Sub GetSpName()
        Dim temp_str As String

        Dim Err_num As Short
        Dim Max_index As Short = 0

        Sp_name = ""

        For Err_num = SelectedSPnames.Length To 1 Step -1
            temp_str = Mid(SelectedSPnames, Err_num, 1)
            If (temp_str = "\") Then
                Max_index = Err_num
                Exit For
            End If
        Next Err_num

        If (Max_index <> 0) Then

            For Err_num = (Max_index + 1) To SelectedSPnames.Length
                temp_str = Mid(SelectedSPnames, Err_num, 1)
                Sp_name = Sp_name & temp_str
            Next Err_num

        End If

    End Sub

    ''' <summary>
    ''' Treats the name picked in the dialog as a new folder path. The whole current ProjectFolder
    ''' is moved there, and the .gpx inside it is renamed after that folder. For example,
    ''' ProjectFolder "C:\P\Old" holding "Old.gpx", saved as "C:\P\New", becomes "C:\P\New\New.gpx"
    ''' with ProjectName "New". There is no error handler here. MoveDirectory throws if the target
    ''' already exists, and the exception reaches the caller before any global is changed.
    ''' </summary>
    Private Sub SaveProjectAs()
        Dim Add_path As String
        Dim ProjectFile2 As String
        Dim Old_name As String


        'Sparparametrar!
        SaveFileDialog1.InitialDirectory = DefDir
        SaveFileDialog1.Filter = "GeoPointerX Files (*.gpx)|*.gpx"
        ' The name chosen is the new project folder, so no ".gpx" is added to it.
        SaveFileDialog1.AddExtension = False
        ' Cleared so that Cancel leaves no name from an earlier Save As.
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.ShowDialog()

        ' An empty name means the dialog was cancelled, and nothing is moved.
        If SaveFileDialog1.FileName <> "" Then

            Dim Old_path = ProjectFolder
            Dim Add_ProjectFolder As String = SaveFileDialog1.FileName
            My.Computer.FileSystem.MoveDirectory(Old_path, Add_ProjectFolder)


            ' Holds the last component of the new folder path, which becomes the new project name.
            Old_name = My.Computer.FileSystem.GetName(Add_ProjectFolder)

            ' The .gpx still carries the old ProjectName at this point, because only its folder
            ' has moved.
            Add_path = SaveFileDialog1.FileName + "\" + ProjectName + ".gpx"
            ProjectFile2 = Old_name.ToString + ".gpx"
            ' RenameFile takes a bare new name, so the file stays in the new folder.
            My.Computer.FileSystem.RenameFile(Add_path, ProjectFile2)

            ProjectFolder = SaveFileDialog1.FileName
            ' Database paths are rebuilt under the new folder. Without this they would still point
            ' at the old location, which no longer exists after the move.
            File_Path = ProjectFolder + "\Database\" + AktivDB_Name
            ' The project INI and the camera's frame move with the folder.
            FileINIDir = ProjectFolder + "\Database\" + AktivDB_Name.Replace(".mdb", ".INI")
            TempDirPath = ProjectFolder + "\Database"
            Dim TTT As String = ProjectFile2.Replace(".gpx", "")
            ProjectName = TTT
            ProjectFile_gpx = ProjectFolder + "\" + ProjectFile2

            ' The tree window caption shows the new project name.
            frmTree.Text = TTT
        End If
    End Sub

    Private Sub SaveProjectAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveProjectAsToolStripMenuItem.Click
        SaveProjectAs()
    End Sub


    ''' <summary>
    ''' Saves the project INI, then closes each child window whose flag says it is open, and then
    ''' clears the project globals. SaveToINIProject runs before the error handler is set, so a
    ''' failure there propagates and nothing is closed.
    ''' </summary>
    Private Sub CloseProject()

        SaveToINIProject()


        ' From here on, any error jumps to FelKod. That skips the remaining window closes and the
        ' timer stops, but still clears the project state.
        On Error GoTo FelKod
        If ShowGreed = True Then
            DB_on.Image = DB_off.Image
            ShowGreed = False
            frmMain.Close()
            DataGridToolStripMenuItem.Checked = False
        End If

        If CameraLoad = True Then
            Camera_on.Image = Camera_off.Image
            UsCamera = 0
            PictureShow.Close()
            CameraToolStripMenuItem.Checked = False
        End If

        If PanelLoad = True Then
            Panel_on.Image = Panel_off.Image
            PanelLoad = False
            ShowPanel = False
            frmControls.Close()
            InstrumentRackToolStripMenuItem.Checked = False
        End If

        If DrawMap = 1 Then
            Map_on.Image = Map_off.Image
            DrawMap = 0
            Carta.Close()
            MapToolStripMenuItem1.Checked = False
        End If
        If ShowTreeView = True Then
            frmTree.Close()

            ShowTreeView = 0
        End If
        If ShowObject = True Then
            Objects.Close()
        End If

        If DZT_loaded Then
            dlgDZT.Close()
        End If
        ' The fix and panel timers are stopped only when every close above succeeded.
        tmFix.Enabled = False
        tmPanel.Enabled = False
' Reached both by falling through and from an error, so the reset below runs in either case.
FelKod:
        startD = 0
        RUN.Image = Run1.Image
        RUN.Text = "Run"
        ProjectFolder = ""
        ProjectName = ""
        ProjectGen.FirstDB = ""
        ProjectGen.File_Path = ""
        ProjectGen.TempDirPath = ""
        ' The closed project's map is not chosen in the next one, so FindMap chooses there.
        ProjectGen.SelectedMapR = ""

        NewToolStripMenuItem1.Enabled = True
        ' Re-enables creating and opening a project once none is loaded.
        OpenAnalProjectToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the default frmTree instance as an MDI child, moves frmMain to the top-left corner,
    ''' and records ShowTreeView so CloseProject will close the tree.
    ''' </summary>
    Private Sub AddDrives()
        Dim TView As New System.Windows.Forms.Form
        TView = frmTree
        frmMain.Left = 1
        frmMain.Top = 1
        TView.MdiParent = Me

        TView.Show()
        ShowTreeView = True
    End Sub

    Private Sub MenuStrip_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip.ItemClicked

    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Shows the Start form modally, blocking this window until it closes.
        Start.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toggles the camera window and works only while a project is open. This handler reads
    ''' CameraLoad but does not set it; it sets only UsCamera, the button image and the menu check.
    ''' </summary>
    Private Sub Camera_on_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Camera_on.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
        Else
            Dim Camera As New System.Windows.Forms.Form
            If CameraLoad = False Then
                Camera_on.Image = Camera_on1.Image
                UsCamera = 1
                Camera = PictureShow
                Camera.MdiParent = Me
                Camera.Show()
                CameraToolStripMenuItem.Checked = True
            ElseIf CameraLoad = True Then
                Camera_on.Image = Camera_off.Image
                UsCamera = 0
                PictureShow.Close()
                CameraToolStripMenuItem.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the instrument panel. Both PanelLoad and ShowPanel are set, because CloseProject
    ''' reads the first and the GPS fix handler reads the second to start tmPanel.
    ''' </summary>
    Private Sub Panel_on_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_on.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
        Else
            Dim WinControls As New System.Windows.Forms.Form
            If PanelLoad = False Then
                Panel_on.Image = Panel_on1.Image
                PanelLoad = True
                ShowPanel = True
                WinControls = frmControls
                WinControls.MdiParent = Me
                WinControls.Show()

                ' Docks the panel just to the right of the tree window, at the top of the MDI
                ' area.
                frmControls.Left = frmTree.Left + frmTree.Width
                frmControls.Top = 1
                InstrumentRackToolStripMenuItem.Checked = True
            ElseIf PanelLoad = True Then
                Panel_on.Image = Panel_off.Image
                PanelLoad = False
                ShowPanel = False
                frmControls.Close()
                InstrumentRackToolStripMenuItem.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both the toolbar button and the menu item. It needs an open project and at least one
    ''' map (FirstMapName), and it toggles the map window on DrawMap 0 and 1.
    ''' </summary>
    Private Sub Map_on_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Map_on.Click, MapToolStripMenuItem1.Click
        Dim hei_ratio As Single
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
        Else
            'Kolla om det finns kartor i projektet
            If ProjectGen.FirstMapName = "" Then

                MsgBox("No maps in Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Else
                ' An error after this point jumps to FelKarta and silently leaves the window half
                ' set up; DrawMap may already be 1.
                On Error GoTo FelKarta
                Dim Carta_View As New System.Windows.Forms.Form
                If DrawMap = 0 Then

                    Map_on.Image = Map_on1.Image
                    DrawMap = 1
                    Carta_View = Carta
                    Carta_View.MdiParent = Me

                    Carta_View.Top = 0
                    'Lägg till läsining av standardkartan
                    If ProjectGen.SelectedMapR <> "" Then Carta.ReadSelectedMap()
                    ' Checked again after ReadSelectedMap, so FindMap also runs if that call
                    ' leaves SelectedMapR empty.
                    If ProjectGen.SelectedMapR = "" Then
                        Carta.FindMap()
                        ' With no position yet (both coordinates 0) and a known first map, the
                        ' first map is loaded instead.
                        If NorthingX = 0 And EastingY = 0 And FirstMapName <> "" Then
                            ProjectGen.SelectedMapR = FirstMapName
                            Carta.ReadSelectedMap()
                        End If
                    End If

                    'Allt för att beräkna bildens storlek i MDI
                    If MapH_G <> -1 And MapW_G <> -1 Then
                        hei_ratio = MapW_G / MapH_G
                        Carta.Height = 300
                        Carta.Width = Carta.Height * hei_ratio

                    Else
                        hei_ratio = 400 / 300
                        carta.Height = 300
                        carta.Width = 400
                    End If

                    Carta_View.Show()

                    ' Keeps the map beside the tree window inside the MDI area, with a 36-pixel
                    ' margin, and rescales the height to the same ratio. For example, with
                    ' Me.Width 900 and a tree width of 300, the limit is 564, so a 600x300 map
                    ' becomes 564x282.
                    If carta.Width >= Me.Width - frmTree.Width - 36 Then
                        carta.Width = Me.Width - frmTree.Width - 36
                        carta.Height = carta.Width / hei_ratio
                    End If

                    ProjectGen.FirstResice = False
                    MapToolStripMenuItem1.Checked = True
                    Carta.RecalcDbVal()
                    Carta.PictureBox1.Invalidate()

                ElseIf DrawMap = 1 Then
                    Map_on.Image = Map_off.Image
                    DrawMap = 0
                    Carta.Close()
                    MapToolStripMenuItem1.Checked = False
                End If
FelKarta:

            End If
        End If
    End Sub


    ''' <summary>
    ''' Toggles the data-grid window (frmMain), keeping ShowGreed, the button image and the menu
    ''' check in step.
    ''' </summary>
    Private Sub DB_on_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DB_on.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
        Else
            Dim DbView As New System.Windows.Forms.Form
            If ShowGreed = False Then
                DB_on.Image = DB_on1.Image
                DbView = frmMain
                DbView.MdiParent = Me
                DbView.Show()
                ShowGreed = True
                DataGridToolStripMenuItem.Checked = True
            ElseIf ShowGreed = True Then
                DB_on.Image = DB_off.Image
                ShowGreed = False
                frmMain.Close()

                DataGridToolStripMenuItem.Checked = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets up the serial port and starts the parser connection. PortName is zero-based, so
    ''' PortName 2 opens COM3.
    ''' </summary>
    Private Sub GPS_off_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPS_off.Click
        Dim ComInt As Short
        On Error GoTo FelPort
        ComInt = PortName + 1
        GPS_st.Text = "Trying to connect to port COM" & ComInt

        With serialPort
            If .IsOpen = True Then
                .Close()
            End If

            .PortName = "COM" + ComInt.ToString
            ' Choose is 1-based, so Bound 1 to 6 gives 4800, 9600, 19200, 14400, 38400 and 57600.
            ' Bound 0 leaves BaudRate unchanged.
            If Bound > 0 Then .BaudRate = Choose(Bound, 4800, 9600, 19200, 14400, 38400, 57600)
            ' 0 is Parity.None, giving 8 data bits with no parity.
            .Parity = 0
            .DataBits = 8
        End With

        GPS_off1.Visible = True
        GPS_off.Visible = False
        startD = 0
        TryStartGPS = True
        Timer1.Enabled = True
        ' The port is only configured above and not opened; the parser receives the port number
        ' and baud rate in GPS_connect.
        GPS_connect()


        Exit Sub
' Any error above shows a message and leaves whatever button state was already changed.
FelPort:
        MsgBox("GPS Error!", MsgBoxStyle.Critical, "GeoPointerX ®")


    End Sub
    ''' <summary>
    ''' Hands the port number and baud rate to objParser and enables it; the result arrives later
    ''' through OnComStatus. On Bound 0 the parser receives a baud rate of 0. If enabling fails,
    ''' every GPS control is reset to the disconnected look.
    ''' </summary>
    Private Sub GPS_connect()
        On Error GoTo PortError
        objParser.ComPort = PortName + 1
        If Bound = 0 Then
            objParser.BaudRate = 0
        Else
            objParser.BaudRate = serialPort.BaudRate
        End If

        objParser.PortEnabled = True

        Exit Sub
PortError:
        objParser.PortEnabled = False
        GPSConnected = False
        TryStartGPS = 0
        GPS_st.Text = "GPS Desconnected"
        GPS_off.Text = "Connect GPS"

        GPS_off.Visible = True
        GPS_off1.Visible = False
        GPS_on.Visible = False
        SatAm.Text = ""
        RUN.Visible = True
        Stop_run.Visible = False

        MsgBox("Port not enabled", MsgBoxStyle.Critical, "GeoPointerX ®")
    End Sub

    ''' <summary>
    ''' Runs on each port status from the parser. Valid NMEA on a real port marks GPS as connected
    ''' and stops Timer1.
    ''' </summary>
    Private Sub objParser_OnComStatus(ByVal objComStatus As GpsToolsNET.ComStatus) Handles objParser.OnComStatus
        On Error GoTo Errhand:
        ' determine if a NMEA package has been transfered
        If (objComStatus.ValidNmea) Then

            If (objComStatus.ComPort >= 0) Then

                GPS_st.Text = "GPS connected to COM " & objComStatus.ComPort
                GPS_off.Text = "Desconnect GPS"
                GPSConnected = True
                GPS_off1.Visible = False
                GPS_off.Visible = False
                GPS_on.Visible = True
                Timer1.Enabled = False
            End If
        Else

            ' Losing NMEA while recording (startD) is a hard disconnect. It closes the port,
            ' disables the parser and panel timer, and restores the Run button.
            If startD = True Then
                MsgBox("Error in GPS connection!", MsgBoxStyle.Critical, "GeoPointerX ®")
                GPS_off1.Visible = False
                GPS_off.Visible = True
                GPS_st.Text = "GPS Desconnected"
                GPS_on.Visible = False
                SatAm.Text = ""
                tbNorth.Text = ""
                tbEast.Text = ""
                If serialPort.IsOpen Then serialPort.Close()
                GPSConnected = False
                TryStartGPS = False
                objParser.PortEnabled = False
                RUN.Visible = True
                Stop_run.Visible = False
                If ShowPanel = True Then
                    tmPanel.Enabled = False
                End If
            Else
                ' Without recording, the loss is treated as still connecting, and the window keeps
                ' showing the trying state.
                GPS_st.Text = "Trying to connect..."
                GPS_off.Visible = False
                GPS_off1.Visible = True
                GPSConnected = False
                GPS_on.Visible = False
                Stop_run.Visible = False
                GPSConnected = False
                startD = False
                ' Lets the form repaint the status text while status events keep arriving.
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        Exit Sub

' Any error while handling a status falls back to a closed port and a disconnected state.
Errhand:
        If serialPort.IsOpen Then serialPort.Close()
        GPSConnected = False
        TryStartGPS = False
        objParser.PortEnabled = 0
        RUN.Visible = True
        Stop_run.Visible = False
    End Sub

    ''' <summary>
    ''' Starts recording only when GPS is connected and nothing is running; a second click stops it.
    ''' Clicking while disconnected and stopped does nothing.
    ''' </summary>
    Private Sub RUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RUN.Click
        If GPSConnected = True And startD = False Then
            StopFix = False
            DoPictur = True
            startD = True
            ' TimeMetr 1 logs by time with tmFix every BySec seconds, so BySec 5 gives 5000 ms.
            ' TimeMetr 0 uses tmDist instead.
            If TimeMetr = 1 Then
                tmFix.Interval = BySec * 1000
                tmFix.Enabled = True
            End If
            If TimeMetr = 0 Then
                tmDist.Enabled = True
            End If

            RUN.Image = Stop_run.Image
            ResizeORLoadMap = False
            RUN.Text = "Stop"
            ProjectGen.ResizeORLoadMap = False
            If ProjectGen.DrawMap = 1 Then
                ' Clears the drawn track by resetting its index and arrays to one element, then
                ' redraws the map without it.
                ProjectGen.ArIndex = 0
                ReDim ProjectGen.ShowYArray(0)
                ReDim ProjectGen.ShowXArray(0)
                ProjectGen.ResizeORLoadMap = False
                If ProjectGen.DrawMap = 1 Then
                    Carta.PictureBox1.Invalidate()
                End If
            End If

        ElseIf startD = True Then
            StopFix = True
            startD = False
            If TimeMetr = 1 Then
                tmFix.Enabled = False
            End If
            If TimeMetr = 0 Then
                tmDist.Enabled = False
            End If
            RUN.Image = Run1.Image
            RUN.Text = "Run"
            ' On stop, the selected map is reloaded and repainted.
            ResizeORLoadMap = True
            If ProjectGen.DrawMap = 1 Then
                Carta.ReadSelectedMap()
                Carta.PictureBox1.Invalidate()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Starts the preview in the camera box, captures a frame into bmap, and saves it to
    ''' PathPicture with every "\" turned into "/". It then stops the preview and writes the record
    ''' with SaveToDB. The capture happens between starting and stopping the preview.
    ''' </summary>
    Public Sub Save_Picture()
        PreviewVideo(PictureShow.PhotoPictureBox)
        CaptureImage()
        bmap.Save(PathPicture.Replace("\", "/"))
        StopPreviewWindow()
        DoPictur = True
        SaveToDB()

    End Sub


    ''' <summary>
    ''' Same capture as Save_Picture, but it saves to PathPicture unchanged and writes no database
    ''' record.
    ''' </summary>
    Public Sub Show_Picture()

        PreviewVideo(PictureShow.PhotoPictureBox)
        CaptureImage()
        bmap.Save(PathPicture)
        StopPreviewWindow()
        DoPictur = True
    End Sub

    Private Sub objParser_OnGpsFix(ByVal objFix As GpsToolsNET.GpsFix) Handles objParser.OnGpsFix
        Dim deg2 As Integer = 0
        Dim min2 As Single = 0
        Dim sec2 As Single = 0
        Dim Sec_Up As Single = 0
        Dim SecF As Single = 0
        objParser.EventInterval(500, 5)

        ' Unset display settings fall back to metres (LengthSyst 1), degrees-minutes-seconds
        ' (LLShow 2) and km/h (VelSyst 1).
        If LengthSyst <= 0 Then
            LengthSyst = 1
        End If
        If LLShow <= 0 Then
            LLShow = 2
        End If
        If VelSyst <= 0 Then
            VelSyst = 1
        End If
        Try
            Dim pos As GpsToolsNET.Position = objFix.Position

            ' The parser gives radians, which are converted to decimal degrees here.
            LatVal_do = pos.LatitudeRads * 180.0 / PI

            LonVal_do = pos.LongitudeRads * 180.0 / PI

            GPSTime = CType(objFix.UTC, String)
            LatVal = Format(LatVal_do, "##.0000000")
            LonVal = Format(LonVal_do, "##.0000000")

            If LLShow = 1 Then
                GPSLatitude = LatVal
                GPSLong = LonVal
            End If

            ' Splits the formatted degrees into whole degrees, whole minutes and tenths of
            ' seconds. For example, 59.3293 gives fraction 0.3293, times 60 is 19.758, so 19
            ' minutes, and 0.758 times 60 is 45.5 seconds, shown as 59° 19' 45.5″. The fraction is
            ' taken as an absolute value, so any sign stays on the degree part.
            If LLShow = 2 Then
                deg2 = CType(Math.Truncate(LatVal), Integer)
                min2 = Math.Abs(LatVal - deg2)
                Sec_Up = CType(Math.Truncate(min2 * 60), Single)
                sec2 = (((min2 * 60) - Sec_Up) * 60)
                SecF = Format(sec2, "##.0")
                GPSLatitude = deg2 & "° " & Sec_Up & "' " & SecF & "″"


                deg2 = CType(Math.Truncate(LonVal), Integer)
                min2 = Math.Abs(LonVal - deg2)
                Sec_Up = CType(Math.Truncate(min2 * 60), Single)
                sec2 = (((min2 * 60) - Sec_Up) * 60)
                SecF = Format(sec2, "##.0")
                GPSLong = deg2 & "° " & Sec_Up & "' " & SecF & "″"

            End If
            ' While recording, the previous grid position is kept before it is overwritten, so the
            ' step below runs from the last fix to this one.
            If startD = True Then
                EastingY_do = EastingY
                NorthingX_do = NorthingX
            End If

            ' Grid and datum must be set before Easting and Northing are read, because those
            ' values are given in that grid.
            pos.Grid = GridValue
            pos.Datum = DatumValue

            EastingY = pos.Easting
            NorthingX = pos.Northing

            If ShowPanel = True Then
                tmPanel.Enabled = True
            End If


            'Take a look if satelites be aquired. 
            If (objFix.FixType = 3) Then

                If LengthSyst = 1 Or LengthSyst = 2 Then
                    HASL_do = pos.Altitude(0)
                    HAE_do = pos.Altitude(1)
                End If
                If LengthSyst = 3 Or LengthSyst = 4 Then
                    ' LengthSyst 3 and 4 are the feet and mile settings, so altitudes are
                    ' converted from metres by 3.2808.
                    HASL_do = pos.Altitude(0) * 3.2808
                    HAE_do = pos.Altitude(1) * 3.2808
                End If
                HASL = Format(HASL_do, "###.00")
                HAE = Format(HAE_do, "###.00")
                If VelSyst = 1 Then
                    VelString = " km/h"
                End If
                If VelSyst = 2 Then
                    VelString = " miles/h"
                End If

                ' No step is added if the previous easting or northing is 0, as on the first fix
                ' after startup. velosity is read here but not set in this handler.
                If GPSConnected = True And startD = True And EastingY_do <> 0 And NorthingX_do <> 0 Then

                    ' Plain Pythagorean distance in grid units: moving from N 100, E 200 to N 103,
                    ' E 204 gives a step of 5.
                    dX = (NorthingX - NorthingX_do) ^ 2
                    dY = (EastingY - EastingY_do) ^ 2
                    distance_in_meters = (dX + dY) ^ 0.5

                    ' With GE = 1, steps of 2 or less are dropped as jitter. With either
                    ' setting, nothing is added while the speed (velosity, m/s) is zero.
                    If GE = 1 Then
                        If distance_in_meters > 2 And velosity > 0 Then
                            Total_distance_in_meters = Total_distance_in_meters + distance_in_meters
                        End If
                    End If

                    If GE = 0 Then
                        If velosity > 0 Then Total_distance_in_meters = Total_distance_in_meters + distance_in_meters
                    End If
                    ' Converts the running total for display. For example, 5000 m shows as 5000 m,
                    ' 5 km, 16404 foot or 3.105 mile.
                    If LengthSyst = 1 Then
                        Distans = Total_distance_in_meters
                        DistString_M = " m"
                    End If
                    If LengthSyst = 2 Then
                        Distans = (Total_distance_in_meters / 1000)
                        DistString_M = " km"
                    End If
                    If LengthSyst = 3 Then
                        Distans = (Total_distance_in_meters * 3.2808)
                        DistString_M = " foot"
                    End If
                    If LengthSyst = 4 Then
                        Distans = (Total_distance_in_meters / 1000) * 0.621
                        DistString_M = " mile"
                    End If

                    ' Collects every step, including those that the GE and speed checks above keep
                    ' out of the total.
                    AktivateDistanse = AktivateDistanse + distance_in_meters

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the data grid if it is shown, and asks the map to recalculate if one is drawn. Any
    ''' error ends the update silently.
    ''' </summary>
    Private Sub UppdateTabCart()
        'Update DataGridV
        On Error GoTo Err_Up
        If ShowGreed = True Then frmMain.PopulateDataGridView()


        If ProjectGen.DrawMap = 1 Then
            ProjectGen.ResizeORLoadMap = False
            ProjectGen.RePaintMap = True

            Carta.ReCalculateDirectory()
        End If
Err_Up:

    End Sub

End Class
