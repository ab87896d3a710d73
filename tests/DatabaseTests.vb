''' <summary>
''' Database: points stored and shown in the data grid, notes, search, photos and a second
''' database, on databases made from the shipped schema.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' The grid lives on the default instance of frmMain, so every call reaches the same form that
    ''' the menu items below fill and select in.
    ''' </summary>
    Private Shared Function Grid() As DataGridView
        Return SerialPortVB.My.MyProject.Forms.frmMain.GPSDataGrid
    End Function

    ''' <summary>
    ''' Selects a row of the grid with the mouse, as a user picks the point for the grid's menu.
    ''' </summary>
    Private Shared Sub Pick(ByVal row As Integer)
        ' Selection is cleared first so that exactly the wanted row is selected when the mouse-up
        ' at (5, 5) is raised on the grid.
        Grid().ClearSelection()
        Grid().Rows(row).Selected = True
        Mouse(Grid(), "MouseUp", 5, 5)
    End Sub

    ''' <summary>
    ''' Answers the notes dialog of a point with the text.
    ''' </summary>
    Public Shared Function Notes(ByVal text As String) As Func(Of Form, Boolean)
        Return Function(f)
                   ' TryCast gives Nothing for any other form, so the function returns False
                   ' without touching it, and returns True only after it has typed the text into
                   ' the notes box and pressed OK.
                   Dim dialog = TryCast(f, SerialPortVB.Ps_dialog)
                   If dialog Is Nothing Then Return False
                   dialog.txtNotes.Text = text
                   dialog.OK_Button.PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub GridListsTheStoredPointsUnderTheirHeadings()
        OpenMain()
        Using RecordTrack(3300)
            Ui.Run(Sub()
                       ' Opening the data grid fills it from the current database, so its rows can
                       ' be compared one for one with the GPRInf table read directly.
                       Main().DataGridToolStripMenuItem.PerformClick()
                       Dim stored = Rows(ProjectGen.File_Path, "SELECT ID, XL, YL, Vel FROM GPRInf ORDER BY ID")
                       Assert.True(stored.Count >= 2)
                       ' The grid must hold exactly the stored points, in ID order, with no extra
                       ' rows.
                       Assert.Equal(stored.Count, Grid().Rows.Count)
                       For i As Integer = 0 To stored.Count - 1
                           Dim cells = Grid().Rows(i).Cells
                           ' Nr, Northing and Easting are expected to carry the ID, XL and YL
                           ' columns as text.
                           Assert.Equal(CStr(stored(i)(0)), CStr(cells("Nr").Value))
                           Assert.Equal(CStr(stored(i)(1)), CStr(cells("Northing").Value))
                           Assert.Equal(CStr(stored(i)(2)), CStr(cells("Easting").Value))
                           ' The simulated receiver moves 10 m each second, and 10 m/s × 3.6 = 36
                           ' km/h, so every stored point shows the same speed.
                           Assert.Equal("36 km/h", CStr(cells("Speed").Value))
                       Next
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub NoteSavedFromTheGridIsReadBackAndSearchFindsRows()
        OpenMain()
        Using RecordTrack(3300)
            Ui.Run(Sub()
                       ' DB_on opens the grid from the toolbar, the same view the menu item in the
                       ' test above opens.
                       Main().DB_on.PerformClick()
                       ' before any row is picked there is no note to edit
                       SerialPortVB.My.MyProject.Forms.frmMain.AddNotesToolStripMenuItem.PerformClick()
                       ' With no row picked, the notes item must show no dialog at all.
                       Assert.Empty(Dialogs)
                       Pick(1)
                       ' The ID is read from the grid rather than assumed, so the note check reads
                       ' the row that was actually picked.
                       Dim id As Long = CLng(Grid().Rows(1).Cells("Nr").Value)
                       Respond = Notes("Tree stump")
                       SerialPortVB.My.MyProject.Forms.frmMain.AddNotesToolStripMenuItem.PerformClick()
                       ' The note is stored in the PS column of the picked point.
                       Assert.Equal("Tree stump", CStr(Rows(ProjectGen.File_Path, "SELECT PS FROM GPRInf WHERE ID = " & id)(0)(0)))
                       Dim shown As String = Nothing
                       ' Opening the notes a second time captures what the dialog shows before
                       ' confirming, which proves the saved note is loaded back.
                       Respond = Function(f)
                                     Dim notes = TryCast(f, SerialPortVB.Ps_dialog)
                                     If notes Is Nothing Then Return False
                                     shown = notes.txtNotes.Text
                                     notes.OK_Button.PerformClick()
                                     Return True
                                 End Function
                       SerialPortVB.My.MyProject.Forms.frmMain.AddNotesToolStripMenuItem.PerformClick()
                       Assert.Equal("Tree stump", shown)

                       ' Point 2's northing is read from the database so that the search query
                       ' matches a real stored value.
                       Dim northing As String = CStr(Rows(ProjectGen.File_Path, "SELECT XL FROM GPRInf WHERE ID = 2")(0)(0))
                       Dim found As New List(Of String)
                       Respond = Function(f)
                                     Dim search = TryCast(f, SerialPortVB.dlgSearch)
                                     If search Is Nothing Then Return False
                                     ' Each entry pairs Label3 with the selected row's index.
                                     ' "Index=2" and point 2's northing are expected to give "2"
                                     ' at row 1. The speed written in capitals gives "1" at row 0,
                                     ' so the match ignores case and takes the first row.
                                     ' "Index=99" finds nothing, which leaves Label3 blank and the
                                     ' selection on row 0.
                                     For Each q In {"Index=2", "Northing=" & northing, "Speed=36 KM/H", "Index=99"}
                                         ' Label3 is blanked before each search so a failed search
                                         ' cannot show the previous result.
                                         search.Label3.Text = ""
                                         search.Fild.Text = q.Split("="c)(0)
                                         search.txtFind.Text = q.Split("="c)(1)
                                         search.Button1.PerformClick()
                                         found.Add(search.Label3.Text & "@" & Grid().SelectedRows(0).Index)
                                     Next
                                     ' Button2 closes the search dialog once all four queries have
                                     ' run.
                                     search.Button2.PerformClick()
                                     Return True
                                 End Function
                       SerialPortVB.My.MyProject.Forms.frmMain.SerchToolStripMenuItem.PerformClick()
                       Assert.Equal({"2@1", "2@1", "1@0", "@0"}, found)
                   End Sub)
        End Using
        ' The failed "Index=99" search is expected to have raised this message.
        Assert.Contains("GeoPointerX: No data available with those parameters", Ui.Dialogs)
    End Sub

    <Fact>
    Public Sub PointRecordedWithTheCameraCarriesItsPhotoShownFromTheGrid()
        ' UsCamera=1 is written to File.INI before the window opens, so each recorded point gets a
        ' camera frame.
        OpenMain(Sub(data) SetIni(data, "File.INI", "UsCamera", "1"))
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       ' the camera's frame is the size of the photo window's picture box
                       Dim frame As Size = SerialPortVB.My.MyProject.Forms.PictureShow.PhotoPictureBox.Size
                       ' The photo is stored as image bytes in GPRImage; decoding them proves that
                       ' a valid picture of the frame's size was saved.
                       Dim photo() As Byte = CType(Rows(ProjectGen.File_Path, "SELECT GPRImage FROM GPRInf WHERE ID = 1")(0)(0), Byte())
                       Using image As New Bitmap(New IO.MemoryStream(photo))
                           Assert.Equal(frame, image.Size)
                       End Using
                       Main().DataGridToolStripMenuItem.PerformClick()
                       Pick(0)
                       ' With point 1 picked, the photo item opens PictureShow with the stored
                       ' image.
                       SerialPortVB.My.MyProject.Forms.frmMain.PhotoToolStripMenuItem.PerformClick()
                       Dim shown = SerialPortVB.My.MyProject.Forms.PictureShow
                       Assert.True(shown.Visible)
                       Assert.Equal(frame, shown.PhotoPictureBox.Image.Size)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AddedDatabaseTakesTheNewPoints()
        OpenMain()
        Using RecordTrack(1300)
            Ui.Run(Sub()
                       Dim first As String = ProjectGen.File_Path
                       Dim before As Integer = Rows(first, "SELECT ID FROM GPRInf").Count
                       ' AddNew creates a second database file and makes it the current one.
                       Main().AddNew.PerformClick()
                       Assert.EndsWith("DB2.mdb", ProjectGen.File_Path)
                       ' The program builds paths with backslashes, so they are turned into
                       ' slashes before the file check, as Rows does.
                       Assert.True(IO.File.Exists(ProjectGen.File_Path.Replace("\", "/")))
                       Dim tree = SerialPortVB.My.MyProject.Forms.frmTree.treeFiles
                       ' The tree marks the newly added file with image 8 and the first file with
                       ' image 7.
                       Assert.Equal(8, tree.Nodes.Find("DB2.mdb", True).Single().ImageIndex)
                       Assert.Equal(7, tree.Nodes.Find("DB1.mdb", True).Single().ImageIndex)
                       Main().RUN.PerformClick()
                       Pump(2300)
                       Main().RUN.PerformClick()
                       ' The first database must not grow while the second is current, and the
                       ' second must get at least two new points.
                       Assert.Equal(before, Rows(first, "SELECT ID FROM GPRInf").Count)
                       Assert.True(Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count >= 2)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PointThatCannotBeStoredIsReportedAndItsIdKept()
        OpenMain()
        Using New Receiver(250)
            Ui.Run(Sub()
                       NewProject()
                       ' Renaming the table away makes every insert into GPRInf fail while the
                       ' rest of the project stays open.
                       Execute(ProjectGen.File_Path, "ALTER TABLE GPRInf RENAME TO Old")
                       Main().GPS_off.PerformClick()
                       Assert.True(WaitFor(Function() ProjectGen.GPSConnected AndAlso ProjectGen.NorthingX <> 0, 5000))
                       Main().RUN.PerformClick()
                       Pump(1300)
                       Main().RUN.PerformClick()
                       ' DB_Index stays at 1 because the point that failed is not counted, so the
                       ' next stored point would still get ID 1.
                       Assert.Equal(1, ProjectGen.DB_Index)
                   End Sub)
        End Using
        ' The failure is reported in a dialog that names the missing GPRInf table.
        Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("GeoPointerX ®:") AndAlso d.Contains("GPRInf"))
    End Sub

End Class
