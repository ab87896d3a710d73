' Builds an HTML report for one selected point. On load the form sits off-screen and makes a
' 200-high thumbnail of the chosen map, or of a placeholder image. It converts the point's map
' coordinates into a pixel position, lets the paint handler draw a cross there and captures the
' result. It then shows a thumbnail of the point's stored photo. CreateReport and Button2 create
' the report folder, save both pictures as PNG, fill placeholders in copied CSS and HTML
' templates, write a timestamp file and open the page. Shared values such as MapReport,
' Report_path and the *Rap strings carry data in and out.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Net

Public Class frmReport

    ''' <summary>
    ''' PW and PH first hold the map size read from the database; RecalcDbVal overwrites them with
    ''' the thumbnail's pixel size, which is what the scale calculation uses.
    ''' </summary>
    Dim PW As Single            'Navigacja na mapie
    Dim PH As Single            'Navigacja na mapie
    Dim MMMM As Short           'Navigacja na mapie
    ''' <summary>
    ''' Northing and easting limits of the selected map, filled by ReadSelectedMap and used to turn
    ''' map coordinates into thumbnail pixels.
    ''' </summary>
    Dim NMax As Single          'Navigacja na mapie
    Dim NMin As Single          'Navigacja na mapie
    Dim EMax As Single          'Navigacja na mapie
    Dim EMin As Single          'Navigacja na mapie
    ''' <summary>
    ''' Full northing and easting extent of the map (max minus min).
    ''' </summary>
    Dim dNmm As Single
    Dim dEmm As Single  'Navigacja na mapie           
    ''' <summary>
    ''' Whole-number copies of the extent; CLng rounds, so a fractional limit such as 10.5 becomes
    ''' 10, because .NET rounds halves to the nearest even number.
    ''' </summary>
    Dim NorthMaxBig As Long     'Navigacja na mapie
    Dim NorthMinBig As Long     'Navigacja na mapie
    Dim EastMaxBig As Long      'Navigacja na mapie
    Dim EastMinBig As Long      'Navigacja na mapie


    Dim PwPh As Single

    Private strFilePath As String
    Private lngFileFormat As ImageFormat

    ''' <summary>
    ''' Each GetTempFileName call creates an empty temporary file when the form is built. That is
    ''' why Photo can open workFile_1 with FileMode.Truncate, which needs an existing file. workFile
    ''' holds the map thumbnail, workFile_1 the raw photo bytes and workFile_2 the photo thumbnail.
    ''' </summary>
    Private workFile As String = My.Computer.FileSystem.GetTempFileName
    Private workFile_1 As String = My.Computer.FileSystem.GetTempFileName
    Private workFile_2 As String = My.Computer.FileSystem.GetTempFileName

    ''' <summary>
    ''' Pixel position of the cross on PictureBox1; the paint handler draws it only once RedrawPic
    ''' is True.
    ''' </summary>
    Private X_pos As Single
    Private Y_pos As Single
    Private RedrawPic As Boolean = False

    Dim tempPath As String = ProjectFolder & "\Maps\temp.jpg"
    Dim SaveDir As String
    ''' <summary>
    ''' Capture of PictureBox1 with the cross drawn on it, taken in SaveToNewBitmap and saved as
    ''' test.png when a map is present.
    ''' </summary>
    Dim bmp As Bitmap
    Dim connectionString As String
    Dim EditString As String
    Dim CustText As String
    ''' <summary>
    ''' Set by CreateDir_Rap; False means the report folder already existed and nothing more should
    ''' be written.
    ''' </summary>
    Dim CreateRap As Boolean

    ''' <summary>
    ''' Reads the extent and size of the map whose MapTi equals MapReport from M.mdb under the
    ''' project's Maps folder. If no row matches, the fields keep their earlier values.
    ''' </summary>
    Public Sub ReadSelectedMap()
        Dim command As OleDb.OleDbCommand

        Dim connection As OleDb.OleDbConnection = New OleDb.OleDbConnection
        connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectFolder & "\Maps\" + "M" & ".mdb"

        Dim DbBaseSql As String = "SELECT MW,MH,NorthMax,NorthMin,Eastmax,Eastmin " _
                               & "FROM MapInf " _
                               & "WHERE MapTi=?"
        If connection.State <> ConnectionState.Open Then
            connection.Open()
        End If

        command = New OleDb.OleDbCommand(DbBaseSql, connection)
        ' If() turns a Nothing MapReport into an empty string, so the parameter always has a
        ' value.
        command.Parameters.AddWithValue("?", If(MapReport, ""))

        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
        ' SingleRow asks for at most one row, so the loop body runs once at most.
        While reader.Read
            NMax = CLng(reader("NorthMax"))
            NMin = CLng(reader("NorthMin"))
            EMax = CLng(reader("Eastmax"))
            EMin = CLng(reader("Eastmin"))
            PW = CLng(reader("MW"))
            PH = CLng(reader("MH"))
        End While

        dNmm = NMax - NMin
        dEmm = EMax - EMin
        PwPh = PW / PH

        NorthMaxBig = CLng(NMax)
        NorthMinBig = CLng(NMin)
        EastMaxBig = CLng(EMax)
        EastMinBig = CLng(EMin)

        If connection.State = ConnectionState.Open Then
            connection.Close()
            connection.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Maps the point (MapX easting, MapY northing) onto the thumbnail. Map units per pixel are the
    ''' extent divided by the image size. For example, NMax 1000, NMin 0 and height 200 give 5 units
    ''' per pixel, and MapY 600 gives Gy (1000-600)/5 = 80 pixels from the top. EMin 0, EMax 2000
    ''' and width 400 give 5 units per pixel, and MapX 250 gives X 50. The image must already be in
    ''' PictureBox1.
    ''' </summary>
    Public Sub RecalcDbVal()

        PH = PictureBox1.Image.Height
        PW = PictureBox1.Image.Width

        Dim deltaX As Single
        Dim deltaY As Single
        Dim Gx As Single
        Dim Gy As Single

        Dim ScaleY As Single
        Dim ScaleX As Single
        ScaleY = dNmm / PH 'calkowita ugma om podzielona przez wysokosc obiektu
        ScaleX = dEmm / PW
        ' Northing is measured down from the top edge because pixel Y grows downward while north
        ' grows upward.
        Gy = NMax - MapY  'MapX - X dla pk dla ktorego jest wyznaczana mapa
        deltaX = MapX - EMin

        Gx = deltaX / ScaleX
        Gy = Gy / ScaleY          'realny wspolrzedny, przeliczone do formatu obrazu

        Y_pos = Gy
        X_pos = Gx
        RedrawPic = True
        ' Refresh repaints at once, so the cross is on screen before SaveToNewBitmap captures the
        ' control.
        PictureBox1.Refresh()

    End Sub

    Private Sub frmReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RaportLoaded = False
    End Sub

    ''' <summary>
    ''' Order matters: the thumbnail must exist before RecalcDbVal reads its size, and the cross
    ''' must be painted before SaveToNewBitmap captures it.
    ''' </summary>
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Placing the form at -500,-500 keeps it out of view while it prepares the pictures.
        Me.Left = -500
        Me.Top = -500
        RaportLoaded = True
        LookForDir()


        ReadSelectedMap()
        CreateThum()
        If MapReport <> "" Then
            RecalcDbVal()
            SaveToNewBitmap()
        End If

        Photo()
    End Sub

    ''' <summary>
    ''' Feeds the map file, or NoMapImg when no map is selected, through CompressJPEG with Height
    ''' 200 into workFile, then shows that file. Image.FromFile keeps workFile locked while the
    ''' image is in use.
    ''' </summary>
    Public Sub CreateThum()
        Dim objPicture As New CompressJPEG
        objPicture.Height = 200
        If MapReport <> "" Then
            objPicture.Load(path_map)
            objPicture.Save(workFile)

            PictureBox1.Image = System.Drawing.Image.FromFile(workFile)
        End If
        If MapReport = "" Then
            objPicture.Load(NoMapImg)
            objPicture.Save(workFile)

            PictureBox1.Image = System.Drawing.Image.FromFile(workFile)
        End If
    End Sub

    Public Sub SaveToNewBitmap()
        ' The bitmap takes the control's size, not the image's, and DrawToBitmap includes what the
        ' Paint handler draws, so the cross is kept.
        bmp = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        PictureBox1.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
    End Sub

    ''' <summary>
    ''' Loads the GPRImage blob for row ID SelIndRep from the database at File_Path. It writes the
    ''' bytes to workFile_1 and shows a 200-high thumbnail of them in PictureBox2. On Error sends
    ''' any failure, such as no matching row or bytes that do not decode as an image, to L0, which
    ''' shows NoPhotoImg instead.
    ''' </summary>
    Public Sub Photo()
        On Error GoTo L0
        Dim myStream As FileStream
        Dim myWriter As BinaryWriter
        Dim SQLCmd As String

        Dim myCmd As OleDb.OleDbCommand

        Dim myConnection As OleDb.OleDbConnection
        Dim objJPEG As CompressJPEG
        Dim arrImage() As Byte


        SQLCmd = "SELECT GPRImage FROM GPRInf WHERE ID = ?"

        myConnection = New OleDb.OleDbConnection
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                            File_Path
        myConnection.ConnectionString = connectionString

        objJPEG = New CompressJPEG


        Dim dr As OleDb.OleDbDataReader


        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If

        myCmd = New OleDb.OleDbCommand(SQLCmd, myConnection)
        myCmd.Parameters.AddWithValue("?", SelIndRep)

        Dim arrSize As Integer
        arrSize = 30000000

        ReDim arrImage(arrSize - 1)

        Dim startindex As Long = 0
        Dim retval As Long
        Dim description As String = ""

        ' SequentialAccess streams the blob column instead of loading the whole row first.
        dr = myCmd.ExecuteReader(CommandBehavior.SequentialAccess)
        dr.Read()

        myStream = New FileStream(workFile_1, FileMode.Truncate)
        myWriter = New BinaryWriter(myStream)

        startindex = 0
        ' GetBytes copies at most arrSize (30,000,000) bytes of column 0 from the start into
        ' arrImage.
        retval = dr.GetBytes(0, 0, arrImage, 0, arrSize)

        myWriter.Write(arrImage)

        myWriter.Flush()

        myWriter.Close()

        dr.Close()

        ' Opening the file as a Bitmap throws when the bytes are not an image, which sends control
        ' to the placeholder path at L0.
        Dim oImage As Bitmap = Bitmap.FromFile(workFile_1)

        objJPEG.Height = 200
        objJPEG.Load(workFile_1)
        objJPEG.Save(workFile_2)

        PictureBox2.Image = System.Drawing.Image.FromFile(workFile_2)

        oImage.Dispose()
        If myConnection.State = ConnectionState.Open Then
            myConnection.Close()
            myConnection.Dispose()
        End If

        myStream.Close()
        myStream.Dispose()
        GC.Collect()

        Exit Sub


