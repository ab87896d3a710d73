' Turns live GPS events into speed, compass and satellite state. It also drives a video capture
' window and stores the current fix as a row in the GPRInf table of the active Jet database, with
' or without a captured image. It imports object libraries and handles the menu and toolbar
' commands. The methods share module-level fields rather than passing values: objParser_OnMovement
' writes GPSSpeed, Heading and Magn, and both SaveToDB methods read them, along with DB_Index.
' Some calls depend on order: PreviewVideo must create hWnd before CaptureImage or
' StopPreviewWindow use it. AddObject sets ObjFilePath and ObjFolder, then LoadObjPictures sets
' ObjStart and ObjEnd for ReadObj_Image.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Imaging
Imports GpsToolsNET

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called by the parser on each movement report; refreshes the displayed speed, the compass
    ''' value and, for VelSyst 1, the metres-per-second speed.
    ''' </summary>
    Private Sub objParser_OnMovement(ByVal objMove As GpsToolsNET.Movement) Handles objParser.OnMovement
        Dim tempSpeed As Single
        ' Any runtime error below jumps to m, which reports no receiver and clears GPSConnected,
        ' so a failed read ends the GPS session flag.
        On Error GoTo m

        ' VelSyst picks the unit of the shown speed: 1 is km/h, 2 is mph. For any other value
        ' tempSpeed stays 0, so the gauge shows 0.
        If VelSyst = 1 Then
            tempSpeed = objMove.Speed(GPS_KM_PER_HOUR)
            ' km/h divided by 3.6 gives m/s, e.g. 36 km/h becomes 10 m/s. This is only updated
            ' when VelSyst is 1.
            VelMetrSec = tempSpeed / 3.6 ' m/s
        End If

        If VelSyst = 2 Then
            tempSpeed = objMove.Speed(GPS_MILES_PER_HOUR)
        End If
        ' velosity always comes from Speed(GPS_KM_PER_HOUR), whatever VelSyst is.
        velosity = objMove.Speed(GPS_KM_PER_HOUR) / 3.6

        ' The interval is reapplied on every movement event, so a changed EventIntervalN takes
        ' effect from the next report.
        objParser.EventInterval(CType(EventIntervalN, Integer), 7) ' This sets the Movement evetn interval

        ' Fix truncates toward zero, so 12.9 becomes 12. GPSSpeed is later written into the Vel
        ' column by the SaveToDB methods.
        GPSSpeed = Fix(tempSpeed)
        If ShowPanel Then
            frmControls.AGauge1.Value = GPSSpeed
            frmControls.lblSpeed.Text = GPSSpeed
        End If

        '------------------------- Calculatin Compass Valuel -------------------
        Heading = objMove.Heading
        Magn = objMove.MagneticVariation
        ' Subtracts the magnetic variation from the heading, and CType rounds to the nearest
        ' integer. For example, a heading of 90.4 with a variation of 2.0 gives 88.4, which
        ' becomes 88.
        CompasValue = CType((Heading - Magn), Integer)
        Exit Sub
