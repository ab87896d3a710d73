''' <summary>
''' Shows the project folder as a tree and acts on the files in it: databases, map images, object
''' libraries, data files and reports, each recognised by an extension contained in its name. Fill
''' builds the nodes from disk and sets shared state such as the first map, the first object library
''' and the active database, so renames and deletes clear treeFiles.Nodes and call StartNode
''' afterwards. Selecting, double-clicking or using a node's context menu leads, by extension, to
''' the matching action on module-level state and other forms. The second part georeferences a map
''' image: btSelect_Click loads it, btnsave_Click works out its extents by one of three modes (two
''' control points, two typed corners, or GeoTIFF tags), and SaveToLibrary writes a PNG copy with
''' the extents appended after the image data.
''' </summary>
Public Class frmTree
    ''' <summary>
    ''' With Answ below, holds the names during a rename: OldFileName is the node text before an
    ''' in-place edit, and Answ is the new name that the Rename methods complete with an extension.
    ''' </summary>
    Private OldFileName As String
    Private Answ As String
    Dim strFilePath As String
    Dim FileName As String
    ''' <summary>
    ''' Initialising this field calls GetTempFileName, which creates an empty file in the temp
    ''' folder each time the form is constructed.
    ''' </summary>
    Dim workFile As String = My.Computer.FileSystem.GetTempFileName
    Dim lngFileFormat As Imaging.ImageFormat
    Dim bmp As System.Drawing.Bitmap
    Private curImage As System.Drawing.Image = Nothing
    Private curFileName As String = Nothing
    Private connectionString As String
    ''' <summary>
    ''' Pixel width and height of the image chosen in btSelect_Click; SaveToLibrary writes them as
    ''' the tEXtPH and tEXtPW values and divides the northing range by ImH for tEXtRe.
    ''' </summary>
    Private ImH, ImW As Integer
    Private savedImageName As String
    Private MapName As String
    Private PathPicture As String
    ''' <summary>
    ''' Byte offset of the first TIFF image directory, read from the file header by GeoTiff; the tag
    ''' scans and ImageSize all start from it.
    ''' </summary>
    Private IFD_start As Long
    ''' <summary>
    ''' Doubles read by MedelPixelScaleTag, stored from index 1; CalculateAng multiplies entries 1
    ''' and 2 by the image width and height.
    ''' </summary>
    Private PixScTagArray() As Double
    Private ImageHeight As Integer
    Private ImageWidth As Integer
    ''' <summary>
    ''' Extents from the GeoTIFF tags, filled by CoordinateTransf and CalculateAng and then copied
    ''' by GeoTiff into the shared extents that SaveToLibrary writes.
    ''' </summary>
    Private North_min, North_max, East_min, East_max As Double
    ''' <summary>
    ''' Running 1-based write position used by SaveToLibrary while records are appended after the
    ''' PNG data.
    ''' </summary>
    Private MapFileSize As Long
    Private Sourse_ImFileName As String

    ''' <summary>
    ''' Full path of the file being renamed; callers set it before RenameDB or one of the
    ''' RenameRaport methods runs.
    ''' </summary>
    Private SourseFile As String
    ''' <summary>
    ''' Extensions are matched with Contains against node and file names, so a name only has to
    ''' contain them; dztStr holds ".sp" and DataStr holds ".dzt".
    ''' </summary>
    Private StrCont As String = ".mdb"
    Private MapStr As String = ".png"
    Private ObjStr As String = ".ogx"
    Private dztStr As String = ".sp"
    Private DataStr As String = ".dzt"
    Private RapO As String = ".htr"
    Private RapS As String = ".csv"
    Private RapT As String = ".txt"
    Private ObjNameR As String
    ''' <summary>
    ''' Count of .mdb files found by the last Fill; DeleteDB refuses to delete when it is 1 or less.
    ''' </summary>
    Private DB_Amount As Short
    Private PH, PW As Short
    ''' <summary>
    ''' Tree name of the map being deleted or renamed; DeleteMap and RenameMap use it as the MapTi
    ''' key in MapInf.
    ''' </summary>
    Private MapToDelete As String
    ''' <summary>
    ''' Name written as MapTi of the row that RenameMap inserts.
    ''' </summary>
    Private NewNameMap As String = "Test.png"
    Private PictureArray(12) As PictureBox '  Pic 1 +9+2
    ''' <summary>
    ''' Name of a database's companion .INI, formed by replacing ".mdb" with ".INI"; RenameDB and
    ''' DeleteDB rename or delete that file along with the database.
    ''' </summary>
    Private FileNameS As String
    ''' <summary>
    ''' Name of the selected node; Fill makes node keys equal to the bare file names, so handlers
    ''' build paths from it.
    ''' </summary>
    Private SelectedNode As String
    Private DBN As String
    Private TestArray() As Byte
    Private ObjIndex As Short
    Private OldInd As Short
    Private ObjectsInLib As Short
    Private ObjStart As Short
    ''' <summary>
    ''' Count of numbered images found by LoadImageList, which is also the upper index used in
    ''' Obj_ImageArray.
    ''' </summary>
    Private ObjEnd As Short
    ''' <summary>
    ''' Report name from the selection; for .htr nodes the extension is stripped so it names the
    ''' report folder, while for .txt and .csv it depends on the handler that set it last
    ''' (AfterSelect strips the extension, the others keep it).
    ''' </summary>
    Private SelectedRap As String
    ''' <summary>
    ''' With OldName_Raport below, the names that ReportHTML swaps inside index.htm.
    ''' </summary>
    Private NewName_Raport As String
    Private OldName_Raport As String
    ''' <summary>
    ''' Name of the data-file node last selected; DeleteFileToolStripMenuItem_Click looks it up in
    ''' SpNoPath.
    ''' </summary>
    Private selected_data_file As String

    ''' <summary>
    ''' Adds one top-level node per subfolder of the project folder, with that folder's qualifying
    ''' files as children, and sets the shared state other handlers read. It only adds nodes, so
    ''' callers clear treeFiles.Nodes first; node keys and texts are the bare file names, and the
    ''' image index marks the kind of file: 2 folder, 4 map, 0 data file, 5 object library, 6
    ''' report, 7 database and 8 the active database.
    ''' </summary>
    Public Sub Fill(ByVal Dir As System.IO.DirectoryInfo, ByVal DirNode As System.Windows.Forms.TreeNode)
        ' With Resume Next a failing statement is skipped, so an unreadable folder or file leaves
        ' a gap in the tree instead of stopping the fill.
        On Error Resume Next
        Dim tAr As String
        Dim file As System.IO.FileInfo
        Dim DirNode_Temp As System.Windows.Forms.TreeNode
        Dim fol, AktivDBName As String
        Dim Dir_Temp As System.IO.DirectoryInfo
        Dim NewNode As System.Windows.Forms.TreeNodeCollection
        Dim C As Integer = 0

        Dim Obj_Map_Str As String 'Exist obj and MapFile
        Dim BOOLObj As Boolean = False

        ' These are reset on every fill, but FirstDB and AktivDB_Name are not, so the active
        ' database survives rebuilds.
        ObjDBN = Nothing
        DB_Amount = 0
        ReDim MapsArray(0)
        FirstMapName = ""

        treeFiles.ImageList = IconsImageList
        For Each Subfolder As System.IO.DirectoryInfo In Dir.GetDirectories '  Objects - Maps ... 
            DirNode_Temp = New System.Windows.Forms.TreeNode(Subfolder.Name)
            ' Files are read from ProjectFolder plus the subfolder's name, not from Dir, so Dir
            ' has to be the project folder, as StartNode passes.
            fol = ProjectFolder & "\" & Subfolder.Name
            NewNode = treeFiles.Nodes() 'Add node's
            With NewNode.Add(Subfolder.Name, Subfolder.Name, 2)
                Dir_Temp = New System.IO.DirectoryInfo(fol)
                For Each file In Dir_Temp.GetFiles ' FOR EACH FILE
                    ' Which files are listed depends on the folder's name; a folder with any other
                    ' name gets a node with no children.
                    Select Case Subfolder.Name
                        Case "Maps"
                            ' M.mdb is skipped because it holds the MapInf table that DeleteMap
                            ' and RenameMap edit, not a map image.
                            If Not file.Name = "M.mdb" Then

                                If file.Name.Contains(MapStr) Then
                                    ' MapsArray is filled from index 1 and index 0 stays empty.
                                    ' With a.png and b.png listed in that order, C ends at 2 with
                                    ' MapsArray(1) = "a.png" and MapsArray(2) = "b.png", and
                                    ' FirstMapName is "a.png".
                                    C = C + 1
                                    ReDim Preserve MapsArray(C)
                                    MapsArray(C) = file.Name
                                    .Nodes.Add(file.Name, file.Name, 4)
                                    If FirstMapName = "" Then FirstMapName = file.Name
                                End If
                            End If
                        Case "DataFiles"
                            ' LCase turns the Boolean into "true" or "false", which If converts
                            ' back, so the test is whether the name contains ".sp".
                            If LCase(file.Name.Contains(dztStr)) Then
                                tAr = file.Name
                                .Nodes.Add(tAr, tAr, 0)
                            End If
                        Case "Objects"
                            Obj_Map_Str = file.Name
                            If Obj_Map_Str.Contains(ObjStr) Then
                                .Nodes.Add(file.Name, file.Name, 5)
                                ' Only the first .ogx found becomes the current library through
                                ' ObjDBN and FolderName; comparing a String with Nothing is also
                                ' true for an empty string.
                                If ObjDBN = Nothing Then
                                    ObjDBN = ProjectFolder & "\Objects\" & file.Name
                                    FolderName = file.Name.Replace(".ogx", "") ' PATH TO Objects FILE
                                End If
                                BOOLObj = True
                            End If

                        ' Reports are listed when the name contains .htr, .csv or .txt; an .htr
                        ' report also has a folder of the same base name used by the open, rename
                        ' and delete handlers.
                        Case "Reports"
                            If file.Name.Contains(RapO) Or file.Name.Contains(RapS) Or file.Name.Contains(RapT) Then
                                .Nodes.Add(file.Name, file.Name, 6)
                            End If
                        Case "Database"

                            AktivDBName = file.Name
                            If AktivDBName.Contains(StrCont) Then
                                ' FirstDB is only set while empty, and AktivDB_Name follows it
                                ' only then, so after that the active database stays whichever one
                                ' SelectDB chose.
                                If FirstDB = "" Then
                                    FirstDB = file.Name
                                    AktivDB_Name = FirstDB
                                End If
                                DB_Amount = DB_Amount + 1
                                ' The active database gets icon 8 and the others icon 7;
                                ' treeFiles_KeyDown and EditPoint1ToolStripMenuItem_Click rely on
                                ' these two indices to recognise database nodes.
                                If file.Name <> AktivDB_Name Then .Nodes.Add(file.Name, file.Name, 7)
                                If file.Name = AktivDB_Name Then .Nodes.Add(file.Name, file.Name, 8)
                            End If

                    End Select
                Next
            End With
        Next
        treeFiles.ExpandAll()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from ProjectFolder; with no project folder set it returns and leaves the
    ''' tree as it is.
    ''' </summary>
    Public Sub StartNode()
        If ProjectFolder = "" Then Exit Sub
        Dim StartDir As New System.IO.DirectoryInfo(ProjectFolder)
        Dim StartTreeNode As New System.Windows.Forms.TreeNode(ProjectFolder)
        Fill(StartDir, StartTreeNode)

    End Sub

    ''' <summary>
    ''' Clears TreeLoad, which Form1_Load sets, so other code can tell the tree form is closed.
    ''' </summary>
    Private Sub frmTree_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TreeLoad = False
    End Sub


    ''' <summary>
    ''' Marks the tree as open, places the form at the top left, shows the current XYMapMode in the
    ''' combo box and labels the two coordinate groups for it, then builds the tree. Unlike
    ''' ComboBox1_SelectedIndexChanged it only relabels for modes 0 and 1 and leaves their Enabled
    ''' states as designed.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TreeLoad = True
        Me.Text = ProjectName
        OldInd = 0
        Me.Left = 0
        Me.Top = 0
        ' XYMapMode is used directly as an item index, so it has to be within the combo's item
        ' count or Item throws.
        cmbXYMode.Text = CStr(cmbXYMode.Items.Item(XYMapMode))

        If XYMapMode = 0 Then
            GroupBox1.Text = "Control Point 1"
            GroupBox2.Text = "Control Point 2"
        End If

        If XYMapMode = 1 Then
            GroupBox1.Text = "Upper Left"
            GroupBox2.Text = "Lower Right"
        End If

        If XYMapMode = 2 Then
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
        End If

        StartNode()
        MDIParent1.Tree_On.Image = MDIParent1.Tree_on1.Image
    End Sub


    ''' <summary>
    ''' Clears both control points; unlike DeletePointsToolStripMenuItem_Click it does not repaint
    ''' Form1.
    ''' </summary>
    Private Sub DeletPoint1Point2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        DrawPoint1 = False
        MouseX1 = 0
        MouseY1 = 0 'Mouse Click Location
        DrawPoint2 = False
        MouseX2 = 0
        MouseY2 = 0 'Mouse Click Location

    End Sub

    ''' <summary>
    ''' Clears only the second control point and repaints Form1 so its marker disappears.
    ''' </summary>
    Private Sub EditPoint2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        DrawPoint2 = False
        MouseX2 = 0
        MouseY2 = 0 'Mouse Click Location
        Form1.Invalidate()

    End Sub


    Private Sub DeletePointsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DrawPoint1 = False
        MouseX1 = 0
        MouseY1 = 0 'Mouse Click Location
        DrawPoint2 = False
        MouseX2 = 0
        MouseY2 = 0 'Mouse Click Location
        Form1.Invalidate()
    End Sub

    ''' <summary>
    ''' Performs the same computation as ByPoints, step for step, filling the shared extents and
    ''' MapName without saving.
    ''' </summary>
    Private Sub SaveMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim deltaX1_2, deltaY1_2, deltaX_meter, deltaY_meter As Long
        On Error GoTo L0
        If txtNorth1.Text = "" Or txtNorth2.Text = "" Or txtEast1.Text = "" Or txtEast2.Text = "" Or txtName.Text = "" Then

            MsgBox("Wrong Input!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "GeoPointerX ®")
            Exit Sub
        Else
            PointY1 = txtNorth1.Text
            PointY2 = txtNorth2.Text
            PointX1 = txtEast1.Text

            PointX2 = txtEast2.Text
            If PointX1 > PointX2 Then deltaX1_2 = CLng(PointX1 - PointX2)
            If PointX2 > PointX1 Then deltaX1_2 = CLng(PointX2 - PointX1)
            If PointY1 > PointY2 Then deltaY1_2 = CLng(PointY1 - PointY2)
            If PointY2 > PointY1 Then deltaY1_2 = CLng(PointY2 - PointY1)

            Form1.CalcDeltas()
            deltaY_karta = deltaY1_2 / deltaYpix
            deltaX_karta = deltaX1_2 / deltaXpix

            Dim NorthMax1, NorthMax2, NorthMax_dif As Long
            NorthMax1 = CLng(PointY1 + (deltaY_karta * MouseY1))
            NorthMax2 = CLng(PointY2 + (deltaY_karta * MouseY2))
            NorthMax_mert = CSng((NorthMax1 + NorthMax2) / 2)
            NorthMin_mert = NorthMax_mert - KartH * deltaY_karta

            Dim EastmMin1, EastMin2, EastMin_diff As Long
            EastmMin1 = CLng(PointX1 - (deltaX_karta * MouseX1))
            EastMin2 = CLng(PointX2 - (deltaX_karta * MouseX2))
            EastingMin_mert = CSng((EastmMin1 + EastMin2) / 2)
            EastingMax_mert = EastingMin_mert + KartW * deltaX_karta

            MapName = txtName.Text '  ==> "MapName"
        End If

        Exit Sub
L0:
        MsgBox("Wrong Input!", MsgBoxStyle.Critical + _
            MsgBoxStyle.OkOnly, "GeoPointerX ®")
        Exit Sub
    End Sub

    Private Sub TabPage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage2.Click


    End Sub

    ''' <summary>
    ''' Stores the chosen mode for btnsave_Click and adapts the inputs: mode 0 needs two clicked
    ''' control points with their coordinates, so the point-clearing buttons are enabled; mode 1
    ''' takes typed corners, so those buttons are disabled; mode 2 reads the extents from the
    ''' GeoTIFF file, so both coordinate groups are disabled.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbXYMode.SelectedIndexChanged


        XYMapMode = cmbXYMode.SelectedIndex
        If XYMapMode = 0 Then
            GroupBox1.Text = "Control Point 1"
            GroupBox2.Text = "Control Point 2"
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            Button1.Enabled = True
            Button2.Enabled = True
        End If
        If XYMapMode = 1 Then
            GroupBox1.Text = "Upper Left"
            GroupBox2.Text = "Lower Right"
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            Button1.Enabled = False
            Button2.Enabled = False
        End If


        If XYMapMode = 2 Then

            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
        End If

    End Sub

    Private Sub btnsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsave.Click
        ' The mode routines only fill the global extents and MapName. They start from none, and
        ' SaveToLibrary runs only when the routine left a northing range (none after an error).
        NorthMax_mert = 0 : NorthMin_mert = 0 : North_max = 0 : North_min = 0
        If XYMapMode = 0 Then ByPoints()
        If XYMapMode = 1 Then ByCorners()
        If XYMapMode = 2 Then GeoTiff()
        If NorthMax_mert > NorthMin_mert Then SaveToLibrary()
    End Sub

    ''' <summary>
    ''' Derives the map extents from two control points, each a clicked pixel (MouseX1/MouseY1 and
    ''' MouseX2/MouseY2) with a typed northing and easting. The ground distance between the points
    ''' divided by their pixel distance gives ground units per pixel; the top and left edges are
    ''' then projected from each point and averaged, and the bottom and right edges follow from the
    ''' picture size KartH and KartW.
    ''' </summary>
    Private Sub ByPoints()
        Dim deltaX1_2, deltaY1_2, deltaX_meter, deltaY_meter As Long
        On Error GoTo L0
        ' All five boxes are required, including the map name; with a blank box nothing is
        ' computed and the extents keep the zeros set by btnsave_Click, so nothing is saved.
        If txtNorth1.Text = "" Or txtNorth2.Text = "" Or txtEast1.Text = "" Or txtEast2.Text = "" Or txtName.Text = "" Then

            MsgBox("Wrong Input!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "GeoPointerX ®")
            Exit Sub
        Else
            PointY1 = txtNorth1.Text
            PointY2 = txtNorth2.Text
            PointX1 = txtEast1.Text

            PointX2 = txtEast2.Text
            ' Only one test of each pair can fire, giving the absolute difference rounded by CLng;
            ' equal values leave the delta at 0, which makes that scale 0, and equal northings
            ' make the bottom edge equal the top so no save follows.
            If PointX1 > PointX2 Then deltaX1_2 = CLng(PointX1 - PointX2)
            If PointX2 > PointX1 Then deltaX1_2 = CLng(PointX2 - PointX1)
            If PointY1 > PointY2 Then deltaY1_2 = CLng(PointY1 - PointY2)
            If PointY2 > PointY1 Then deltaY1_2 = CLng(PointY2 - PointY1)

            ' deltaXpix and deltaYpix are read right after Form1.CalcDeltas runs, so the call has
            ' to stay before these two divisions.
            Form1.CalcDeltas()
            deltaY_karta = deltaY1_2 / deltaYpix
            deltaX_karta = deltaX1_2 / deltaXpix

            Dim NorthMax1, NorthMax2, NorthMax_dif As Long
            ' Pixel rows grow downwards while northing grows upwards, so each point's northing
            ' plus its row times the scale estimates the top edge. Example: 1000 at row 100 and
            ' 800 at row 300, with 200 pixels between them, give a scale of 1 and both estimates
            ' 1100; with KartH 400 the bottom edge is 700.
            NorthMax1 = CLng(PointY1 + (deltaY_karta * MouseY1))
            NorthMax2 = CLng(PointY2 + (deltaY_karta * MouseY2))
            NorthMax_mert = CSng((NorthMax1 + NorthMax2) / 2)
            NorthMin_mert = NorthMax_mert - KartH * deltaY_karta

            Dim EastmMin1, EastMin2, EastMin_diff As Long
            ' Columns and easting grow the same way, so subtracting column times scale estimates
            ' the left edge, and the right edge adds KartW columns of the scale.
            EastmMin1 = CLng(PointX1 - (deltaX_karta * MouseX1))
            EastMin2 = CLng(PointX2 - (deltaX_karta * MouseX2))
            EastingMin_mert = CSng((EastmMin1 + EastMin2) / 2)
            EastingMax_mert = EastingMin_mert + KartW * deltaX_karta

            MapName = txtName.Text '  ==> "MapName"
        End If

        Exit Sub
' A box that does not convert, or a value too large for CLng, jumps here; only the message is
' shown.
L0:
        MsgBox("Wrong Input!", MsgBoxStyle.Critical + _
            MsgBoxStyle.OkOnly, "GeoPointerX ®")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Takes the extents straight from the boxes: the first group as the upper-left corner (maximum
    ''' northing, minimum easting) and the second as the lower-right corner. Setting XYMapMode to 1
    ''' keeps the shared mode in step with the method used.
    ''' </summary>
    Private Sub ByCorners()
        XYMapMode = 1
        ' A box that does not convert lands in L0.
        On Error GoTo L0
        NorthMax_mert = CSng(txtNorth1.Text)
        NorthMin_mert = CSng(txtNorth2.Text)
        ' The upper northing has to exceed the lower one; otherwise the extents are zeroed so
        ' btnsave_Click skips SaveToLibrary. The eastings are stored as entered.
        If NorthMin_mert >= NorthMax_mert Then
            MsgBox("Wrong Input!", MsgBoxStyle.Critical + _
                          MsgBoxStyle.OkOnly, "GeoPointerX ®")
            NorthMax_mert = 0
            NorthMin_mert = 0
            Exit Sub
        End If

        EastingMin_mert = CSng(txtEast1.Text)
        EastingMax_mert = CSng(txtEast2.Text)
        MapName = txtName.Text
        Exit Sub
L0:
        MsgBox("Wrong Input!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "GeoPointerX ®")
        ' Zeroing here keeps a partly converted pair from passing the check in btnsave_Click.
        NorthMax_mert = 0
        NorthMin_mert = 0
    End Sub

    ''' <summary>
    ''' Reads the GeoTIFF extents of the chosen image: first the header's directory offset, then the
    ''' chain CoordinateTransf, MedelPixelScaleTag, ImageSize and CalculateAng, each calling the
    ''' next, and finally copies the resulting North_ and East_ fields into the shared extents.
    ''' </summary>
    Private Sub GeoTiff()
        Dim RetInt, IFD_st As Integer
        Dim OrigInt, FilePos As Long
        ' Position 5 is 1-based, so this reads the four bytes at offset 4 of the TIFF header,
        ' which hold the offset of the first image directory, as a little-endian Integer.
        OrigInt = 5
        ' With no image chosen, the extents stay empty and nothing is saved.
        If Not PicturePathMap = "" Then
            ' Each of these methods opens file number 1 and closes it before calling the next, so
            ' the chain never holds two opens on that number.
            FileOpen(1, PicturePathMap, OpenMode.Binary)
            FileGet(1, RetInt, OrigInt)
            FileClose(1)
            IFD_start = RetInt
            CoordinateTransf()
            NorthMax_mert = North_max
            NorthMin_mert = North_min
            EastingMin_mert = East_min
            EastingMax_mert = East_max
        End If
    End Sub


    ''' <summary>
    ''' Chooses the image to georeference: closes an open Form1, refuses an image whose last eight
    ''' bytes are the tEXtMapL marker that SaveToLibrary writes last, then shows the image in Form1
    ''' at 600 pixels wide and records the sizes used later by ByPoints and SaveToLibrary. It
    ''' enables btnsave, which SaveToLibrary disables again.
    ''' </summary>
    Private Sub btSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelect.Click
        Dim RetByte As Byte
        Dim frm As New Form
        Dim myFD As OpenFileDialog
        Dim strFile As String
        Dim DivLong, FilePosition As Long
        Dim PicturetoLoadName As String = ""
        If Form1Load = True Then Form1.Close()
        myFD = New OpenFileDialog
        myFD.Title = "Select File to Upload"
        myFD.ShowHelp = False
        myFD.ShowReadOnly = False
        myFD.Filter = "BMP file (*.bmp)|*.bmp|TIFF image (*.tiff;*.tif)|*.tiff;*.tif|Gif file (*.gif)|*.gif|PNG image (*.png)|*.png|JPEG image (*.jpg)|*.jpg"
        myFD.CheckFileExists = True
        If myFD.ShowDialog = DialogResult.OK Then

            strFile = myFD.FileName
            PicturePathMap = strFile

            FileOpen(1, strFile, OpenMode.Binary)

            ' DivLong is the file length minus 8, so positions DivLong+1 to DivLong+8 are the last
            ' eight bytes; for a 100-byte file that is 93 to 100.
            DivLong = LOF(1) - 8
            For FilePosition = 1 To 8
                Dim RetByte1 As Long
                RetByte1 = FilePosition + DivLong
                FileGet(1, RetByte, RetByte1)
                PicturetoLoadName = PicturetoLoadName & Chr(RetByte)
            Next
            FileClose(1)
            If PicturetoLoadName = "tEXtMapL" Then

                MsgBox("Coordinate information already stored", MsgBoxStyle.Information, "GeoPointerX ®")
                Exit Sub
            End If

            Dim img As Image = Image.FromFile(strFile)
            ImW = img.Width
            ImH = img.Height
            ' Example: a 1200 by 800 image gives 1.5, so Form1 becomes 600 by 400.
            Dim AspRatio As Single = ImW / ImH
            Sourse_ImFileName = My.Computer.FileSystem.GetName(PicturePathMap)
            frm = Form1
            frm.MdiParent = MDIParent1
            Form1.PictureBox1.Load(strFile)
            Form1.BackgroundImage = Image.FromFile(strFile)
            Form1.Width = 600
            Form1.Height = CInt(600 / AspRatio)
            Form1.Text = Sourse_ImFileName

            ' KartH and KartW are the picture box size after the resize; ByPoints uses them as the
            ' displayed map's height and width in pixels.
            KartH = Form1.PictureBox1.Height
            KartW = Form1.PictureBox1.Width
            PH = KartH
            PW = KartW
            TextBox1.Text = PicturePathMap

            Form1.Visible = True
            ' Both control points are cleared so points clicked on an earlier image are not
            ' reused.
            DrawPoint1 = False
            DrawPoint2 = False
            btnsave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Finds a directory entry by scanning bytes from IFD_start for 130 followed by 132 and takes
    ''' the first match as the entry's tag field. In a 12-byte TIFF entry the value count sits 4
    ''' bytes after the tag and the data offset 8 bytes after it, so the method reads that many
    ''' doubles from the offset and keeps the fourth and fifth as the upper-left easting and
    ''' northing.
    ''' </summary>
    Private Sub CoordinateTransf()
        Dim MyAr() As Double
        ReDim MyAr(0)
        Dim TiffTagTileOffsets As Integer
        Dim RetByte As Byte
        Dim ArrSize As Short
        Dim RetLong As Integer
        Dim UppLeftO As Double
        Dim SearchArrayPos As Integer = 0
        FileOpen(1, PicturePathMap, OpenMode.Binary)

        Dim myDW As Long = IFD_start
        Dim FilePos1, FilePos2, Start, Tag_pos As Long
        Dim FileEnd As Long = LOF(1)
        ' Every byte is checked, so the first matching pair anywhere from IFD_start to the end of
        ' the file is taken.
        For FilePos2 = myDW To FileEnd
            FileGet(1, RetByte, FilePos2)
            If RetByte = 130 Then
                FilePos1 = FilePos2 + 1
                FileGet(1, RetByte, FilePos1)
                If RetByte = 132 Then
                    Tag_pos = FilePos2
                    Exit For
                End If
            End If
        Next
        ' Without a match the chain stops here, so North_max keeps the 0 set by btnsave_Click and
        ' nothing is saved.
        If Tag_pos = 0 Then
            MsgBox("No GeoInfo available", MsgBoxStyle.Critical, "GeoPointerX ®")
            FileClose(1)
            Exit Sub
        End If
        FilePos1 = Tag_pos + 8
        FileGet(1, RetLong, FilePos1)
        ' The stored offset is 0-based while FileGet positions are 1-based, hence the +1.
        Start = RetLong + 1
        FilePos1 = Tag_pos + 4
        FileGet(1, RetLong, FilePos1)
        ArrSize = RetLong
        ' The loop steps 8 bytes per double and fills MyAr from index 1; with a count of 6 it
        ' reads offsets 0 to 40 into MyAr(1) to MyAr(6).
        For FilePos2 = 0 To (ArrSize * 8) - 8 Step 8
            SearchArrayPos += 1
            FilePos1 = Start + FilePos2
            FileGet(1, UppLeftO, FilePos1)
            ReDim Preserve MyAr(SearchArrayPos)
            MyAr(SearchArrayPos) = UppLeftO
        Next
        Label3.Text = "Upper left :" & Format(MyAr(4), "####.00") & "  " & Format(MyAr(5), "####.00")
        ' Formatting and converting back rounds to two decimals, for example 512345.678 becomes
        ' 512345.68.
        East_min = Format(MyAr(4), "####.00")
        North_max = Format(MyAr(5), "####.00")

        FileClose(1)
        MedelPixelScaleTag()
    End Sub

    ''' <summary>
    ''' Same scan and read as CoordinateTransf, for the entry whose tag bytes are 14 then 131; its
    ''' doubles go to PixScTagArray from index 1, and entries 1 and 2 serve CalculateAng as the
    ''' per-pixel steps in easting and northing. It then calls ImageSize.
    ''' </summary>
    Private Sub MedelPixelScaleTag()
        Dim MyAr() As Double
        ReDim MyAr(0)
        Dim TiffTagTileOffsets As Integer
        Dim RetByte As Byte
        Dim ArrSize As Short
        Dim RetLong As Integer
        Dim Pix As Double
        Dim SearchArrayPos As Integer = 0
        FileOpen(1, PicturePathMap, OpenMode.Binary)
        Dim myDW As Long = IFD_start
        Dim FilePos1, FilePos2, Start, Tag_pos As Long
        Dim FileEnd As Long = LOF(1)
        For FilePos2 = myDW To FileEnd
            FileGet(1, RetByte, FilePos2)
            If RetByte = 14 Then
                FilePos1 = FilePos2 + 1
                FileGet(1, RetByte, FilePos1)
                If RetByte = 131 Then
                    Tag_pos = FilePos2
                    Exit For
                End If
            End If
        Next
        If Tag_pos = 0 Then
            MsgBox("No GeoInfo available", MsgBoxStyle.Critical, "GeoPointerX ®")
            FileClose(1)
            ' No extents: btnsave_Click then saves nothing.
            North_max = 0
            Exit Sub
        End If
        FilePos1 = Tag_pos + 8
        FileGet(1, RetLong, FilePos1)
        Start = RetLong + 1
        FilePos1 = Tag_pos + 4
        FileGet(1, RetLong, FilePos1)
        ArrSize = RetLong
        For FilePos2 = 0 To (ArrSize * 8) - 8 Step 8
            SearchArrayPos += 1
            FilePos1 = Start + FilePos2
            FileGet(1, Pix, FilePos1)

            ReDim Preserve PixScTagArray(SearchArrayPos)
            PixScTagArray(SearchArrayPos) = Pix

        Next
        Label4.Text = "X:" & PixScTagArray(1) & "  " & PixScTagArray(2)

        FileClose(1)
        ImageSize()
    End Sub

    ''' <summary>
    ''' Reads the image width and length from fixed directory positions: IFD_start + 15 is the
    ''' 1-based position of the second 12-byte entry, after the 2-byte entry count and the first
    ''' entry, and 12 bytes later is the third. Within each entry it reads the type at +2 and the
    ''' value at +8, so it relies on the directory holding width and length in exactly those two
    ''' entries.
    ''' </summary>
    Private Sub ImageSize()
        Dim RetShort As Short
        Dim FilePos1, FilePos2 As Long
        Dim start As Long
        Dim tiffTagImageWidth As Integer
        Dim DirectoryStr As Long
        FileOpen(1, PicturePathMap, OpenMode.Binary)
        start = IFD_start + 15
        DirectoryStr = start
        '//get image width
        FilePos1 = start + 8
        FilePos2 = FilePos1
        FilePos1 = start + 2
        FileGet(1, RetShort, FilePos1)
        Dim RetLong As Integer
        ' In TIFF, type 3 is a 16-bit SHORT and type 4 a 32-bit LONG; for any other type the
        ' previous ImageWidth is kept.
        If RetShort = 3 Then
            Dim RetShort1 As Short
            FileGet(1, RetShort1, FilePos2)
            ImageWidth = RetShort1
        End If
        If RetShort = 4 Then
            FileGet(1, RetLong, FilePos2)
            ImageWidth = RetLong
        End If
        Label6.Text = "Width: " & ImageWidth & " pix"

        '//get the image length
        start = DirectoryStr + 12
        FilePos1 = start + 8
        FilePos2 = FilePos1
        FilePos1 = start + 2
        FileGet(1, RetShort, FilePos1)
        If RetShort = 3 Then
            Dim RetShort2 As Short
            FileGet(1, RetShort2, FilePos2)
            ImageHeight = RetShort2
        End If
        If RetShort = 4 Then
            FileGet(1, RetLong, FilePos2)
            ImageHeight = RetLong
        End If
        FileClose(1)
        CalculateAng()
    End Sub

    ''' <summary>
    ''' Completes the extents from the upper-left corner: East_max is East_min plus step times
    ''' width, and North_min is North_max minus step times height. Example: East_min 500000,
    ''' North_max 6000000, steps 0.5 and a 2000 by 1000 image give East_max 501000 and North_min
    ''' 5999500. All four are then rounded to three decimals through Format and shown in the labels.
    ''' </summary>
    Private Sub CalculateAng()
        East_max = East_min + PixScTagArray(1) * ImageWidth
        North_min = North_max - (PixScTagArray(2) * ImageHeight)
        Dim key_val, Mouse_value, Minimum_value, M_Add As Double
        Dim Min_val As Double
        Dim North_max_val As Double
        Dim East_min_val, East_max_val As Double
        Dim North_max_diff As Double

        East_min_val = Format(East_min, "###.000")
        East_max_val = Format(East_max, "###.000")
        North_max_val = Format(North_max, "###.000")
        Min_val = Format(North_min, "###.000")

        East_min = East_min_val
        North_min = Min_val
        North_max = North_max_val
        East_max = East_max_val

        Label7.Text = "Lower Left: " & East_min & "  " & North_min
        Label8.Text = "Upper Right: " & East_max & "  " & North_max
        Label9.Text = "Lower Right: " & East_max & "  " & North_min
    End Sub

    ''' <summary>
    ''' Saves the chosen image as MapName.png in MapLibDir and appends, after the PNG data, text
    ''' records for the extents, the pixel size and a per-row resolution, closing with the tEXtMapL
    ''' marker. Each record is a marker, one skipped byte and a ten-byte value slot. Example: a
    ''' 1000-byte PNG gives MapFileSize 1001, tEXtNorMax at 1001 to 1010, its value at 1012 and the
    ''' next marker at 1022.
    ''' </summary>
    Private Sub SaveToLibrary()
        MapName = txtName.Text
        If MapName = "" Then

            MsgBox("Enter Map’s name", vbCritical, "GeoPointerX ®")
            Exit Sub
        End If

        picLM.Image = Image.FromFile(PicturePathMap)
        strFilePath = MapLibDir & "\" & MapName & ".png"
        lngFileFormat = Imaging.ImageFormat.Png
        ' Backslashes become forward slashes only for this save; the binary open below uses the
        ' path as built.
        picLM.Image.Save(strFilePath.Replace("\", "/"), lngFileFormat)

        FileOpen(2, strFilePath, OpenMode.Binary)
        ' LOF + 1 is the first 1-based position past the end, so the records start right after the
        ' image data.
        MapFileSize = LOF(2) + 1
        Dim StrN As String = "tEXtNorMax"
        FilePut(2, StrN, MapFileSize)

        ' Markers of 10 characters advance 11 and those of 11 advance 12, leaving one byte before
        ' each value; each value then gets 10 bytes, so its text is expected to fit in ten
        ' characters.
        MapFileSize = MapFileSize + 11
        StrN = NorthMax_mert.ToString
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 10
        StrN = "tEXtNorMin"
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 11
        StrN = NorthMin_mert.ToString
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 10
        StrN = "tEXtEastMin"
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 12
        StrN = EastingMin_mert.ToString
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 10
        StrN = "tEXtEastMax"
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 12
        StrN = EastingMax_mert.ToString
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 10
        StrN = "tEXtPH"
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 7
        StrN = ImH.ToString
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 10
        StrN = "tEXtPW"
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 7
        StrN = ImW.ToString
        FilePut(2, StrN, MapFileSize)

        ' Re is ground units per image row; a northing range of 500 over 1000 rows gives 0.5.
        Dim Re As Single = ((NorthMax_mert - NorthMin_mert) / ImH)

        MapFileSize = MapFileSize + 10
        StrN = "tEXtRe"
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 7
        StrN = Re.ToString
        FilePut(2, StrN, MapFileSize)

        MapFileSize = MapFileSize + 10
        ' tEXtMapL is the last write, so it forms the final eight bytes that btSelect_Click
        ' checks.
        StrN = "tEXtMapL"
        FilePut(2, StrN, MapFileSize)

        MsgBox("Map saved", MsgBoxStyle.OkOnly, "GeoPointerX ®")
        Form1.Close()

        txtEast1.Text = ""
        txtEast2.Text = ""
        txtNorth1.Text = ""
        txtNorth2.Text = ""

        ' With btnsave disabled, a new image has to be chosen through btSelect_Click before
        ' another save.
        btnsave.Enabled = False

        FileClose(2)
    End Sub

    ''' <summary>
    ''' Opens the double-clicked item by the extension its name contains: a database is made active,
    ''' a map is loaded into Carta, an .htr report opens its folder's index.htm, and .csv or .txt
    ''' reports open in Notepad. The tests are independent, so a name containing two extensions runs
    ''' both branches; with no node selected the error jumps to L0.
    ''' </summary>
    Private Sub treeFiles_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles treeFiles.DoubleClick
        On Error GoTo L0
        Dim SelectFile As String = treeFiles.SelectedNode.Name

        Dim ReportFileName As String
        If SelectFile.Contains(StrCont) Then
            SelectedNode = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = SelectDBToolStripMenuItem
            SelectDB()

        End If

        If SelectFile.Contains(MapStr) Then
            SelectedNode = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuMap
            SelectedMapR = treeFiles.SelectedNode.Name
            Dim frm As New Form
            ' The first time a map is shown (DrawMap 0), Carta becomes an MDI child and
            ' FirstResice requests the initial sizing below.
            Carta.ReadSelectedMap()
            If DrawMap = 0 Then
                MDIParent1.Map_on.Image = MDIParent1.Map_on1.Image
                DrawMap = 1
                frm = Carta
                frm.MdiParent = MDIParent1
                MDIParent1.MapToolStripMenuItem1.Checked = True
                FirstResice = True
            End If
            ' Carta starts 300 high with its width set by the map's aspect ratio, then is narrowed
            ' to fit beside this form with a 36-pixel margin. Example: MapWidth 2000 and MapHeight
            ' 1000 give 600 wide; with MDIParent1 900 and this form 300 wide, the limit is 564 and
            ' the height becomes 282.
            If FirstResice = True Then
                Carta.Height = 300
                Dim pictureAspect As Single
                pictureAspect = CSng(MapWidth / MapHeight)
                Carta.Width = Carta.Height * pictureAspect
                frm.Show()
                frm.Top = 0
                If Carta.Width >= MDIParent1.Width - Me.Width - 36 Then
                    Carta.Width = MDIParent1.Width - Me.Width - 36
                    Carta.Height = Carta.Width / pictureAspect
                End If
                FirstResice = False
            End If
        End If
        If SelectFile.Contains(RapO) Then
            treeFiles.LabelEdit = True
            SelectedNode = treeFiles.SelectedNode.Name
            SelectedRap = SelectedNode.Replace(".htr", "")
            TabControl1.ContextMenuStrip = mnuRaport
            ' For an .htr report the name without extension is a folder under Reports that holds
            ' index.htm.
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            ReportFileName = Report_path & "\index.htm"
            ReportFileName = Report_path & "\index.htm"

            Shell("explorer.exe """ & ReportFileName & """", AppWinStyle.MinimizedFocus)
        End If

        If treeFiles.SelectedNode.Name.Contains(RapS) Then
            SelectedRap = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuRaport
            Report_path = ProjectFolder & "\Reports\" & SelectedRap

            Shell("Notepad.exe """ & Report_path & """", AppWinStyle.NormalFocus)
        End If
        If treeFiles.SelectedNode.Name.Contains(RapT) Then

            SelectedRap = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuRaport
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            Shell("Notepad.exe """ & Report_path & """", AppWinStyle.MaximizedFocus)
        End If
L0:

    End Sub

    ''' <summary>
    ''' Records what the selected node is and picks the context menu for it; in-place label editing
    ''' is enabled only for databases, reports and data files. Selecting an object library also
    ''' makes it current through FolderName and ObjDBN and shows its images through LoadImageList.
    ''' </summary>
    Private Sub treeFiles_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeFiles.AfterSelect
        Dim subfolder As New System.IO.DirectoryInfo(e.Node.Name)
        treeFiles.SelectedImageIndex = e.Node.ImageIndex
        Dim ReportFileName As String = ""
        SelectedNode = ""
        Dim SelectFile As String = treeFiles.SelectedNode.Name
        treeFiles.LabelEdit = False

        If SelectFile.Contains(StrCont) Then
            treeFiles.LabelEdit = True
            SelectedNode = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = SelectDBToolStripMenuItem
        End If

        If SelectFile.Contains(MapStr) Then
            SelectedNode = treeFiles.SelectedNode.Name
            SelectedMapR = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuMap
        End If

        If SelectFile.Contains(ObjStr) Then
            SelectedNode = treeFiles.SelectedNode.Name
            FolderName = SelectedNode.Replace(".ogx", "")
            ObjDBN = ProjectFolder & "\Objects\" & SelectedNode
            LoadImageList()
            TabControl1.ContextMenuStrip = mnuObject

        End If
        If SelectFile.Contains(RapO) Then
            treeFiles.LabelEdit = True
            SelectedNode = treeFiles.SelectedNode.Name
            SelectedRap = SelectedNode.Replace(".htr", "")
            TabControl1.ContextMenuStrip = mnuRaport
            treeFiles.ExpandAll()

        End If
        If SelectFile.Contains(RapT) Then
            treeFiles.LabelEdit = True
            SelectedNode = treeFiles.SelectedNode.Name
            SelectedRap = SelectedNode.Replace(".txt", "")
            TabControl1.ContextMenuStrip = mnuRaport
            treeFiles.ExpandAll()

        End If

        If SelectFile.Contains(RapS) Then
            treeFiles.LabelEdit = True
            SelectedNode = treeFiles.SelectedNode.Name
            SelectedRap = SelectedNode.Replace(".csv", "")
            TabControl1.ContextMenuStrip = mnuRaport
            treeFiles.ExpandAll()
        End If

        If SelectFile.Contains(dztStr) Then
            treeFiles.LabelEdit = True
            SelectedNode = treeFiles.SelectedNode.Name
            selected_data_file = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuData

        End If
        treeFiles.ExpandAll()
    End Sub

    ''' <summary>
    ''' Shows the images of the selected object library, the folder under Objects named like the
    ''' .ogx file: it collects the numbered PNGs, sorts them, stores their paths in Obj_ImageArray
    ''' from index 1, opens the Objects form below this one and fills its first ten picture boxes.
    ''' </summary>
    Private Sub LoadImageList()
        Dim mObjSelect As Form
        ObjEnd = 0

        Dim SelectedObj1 As String = SelectedNode.Replace(".ogx", "")
        Dim PathSelectedObj As String = ProjectFolder & "\Objects\" & SelectedObj1
        Dim subfolder As New System.IO.DirectoryInfo(PathSelectedObj)

        MDIParent1.imgO.Images.Clear()

        Dim ImagePath As String
        Dim FileInFolder As System.IO.FileInfo
        Dim myFileStream As System.IO.FileStream
        Dim ImgNumber(0) As String
        ImgNumber(0) = 0
        ObjEnd = 0

        ' The object images are named by number. Each name without ".png" is converted to Integer,
        ' so the numbers sort numerically; for example 1, 10, 2 becomes 0, 1, 2, 10.
        ' Only the numbered images; other files (such as a thumbnail cache) are passed over.
        For Each FileInFolder In subfolder.GetFiles("*.png")
            ObjEnd = ObjEnd + 1
            ReDim Preserve ImgNumber(ObjEnd)
            ImgNumber(ObjEnd) = FileInFolder.Name.Replace(".png", "")
        Next

        Dim ImgNumberUns(), ImNumb As Integer
        ' Index 0 carries the 0 placed in ImgNumber(0); with non-negative image numbers it sorts
        ' to the front, so the images occupy 1 to ObjEnd and the next loop starts at 1.
        ReDim ImgNumberUns(ObjEnd)
        For ImNumb = 0 To ObjEnd
            ImgNumberUns(ImNumb) = ImgNumber(ImNumb)
        Next
        Array.Sort(ImgNumberUns)

        For ImNumb = 1 To ObjEnd
            ReDim Preserve Obj_ImageArray(ImNumb)
            ImagePath = PathSelectedObj & "\" & ImgNumberUns(ImNumb) & ".png"
            Obj_ImageArray(ImNumb) = ImagePath
        Next

        mObjSelect = New Form
        mObjSelect = Objects
        mObjSelect.MdiParent = MDIParent1
        Objects.Left = 0
        mObjSelect.Top = Me.Top + Me.Height
        mObjSelect.Left = Me.Left
        mObjSelect.Show()

        Dim i As Short
        ' All ten boxes are cleared first so images of a previously shown library do not remain.
        ' At most ten are then loaded: with 14 images boxes 0 to 9 get images 1 to 10, with 3
        ' images only boxes 0 to 2 are filled.
        For i = 0 To 9
            PictureObArray(i).Image = Nothing
        Next
        If ObjEnd >= 10 Then
            For i = 1 To 10
                Dim fs10 As New System.IO.FileStream(Obj_ImageArray(i), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                PictureObArray(i - 1).Image = Image.FromStream(fs10)
                fs10.Close()
            Next
        End If

        If ObjEnd < 10 Then
            For i = 1 To ObjEnd
                Dim fs10 As New System.IO.FileStream(Obj_ImageArray(i), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                PictureObArray(i - 1).Image = Image.FromStream(fs10)
                fs10.Close()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Applies an in-place rename of a database or an .htr report. An empty label, which is also
    ''' how a cancelled edit compares since Nothing equals "", restores the old text and rebuilds
    ''' the tree; a changed label sets SourseFile, and for a database FileNameS for its .INI, before
    ''' RenameDB or RenameRaport runs.
    ''' </summary>
    Private Sub treeFiles_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeFiles.AfterLabelEdit
        On Error GoTo L0
        Dim SelectFile As String = treeFiles.SelectedNode.Name
        Answ = e.Label
        OldFileName = e.Node.Text

        If SelectFile.Contains(StrCont) Then
            If Answ = "" Then
                Answ = OldFileName
                treeFiles.SelectedNode.Text = OldFileName
                treeFiles.Nodes.Clear()
                StartNode()
                Me.Refresh()
                Exit Sub
            End If
            If Not Answ = OldFileName Then
                SourseFile = ProjectFolder & "\Database\" & OldFileName
                FileNameS = OldFileName.Replace(".mdb", ".INI")
                RenameDB()
            End If
        End If


        If SelectFile.Contains(RapO) Then
            If Answ = "" Then
                Answ = OldFileName
                treeFiles.SelectedNode.Text = OldFileName
                treeFiles.Nodes.Clear()
                StartNode()
                Me.Refresh()
                Exit Sub
            End If
            If Not Answ = OldFileName Then
                SourseFile = ProjectFolder & "\Reports\" & OldFileName
                RenameRaport()
            End If
        End If
L0:
    End Sub

    ''' <summary>
    ''' Renames the .htr file, then moves the report folder of the same name (OldFileName).
    ''' </summary>
    Private Sub RenameRaport()
        ' Example: renaming Site.htr to North gives North.htr, then Reports\Site is copied to
        ' Reports\North and deleted. The delete comes after the copy, so an error in the copy,
        ' caught by the caller, leaves the old folder in place.
        If Not Answ = "" Then
            If Not Answ.Contains(RapO) Then Answ = Answ & ".htr"
            My.Computer.FileSystem.RenameFile(SourseFile, Answ)
            treeFiles.Nodes.Clear()
            StartNode()
            Dim ReportNameOld As String = Answ.Replace(".htr", "")
            Dim PreviousPath As String
            Dim NewPath As String
            PreviousPath = ProjectFolder & "\Reports\" & OldFileName.Replace(".htr", "")
            NewPath = ProjectFolder & "\Reports\" & ReportNameOld
            My.Computer.FileSystem.CopyDirectory(PreviousPath, NewPath)
            My.Computer.FileSystem.DeleteDirectory(PreviousPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
    End Sub

    ''' <summary>
    ''' Opens the selected report the same way as a double-click: an .htr report through its
    ''' folder's index.htm in Explorer, .txt and .csv in Notepad. For .htr it uses SelectedRap as
    ''' set at selection.
    ''' </summary>
    Private Sub OpenRaportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenRaportToolStripMenuItem.Click
        On Error GoTo L0
        If treeFiles.SelectedNode.Name.Contains(RapO) Then
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            Dim ReportFileName As String = Report_path & "\index.htm"
            ReportFileName = Report_path & "\index.htm"

            Shell("explorer.exe """ & ReportFileName & """", AppWinStyle.MinimizedFocus)
        End If
        If treeFiles.SelectedNode.Name.Contains(RapT) Then

            SelectedRap = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuRaport
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            Shell("Notepad.exe """ & Report_path & """", AppWinStyle.MinimizedFocus)
        End If

        If treeFiles.SelectedNode.Name.Contains(RapS) Then
            SelectedRap = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuRaport
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            Shell("Notepad.exe """ & Report_path & """", AppWinStyle.NormalFocus)
        End If
L0:
    End Sub

    ''' <summary>
    ''' Deletes the selected report: for .htr the report folder first, named by SelectedRap without
    ''' extension, then the .htr file; .txt and .csv reports are single files. The tree is rebuilt
    ''' only when the file existed.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        On Error GoTo L0
        Dim DelReportNameFolder, DelReportNameHTM As String
        If treeFiles.SelectedNode.Name.Contains(RapO) Then
            DelReportNameFolder = ProjectFolder & "\Reports\" & SelectedRap
            My.Computer.FileSystem.DeleteDirectory(DelReportNameFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
            DelReportNameHTM = ProjectFolder & "\Reports\" & SelectedNode
            If System.IO.File.Exists(DelReportNameHTM) = True Then
                System.IO.File.Delete((DelReportNameHTM))
                treeFiles.Nodes.Clear()
                StartNode()
            End If
        End If
        If treeFiles.SelectedNode.Name.Contains(RapT) Then
            SelectedRap = treeFiles.SelectedNode.Name
            DelReportNameFolder = ProjectFolder & "\Reports\" & SelectedRap
            If System.IO.File.Exists(DelReportNameFolder) = True Then
                System.IO.File.Delete((DelReportNameFolder))
                treeFiles.Nodes.Clear()
                StartNode()
            End If
        End If
        If treeFiles.SelectedNode.Name.Contains(RapS) Then
            SelectedRap = treeFiles.SelectedNode.Name
            DelReportNameFolder = ProjectFolder & "\Reports\" & SelectedRap
            If System.IO.File.Exists(DelReportNameFolder) = True Then
                System.IO.File.Delete((DelReportNameFolder))
                treeFiles.Nodes.Clear()
                StartNode()
            End If
        End If


L0:
    End Sub

    ''' <summary>
    ''' Renames a report through the SV save dialog, keeping only the chosen file name so the report
    ''' stays in Reports. Cancelling leaves SV.FileName at the preset node name, so the equality
    ''' test skips the rename.
    ''' </summary>
    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        On Error GoTo L0
        Dim SelectFile As String = treeFiles.SelectedNode.Name
        If SelectFile.Contains(RapO) Then
            SV.InitialDirectory = ProjectFolder & "\Reports\"
            SV.FileName = treeFiles.SelectedNode.Name
            SV.ShowDialog()
            If Not SV.FileName = treeFiles.SelectedNode.Name Then
                If Not SV.FileName = "" Then
                    Dim NewName_Raport As String = SV.FileName
                    Answ = My.Computer.FileSystem.GetName(NewName_Raport)
                    SourseFile = ProjectFolder & "\Reports\" & treeFiles.SelectedNode.Name
                    RenameRaport_D()
                End If
            End If
        End If

        If SelectFile.Contains(RapT) Then
            SV.InitialDirectory = ProjectFolder & "\Reports\"
            SV.FileName = treeFiles.SelectedNode.Name
            SV.ShowDialog()
            If Not SV.FileName = treeFiles.SelectedNode.Name Then
                If Not SV.FileName = "" Then
                    Dim NewName_Raport As String = SV.FileName
                    Answ = My.Computer.FileSystem.GetName(NewName_Raport)
                    SourseFile = ProjectFolder & "\Reports\" & treeFiles.SelectedNode.Name
                    RenameRaport_T()
                End If
            End If
        End If
        If SelectFile.Contains(RapS) Then
            SV.InitialDirectory = ProjectFolder & "\Reports\"
            SV.FileName = treeFiles.SelectedNode.Name
            SV.ShowDialog()
            If Not SV.FileName = treeFiles.SelectedNode.Name Then
                If Not SV.FileName = "" Then
                    Dim NewName_Raport As String = SV.FileName
                    Answ = My.Computer.FileSystem.GetName(NewName_Raport)
                    SourseFile = ProjectFolder & "\Reports\" & treeFiles.SelectedNode.Name
                    RenameRaport_S()
                End If
            End If
        End If

L0:
    End Sub
    ''' <summary>
    ''' Renames an .htr report: the file first, then index.htm in the old folder has the old report
    ''' name replaced by the new one, and last the folder is copied to the new name and the old one
    ''' deleted. The page is edited before the copy so the copy carries the new text.
    ''' </summary>
    Private Sub RenameRaport_D()
        If Not Answ = "" Then
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            OldName_Raport = SelectedRap.Replace(".htr", "")
            If Not Answ.Contains(RapO) Then Answ = Answ & ".htr"
            If System.IO.File.Exists(Answ) Then
                Select Case MsgBox("The file name already exists, overwrite?", MsgBoxStyle.OkCancel, "GeoPointerX ®")
                    Case MsgBoxResult.Ok
                        System.IO.File.Delete(Answ)
                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select

            End If
            My.Computer.FileSystem.RenameFile(SourseFile, Answ)
            treeFiles.Nodes.Clear()
            StartNode()
            Dim ReportNameNew, PreviousPath, NewPath As String
            ReportNameNew = Answ.Replace(".htr", "")
            NewName_Raport = ReportNameNew
            ReportHTML()

            PreviousPath = Report_path
            NewPath = ProjectFolder & "\Reports\" & ReportNameNew
            My.Computer.FileSystem.CopyDirectory(PreviousPath, NewPath)
            My.Computer.FileSystem.DeleteDirectory(PreviousPath, FileIO.DeleteDirectoryOption.DeleteAllContents)

        End If
    End Sub

    ''' <summary>
    ''' Renames a .txt report, adding .txt when the new name lacks it, and asks before replacing an
    ''' existing file of that name.
    ''' </summary>
    Private Sub RenameRaport_T()
        If Not Answ = "" Then
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            OldName_Raport = SelectedRap.Replace(".txt", "")
            If Not Answ.Contains(RapT) Then Answ = Answ & ".txt"

        End If
        If System.IO.File.Exists(Answ) Then
            Select Case MsgBox("The file name already exists, overwrite?", MsgBoxStyle.OkCancel, "GeoPointerX ®")
                Case MsgBoxResult.Ok
                    System.IO.File.Delete(Answ)
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select

        End If
        My.Computer.FileSystem.RenameFile(SourseFile, Answ)
        treeFiles.Nodes.Clear()
        StartNode()
    End Sub

    ''' <summary>
    ''' Renames a .csv report, adding .csv when the new name lacks it, and asks before replacing an
    ''' existing file of that name.
    ''' </summary>
    Private Sub RenameRaport_S()
        If Not Answ = "" Then
            Report_path = ProjectFolder & "\Reports\" & SelectedRap
            OldName_Raport = SelectedRap.Replace(".csv", "")
            If Not Answ.Contains(RapS) Then Answ = Answ & ".csv"
            If System.IO.File.Exists(Answ) Then
                Select Case MsgBox("The file name already exists, overwrite?", MsgBoxStyle.OkCancel, "GeoPointerX ®")
                    Case MsgBoxResult.Ok
                        System.IO.File.Delete(Answ)
                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select

            End If
            My.Computer.FileSystem.RenameFile(SourseFile, Answ)
            treeFiles.Nodes.Clear()
            StartNode()
        End If
    End Sub

    ''' <summary>
    ''' Renames a database and its settings file; callers set SourseFile to the old .mdb path and
    ''' FileNameS to the old .INI name first. Example: Site.mdb renamed to North gives North.mdb,
    ''' and Site.INI becomes North.INI. The extension swap is case-sensitive, so only a lower-case
    ''' ".mdb" is replaced.
    ''' </summary>
    Private Sub RenameDB()
        If Not Answ = "" Then
            If Not Answ.Contains(StrCont) Then Answ = Answ & ".mdb"
            My.Computer.FileSystem.RenameFile(SourseFile, Answ)
            treeFiles.Nodes.Clear()
            StartNode()

            Dim TestIniPath, PreviousPath As String
            Dim AktivName As String = Answ.Replace(".mdb", ".INI")
            PreviousPath = ProjectFolder & "\Database\" & FileNameS
            My.Computer.FileSystem.RenameFile(PreviousPath, AktivName)
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected database through the SV dialog; FileNameS is derived before the dialog
    ''' because RenameDB renames that .INI too.
    ''' </summary>
    Private Sub AddMapToLibToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMapToLibToolStripMenuItem.Click

        On Error GoTo L0
        Dim SelectFile As String = treeFiles.SelectedNode.Name
        FileNameS = SelectFile.Replace(".mdb", ".INI")
        If SelectFile.Contains(StrCont) Then
            SV.InitialDirectory = ProjectFolder & "\Database\"
            SV.FileName = treeFiles.SelectedNode.Name
            SV.ShowDialog()
            If Not SV.FileName = treeFiles.SelectedNode.Name Then
                If Not SV.FileName = "" Then
                    Dim NewName_DB As String = SV.FileName
                    Answ = My.Computer.FileSystem.GetName(NewName_DB)
                    SourseFile = ProjectFolder & "\Database\" & treeFiles.SelectedNode.Name
                    RenameDB()

                End If
            End If
        End If

L0:
    End Sub

    ''' <summary>
    ''' Clears ShowTreeView and switches the tree button on MDIParent1 to its off image.
    ''' </summary>
    Private Sub frmTree_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ShowTreeView = False
        MDIParent1.Tree_On.Image = MDIParent1.Tree_off.Image
    End Sub

    Private Sub treeFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treeFiles.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Image indices 7 and 8 are the database icons set in Fill, so this test identifies
            ' database nodes (Mono's TreeView keeps no SelectedImageIndex, hence the node's own).
            If treeFiles.SelectedNode.ImageIndex = 7 Or treeFiles.SelectedNode.ImageIndex = 8 Then
                If MsgBox("Delete?", vbOKCancel, "GeoPointerX ®") = vbOK Then DeleteDB()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes a database node after confirmation, by the same path as the Delete key in
    ''' treeFiles_KeyDown.
    ''' </summary>
    Private Sub EditPoint1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPoint1ToolStripMenuItem.Click
        If treeFiles.SelectedNode.ImageIndex = 7 Or treeFiles.SelectedNode.ImageIndex = 8 Then
            If MsgBox("Delete?", vbOKCancel, "GeoPointerX ®") = vbOK Then DeleteDB()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected database and its .INI, refusing when it is the only one counted by Fill
    ''' or when it is File_Path, the one in use. The in-use test is an exact string match of
    ''' ProjectFolder\Database\name against File_Path.
    ''' </summary>
    Private Sub DeleteDB()
        If DB_Amount <= 1 Then
            MsgBox("At least one database must be available in a project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        Dim DelDB As String = ProjectFolder & "\Database\" & treeFiles.SelectedNode.Name
        If DelDB = File_Path Then
            MsgBox("Database in use", MsgBoxStyle.Critical, "GeoPointerX")
            Exit Sub
        End If
        FileNameS = DelDB.Replace(".mdb", ".INI")
        My.Computer.FileSystem.DeleteFile(DelDB)
        My.Computer.FileSystem.DeleteFile(FileNameS)
        treeFiles.Nodes.Clear()
        StartNode()
    End Sub

    Private Sub AddMapToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMapToolStripMenuItem1.Click
        Dim mAddMap As New Form
        mAddMap = Form3
        mAddMap.MdiParent = MDIParent1
        mAddMap.Show()
    End Sub

    ''' <summary>
    ''' Makes the selected database active: it records AktivDB_Name, points FileINIDir at its .INI
    ''' and has MDIParent1 read it. Only when the path differs from File_Path does it switch
    ''' File_Path, rebuild the tree so icon 8 moves to the new active database, empty ShowXArray and
    ''' ShowYArray while a map is shown, and reopen the project in frmMain when ShowGreed is set.
    ''' </summary>
    Private Sub SelectDB()
        Dim DBChanged As New Form
        On Error GoTo L0

        ' An empty name ends here; with no node selected the null access jumps to L0 instead.
        If treeFiles.SelectedNode.Name = "" Then Exit Sub
        Dim SelectFile As String = treeFiles.SelectedNode.Name
        If SelectFile.Contains(StrCont) Then

            AktivDB_isFirst = False
            AktivDB_Name = treeFiles.SelectedNode.Name
            Dim TempPath As String = ProjectFolder & "\Database\" & treeFiles.SelectedNode.Name
            FileNameS = AktivDB_Name.Replace(".mdb", ".INI")
            FileINIDir = ProjectFolder & "\Database\" & FileNameS
            MDIParent1.ReadPrINI()

            If TempPath <> File_Path Then

                File_Path = TempPath
                treeFiles.Nodes.Clear()
                StartNode()
                If DrawMap = 1 Then
                    ReDim ShowXArray(0)
                    ReDim ShowYArray(0)
                    DBChanged = Carta
                    DBChanged.MdiParent = MDIParent1
                End If
                If ShowGreed = True Then frmMain.OpenProject()
            End If
        End If
L0:
    End Sub

    Private Sub SelectDBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SelectDB()

    End Sub

    ''' <summary>
    ''' Makes the chosen map the one Carta reads, with ResizeORLoadMap set before the read.
    ''' </summary>
    Private Sub SelectMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectMapToolStripMenuItem.Click
        Dim pic As String = ".png"

        Dim SelectFile As String = treeFiles.SelectedNode.Name
        If SelectFile.Contains(pic) Then
            SelectedMapR = treeFiles.SelectedNode.Name
            ResizeORLoadMap = True
            Carta.ReadSelectedMap()
        End If
    End Sub

    Private Sub TextBox3_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Clears control point 1 so it can be clicked again, and repaints Form1's picture to remove
    ''' its marker.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DrawPoint1 = False
        MouseX1 = 0
        MouseY1 = 0 'Mouse Click Location
        Form1.PictureBox1.Invalidate()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DrawPoint2 = False
        MouseX2 = 0
        MouseY2 = 0 'Mouse Click Location
        Form1.PictureBox1.Invalidate()

    End Sub

    ''' <summary>
    ''' Deletes a map's MapInf row in Maps\M.mdb and then its PNG, after moving Carta off it: to
    ''' FirstMapName when it is the shown map, and closing Carta when it is the first map. Any error
    ''' jumps to L0 and skips the remaining steps.
    ''' </summary>
    Private Sub DeleteMap()
        'reset selected map
        On Error GoTo L0
        If MapToDelete = SelectedMapR Then
            SelectedMapR = FirstMapName
            Carta.ReadSelectedMap()
        End If

        If MapToDelete = FirstMapName Then
            SelectedMapR = ""
            Carta.Close()
        End If
        Dim MapConn As New System.Data.OleDb.OleDbConnection
        MapConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectFolder & "\Maps\M.mdb"
        ' The Jet OLE DB provider binds ? parameters by position, so the name given below is only
        ' a label; If(MapToDelete, "") sends an empty string in place of Nothing.
        Dim DeleteStr As String = "DELETE * FROM MapInf WHERE MapTi=?"
        If MapConn.State <> ConnectionState.Open Then MapConn.Open()
        Dim RecCt As New OleDb.OleDbCommand(DeleteStr, MapConn)
        RecCt.Parameters.AddWithValue("@MapTi", If(MapToDelete, ""))
        RecCt.ExecuteNonQuery()
        If MapConn.State = ConnectionState.Open Then
            MapConn.Close()
            MapConn.Dispose()
        End If


        Dim DelFileName As String = ProjectFolder & "\Maps\" & MapToDelete
        My.Computer.FileSystem.DeleteFile(DelFileName)
        treeFiles.Nodes.Clear()
        StartNode()
L0:
    End Sub

    ''' <summary>
    ''' Deletes the selected map after confirmation, passing its name to DeleteMap through
    ''' MapToDelete.
    ''' </summary>
    Private Sub DeleteMapToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMapToolStripMenuItem.Click
        Dim SelectFile As String = treeFiles.SelectedNode.Name
        If SelectFile.Contains(MapStr) Then
            If MsgBox("Delete?", vbOKCancel, "GeoPointerX ®") = vbOK Then
                MapToDelete = treeFiles.SelectedNode.Name
                DeleteMap()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected map file through SV, then has RenameMap move its MapInf row from the
    ''' old name, kept in MapToDelete, to the new one. Cancelling leaves SV.FileName as preset, so
    ''' the file keeps its name.
    ''' </summary>
    Private Sub RenameMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim SelectFile As String = treeFiles.SelectedNode.Name
        If SelectFile.Contains(MapStr) Then
            SV.InitialDirectory = ProjectFolder & "\Maps\"
            SV.FileName = treeFiles.SelectedNode.Name
            MapToDelete = treeFiles.SelectedNode.Name
            SV.ShowDialog()
            If Not SV.FileName = treeFiles.SelectedNode.Name Then
                If Not SV.FileName = "" Then
                    Dim NewName_Map As String = SV.FileName
                    Answ = My.Computer.FileSystem.GetName(NewName_Map)

                    If Not Answ.Contains(MapStr) Then Answ = Answ & ".png"
                    SourseFile = ProjectFolder & "\Maps\" & treeFiles.SelectedNode.Name
                    My.Computer.FileSystem.RenameFile(SourseFile, Answ)
                    treeFiles.Nodes.Clear()
                    StartNode()

                End If
            End If
        End If
        ' RenameMap reads the row under MapToDelete and writes it under NewNameMap, taken from
        ' Answ as it stands here.
        NewNameMap = Answ
        RenameMap()

    End Sub

    ''' <summary>
    ''' Renames SourseFile to Answ, adding .png when missing, and rebuilds the tree; an empty Answ
    ''' does nothing.
    ''' </summary>
    Private Sub RenameMapN()

        If Not Answ = "" Then
            If Not Answ.Contains(MapStr) Then Answ = Answ & ".png"
            My.Computer.FileSystem.RenameFile(SourseFile, Answ)
            treeFiles.Nodes.Clear()
            StartNode()
        End If
    End Sub

    ''' <summary>
    ''' Moves a map's row in MapInf from the MapTi in MapToDelete to NewNameMap in three steps on
    ''' separate connections: read the row's values, delete the row, then insert a new row through a
    ''' DataAdapter. When no row matches, the values stay 0 and a row of zeros is inserted under the
    ''' new name.
    ''' </summary>
    Public Sub RenameMap()

        'Read table for MapToDelete
        Dim PH, PW As Short
        ' These locals and PH and PW above hold the row's values; PH and PW hide the fields of the
        ' same names.
        Dim EMIN, Nmin, Nmax, EMAX, MRes As Single
        Dim MapConn As New System.Data.OleDb.OleDbConnection
        MapConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectFolder & "\Maps\M.mdb"

        Dim SQLStr As String
        Dim RecCT As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader

        SQLStr = "SELECT MW,MH,NorthMax,NorthMin,Eastmax,Eastmin,MRes FROM MapInf WHERE MapTi=?"

        If MapConn.State <> ConnectionState.Open Then MapConn.Open()
        RecCT = New OleDb.OleDbCommand(SQLStr, MapConn)
        RecCT.Parameters.AddWithValue("@MapTi", If(MapToDelete, ""))
        dr = RecCT.ExecuteReader(CommandBehavior.SingleRow)

        While dr.Read()
            ' Nmin receives NorthMax and Nmax receives NorthMin; both go back into the same
            ' columns below, so each value returns to where it came from. CLng rounds each extent
            ' to a whole number, for example 1234.6 becomes 1235.
            Nmin = CLng(dr("NorthMax"))
            Nmax = CLng(dr("NorthMin"))
            EMAX = CLng(dr("Eastmax"))
            EMIN = CLng(dr("Eastmin"))
            PW = CLng(dr("MW"))
            PH = CLng(dr("MH"))
            MRes = dr("MRes")
        End While

        If MapConn.State = ConnectionState.Open Then
            MapConn.Close()
            MapConn.Dispose()
        End If

        ' The old row is deleted before the new one is added.
        Dim DeleteStr As String 'Update table
        MapConn = New System.Data.OleDb.OleDbConnection
        MapConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectFolder & "\Maps\M.mdb"
        DeleteStr = "DELETE * FROM MapInf WHERE MapTi=?"
        If MapConn.State <> ConnectionState.Open Then MapConn.Open()
        Dim DelCmd As New OleDb.OleDbCommand(DeleteStr, MapConn)
        DelCmd.Parameters.AddWithValue("@MapTi", If(MapToDelete, ""))
        DelCmd.ExecuteNonQuery()
        If MapConn.State = ConnectionState.Open Then
            MapConn.Close()
            MapConn.Dispose()
        End If

        SQLStr = "SELECT * FROM MapInf"  'New record for new mape
        MapConn = New System.Data.OleDb.OleDbConnection
        MapConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectFolder & "\Maps\M.mdb"
        Dim DA As System.Data.OleDb.OleDbDataAdapter
        Dim DR1 As System.Data.OleDb.OleDbCommandBuilder
        Dim DS As DataSet

        If MapConn.State <> ConnectionState.Open Then MapConn.Open()

        DA = New System.Data.OleDb.OleDbDataAdapter(SQLStr, MapConn)
        DR1 = New OleDb.OleDbCommandBuilder(DA)
        DS = New DataSet("MapInf")
        ' AddWithKey brings the table's key information in with the schema, and the command
        ' builder generates the INSERT that DA.Update runs for the added row.
        DA.MissingSchemaAction = MissingSchemaAction.AddWithKey
        DA.Fill(DS, "MapInf")
        Dim workingROW As DataRow
        workingROW = DS.Tables("MapInf").NewRow()
        workingROW("NorthMax") = Nmin
        workingROW("NorthMin") = Nmax
        workingROW("Eastmax") = EMAX
        workingROW("Eastmin") = EMIN
        workingROW("MH") = PH
        workingROW("MW") = PW
        workingROW("MRes") = MRes
        workingROW("MapTi") = NewNameMap
        DS.Tables("MapInf").Rows.Add(workingROW)
        DA.Update(DS, "MapInf")

        If MapConn.State = ConnectionState.Open Then MapConn.Close()
        MapConn.Dispose()
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OP.ShowDialog()
        OP.Filter = "PNG image (*.png)|*.png"

        If Not OP.FileName = "" Then
        End If
    End Sub



    Private Sub treeFiles_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeFiles.MouseClick

    End Sub

    Private Sub frmTree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

    End Sub


    ''' <summary>
    ''' Deletes the current object library, the .ogx file at ObjDBN and the folder named FolderName
    ''' under Objects, both last set by selecting a library node or by Fill, then rebuilds the tree
    ''' and closes the Objects form.
    ''' </summary>
    Private Sub DeleteLibToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLibToolStripMenuItem.Click
        Dim ForDelPath As String = ProjectFolder & "\Objects\" & FolderName
        System.IO.File.Delete(ObjDBN)
        My.Computer.FileSystem.DeleteDirectory(ForDelPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        treeFiles.Nodes.Clear()
        StartNode()
        Objects.Close()

    End Sub

    ''' <summary>
    ''' Points ObjDBN at the library named in SelectedNode, resets ObjStart and shows the library's
    ''' images.
    ''' </summary>
    Private Sub SelectLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLibraryToolStripMenuItem.Click
        ObjDBN = ProjectFolder & "\Objects\" & SelectedNode
        ObjStart = 0
        LoadImageList()
    End Sub

    ''' <summary>
    ''' Rewrites index.htm in Report_path, still the old report folder when RenameRaport_D calls it,
    ''' replacing every occurrence of OldName_Raport with NewName_Raport. WebClient opens the local
    ''' path, the text passes through txtSource, and the file is written back only if it exists.
    ''' Replace substitutes plain text, so with Site renamed to North a word such as Sitemap also
    ''' becomes Northmap.
    ''' </summary>
    Private Sub ReportHTML()
        Dim NewName, OldName As String
        Dim nStream As IO.Stream
        Dim ReportNameNew As String = RaportName
        Dim ReportName = Report_path & "\index.htm"

        Dim sRead As IO.StreamReader
        Dim objWC As System.Net.WebClient
        Dim A As String
        objWC = New System.Net.WebClient
        Try
            nStream = objWC.OpenRead(ReportName)
            sRead = New IO.StreamReader(nStream)
            txtSource.Text = sRead.ReadToEnd
            sRead.Close()
        Catch
            MsgBox("Invalid URL" & vbNewLine & "File not found", MsgBoxStyle.Exclamation, "Invalid URL")
        End Try
        A = txtSource.Text 'string with 2 appearances
        NewName = A.Replace(OldName_Raport, NewName_Raport)
        txtSource.Text = ""
        txtSource.Text = NewName
        Dim ReportFileName, IndexPath As String

        IndexPath = Report_path & "\index.htm"
        If System.IO.File.Exists(IndexPath) Then
            Dim objStreamWriter As IO.StreamWriter

            objStreamWriter = New IO.StreamWriter(IndexPath)
            objStreamWriter.Write(NewName)
            objStreamWriter.Close()
        End If


    End Sub

    Private Sub EditNotesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Allows the map to repaint again once the pointer leaves this form, and repaints Carta's
    ''' picture when a map is shown.
    ''' </summary>
    Private Sub frmTree_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        RePaintMap = True
        If DrawMap = 1 Then Carta.PictureBox1.Invalidate()
    End Sub

    ''' <summary>
    ''' Suspends map repainting while the form moves and keeps its top-left corner at or inside 0,0.
    ''' </summary>
    Private Sub frmTree_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        RePaintMap = False
        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0
    End Sub

    Private Sub frmTree_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Validated
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Updates the selection state and context menu from the selected node, like
    ''' treeFiles_AfterSelect but without loading libraries; with no node selected the null access
    ''' jumps to L0.
    ''' </summary>
    Private Sub treeFiles_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeFiles.MouseDown
        On Error GoTo L0

        Dim SelectFile As String = Nothing
        SelectFile = treeFiles.SelectedNode.Name

        If SelectFile.Contains(StrCont) Then
            SelectedNode = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = SelectDBToolStripMenuItem
        End If
        If SelectFile.Contains(MapStr) Then
            SelectedNode = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuMap
            SelectedMapR = treeFiles.SelectedNode.Name
        End If

        If SelectFile.Contains(RapO) Then
            treeFiles.LabelEdit = True
            SelectedNode = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuRaport
        End If

        If treeFiles.SelectedNode.Name.Contains(RapS) Then

            SelectedRap = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuRaport
        End If

        If treeFiles.SelectedNode.Name.Contains(RapT) Then

            SelectedRap = treeFiles.SelectedNode.Name
            TabControl1.ContextMenuStrip = mnuRaport
        End If


L0:
    End Sub

    Private Sub mnuRaport_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuRaport.Opening

    End Sub

    ''' <summary>
    ''' Switches the active database from the context menu and reloads what is tied to it: the
    ''' project INI, the map view, the .gpx list and the data file paired with the new database.
    ''' </summary>
    Private Sub SelectDBToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectDBToolStripMenuItem1.Click

        On Error GoTo L0
        ResizeORLoadMap = True
        FileNameS = SelectedNode.Replace(".mdb", ".INI")
        FileINIDir = ProjectFolder & "\Database\" & FileNameS
        DaB_name = FileNameS ' choosen file name
        MDIParent1.ReadPrINI() ' DaB_name ==> Project INI file
        SelectDB()

        Carta.Resize_Recalculate()
        Carta.RecalcDbVal()
        Carta.PictureBox1.Invalidate()
        ProjectFile_gpx = ProjectFolder & "\" & ProjectName & ".gpx" ' Name with full path
        MDIParent1.ReadGPX_file()
        DataSP = False
        SelectedDZT_file = ""
        ' DBnames and SPnames are parallel lists; the database path is compared with backslashes
        ' turned into forward slashes on both sides, so P\Database\a.mdb matches P/Database/a.mdb.
        ' On a match the .sp name gives the .csv and .txt names read next; without one DataSP
        ' stays False and SelectedDZT_file empty.
        For i As Integer = 0 To UBound(DBnames)
            If File_Path.Replace("\", "/") = Replace(DBnames(i), "\", "/") Then
                Sp_name = SPnames(i)
                DataSP = True
                csvFile = Sp_name.Replace(".sp", ".csv")
                SelectedDZT_file = Sp_name
                MDIParent1.ReadCSV_File()
                Path_info = Sp_name.Replace(".sp", ".txt")
                MDIParent1.ReadHeader_File()
                Exit For
            End If
        Next

L0:
    End Sub

    Private Sub mnuData_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuData.Opening

    End Sub

    ''' <summary>
    ''' Deletes the selected data file with its .txt and .csv companions and removes its pair from
    ''' the project's .gpx list. Nothing is touched when the name is not in SpNoPath.
    ''' </summary>
    Private Sub DeleteFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFileToolStripMenuItem.Click

        Dim Index_for_Del As Short 'Not in file
        Dim DirFile As String
        Dim GpxFile As Long = FreeFile()
        Dim i, k As Short
        Dim BooolSp As Boolean = False  'Del Sp only  with  data file
        Index_for_Del = 0

        MDIParent1.ReadGPX_file()
        ' SpNoPath holds the data file names without path, matched exactly against the node name.
        For i = 0 To UBound(SpNoPath)
            If selected_data_file = SpNoPath(i) Then
                Index_for_Del = i 'SP File index in GPX List 
                SelectedSPnames = SPnames(i)
                ' The .gpx file is deleted as soon as a match is found; it is written again below
                ' from the lists already in memory.
                Kill(ProjectFile_gpx) 'delete gpx file
                BooolSp = True ' need to delete sp from gpx file
                DirFile = SelectedSPnames 'need for del sp,txt,csv
                Kill(SelectedSPnames)
                DirFile = SelectedSPnames.Replace(".sp", ".txt") ' .txt
                If System.IO.File.Exists(DirFile) Then Kill(DirFile)
                DirFile = SelectedSPnames.Replace(".sp", ".csv") 'csv
                If System.IO.File.Exists(DirFile) Then Kill(DirFile)
                treeFiles.Nodes.Clear()
                StartNode()
                Exit For
            End If
        Next
        If BooolSp = True Then
            ' Append mode creates the .gpx anew since it was deleted above; each remaining pair is
            ' written as database#spfile on its own line. Example: with three pairs and index 1
            ' deleted, pairs 0 and 2 are written. SpNoPath, DBnames and SPnames are expected to
            ' share their bounds.
            FileOpen(88, ProjectFile_gpx, OpenMode.Append) 'gpx file
            For k = 0 To UBound(SpNoPath)
                If Not k = Index_for_Del Then
                    Print(88, DBnames(k) & "#" & SPnames(k) & vbCrLf)
                End If
            Next
            FileClose(88)
        End If
    End Sub

    Private Sub SelectDBToolStripMenuItem_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SelectDBToolStripMenuItem.Opening

    End Sub

    Private Sub mnuMap_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMap.Opening

    End Sub

    Private Sub mnuObject_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuObject.Opening

    End Sub
End Class