' Resources are closed only if they were created before the error, and the placeholder photo goes
' through the same 200-high thumbnail step.
L0:
        If myStream IsNot Nothing Then myStream.Close()
        If dr IsNot Nothing Then dr.Close()
        If myConnection.State = ConnectionState.Open Then
            myConnection.Close()
            myConnection.Dispose()
        End If


        objJPEG.Height = 200
        objJPEG.Load(NoPhotoImg)
        objJPEG.Save(workFile_2)

        PictureBox2.Image = System.Drawing.Image.FromFile(workFile_2)


    End Sub


    ''' <summary>
    ''' Once RedrawPic is set, draws an X in the colour built from useRed, useGreen and useBlue,
    ''' with pen width TypeX_W, centred on X_pos,Y_pos. Its arms reach TypeX_s pixels each way. With
    ''' TypeX_s 5 at 50,80, the lines run from 45,75 to 55,85 and from 55,75 to 45,85.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim g As Graphics = e.Graphics
        Dim mySize As Short
        mySize = CShort(Sxx / 2)

        Dim P1 As SolidBrush
        P1 = New SolidBrush(SelColor)

        SelColor = Color.FromArgb(useRed, useGreen, useBlue)
        Dim usePen As Pen = New Pen(SelColor, TypeX_W)
        Dim usePenR As Pen = New Pen(Color.Red, TypeX_W)


        If RedrawPic = True Then
            'PŁYN
            g.DrawLine(usePen, X_pos - TypeX_s, Y_pos - TypeX_s, X_pos + TypeX_s, Y_pos + TypeX_s)
            g.DrawLine(usePen, X_pos + TypeX_s, Y_pos - TypeX_s, X_pos - TypeX_s, Y_pos + TypeX_s)
        End If

        P1.Dispose()
        usePen.Dispose()
        g = Nothing

    End Sub

    ''' <summary>
    ''' Copies the HTML template into the report folder as index.htm and reads it back into
    ''' txtSource. Every placeholder word is then replaced with the matching report value, and the
    ''' result is written back over index.htm. If reading fails, a message is shown and whatever
    ''' txtSource already held is edited instead.
    ''' </summary>
    Private Sub ReportHTML()

        Dim DirPath1 As String
        Dim DirPath2 As String
        Dim DirPath3 As String
        Dim m_data As Stream

        Dim content As String
        Dim newString As String

        Dim replace As String = RaportName
        CustText = PS_Notes
        DirPath2 = HTML_address
        DirPath3 = Report_path & "\index.htm"

        If File.Exists(DirPath2) Then
            ' File.Copy without overwrite throws if index.htm is already there.
            File.Copy(DirPath2, DirPath3)
        End If

        DirPath1 = Report_path & "\index.htm"

        Dim request As WebClient = New WebClient
        Try
            m_data = request.OpenRead(DirPath1)

            Dim reader As New IO.StreamReader(m_data)
            txtSource.Text = reader.ReadToEnd()
            reader.Close()

        Catch
            MsgBox("Invalid URL" + vbCrLf + "The file you are looking for cannot be found.", MsgBoxStyle.Exclamation, "Invalid URL")
        End Try

        content = txtSource.Text

        ' String.Replace is case-sensitive and changes every occurrence, so the template must use
        ' these exact tokens.
        EditString = content.Replace("LatitudeVal", LatRap)
        content = EditString
        EditString = content.Replace("LongitudeVal", LonRap)
        content = EditString
        EditString = content.Replace("EastingVal", YRap)
        content = EditString
        EditString = content.Replace("NorthingVal", Xrap)
        content = EditString
        EditString = content.Replace("HaslVal", HaslRap)
        content = EditString
        EditString = content.Replace("HaeVal", HaeRap)
        content = EditString
        EditString = content.Replace("HeadingVal", HeadRap)
        content = EditString
        EditString = content.Replace("DistanceVal", DisRap)
        content = EditString
        EditString = content.Replace("SpeedVal", SpeedRap)
        content = EditString

        ' A note of "N/A" leaves the notes area empty in the page.
        If CustText = "N/A" Then
            CustText = ""
        End If

        EditString = content.Replace("Customer notes", CustText)
        content = EditString
        EditString = content.Replace("RapName", replace)

        '********************************************************************
        txtSource.Text = ""
        '********************************************************************
        txtSource.Text = EditString
        '********************************************************************

        newString = Report_path & "\index.htm"
        If File.Exists(newString) Then
            Dim writer As New StreamWriter(newString)
            writer.Write(EditString)
            writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Creates the report folder named RaportName, saves photo.png and test.png into its images
    ''' folder and fills the CSS and HTML. It writes the creation time into a .htr file under
    ''' Reports, opens index.htm in Explorer, rebuilds frmTree's file tree and closes this form.
    ''' Nothing happens if the folder already exists.
    ''' </summary>
    Public Sub CreateReport()
        Dim time As String
        time = Now.ToString

        CreateDir_Rap()
        If CreateRap = True Then

            strFilePath = Report_path & "\images\photo.png"
            lngFileFormat = System.Drawing.Imaging.ImageFormat.Png
            ' Windows accepts the forward slashes produced by Replace as path separators.
            PictureBox2.Image.Save(strFilePath.Replace("\", "/"), lngFileFormat)

            strFilePath = Report_path & "\images\test.png"
            lngFileFormat = System.Drawing.Imaging.ImageFormat.Png
            ' With a map, the capture that holds the position cross is saved.
            If MapReport <> "" Then
                bmp.Save(strFilePath.Replace("\", "/"), lngFileFormat)
            Else
                PictureBox1.Image.Save(strFilePath.Replace("\", "/"), lngFileFormat)
            End If

            ' CssChanges edits the rapport.css copied by CreateDir_Rap; ReportHTML then copies and
            ' fills index.htm.
            CssChanges()
            ReportHTML()

            Dim M_path As String
            M_path = ProjectFolder & "\Reports\" & Report_Name & ".htr"   'path to file report 

            ' Binary mode with record position 1 writes the time string at the first byte of the
            ' file, using file number 1.
            FileOpen(1, M_path, OpenMode.Binary, OpenAccess.Default)
            FilePut(1, time, 1)
            FileClose(1)

            Dim path As String
            path = Report_path & "\index.htm"

            Shell("explorer.exe """ & path & """", AppWinStyle.MinimizedFocus)

            'FilesTreeview
            frmTree.treeFiles.Nodes.Clear()
            frmTree.StartNode()
            '/FilesTreeview
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Does the same work as CreateReport but leaves this form open afterwards.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim time As String
        time = Now.ToString

        CreateDir_Rap()
        If CreateRap = True Then

            strFilePath = Report_path & "\images\photo.png"
            lngFileFormat = System.Drawing.Imaging.ImageFormat.Png
            PictureBox2.Image.Save(strFilePath.Replace("\", "/"), lngFileFormat)

            strFilePath = Report_path & "\images\test.png"
            lngFileFormat = System.Drawing.Imaging.ImageFormat.Png
            ' With a map, the capture that holds the position cross is saved.
            If MapReport <> "" Then
                bmp.Save(strFilePath.Replace("\", "/"), lngFileFormat)
            Else
                PictureBox1.Image.Save(strFilePath.Replace("\", "/"), lngFileFormat)
            End If

            CssChanges()
            ReportHTML()

            Dim M_path As String
            M_path = ProjectFolder & "\Reports\" & Report_Name & ".htr"   'path to file report 

            FileOpen(1, M_path, OpenMode.Binary, OpenAccess.Default)
            FilePut(1, time, 1)
            FileClose(1)

            Dim path As String
            path = Report_path & "\index.htm"

            Shell("explorer.exe """ & path & """", AppWinStyle.MinimizedFocus)

            'FilesTreeview
            frmTree.treeFiles.Nodes.Clear()
            frmTree.StartNode()
            '/FilesTreeview
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the copied rapport.css. FF7733 becomes TitelColor, and both tttttt and ttttt1
    ''' become TextColor. A read failure shows the same message as ReportHTML and leaves the file
    ''' unchanged.
    ''' </summary>
    Private Sub CssChanges()
        Dim DirPath1 As String
        Dim m_data As Stream
        Dim DirPath2 As String
        Dim content As String
        Dim newString As String

        DirPath2 = Report_path & "\rapport.css"
        Dim request As WebClient = New WebClient
        Try
            m_data = request.OpenRead(DirPath2)

            Dim reader As New IO.StreamReader(m_data)
            content = reader.ReadToEnd()
            reader.Close()

            newString = content.Replace("FF7733", TitelColor)
            content = newString
            newString = content.Replace("tttttt", TextColor)
            content = newString
            newString = content.Replace("ttttt1", TextColor)
            DirPath1 = Report_path & "\rapport.css"
            If File.Exists(DirPath1) Then

                Dim writer As New StreamWriter(DirPath1)
                writer.Write(newString)
                writer.Close()

            End If

        Catch
            MsgBox("Invalid URL" + vbCrLf + "The file you are looking for cannot be found.", MsgBoxStyle.Exclamation, "Invalid URL")
        End Try

    End Sub


    ''' <summary>
    ''' Finds the first ReportN folder under Reports that does not exist, counting from 1. For
    ''' example, with Report1 and Report2 present it picks Report3. The result is stored in
    ''' Report_path and Report_Name, which CreateDir_Rap later replaces with RaportName.
    ''' </summary>
    Private Sub LookForDir()
        Dim File_Check As Boolean
        Dim i As Integer

        File_Check = False
        i = 0
        Do While File_Check = False  'Search file
            i = i + 1
            Report_path = ProjectFolder & "\Reports\" & "Report" & i
            If My.Computer.FileSystem.DirectoryExists(Report_path) Then
                File_Check = False
            Else
                File_Check = True
                Report_Name = "Report" & i
            End If
        Loop
    End Sub


    ''' <summary>
    ''' Points Report_path at Reports\RaportName. It refuses, with CreateRap False, when that folder
    ''' exists; otherwise it creates the folder and its images subfolder in one call and copies the
    ''' CSS template in when it exists.
    ''' </summary>
    Public Sub CreateDir_Rap()
        Dim DirPath1 As String
        Dim DirPath2 As String
        Dim i As Integer
        Dim imagespath As String
        Dim File_Check As Boolean

        File_Check = False
        i = 0
        CreateRap = True
        Report_Name = RaportName
        Report_path = ProjectFolder & "\Reports\" & Report_Name
        If Directory.Exists(Report_path) Then
            CreateRap = False
            MsgBox("Exist")
            Exit Sub
        End If

        'Create Rapport img folder
        imagespath = Report_path & "\images\"
        My.Computer.FileSystem.CreateDirectory(imagespath)
        ' TempDirPath is shared with other code and ends with a backslash.
        TempDirPath = imagespath

        'CopyCss

        DirPath1 = Css_address
        DirPath2 = Report_path & "\rapport.css"

        If File.Exists(DirPath1) Then
            File.Copy(DirPath1, DirPath2)
        End If

    End Sub

End Class