m:
        ' Reached only through On Error, because the Exit Sub above skips it on the normal path.
        MsgBox("No GPS receiver available", vbInformation, "GeoPointerX ®")

        GPSConnected = False
    End Sub

    Private Sub objParser_OnQuality(ByVal Param As GpsToolsNET.Quality) Handles objParser.OnQuality
        ' Get GPS quality information
    End Sub

    ''' <summary>
    ''' Copies up to 12 satellites' SNR and ID into 1-based arrays and redraws the panel when it is
    ''' shown.
    ''' </summary>
    Private Sub objParser_OnSatellites(ByVal objSatellites As GpsToolsNET.Satellites) Handles objParser.OnSatellites
        ' Get Satellite information
        Dim Index As Short
        Dim objSatellite As Satellite
        Dim intMaxItems As Short
        Dim MaxSNR As Short
        On Error GoTo ErrorHandler

        ' The label shows the full count the parser reports, even when more than 12 satellites are
        ' present.
        SatAm.Text = "Satellites: " & objSatellites.Count
        ' Only SatSNR is zeroed for all 12 slots. SatSNR_do and SatInd keep old values in slots
        ' beyond the current count.
        For Index = 1 To 12
            SatSNR(Index) = 0
        Next

        intMaxItems = objSatellites.Count
        ' Caps storage at the arrays' 12 slots, so with 15 satellites the label says 15 but only
        ' items 1 to 12 are stored.
        If (objSatellites.Count > 12) Then intMaxItems = 12

        For Index = 1 To intMaxItems
            objSatellite = objSatellites.Item(Index)
            MaxSNR = objSatellite.SNR
            SatSNR_do(Index) = objSatellite.SNR
            SatSNR(Index) = objSatellite.SNR
            SatInd(Index) = objSatellite.ID
        Next
        ' The panel is redrawn only after all slots are filled.
        If ShowPanel Then frmControls.Salel()
