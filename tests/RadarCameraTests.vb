Imports System.IO

''' <summary>
''' Objects, radar files, the radar unit and the camera.
''' </summary>
Public Class RadarCameraTests

    <Fact>
    Public Sub RadarUnitCheckPassesAtStartAndBeforeEachStoredPoint()
        ' The setup runs before the application starts, so both INI files already enable the radar
        ' at start-up.
        OpenMain(Sub(data)
                     SetIni(data, "GPS.INI", "UseRadar", "1")
                     SetIni(data, "File.INI", "UseRadar", "1")
                 End Sub)
        ' The radar check made at start must not set the connection error flag.
        Ui.Run(Sub() Assert.False(ProjectGen.ErrorConnection))
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       Assert.Equal(1, CInt(ProjectGen.UseRadar))
                       ' Two or more stored points show that the check before each point let the
                       ' recording go on.
                       Assert.True(Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count >= 2)
                   End Sub)
        End Using
        ' No dialog appeared at all, so no radar failure was reported.
        Assert.Empty(Ui.Dialogs)
    End Sub

    <Fact>
    Public Sub RadarFileImportsAndItsBScanShowsTheTracesAtAMarker()
        OpenMain()
        Using RecordTrack(3300)
            Ui.Run(Sub()
                       ' The sample radar file is in the data folder next to the test assembly.
                       PickFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "line1.dzt"))
                       Main().AddDztFileToolStripMenuItem.PerformClick()
                       Dim files As String = Path.Combine(ProjectGen.ProjectFolder.Replace("\", "/"), "DataFiles")
                       ' 64 samples of 4 bytes for each of the 600 traces but the last
                       Assert.Equal(599 * 64 * 4, New FileInfo(Path.Combine(files, "line1.sp")).Length)
                       ' The .csv lists the marked traces, one per line.
                       Assert.Equal({"150", "400"}, File.ReadAllLines(Path.Combine(files, "line1.csv")))
                       Dim info() As String = File.ReadAllLines(Path.Combine(files, "line1.txt"))
                       ' Only the first nine lines of the info file are compared, and any lines
                       ' after them are ignored.
                       Assert.Equal({"line1.dzt", "15 June 2021, 14:7:36", "64", "16", "32", "20", "50", "600", "2"}, info.Take(9))
                       ' the last sample of a trace, 16-bit like the others
                       Using sp As New BinaryReader(File.OpenRead(Path.Combine(files, "line1.sp")))
                           ' Each sample is a 4-byte single, so sample 63, the last of the first
                           ' trace, starts at byte 63 * 4 = 252.
                           sp.BaseStream.Position = 63 * 4
                           Assert.Equal(CSng(Math.Truncate(8000 * Math.Sin(63 * 0.4)) + 5), sp.ReadSingle())
                       End Using
                       ' The .gpx links the database to its radar data with the database path
                       ' followed by "#".
                       Assert.Contains(ProjectGen.File_Path & "#", File.ReadAllText(ProjectGen.ProjectFolder.Replace("\", "/") & "/Project1.gpx"))
                       Assert.NotEmpty(SerialPortVB.My.MyProject.Forms.frmTree.treeFiles.Nodes.Find("line1.sp", True))

                       Main().DataGridToolStripMenuItem.PerformClick()
                       ' before any row is picked there is no marker to show
                       SerialPortVB.My.MyProject.Forms.frmMain.ShowMarkerToolStripMenuItem.PerformClick()
                       ' With no row selected, the command opens no B-scan window.
                       Assert.False(Application.OpenForms.OfType(Of SerialPortVB.dlgDZT).Any())
                       Dim grid = SerialPortVB.My.MyProject.Forms.frmMain.GPSDataGrid
                       ' point 2 shows marker 2, trace 400, in the last 500 traces of the .sp (100 to 599)
                       grid.Rows(1).Selected = True
                       ' Setting Selected raises no mouse event, so a MouseUp at (5, 5) is raised
                       ' by hand.
                       Mouse(grid, "MouseUp", 5, 5)
                       SerialPortVB.My.MyProject.Forms.frmMain.ShowMarkerToolStripMenuItem.PerformClick()
                       Dim bscan = SerialPortVB.My.MyProject.Forms.dlgDZT
                       Assert.True(bscan.Visible)
                       ' SelectedMarker holds the trace number, 400, not the point number 2.
                       Assert.Equal(400, CInt(SerialPortVB.general.SelectedMarker))
                       ' The image has one pixel per trace across and one per sample down: 500
                       ' traces by 64 samples.
                       Assert.Equal(New Size(500, 64), bscan.picBscan.Image.Size)
                       Assert.Equal("Markers: 2", bscan.tsMarkers.Text)
                       Assert.Equal(100L, Field(bscan, "FirstScan"))
                       ' the red line on the box pixel of trace 400, the 301st of the 500 stretched over it
                       Assert.Equal(CSng(Math.Round(301 * bscan.picBscan.Width / 500)), CSng(Field(bscan, "Xdr")))
                       ' each trace from its first sample, the zeroed marker word: the middle of the palette
                       Dim pixels() As Byte = CType(Field(bscan, "ToBmpArray"), Byte())
                       ' The array stores trace after trace, so the byte for sample 0 of trace t
                       ' is at t * 64.
                       Assert.All(Enumerable.Range(0, 500), Sub(t) Assert.Equal(127, pixels(t * 64)))

                       ' the project opened again finds its radar file and markers through the .gpx
                       Dim gpx As String = ProjectGen.ProjectFolder.Replace("\", "/") & "/Project1.gpx"
                       ' The project is closed and the marker state cleared, so the values checked
                       ' after reopening can only come from the .gpx and the files it points to.
                       Main().NewProjectToolStripMenuItem.PerformClick()
                       SerialPortVB.general.Amount_Markers = 0
                       SerialPortVB.general.SelectedDZT_file = ""
                       ReDim SerialPortVB.general.SpMarkers(0)
                       PickFile(gpx)
                       Main().OpenToolStripButton.PerformClick()
                       Assert.EndsWith("line1.sp", SerialPortVB.general.SelectedDZT_file)
                       Assert.Equal(2, CInt(SerialPortVB.general.Amount_Markers))
                       ' The two markers read back are traces 150 and 400, the ones listed in
                       ' line1.csv.
                       Assert.Equal({150L, 400L}, SerialPortVB.general.SpMarkers.Take(2))

                       ' a file shorter than the window: line1's header, 300 traces of 32 8-bit samples
                       ' whose second sample, the marker word, marks traces 150 and 250
                       Dim dzt(1024 + 300 * 32 - 1) As Byte
                       ' Only the 1024-byte header is copied from line1, and the traces are built
                       ' by the loop below.
                       Array.Copy(File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "line1.dzt")), dzt, 1024)
                       dzt(4) = 32 : dzt(6) = 8
                       For i As Integer = 1024 To dzt.Length - 1
                           ' A byte's offset past the header gives its trace and sample, so byte
                           ' 1024 + 150 * 32 + 1 is sample 1 of trace 150 and gets 200.
                           Dim trace As Integer = (i - 1024) \ 32, sample As Integer = (i - 1024) Mod 32
                           ' The marker word is 200 on traces 150 and 250 and 100 on every other
                           ' trace, while all other samples follow a sine around 128.
                           dzt(i) = CByte(If(sample = 1, If(trace = 150 OrElse trace = 250, 200, 100), 128 + 60 * Math.Sin(sample)))
                       Next
                       ' A new folder named by a GUID keeps each run's file apart from the others.
                       Dim line2 As String = Path.Combine(Path.GetTempPath(), "spvb-dzt-" & Guid.NewGuid().ToString("N"), "line2.dzt")
                       Directory.CreateDirectory(Path.GetDirectoryName(line2))
                       File.WriteAllBytes(line2, dzt)
                       ' the data file it replaces has lost its .txt
                       File.Delete(Path.Combine(files, "line1.txt"))
                       PickFile(line2)
                       ' Only the prompt about an existing data file is confirmed, and any other
                       ' prompt gets an empty answer.
                       Answer = Function(d) If(d.Contains("already has data file"), "OK", "")
                       Main().AddDztFileToolStripMenuItem.PerformClick()
                       grid = SerialPortVB.My.MyProject.Forms.frmMain.GPSDataGrid
                       grid.Rows(0).Selected = True
                       ' The first row, point 1, carries marker trace 150, the trace the window
                       ' below is centred on.
                       Mouse(grid, "MouseDown", 5, 5)
                       Mouse(grid, "MouseUp", 5, 5)
                       SerialPortVB.My.MyProject.Forms.frmMain.ShowMarkerToolStripMenuItem.PerformClick()
                       bscan = SerialPortVB.My.MyProject.Forms.dlgDZT
                       Assert.True(bscan.Visible)
                       ' its 299 traces give a window of 296, centred on trace 150
                       Assert.Equal(New Size(296, 32), bscan.picBscan.Image.Size)
                       Assert.Equal("Markers: 2", bscan.tsMarkers.Text)
                       ' Half of 296 is 148, and 150 - 148 gives 2 as the first trace.
                       Assert.Equal(2L, Field(bscan, "FirstScan"))
                   End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Reads a non-public instance field of the form by reflection, and GetField returns Nothing
    ''' for an unknown name, so GetValue then throws.
    ''' </summary>
    Private Shared Function Field(ByVal form As Form, ByVal name As String) As Object
        Return form.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
    End Function

    <Fact>
    Public Sub ObjectLibraryShowsInThePaletteAndADigitKeyOnTheMapPlacesAnObject()
        OpenMain()
        ' The City map goes into the library before recording so that it can be shown on the map
        ' later.
        Ui.Run(Sub() MapTests.AddToLibrary("City"))
        Using RecordTrack(1300)
            Ui.Run(Sub()
                       PickFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "signs.ogx"))
                       ' Adding the library copies the .ogx into the project's Objects folder and
                       ' writes each picture as a numbered 16 by 16 PNG in a folder named after
                       ' the library.
                       Main().Add_Object.PerformClick()
                       Dim objects As String = Path.Combine(ProjectGen.ProjectFolder.Replace("\", "/"), "Objects")
                       Assert.True(File.Exists(Path.Combine(objects, "signs.ogx")))
                       For i As Integer = 1 To 3
                           Using icon As New Bitmap(Path.Combine(objects, "signs", i & ".png"))
                               Assert.Equal(New Size(16, 16), icon.Size)
                           End Using
                       Next
                       Dim palette = SerialPortVB.My.MyProject.Forms.Objects
                       Assert.True(palette.Visible)
                       ' Slot 1 holds the green picture, checked at its centre pixel, and slot 3
                       ' has no image.
                       Assert.Equal(Color.FromArgb(0, 160, 0).ToArgb(), CType(ProjectGen.PictureObArray(1).Image, Bitmap).GetPixel(8, 8).ToArgb())
                       Assert.Null(ProjectGen.PictureObArray(3).Image)


                       MapTests.ShowMapInProject()
                       ' RUN is clicked twice, to start and then stop the recording, with the key
                       ' press in between.
                       Main().RUN.PerformClick()
                       Dim map = SerialPortVB.My.MyProject.Forms.Carta
                       Dim before As Integer = Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count
                       ' OnKeyDown is protected, so it is invoked by reflection with the D1 key,
                       ' as if the key were typed on the map.
                       map.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(map, {New KeyEventArgs(Keys.D1)})
                       Main().RUN.PerformClick()
                       ' The row with the highest ID is the newest, which is the placed object.
                       Dim placed = Rows(ProjectGen.File_Path, "SELECT ObjectInd, ObjectF FROM GPRInf ORDER BY ID DESC").First()
                       Assert.Equal(before + 1, Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count)
                       ' The new row names the library "signs" and object 2 for key 1.
                       Assert.Equal({"signs", "2"}, placed.Select(Function(v) CStr(v)))

                       ' a second library, whose second picture is yellow, takes the palette over
                       Dim marks As String = Path.Combine(Path.GetTempPath(), "spvb-marks-" & Guid.NewGuid().ToString("N"), "marks.ogx")
                       Directory.CreateDirectory(Path.GetDirectoryName(marks))
                       File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "signs.ogx"), marks)
                       ' The copy is opened with SQLite and row 2's ObjIm is replaced by a yellow
                       ' 16 by 16 PNG, and the Using block closes the connection before the
                       ' application reads the file.
                       Using yellow As New Bitmap(16, 16), png As New MemoryStream(), con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & marks)
                           Graphics.FromImage(yellow).Clear(Color.Yellow)
                           yellow.Save(png, Imaging.ImageFormat.Png)
                           con.Open()
                           Dim cmd As New Mono.Data.Sqlite.SqliteCommand("UPDATE ObjInf SET ObjIm = @p WHERE ID = 2", con)
                           cmd.Parameters.AddWithValue("@p", png.ToArray())
                           cmd.ExecuteNonQuery()
                       End Using
                       PickFile(marks)
                       Main().Add_Object.PerformClick()
                       ' Slot 1 now shows row 2's picture from the new library, so adding a
                       ' library replaces the palette.
                       Assert.Equal(Color.Yellow.ToArgb(), CType(ProjectGen.PictureObArray(1).Image, Bitmap).GetPixel(8, 8).ToArgb())
                       ' a library whose second picture was deleted keeps the third in its own slot
                       Dim gaps As String = Path.Combine(Path.GetDirectoryName(marks), "gaps.ogx")
                       File.Copy(marks, gaps)
                       ' Deleting row 2 leaves rows 1 and 3, and the next assertion expects the
                       ' third picture in slot 2.
                       Execute(gaps, "DELETE FROM ObjInf WHERE ID = 2")
                       PickFile(gaps)
                       Main().Add_Object.PerformClick()
                       Assert.Equal(Color.Blue.ToArgb(), CType(ProjectGen.PictureObArray(2).Image, Bitmap).GetPixel(8, 8).ToArgb())
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CameraWindowShowsAndAPointsPhotoFromTheMapIsSaved()
        ' Only the project-level File.INI turns the camera on here.
        OpenMain(Sub(data) SetIni(data, "File.INI", "UsCamera", "1"))
        Ui.Run(Sub() MapTests.AddToLibrary("City"))
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       Main().CameraToolStripMenuItem.PerformClick()
                       Dim photoWindow = SerialPortVB.My.MyProject.Forms.PictureShow
                       ' The camera menu item opens the photo window and sets the loaded flag.
                       Assert.True(photoWindow.Visible AndAlso ProjectGen.CameraLoad)
                       ' The frame size is the reference for the photo taken from the map and for
                       ' both saved files.
                       Dim frame As Size = photoWindow.PhotoPictureBox.Size
                       MapTests.ShowMapInProject()
                       Dim map = SerialPortVB.My.MyProject.Forms.Carta
                       Dim point = Rows(ProjectGen.File_Path, "SELECT XL, YL FROM GPRInf WHERE ID = 1").Single()
                       ' The map spans 2000 units across from 332500 and 1500 units down from
                       ' 6581500, with YL giving x and XL giving y, so a YL of 333500 lands at
                       ' half the width.
                       Dim x As Integer = CInt((CLng(point(1)) - 332500) / 2000 * map.PictureBox1.Width)
                       Dim y As Integer = CInt((6581500 - CLng(point(0))) / 1500 * map.PictureBox1.Height)
                       ' A right-button press on the point comes before the context menu's Photo
                       ' command.
                       Mouse(map.PictureBox1, "MouseDown", x, y, MouseButtons.Right)
                       map.PhotoToolStripMenuItem.PerformClick()
                       Assert.Equal(frame, photoWindow.PhotoPictureBox.Image.Size)
                       Dim folder As String = Path.Combine(Path.GetTempPath(), "spvb-photo-" & Guid.NewGuid().ToString("N"))
                       Directory.CreateDirectory(folder)
                       ' The file extension picks the format, and the saved image's RawFormat
                       ' confirms it.
                       For Each kind In {"bmp", "jpg"}
                           PickFile(Path.Combine(folder, "photo." & kind))
                           Main().SavePhotoAsToolStripMenuItem.PerformClick()
                           Using saved As New Bitmap(Path.Combine(folder, "photo." & kind))
                               Assert.Equal(frame, saved.Size)
                               Assert.Equal(If(kind = "bmp", Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg).Guid, saved.RawFormat.Guid)
                           End Using
                       Next
                       ' The page count taken before printing lets the wait below look for one
                       ' more page, for up to 20000 ms.
                       Dim printed As Integer = MapTests.PrintedPages().Length
                       Respond = AddressOf MapTests.PrintButton
                       Main().PhotoToolStripMenuItem.PerformClick()
                       Assert.True(WaitFor(Function() MapTests.PrintedPages().Length > printed, 20000))
                       ' The same menu item closes the photo window and clears the flag.
                       Main().CameraToolStripMenuItem.PerformClick()
                       Assert.False(photoWindow.Visible OrElse ProjectGen.CameraLoad)

                       ' the project opened again stores its camera frames in its own Database folder
                       Dim folder2 As String = ProjectGen.ProjectFolder.Replace("\", "/")
                       ' The project is closed before its frame file is deleted, so a new gps.bmp
                       ' can only come from recording in the reopened project.
                       Main().NewProjectToolStripMenuItem.PerformClick()
                       File.Delete(folder2 & "/Database/gps.bmp")
                       PickFile(folder2 & "/Project1.gpx")
                       Main().OpenToolStripButton.PerformClick()
                       ' The camera is turned on after reopening, and about 1300 ms of recording
                       ' then writes the frame.
                       ProjectGen.UsCamera = 1
                       Main().RUN.PerformClick()
                       Pump(1300)
                       Main().RUN.PerformClick()
                       Assert.True(File.Exists(folder2 & "/Database/gps.bmp"))

                       ' and saved under a new name, in its new folder, with each point's photo
                       Dim moved As String = Path.Combine(Path.GetDirectoryName(folder2), "Moved")
                       ' Save-as moves the project to "Moved", and the recording after it must
                       ' write its frame there and add new points.
                       PickFile(moved)
                       Main().SaveProjectAsToolStripMenuItem.PerformClick()
                       ' Taking the point count before recording shows that the new points land in
                       ' the moved database.
                       Dim stored As Integer = Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count
                       Main().RUN.PerformClick()
                       Pump(1300)
                       Main().RUN.PerformClick()
                       Assert.True(File.Exists(moved & "/Database/gps.bmp"))
                       Assert.True(Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count > stored)
                   End Sub)
        End Using
    End Sub

End Class
