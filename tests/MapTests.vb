Imports System.IO

''' <summary>
''' Maps: the map library, adding a map to a project, the map window with its point menu, saving
''' and printing the map. The test map covers the simulated track: UTM 34 N, 2000 m by 1500 m.
''' </summary>
Public Class MapTests
    ''' <summary>
    ''' The test map's extent is 1500 m from north to south and 2000 m from west to east.
    ''' </summary>
    Private Const NorthMax As Integer = 6581500, NorthMin As Integer = 6580000
    Private Const EastMin As Integer = 332500, EastMax As Integer = 334500

    ''' <summary>
    ''' A 400 x 300 image to georeference, in a new folder.
    ''' </summary>
    Private Shared Function Picture(ByVal name As String) As String
        ' A new folder for each call keeps images with the same name from different calls apart.
        Dim file As String = Path.Combine(Path.GetTempPath(), "spvb-img-" & Guid.NewGuid().ToString("N"), name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        ' The image is light yellow with a blue line at half height, so map pixels can be told
        ' apart from what the program draws on them.
        Using bmp As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.LightYellow)
            g.DrawLine(Pens.Blue, 0, 150, 400, 150)
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Tools ▸ Add Map Library, choose the image and georeference it by its corners.
    ''' </summary>
    Public Shared Sub AddToLibrary(ByVal name As String, Optional ByVal north As String = Nothing)
        Main().AddMapLibraryToolStripMenuItem.PerformClick()
        Dim tree = SerialPortVB.My.MyProject.Forms.frmTree
        ' Mode 1 georeferences by the corners typed below; the tests below use mode 0 for two
        ' clicked points and mode 2 for GeoTIFF tags.
        tree.cmbXYMode.SelectedIndex = 1
        PickFile(Picture(name & ".png"))
        tree.btSelect.PerformClick()
        ' North1/East1 are the top-left corner and North2/East2 the bottom-right. The north
        ' argument replaces only the top edge, which lets tests pass invalid input.
        tree.txtNorth1.Text = If(north, CStr(NorthMax))
        tree.txtEast1.Text = CStr(EastMin)
        tree.txtNorth2.Text = CStr(NorthMin)
        tree.txtEast2.Text = CStr(EastMax)
        tree.txtName.Text = name
        tree.btnsave.PerformClick()
    End Sub

    Private Shared Function Tail(ByVal file As String) As String
        Dim bytes() As Byte = IO.File.ReadAllBytes(file)
        ' Returns the last 180 bytes as ASCII text, where the saved library image is expected to
        ' hold its georeferencing text; bytes above 127 read as "?".
        Return Text.Encoding.ASCII.GetString(bytes, bytes.Length - 180, 180)
    End Function

    <Fact>
    Public Sub LibraryGeoreferencesAnImageByItsCornersAndByTwoPoints()
        Dim data As String = OpenMain()
        Ui.Run(Sub()
                   AddToLibrary("City")
                   ' The library copies the image into MapLibFolder of the data folder, as a PNG
                   ' under the name typed.
                   Dim saved As String = Path.Combine(data, "MapLibFolder", "City.png")
                   Using map As New Bitmap(saved)
                       Assert.Equal(New Size(400, 300), map.Size)
                   End Using
                   Dim info As String = Tail(saved)
                   Assert.Contains("tEXtNorMax6581500", info)
                   Assert.Contains("tEXtEastMin332500", info)
                   ' The saved file must end in exactly these bytes.
                   Assert.EndsWith("tEXtMapL", info)
                   ' corners with an empty box, or reversed, save nothing
                   For Each north In {" ", CStr(NorthMin - 100)}
                       ' " " leaves the top edge blank, and 6579900 puts the top edge 100 m below
                       ' the bottom edge at 6580000.
                       AddToLibrary("Bad", north)
                   Next
                   Assert.False(File.Exists(Path.Combine(data, "MapLibFolder", "Bad.png")))
                   ' Each refused corner set gives one "Wrong Input!" dialog.
                   Assert.Equal(2, Dialogs.Where(Function(d) d.EndsWith("Wrong Input!")).Count())

                   Dim tree = SerialPortVB.My.MyProject.Forms.frmTree
                   ' In two-point mode the picture is shown in Form1, where two clicks set the
                   ' control points.
                   tree.cmbXYMode.SelectedIndex = 0
                   PickFile(Picture("Park.png"))
                   tree.btSelect.PerformClick()
                   Dim box = SerialPortVB.My.MyProject.Forms.Form1.PictureBox1
                   ' control points at a quarter and three quarters of the picture
                   For Each p In {New Point(box.Width \ 4, box.Height \ 4), New Point(box.Width * 3 \ 4, box.Height * 3 \ 4)}
                       Mouse(box, "MouseDown", p.X, p.Y)
                       ' A down and an up at the same spot make one click, and the box is
                       ' repainted between the two points.
                       Mouse(box, "MouseUp", p.X, p.Y)
                       box.Refresh()
                   Next
                   ' The two points are 1000 m east and 750 m north apart across half the picture,
                   ' so the whole picture spans 2000 m by 1500 m. The top edge is 6581125 + 375 =
                   ' 6581500 and the right edge 334000 + 500 = 334500, the same as for the
                   ' corner-referenced map.
                   tree.txtEast1.Text = "333000" : tree.txtNorth1.Text = "6581125"
                   tree.txtEast2.Text = "334000" : tree.txtNorth2.Text = "6580375"
                   tree.txtName.Text = "Park"
                   tree.btnsave.PerformClick()
                   info = Tail(Path.Combine(data, "MapLibFolder", "Park.png"))
                   Assert.Contains("tEXtNorMax6581500", info)
                   Assert.Contains("tEXtEastMax334500", info)
               End Sub)
        ' One "Map saved" dialog comes from City and one from Park; the refused attempts saved
        ' nothing.
        Assert.Equal(2, Ui.Dialogs.Where(Function(d) d.EndsWith("Map saved")).Count())
    End Sub

    <Fact>
    Public Sub LibraryGeoreferencesAGeoTiffFromItsTags()
        Dim data As String = OpenMain()
        Ui.Run(Sub()
                   Main().AddMapLibraryToolStripMenuItem.PerformClick()
                   Dim tree = SerialPortVB.My.MyProject.Forms.frmTree
                   ' Mode 2 reads the georeference from the GeoTIFF's own tags.
                   tree.cmbXYMode.SelectedIndex = 2
                   ' a TIFF without geo tags is refused and nothing is saved
                   Dim plain As String = Picture("Plain.tif")
                   ' The PNG written by Picture is re-encoded as a real TIFF, which carries no geo
                   ' tags.
                   Using bmp As New Bitmap(plain)
                       bmp.Save(plain & ".tif", Imaging.ImageFormat.Tiff)
                   End Using
                   PickFile(plain & ".tif")
                   tree.btSelect.PerformClick()
                   tree.txtName.Text = "Plain"
                   tree.btnsave.PerformClick()
                   Assert.False(File.Exists(Path.Combine(data, "MapLibFolder", "Plain.png")))
                   Assert.Contains("GeoPointerX ®: No GeoInfo available", Dialogs)
                   ' 40 x 30 pixels of 50 m from 332500 E, 6581500 N (tests/data/geo.tif)
                   PickFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "geo.tif"))
                   tree.btSelect.PerformClick()
                   tree.txtName.Text = "Geo"
                   tree.btnsave.PerformClick()
                   Dim info As String = Tail(Path.Combine(data, "MapLibFolder", "Geo.png"))
                   ' 40 px × 50 m = 2000 m east of 332500 gives 334500, and 30 px × 50 m = 1500 m
                   ' below 6581500 gives 6580000; PH, PW and Re are expected to hold 30, 40 and
                   ' 50.
                   For Each value In {"tEXtNorMax6581500", "tEXtNorMin6580000", "tEXtEastMin332500", "tEXtEastMax334500", "tEXtPH30", "tEXtPW40", "tEXtRe50"}
                       Assert.Contains(value, info)
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' A recorded project with the library map City added to it and the map window open.
    ''' </summary>
    Private Shared Function ProjectWithMap() As Receiver
        ' The library map must exist before the project is made. The track is then recorded and
        ' the map shown, and the receiver is returned so the caller's Using disposes of it.
        OpenMain()
        Ui.Run(Sub() AddToLibrary("City"))
        Dim gps As Receiver = RecordTrack(3300)
        Ui.Run(AddressOf ShowMapInProject)
        Return gps
    End Function

    ''' <summary>
    ''' Project ▸ Add Map with the library map City, then the toolbar's Map View.
    ''' </summary>
    Public Shared Sub ShowMapInProject()
        Main().AddMapToolStripMenuItem.PerformClick()
        Dim adder = SerialPortVB.My.MyProject.Forms.Form3
        ' City is chosen by its library name; Button2 adds it to the project, and the adder window
        ' is closed before the map is shown.
        adder.ListBox1.SelectedItem = "City"
        adder.Button2.PerformClick()
        adder.Close()
        Main().Map_on.PerformClick()
    End Sub

    ''' <summary>
    ''' Where a stored point falls on the map window's picture.
    ''' </summary>
    Private Shared Function PixelOf(ByVal box As PictureBox, ByVal north As Long, ByVal east As Long) As PointF
        ' This is a linear scale over the extent. East 333500 lies 1000 of 2000 m from the west
        ' edge, so x is half the width; north 6581125 lies 375 of 1500 m below the top, so y is a
        ' quarter of the height.
        Return New PointF(CSng((east - EastMin) / (EastMax - EastMin) * box.Width), CSng((NorthMax - north) / (NorthMax - NorthMin) * box.Height))
    End Function

    <Fact>
    Public Sub MapAddedToTheProjectShowsEveryPointWhereItsCoordinatesFall()
        Using ProjectWithMap()
            Ui.Run(Sub()
                       ' ProjectFolder is built with backslashes, which are turned into slashes so
                       ' it can be used as a path here.
                       Dim folder As String = ProjectGen.ProjectFolder.Replace("\", "/")
                       Assert.True(File.Exists(Path.Combine(folder, "Maps", "City.png")))
                       ' Adding the map copies it into the project's Maps folder and stores its
                       ' extent and pixel size in MapInf of M.mdb.
                       Dim row = Rows(Path.Combine(folder, "Maps", "M.mdb"), "SELECT MapTi, NorthMax, NorthMin, Eastmin, Eastmax, MH, MW FROM MapInf").Single()
                       Assert.Equal({"City.png", "6581500", "6580000", "332500", "334500", "300", "400"}, row.Select(Function(v) CStr(v)))
                       Dim map = SerialPortVB.My.MyProject.Forms.Carta
                       Assert.True(map.Visible)
                       Assert.Equal("City.png", ProjectGen.SelectedMapR)
                       Dim points = Rows(ProjectGen.File_Path, "SELECT XL, YL FROM GPRInf ORDER BY ID")
                       ' The screen positions are held from index 1, so the arrays are one longer
                       ' than the number of stored points.
                       Assert.Equal(points.Count, ProjectGen.ShowXArray.Length - 1)
                       For i As Integer = 0 To points.Count - 1
                           Dim p As PointF = PixelOf(map.PictureBox1, CLng(points(i)(0)), CLng(points(i)(1)))
                           ' Each point's position must fall within one pixel of its scaled
                           ' coordinates.
                           Assert.InRange(ProjectGen.ShowXArray(i + 1), p.X - 1, p.X + 1)
                           Assert.InRange(ProjectGen.ShowYArray(i + 1), p.Y - 1, p.Y + 1)
                       Next
                       ' View ▸ Map closes the window and opens it again on the same map
                       Main().MapToolStripMenuItem1.PerformClick()
                       Main().MapToolStripMenuItem1.PerformClick()
                       ' When reopened, the window is titled with the map file and shows its image
                       ' again.
                       Assert.Equal("City.png", SerialPortVB.My.MyProject.Forms.Carta.Text)
                       Assert.NotNull(SerialPortVB.My.MyProject.Forms.Carta.PictureBox1.Image)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnAPointOpensItsMenuWhoseItemsShowAndEditThatPoint()
        Using ProjectWithMap()
            Ui.Run(Sub()
                       Dim map = SerialPortVB.My.MyProject.Forms.Carta
                       ' Descending order puts the newest point first.
                       Dim newest = Rows(ProjectGen.File_Path, "SELECT ID, XL, YL, Latitude, Vel FROM GPRInf ORDER BY ID DESC").First()
                       ' A click selects the earliest point within 5 pixels, so it lands on the newest
                       ' point's column and 5 rows beyond it, away from the point before.
                       Dim last As Integer = UBound(ProjectGen.ShowXArray)
                       ' Sign picks the direction away from the previous point's row, whichever
                       ' way the track runs on the screen.
                       Dim y As Integer = CInt(Fix(ProjectGen.ShowYArray(last)))
                       y += 5 * Math.Sign(y - Fix(ProjectGen.ShowYArray(last - 1)))
                       Mouse(map.PictureBox1, "MouseDown", CInt(ProjectGen.ShowXArray(last)), y, MouseButtons.Right)
                       ' A right-click on a point sets the point menu as the box's context menu.
                       Assert.Same(map.mnuObj, map.PictureBox1.ContextMenuStrip)
                       map.XYToolStripMenuItem.PerformClick()
                       ' The menu items write into lblLL: XL after "X :" and YL after "Y :", then
                       ' the speed, then the latitude to five decimals.
                       Assert.Equal("X :" & CStr(newest(1)) & "; Y :" & CStr(newest(2)), map.lblLL.Text)
                       map.VelosToolStripMenuItem.PerformClick()
                       Assert.Equal("Velocity :36 km/h", map.lblLL.Text)
                       map.LatitudeLongitudeToolStripMenuItem.PerformClick()
                       Assert.StartsWith("Latitude :" & Format(CDbl(newest(3)), "##.#####"), map.lblLL.Text)
                       ' The map's notes item uses the same notes dialog as the grid, answered
                       ' here with "Gate".
                       Respond = DatabaseTests.Notes("Gate")
                       map.ShowNotesToolStripMenuItem.PerformClick()
                       Assert.Equal("Gate", CStr(Rows(ProjectGen.File_Path, "SELECT PS FROM GPRInf WHERE ID = " & CStr(newest(0)))(0)(0)))
                       ' No photo was recorded for this point, so this gives the "No pictures
                       ' available" dialog checked at the end.
                       map.PhotoToolStripMenuItem.PerformClick()

                       ' the point's report shows the map (light yellow, not the grey no-map picture) and the point's red cross
                       Respond = ReportTests.ReportName("Corner")
                       map.CreateReportToolStripMenuItem.PerformClick()
                       ' The report writes a thumbnail named test.png under Reports/<name>/images
                       ' in the project folder.
                       Using thumb As New Bitmap(Path.Combine(ProjectGen.ProjectFolder.Replace("\", "/"), "Reports", "Corner", "images", "test.png"))
                           Dim corner As Color = thumb.GetPixel(2, 2)
                           ' LightYellow is (255, 255, 224), so red above 245 and blue below 235
                           ' tell it from a grey picture, whose channels are equal.
                           Assert.True(corner.R > 245 AndAlso corner.B < 235, corner.ToString())
                           ' Some pixel must be strongly red with little green, which is the
                           ' point's cross.
                           Assert.Contains(Enumerable.Range(0, thumb.Width * thumb.Height).Select(Function(i) thumb.GetPixel(i Mod thumb.Width, i \ thumb.Width)), Function(c) c.R > 200 AndAlso c.G < 80)
                       End Using
                   End Sub)
        End Using
        Assert.Contains("SerialPortVB: No pictures available", Ui.Dialogs)
    End Sub

    <Fact>
    Public Sub ObjectsAreDrawnOnTheirOwnPointsAndDeleteObjRemovesThatPointsPicture()
        OpenMain()
        Ui.Run(Sub() AddToLibrary("City"))
        Using New Receiver(200)
            Ui.Run(Sub()
                       NewProject()
                       Main().GPS_off.PerformClick()
                       Assert.True(WaitFor(Function() ProjectGen.GPSConnected AndAlso ProjectGen.NorthingX <> 0, 5000))
                       ' The object file is chosen through the file picker before Add_Object reads
                       ' it.
                       PickFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "signs.ogx"))
                       Main().Add_Object.PerformClick()
                       ShowMapInProject()
                       Dim map = SerialPortVB.My.MyProject.Forms.Carta
                       ' only the keys store points, 15 pixels apart: pictures 1, 2 and 3 (red, green, blue)
                       ProjectGen.BySec = 60
                       Main().RUN.PerformClick()
                       For Each key In {Keys.D0, Keys.D1, Keys.D2}
                           ' OnKeyDown is protected, so it is called by reflection to deliver the
                           ' key straight to the map window.
                           map.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(map, {New KeyEventArgs(key)})
                           ' Each key gets 1.5 s of message pumping so its point is stored and
                           ' drawn before the next key.
                           Pump(1500)
                       Next
                       Main().RUN.PerformClick()
                       Dim points = Rows(ProjectGen.File_Path, "SELECT XL, YL FROM GPRInf ORDER BY ID")
                       Dim shown = Function(i As Integer)
                                       Dim image = CType(map.PictureBox1.Image, Bitmap)
                                       ' The image's own size is used rather than the box's, so
                                       ' the pixel read is the one the point was drawn on.
                                       Dim x As Integer = CInt((CLng(points(i)(1)) - EastMin) / (EastMax - EastMin) * image.Width)
                                       Dim y As Integer = CInt((NorthMax - CLng(points(i)(0))) / (NorthMax - NorthMin) * image.Height)
                                       Return image.GetPixel(x, y).ToArgb()
                                   End Function
                       ' The green used is (0, 160, 0), not Color.Green, which is (0, 128, 0).
                       Dim colours() As Integer = {Color.Red.ToArgb(), Color.FromArgb(0, 160, 0).ToArgb(), Color.Blue.ToArgb()}
                       Assert.Equal(colours, {shown(0), shown(1), shown(2)})

                       Dim p As PointF = PixelOf(map.PictureBox1, CLng(points(1)(0)), CLng(points(1)(1)))
                       ' The right-click on the second point selects it for the menu, and
                       ' DeleteObj removes that point's object only.
                       Mouse(map.PictureBox1, "MouseDown", CInt(p.X), CInt(p.Y), MouseButtons.Right)
                       map.DeleteObjToolStripMenuItem.PerformClick()
                       ' The point's ObjectInd becomes "N/A", without any "No objects available"
                       ' dialog.
                       Assert.Equal("N/A", CStr(Rows(ProjectGen.File_Path, "SELECT ObjectInd FROM GPRInf WHERE ID = 2")(0)(0)))
                       Assert.DoesNotContain("SerialPortVB: No objects available", Ui.Dialogs)
                       ' The second point's pixel shows the map's yellow again, while the other
                       ' two points keep their colours.
                       Assert.Equal(Color.LightYellow.ToArgb(), shown(1))
                       Assert.Equal({colours(0), colours(2)}, {shown(0), shown(2)})
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub MapSavesInEachOfferedFormat()
        Using ProjectWithMap()
            Ui.Run(Sub()
                       ' A new temporary folder for each run means no older file with the same
                       ' name is checked.
                       Dim folder As String = Path.Combine(Path.GetTempPath(), "spvb-maps-" & Guid.NewGuid().ToString("N"))
                       Directory.CreateDirectory(folder)
                       Dim box = SerialPortVB.My.MyProject.Forms.Carta.PictureBox1
                       ' These are the standard file signatures: BMP "BM", little-endian TIFF
                       ' "II*", GIF "GIF8", PNG 0x89 "PNG" and JPEG 0xFF 0xD8. The format written
                       ' must follow the extension typed.
                       Dim signatures As New Dictionary(Of String, String) From {{"bmp", "BM"}, {"tif", "II*"}, {"tiff", "II*"}, {"gif", "GIF8"}, {"png", ChrW(&H89) & "PNG"}, {"jpg", ChrW(&HFF) & ChrW(&HD8)}}
                       For Each kind In signatures
                           Dim file As String = Path.Combine(folder, "map." & kind.Key)
                           PickFile(file)
                           Main().SaveMapAsToolStripMenuItem.PerformClick()
                           Dim head() As Byte = IO.File.ReadAllBytes(file).Take(kind.Value.Length).ToArray()
                           ' Each byte maps to the character with the same code, so 0x89 and 0xFF
                           ' compare equal to ChrW of those codes.
                           Assert.Equal(kind.Value, New String(head.Select(Function(b) ChrW(b)).ToArray()))
                           Using saved As New Bitmap(file)
                               ' The saved picture keeps the size of the map box.
                               Assert.Equal(box.Size, saved.Size)
                           End Using
                       Next
                   End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The pages the stand-in printer (CUPS' PDF printer, see test.sh) has written.
    ''' </summary>
    Public Shared Function PrintedPages() As String()
        ' Printed pages land as PDF files in the PDF folder under HOME; with no folder, the count
        ' is zero.
        Dim folder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Return If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf"), New String() {})
    End Function

    ''' <summary>
    ''' Answers the print dialog with its print button.
    ''' </summary>
    Public Shared Function PrintButton(ByVal f As Form) As Boolean
        ' The ampersand of a mnemonic is removed before the button texts are compared.
        Dim print = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Print" OrElse b.Text.Replace("&", "") = "OK")
        ' Only a window whose title contains "Print" is answered; any other form returns False.
        If print Is Nothing OrElse Not f.Text.Contains("Print") Then Return False
        print.PerformClick()
        Return True
    End Function

    <Fact>
    Public Sub MapPrintsAPageOnThePrinter()
        Using ProjectWithMap()
            ' Pages are counted before printing so that only new ones are counted afterwards.
            Dim before As Integer = PrintedPages().Length
            Ui.Run(Sub()
                       Respond = AddressOf PrintButton
                       Main().MapToolStripMenuItem.PerformClick()
                   End Sub)
            ' The page may appear after the click returns, so the folder is polled for up to 20 s;
            ' on failure, the dialogs seen are listed.
            Assert.True(WaitFor(Function() PrintedPages().Length > before, 20000), String.Join(" | ", Ui.Dialogs))
        End Using
    End Sub

    <Fact>
    Public Sub ProjectClosedWithItsMapOpenOpensWithTheMapAndTheMapButtonClosesIt()
        Using ProjectWithMap()
            Ui.Run(Sub()
                       ' The project file is Project1.gpx in the project folder.
                       Dim gpx As String = ProjectGen.ProjectFolder.Replace("\", "/") & "/Project1.gpx"
                       ' The project is left through NewProjectToolStripMenuItem and then reopened
                       ' from its gpx file.
                       Main().NewProjectToolStripMenuItem.PerformClick()
                       PickFile(gpx)
                       Main().OpenToolStripButton.PerformClick()
                       Assert.True(SerialPortVB.My.MyProject.Forms.Carta.Visible)
                       Assert.Equal("City.png", SerialPortVB.My.MyProject.Forms.Carta.Text)
                       ' After reopening, every stored point has a screen position again.
                       Assert.Equal(Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count, ProjectGen.ShowXArray.Length - 1)
                       ' Map_on closes the map window when it is open.
                       Main().Map_on.PerformClick()
                       Assert.False(SerialPortVB.My.MyProject.Forms.Carta.Visible)
                   End Sub)
        End Using
    End Sub

End Class