' The label is also the normal exit, so an error anywhere above silently skips the remaining
' steps, including the panel redraw.
ErrorHandler:
    End Sub

    ''' <summary>
    ''' Creates a capture child window inside the picture box, connects it to the driver SelectedVS
    ''' and starts a scaled, live preview sized to the box.
    ''' </summary>
    Public Sub PreviewVideo(ByVal pbCtrl As System.Windows.Forms.PictureBox)
        hWnd = capCreateCaptureWindowA(SelectedVS, 1342177280, 0, 0, 0, 0, pbCtrl.Handle.ToInt32, 0)
        ' A zero reply means the driver did not connect. In that case the window is destroyed and
        ' no preview runs.
        If SendMessage(hWnd, WM_CAP_DRIVER_CONNECT, CInt(SelectedVS), 0) <> 0 Then
            SendMessage(hWnd, WM_CAP_SET_SCALE, -1, 0)
            ' The preview rate is given in milliseconds between frames, here 30.
            SendMessage(hWnd, WM_CAP_SET_PREVIEWRATE, 30, 0)
            SendMessage(hWnd, WM_CAP_SET_PREVIEW, -1, 0)
            SetWindowPos(hWnd, 1, 0, 0, pbCtrl.Width, pbCtrl.Height, 6)
        Else
            DestroyWindow(hWnd)
        End If
    End Sub

    ''' <summary>
    ''' Copies the current preview frame to the clipboard and, if a bitmap arrived, shows it in
    ''' PictureShow and records the gps.bmp path.
    ''' </summary>
    Public Sub CaptureImage()
        SendMessage(hWnd, WM_CAP_EDIT_COPY, 0, 0)
        Dim data As IDataObject = Clipboard.GetDataObject()
        ' If the clipboard holds no bitmap, bmap and PathPicture keep their earlier values.
        If data.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            bmap = CType(data.GetData(GetType(System.Drawing.Bitmap)), Image)
            PictureShow.PhotoPictureBox.Image = bmap
            PathPicture = TempDirPath & "\gps.bmp"
        End If
    End Sub

    ''' <summary>
    ''' Inserts the current fix plus the image file at PathPicture as a new GPRInf row whose ID is
    ''' DB_Index.
    ''' </summary>
    Public Sub SaveToDB()
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        curFileName = PathPicture
        Dim con As OleDbConnection
        ' The whole image file is read into memory and closed before the connection opens, so the
        ' insert does not hold the file.
        Dim fs As New FileStream(curFileName, FileMode.OpenOrCreate, FileAccess.Read)
        Dim sID, sObjectF, sObjectInd As String
        Dim rawData(CInt(fs.Length)) As Byte
        fs.Read(rawData, 0, System.Convert.ToInt32(fs.Length))
        fs.Close()
        con = New OleDbConnection(connectionString)
        Dim sMapName As String
        ' Empty selections are stored as the text N/A, and a missing object folder also stores -1
        ' as the object file number.
        If SelectedMapR <> "" Then
            sMapName = SelectedMapR
        Else
            sMapName = "N/A"
        End If
        If FolderName <> String.Empty Then
            sObjectInd = FolderName
            sObjectF = CStr(OblLibFileN)
        Else
            sObjectInd = "N/A"
            sObjectF = "-1"
        End If
        Dim sDist, sYL, sHae, sHasl, sHeading As String
        Dim sLat As String = LatVal.ToString()
        Dim sLon As String = LonVal.ToString()
        sYL = EastingY.ToString()
        Dim sMagn As String
        Dim sXL As String = NorthingX.ToString()
        ' Distance and speed are stored as text with their unit strings appended, not as numbers.
        sDist = CStr(Distans) & DistString_M
        sHasl = HASL.ToString()
        sHae = HAE.ToString()
        sHeading = Heading.ToString()
        sMagn = Magn.ToString()
        Dim sVel As String = GPSSpeed.ToString() & VelString
        sID = DB_Index.ToString()
        Try
            Dim cmd As OleDbCommand
            Dim prm As OleDbParameter
            ' OleDb binds the ? markers by position, not by name, so the AddWithValue calls below
            ' must follow the column order exactly. PS and ImgA are fixed to N/A in the SQL
            ' itself.
            Dim strSQL As String = "INSERT INTO [GPRInf](ID,Longitude,Latitude,YL,XL,Dist,Hasl,Hae,Heading,Magn,Vel,GridLockal,PS,ObjectInd,ObjectF,ImgA,MN,GPRImage) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,'N/A',?,?,'N/A',?,?)"
            cmd = New OleDbCommand(strSQL, con)
            cmd.Parameters.AddWithValue("@ID", sID)
            cmd.Parameters.AddWithValue("@Longitude", sLon)
            cmd.Parameters.AddWithValue("@Latitude", sLat)
            cmd.Parameters.AddWithValue("@YL", sYL)
            cmd.Parameters.AddWithValue("@XL", sXL)
            cmd.Parameters.AddWithValue("@Dist", sDist)
            cmd.Parameters.AddWithValue("@Hasl", sHasl)
            cmd.Parameters.AddWithValue("@Hae", sHae)
            cmd.Parameters.AddWithValue("@Heading", sHeading)
            cmd.Parameters.AddWithValue("@Magn", sMagn)
            cmd.Parameters.AddWithValue("@Vel", sVel)
            ' A Nothing GridLockal is stored as an empty string.
            cmd.Parameters.AddWithValue("@GridLockal", If(GridLockal, ""))
            cmd.Parameters.AddWithValue("@ObjectInd", sObjectInd)
            cmd.Parameters.AddWithValue("@ObjectF", sObjectF)
            cmd.Parameters.AddWithValue("@MN", sMapName)
            ' The image bytes go in last, matching the final ? for GPRImage, and are typed as long
            ' binary so Jet accepts large blobs.
            prm = New OleDbParameter("@Image_Data", OleDbType.LongVarBinary, rawData.Length)
            prm.Value = rawData
            cmd.Parameters.Add(prm)
            con.Open()
            cmd.ExecuteNonQuery()
            con.Close()
            ' PictNom counts stored photos and advances only after a successful insert.
            PictNom += 1
        Catch ex As Exception
            ' The point was not stored: the user is told, and DB_Index stays for the next one.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        Finally
            ' Finally still runs after the Exit Sub in Catch, so the connection is closed on both
            ' paths.
            con.Close()
            con = Nothing
        End Try
        ' DB_Index advances only when the insert succeeded.
        DB_Index += 1
    End Sub

    ''' <summary>
    ''' Same insert as SaveToDB but without the GPRImage column, and PictNom does not change. The
    ''' first fifteen parameters keep the same positional order.
    ''' </summary>
    Public Sub SaveToDB_NoCamera()
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        curFileName = PathPicture
        Dim con As New OleDbConnection(connectionString)
        Dim sID, sObjectF, sObjectInd, sMapName As String
        If SelectedMapR <> "" Then
            sMapName = SelectedMapR
        Else
            sMapName = "N/A"
        End If
        If FolderName <> String.Empty Then
            sObjectInd = FolderName
            sObjectF = CStr(OblLibFileN)
        Else
            sObjectInd = "N/A"
            sObjectF = "-1"
        End If
        Dim sDist, sYL, sHae, sHasl, sHeading As String
        Dim sLat As String = LatVal.ToString()
        Dim sLon As String = LonVal.ToString()
        sYL = EastingY.ToString()
        Dim sMagn As String
        Dim sXL As String = NorthingX.ToString()
        sDist = CStr(Distans) & DistString_M
        sHasl = HASL.ToString()
        sHae = HAE.ToString()
        sHeading = Heading.ToString()
        sMagn = Magn.ToString()
        Dim sVel As String = GPSSpeed.ToString() & VelString
        sID = DB_Index.ToString()
        Try
            Dim cmd As OleDbCommand
            ' This statement has one ? fewer than in SaveToDB, so the fifteen parameters below map
            ' one to one onto the markers.
            Dim strSQL As String = "INSERT INTO [GPRInf](ID,Longitude,Latitude,YL,XL,Dist,Hasl,Hae,Heading,Magn,Vel,GridLockal,PS,ObjectInd,ObjectF,ImgA,MN) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,'N/A',?,?,'N/A',?)"
            cmd = New OleDbCommand(strSQL, con)
            cmd.Parameters.AddWithValue("@ID", sID)
            cmd.Parameters.AddWithValue("@Longitude", sLon)
            cmd.Parameters.AddWithValue("@Latitude", sLat)
            cmd.Parameters.AddWithValue("@YL", sYL)
            cmd.Parameters.AddWithValue("@XL", sXL)
            cmd.Parameters.AddWithValue("@Dist", sDist)
            cmd.Parameters.AddWithValue("@Hasl", sHasl)
            cmd.Parameters.AddWithValue("@Hae", sHae)
            cmd.Parameters.AddWithValue("@Heading", sHeading)
            cmd.Parameters.AddWithValue("@Magn", sMagn)
            cmd.Parameters.AddWithValue("@Vel", sVel)
            cmd.Parameters.AddWithValue("@GridLockal", If(GridLockal, ""))
            cmd.Parameters.AddWithValue("@ObjectInd", sObjectInd)
            cmd.Parameters.AddWithValue("@ObjectF", sObjectF)
            cmd.Parameters.AddWithValue("@MN", sMapName)
            con.Open()
            cmd.ExecuteNonQuery()
            con.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        Finally
            con.Close()
            con = Nothing
        End Try
        DB_Index += 1
    End Sub

    ''' <summary>
    ''' Disconnects the driver before destroying the window, so the device is released by the window
    ''' that owns it.
    ''' </summary>
    Private Sub StopPreviewWindow()
        SendMessage(hWnd, WM_CAP_DRIVER_DISCONNECT, VideoSource, 0)
        DestroyWindow(hWnd)
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Toggles the data grid child form and the DB_on icon, using ShowGreed as the on/off state.
    ''' </summary>
    Private Sub DataGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridToolStripMenuItem.Click
        Dim frm As New Form
        If Not ShowGreed Then
            DB_on.Image = DB_on1.Image
            ShowGreed = True
            frm = frmMain
            frm.MdiParent = Me
            frm.Show()
            DataGridToolStripMenuItem.Checked = True
            ' Without this exit, the second If would see ShowGreed now True and close the grid at
            ' once.
            Exit Sub
        End If
        If ShowGreed Then
            DB_on.Image = DB_off.Image
            ShowGreed = False
            frmMain.Close()
            DataGridToolStripMenuItem.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles the file tree. Opening it goes through AddDrives, and closing it goes through
    ''' frmTree.Close.
    ''' </summary>
    Private Sub Tree_On_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tree_On.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        If Not ShowTreeView Then
            AddDrives()
            ShowTreeView = True
            ' Returns here so the close branch below does not run in the same click.
            Exit Sub
        End If
        If ShowTreeView Then
            frmTree.Close()
            ShowTreeView = False
        End If
    End Sub

    Private Sub NewDBToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddNewDBase()
    End Sub

    Private Sub AddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddNew.Click
        AddNewDBase()
    End Sub

    ''' <summary>
    ''' Creates a new project database and INI, then resets point numbering and distance totals so
    ''' the new file starts clean.
    ''' </summary>
    Private Sub AddNewDBase()
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        CreateProject()
        CreateFileINI()
        ' DB_Index restarts at 1, the first point's ID in the new database. Distance totals are
        ' reset with it.
        DB_Index = 1
        RecIndex = 0
        AktivDB_isFirst = False
        ' The new database (File_Path, set by CreateProject) becomes the active one.
        AktivDB_Name = FileSName & ".mdb"
        ' The tree is rebuilt so the new database appears in it.
        frmTree.treeFiles.Nodes.Clear()
        frmTree.StartNode()
        frmTree.treeFiles.Update()
        Total_distance_in_meters = 0
        Distans = 0
        If ShowPanel Then frmControls.InvalidateControls()
    End Sub

    ''' <summary>
    ''' Stops the parser's port and resets the GPS toolbar to its disconnected state.
    ''' </summary>
    Private Sub GPS_on_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GPS_on.Click
        objParser.PortEnabled = False
        GPSConnected = False
        TryStartGPS = False
        GPS_st.Text = "GPS Desconnected"
        GPS_off.Text = "Connect GPS"
        GPS_off.Visible = True
        GPS_off1.Visible = False
        GPS_on.Visible = False
        SatAm.Text = ""
        ' With TimeMetr set to 2, startD is raised here, as in Button2_Click.
        If TimeMetr = 2 Then startD = True
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim frm As New Form
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        frm = Form3
        frm.MdiParent = Me
        frm.Show()
    End Sub

    ''' <summary>
    ''' Toggles distance measuring. Turning it on clears the point list to one element, resets its
    ''' index and enables ruler drawing.
    ''' </summary>
    Private Sub mnuObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObject.Click
        If Not Mettning Then
            Mettning = True
            DistansIndex = 0
            DrawRuler = True
            ReDim DistansArray(0)
            ' The exit keeps the second If from turning measuring off again in the same click.
            Exit Sub
        End If
        If Mettning Then
            Mettning = False
        End If
    End Sub

    ''' <summary>
    ''' Fires when the receiver search runs out of time, then resets the GPS UI, the serial port and
    ''' the parser flags as GPS_off1_Click does.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first because it keeps ticking while the modal message box pumps
        ' messages, which would stack up repeated boxes.
        Timer1.Enabled = False
        MsgBox("No GPS receiver available", MsgBoxStyle.Critical, "GeoPointerX ®")
        GPS_off1.Visible = False
        GPS_off.Visible = True
        GPS_st.Text = "GPS Desconnected"
        GPS_on.Visible = False
        SatAm.Text = ""
        tbNorth.Text = ""
        tbEast.Text = ""
        If serialPort.IsOpen Then
            serialPort.Close()
        End If
        GPSConnected = False
        TryStartGPS = False
        objParser.PortEnabled = False
        RUN.Visible = True
        Stop_run.Visible = False
    End Sub

    ''' <summary>
    ''' Lets the user abort the receiver search. The reset runs only on OK, and Cancel keeps the
    ''' search and its timer going.
    ''' </summary>
    Private Sub GPS_off1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GPS_off1.Click
        If MsgBox("Finding GPS receiver, Cancel?", MsgBoxStyle.OkCancel, "GeoPointerX ®") = MsgBoxResult.Ok Then
            Timer1.Enabled = False
            GPS_off1.Visible = False
            GPS_off.Visible = True
            GPS_st.Text = "GPS Desconnected"
            GPS_on.Visible = False
            SatAm.Text = ""
            tbNorth.Text = ""
            tbEast.Text = ""
            If serialPort.IsOpen Then
                serialPort.Close()
            End If
            GPSConnected = False
            TryStartGPS = False
            objParser.PortEnabled = False
            RUN.Visible = True
            Stop_run.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Imports an object library file into the project's Objects folder and then loads its images
    ''' into the palette.
    ''' </summary>
    Private Sub AddObject()
        ' An object overlay that is currently shown is turned off, and the map is reread before
        ' the import.
        If ShowObject Then
            ShowObject = False
            IsbmpHere = False
            Carta.ReadSelectedMap()
        End If
        Dim LibName, LibFolder As String
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.InitialDirectory = DefDir
        OpenFileDialog1.Filter = "GeoPointer Files (*.ogx)|*.ogx"
        OpenFileDialog1.ShowDialog()
        ' An empty FileName means the dialog was cancelled, and then nothing changes.
        If OpenFileDialog1.FileName <> "" Then
            ObjFilePath = OpenFileDialog1.FileName
            LibObjN = My.Computer.FileSystem.GetName(ObjFilePath)
            Dim SourcePath As String = ObjFilePath
            ' For example, C:\lib\trees.ogx gives the name trees, the folder Objects\trees and the
            ' copy Objects\trees.ogx under the project.
            LibName = LibObjN.Replace(".ogx", "")
            Dim DestPath As String = ProjectFolder & "\Objects\" & LibObjN
            LibFolder = ProjectFolder & "\Objects\" & LibName
            My.Computer.FileSystem.CreateDirectory(LibFolder)
            ObjFolder = ProjectFolder & "\Objects\" & LibName
            ' By this point ObjFilePath, ObjFolder and the folder itself are already set or
            ' created, even when the copy is refused.
            If File.Exists(DestPath) Then
                MsgBox("Library already exists", MsgBoxStyle.Information, "GeoPointerX ®")
                Exit Sub
            End If
            File.Copy(SourcePath, DestPath)
            frmTree.treeFiles.Nodes.Clear()
            frmTree.StartNode()
            ' Reads images from ObjFilePath, which is still the path the user picked, not the
            ' copy.
            LoadObjPictures()
        End If
    End Sub

    Private Sub Add_Object_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        AddObject()
    End Sub

    Private Sub MapToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapToolStripMenuItem.Click
        Carta.PrintMap()
    End Sub

    ''' <summary>
    ''' Finds the highest ID in ObjInf; it becomes ObjEnd, the last ID ReadObj_Image fetches.
    ''' </summary>
    Private Sub LoadObjPictures()
        ' ObjectsInLib ends as the largest ID, not the row count. IDs 1, 2 and 5 give 5, and
        ' ReadObj_Image then fetches IDs 1 to 5.
        ObjectsInLib = 0
        Dim cmd As OleDbCommand
        Dim con As New OleDbConnection
        con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObjFilePath
        Dim ObjID As Short
        Dim reader As OleDbDataReader
        Dim strSQL As String = "SELECT ID FROM ObjInf"
        If con.State <> ConnectionState.Open Then
            con.Open()
        End If
        cmd = New OleDbCommand(strSQL, con)
        reader = cmd.ExecuteReader(CommandBehavior.SequentialAccess)
        While reader.Read()
            ' IDs are read as Short, so an ID above 32767 throws here.
            ObjID = CShort(reader("ID"))
            If ObjID > ObjectsInLib Then ObjectsInLib = ObjID
        End While
        If con.State = ConnectionState.Open Then
            con.Close()
            con.Dispose()
        End If
        ' With no rows the maximum stays 0, and neither the progress form nor the palette opens.
        If ObjectsInLib > 0 Then
            Dim frm As New Form
            frm = Form2
            frm.MdiParent = Me
            Objects.Left = 0
            frm.Show()
            ObjStart = 1
            ObjEnd = ObjectsInLib
            ' The bar runs from 1 to ObjEnd, so each ID set as its Value in ReadObj_Image stays
            ' within range.
            Form2.PB.Minimum = 1
            Form2.PB.Maximum = ObjEnd
            ' The palette shows this library alone, as frmTree's LoadImageList does.
            imgO.Images.Clear()
            ReadObj_Image()
        End If
    End Sub

    ''' <summary>
    ''' Extracts each object image from ObjInf into a PNG in ObjFolder and into imgO, then shows the
    ''' Objects palette under the tree.
    ''' </summary>
    Private Sub ReadObj_Image()
        Dim bufferSize As Integer
        Dim bw As BinaryWriter
        Dim frm As Form
        Dim con As New OleDbConnection
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ObjFilePath
        con.ConnectionString = connectionString
        If con.State <> ConnectionState.Open Then
            con.Open()
        End If
        ' A single read takes at most 30,000,000 bytes, the size of outbyte.
        bufferSize = 30000000
        Dim i As Short
        Dim outbyte(29999999) As Byte
        Dim retval As Long
        Dim l As Short
        Dim cmd As OleDbCommand
        Dim fs As FileStream
        Dim reader As OleDbDataReader
        Dim strSQL As String
        Dim img As Image
        ' IDs 1 to ObjEnd are fetched one by one. l is a Short, which caps this at 32767 objects.
        For l = ObjStart To ObjEnd
            ' DoEvents lets the progress bar repaint during the loop.
            Application.DoEvents()
            Form2.PB.Value = l
            strSQL = "SELECT ObjIm FROM ObjInf WHERE ID = ?"
            cmd = New OleDbCommand(strSQL, con)
            cmd.Parameters.AddWithValue("@ID", l)
            reader = cmd.ExecuteReader(CommandBehavior.SingleRow)
            ' An ID missing from the library (a deleted row) keeps its slot with an empty image.
            If Not reader.Read() Then reader.Close() : imgO.Images.Add(New Bitmap(1, 1)) : Continue For
            ' FileMode.Truncate requires workFile to exist already. Each image overwrites the
            ' previous one there.
            fs = New FileStream(workFile, FileMode.Truncate)
            bw = New BinaryWriter(fs)
            retval = reader.GetBytes(0, 0, outbyte, 0, bufferSize)
            ' Only the retval bytes read are the image.
            bw.Write(outbyte, 0, CInt(retval))
            bw.Flush()
            bw.Close()
            reader.Close()
            ' The PNG is named by its ID, e.g. ObjFolder\3.png for ID 3.
            strFilePath = ObjFolder & "\" & CStr(l) & ".png"
            img = Image.FromFile(workFile)
            ' The copy into a new Bitmap lets img be disposed, which releases the lock
            ' Image.FromFile holds on workFile before the next truncate.
            PictureBox1.Image = New Bitmap(img)
            lngFileFormat = ImageFormat.Png
            PictureBox1.Image.Save(strFilePath.Replace("\", "/"), lngFileFormat)
            imgO.Images.Add(PictureBox1.Image)
            img.Dispose()
            fs.Close()
            fs.Dispose()
        Next
        If con.State = ConnectionState.Open Then
            con.Close()
            con.Dispose()
        End If
        GC.Collect()
        Form2.Close()
        frm = New Form
        frm = Objects
        frm.MdiParent = Me
        ' Puts the palette flush with the bottom edge of frmTree and aligns it to the tree's left
        ' edge.
        Objects.Top = frmTree.Height + frmTree.Top - Objects.Height
        Objects.Left = frmTree.Left
        frm.Show()
        ' Only the first ten images go to the visible slots. Because missing IDs got placeholders,
        ' slot i-1 holds ID i. With ObjEnd 7, slots 0 to 6 are filled.
        If ObjEnd >= 10 Then
            For i = 1 To 10
                PictureObArray(i - 1).Image = imgO.Images(i - 1)
            Next
        End If
        If ObjEnd < 10 Then
            For i = 1 To ObjEnd
                PictureObArray(i - 1).Image = imgO.Images(i - 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stops both the fix and distance timers and swaps the run buttons back.
    ''' </summary>
    Private Sub Stop_run_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stop_run.Click
        Stop_run.Visible = False
        RUN.Visible = True
        tmFix.Enabled = False
        tmDist.Enabled = False
    End Sub

    Private Sub MDIParent1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
    End Sub

    Private Sub ExportToCsvToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub HTMLReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub DataTabelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataTabelToolStripMenuItem.Click
        ' CreateReport is set to 1 before the report dialog opens modally.
        CreateReport = 1
        ReportTabel.ShowDialog()
    End Sub

    ''' <summary>
    ''' Records the current point, with a photo when UsCamera is 1 or without one when it is 0. Any
    ''' other UsCamera value stores nothing. It then checks the radar link and refreshes the grid
    ''' and the map.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TimeMetr = 2 Then startD = True
        If UsCamera = 1 Then Save_Picture()
        If UsCamera = 0 Then SaveToDB_NoCamera()
        If UseRadar = 1 Then
            CheckConnection()
            ' A failed radar check sets UseRadar to 0, so later clicks skip the check.
            If ErrorConnection Then
                UseRadar = 0
                MsgBox("Error in connection", MsgBoxStyle.Critical, "GeoPointerX ®")
            End If
        End If
        If ShowGreed Then frmMain.PopulateDataGridView()
        If DrawMap = 1 Then
            ' ResizeORLoadMap is cleared before the map recalculation runs.
            ResizeORLoadMap = False
            Carta.ReCalculateDirectory()
        End If
    End Sub

    Private Sub Run1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Run1.Click
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PhotoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhotoToolStripMenuItem.Click
        PictureShow.PrintPhoto()
    End Sub

    Private Sub AddObjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CustomSampling_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Any error while closing or deleting ends the handler silently through the empty label.
        On Error GoTo ErrorHandler
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        ' The path is copied before CloseProject runs, so the delete uses the folder that was open
        ' at click time, whatever CloseProject does to ProjectFolder.
        Dim DelFolder As String = ProjectFolder
        CloseProject()
        FileINIDir = ""
        ' Removes the whole project folder and everything in it.
        My.Computer.FileSystem.DeleteDirectory(DelFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
ErrorHandler:
    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        CaptureScreen()
    End Sub

    ''' <summary>
    ''' SelWind picks what is printed: 2 is the photo, 1 is the map, and any other value prints
    ''' nothing.
    ''' </summary>
    Private Sub CaptureScreen()
        If SelWind = 2 Then PictureShow.PrintPhoto()
        If SelWind = 1 Then Carta.PrintMap()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        FileOptions.ShowDialog()
    End Sub

    Private Sub AddMapLibToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        Start.ShowDialog()
    End Sub

    Private Sub ProjectSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProjectSettingsToolStripMenuItem.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        FileOptions.ShowDialog()
    End Sub

    Private Sub AddMapLibraryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddMapLibraryToolStripMenuItem.Click
        AddMapLibraryNu()
    End Sub

    ''' <summary>
    ''' Opens the tree form on its second tab.
    ''' </summary>
    Private Sub AddMapLibraryNu()
        Dim frm As New Form
        frm = frmTree
        frm.MdiParent = Me
        frmTree.TabControl1.SelectedIndex = 1
        frm.Show()
    End Sub

    Private Sub AddMapToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddMapToolStripMenuItem.Click
        Dim frm As New Form
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        frm = Form3
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub AddObjectToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddObjectToolStripMenuItem1.Click
        AddObject()
    End Sub

End Class
