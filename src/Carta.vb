' Shows a georeferenced map picture, converts between northing/easting and picture pixels, and
' draws the survey points, the current position and object icons over it. FindMap queries the map
' catalogue for maps around the current position and hands the choice to BestResFind or ShowMapN.
' ShowMapN loads the image, Resize_Recalculate reads every point row from the project database,
' and RecalcDbVal turns those rows into ShowXArray and ShowYArray, which PictureBox1_Paint and
' updateImage draw. All conversions share the map bounds NMax, NMin, EMax and EMin, their spans
' dNmm and dEmm, and the picture size PW and PH, so these must describe the current map and size
' before any recalculation. A click selects a point by its pixel position, and the context menu
' reads or writes that point's row by SelectedIndex; other methods save, print or report the drawn
' picture.
Option Explicit On

Imports System.IO
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

''' <summary>
''' The methods pass almost everything through form fields and ProjectGen rather than through
''' parameters, so which map, size and point list a call works on depends on the calls made before
''' it.
''' </summary>
Public Class Carta
    '--------------------------------------------------------------------------------
    '-                          Map res select
    '--------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------
    Dim FormH As Integer
    Dim FormW As Integer
    ''' <summary>
    ''' Declares the user32 PrintWindow function, which copies a window's image into the device
    ''' context given by hdcBlt.
    ''' </summary>
    Private Declare Function PrintWindow Lib "user32.dll" Alias "PrintWindow" (ByVal hwnd As IntPtr, ByVal hdcBlt As IntPtr, ByVal nFlags As UInt32) As Boolean

    Dim curImage As Image = Nothing
    Dim curFileName As String = Nothing


    Dim connectionString As String
    ''' <summary>
    ''' Connection string for the project database at ProjectGen.File_Path, which holds the GPRInf
    ''' point rows; the map catalogue is a separate M.mdb under the project's Maps folder.
    ''' </summary>
    Dim MainConnection As String = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
    Dim strechPict As Boolean
    Dim lngFileFormat As System.Drawing.Imaging.ImageFormat
    Dim strFilePathS As String
    ''' <summary>
    ''' Temporary file created when the form is built, so it already exists for the
    ''' FileMode.Truncate open in PhotoToolStripMenuItem_Click; UpdateAddImage and updateImage
    ''' delete it and rewrite it with the composed map.
    ''' </summary>
    Dim workFile As String = My.Computer.FileSystem.GetTempFileName()
    Dim rrr As Boolean
    ''' <summary>
    ''' Map width divided by map height from the catalogue's MW and MH; every resize and print sizes
    ''' one side from the other with it. For example MW 2000 and MH 1000 give 2, so a form 800 wide
    ''' gets height 400.
    ''' </summary>
    Dim PwPh As Single
    Dim ShowY As Single = 0
    Dim ShowX As Single = 0
    Dim Sb As Single
    ''' <summary>
    ''' PW and PH first take the stored map size so PwPh can be computed, and are then overwritten
    ''' with PictureBox1's size, which is what every pixel conversion divides by.
    ''' </summary>
    Dim PW As Single
    Dim PH As Single
    Dim MMMM As Short
    ''' <summary>
    ''' Bounds of the current map in map units; the top edge of the picture is NMax and its left
    ''' edge is EMin.
    ''' </summary>
    Dim NMax As Single
    Dim NMin As Single
    Dim EMax As Single
    Dim EMin As Single
    Dim North_gps As Single
    Dim dMetr As Single
    Dim NorthDistans As Single
    Dim East_gps As Single
    Dim EastDistans As Single
    Dim Sa As Single
    Dim ArrayIndex As Integer = 0
    Dim RedrowRes As Boolean
    Dim DrawingIndex As Long
    Dim NorthDB As Single
    Dim EastDB As Single
    ''' <summary>
    ''' Northing (XL) and easting (YL) of each GPRInf row, indexed from 1 in read order; entry 0 is
    ''' never filled.
    ''' </summary>
    Dim NortArray() As Single
    Dim EastArray() As Single
    ''' <summary>
    ''' Count of map candidates found by FindMap; the parallel arrays below keep entry 0 empty and
    ''' use indexes 1 to Kb.
    ''' </summary>
    Dim Kb As Short = 0
    Dim dNmm As Single
    Dim dEmm As Single
    Dim SelectedMapName As String
    Dim NameArray(0) As String
    Dim ResArray(0) As String
    Dim NmaxArray(0) As Long
    Dim NminArray(0) As Long
    Dim EmaxArray(0) As Long
    Dim EminArray(0) As Long
    Dim Mh(0) As Integer
    Dim Mw(0) As Integer
    Dim KeyCode As Integer
    Dim KeyNum As Short = 0
    Dim ObjIndArray(0) As String
    Dim ObjNrArray(0) As Short
    Dim PaperSett As PageSettings
    Dim strFilePath As String
    Dim Landsc As Boolean
    Dim IndexArray() As Long
    Dim Obj_to_Delete As Integer = 0

    ''' <summary>
    ''' Converts the current position (NorthingX, EastingY) to picture pixels in ShowX and ShowY.
    ''' With NMax 1000, NMin 0, EMin 0, EMax 2000 and a 400 by 200 picture, dYN = 1000 / 200 = 5 and
    ''' dXE = 2000 / 400 = 5 units per pixel, so N 600, E 500 gives Y = (1000 - 600) / 5 = 80 and X
    ''' = 500 / 5 = 100.
    ''' </summary>
    Public Sub ReCalculateDirectory()
        Dim dXXX As Single = 0
        Dim dYYY As Single = 0
        ' Reset first, so a position with a zero or negative coordinate leaves the marker at the
        ' top-left corner rather than at its previous place.
        ShowY = 0
        ShowX = 0


        If ProjectGen.EastingY > 0 And ProjectGen.NorthingX > 0 Then

            EastDB = ProjectGen.EastingY
            NorthDB = ProjectGen.NorthingX

            ' PW and PH must already hold the picture size here; while they still hold the stored
            ' map size, the result comes out in map pixels instead.
            dYN = dNmm / PH
            dXE = dEmm / PW

            ' Subtracting from NMax makes Y grow southward, matching pixel rows that grow
            ' downward.
            dYYY = NMax - NorthDB
            dXXX = EastDB - EMin

            Xval = dXXX / dXE
            Yval = dYYY / dYN

            ShowY = Yval
            ShowX = Xval
            PictureBox1.Invalidate()
        End If

    End Sub
    ''' <summary>
    ''' Picks the map for the current position in two stages. The covering map with the largest MRes
    ''' becomes a frame whose bounds go into the ...Big fields. Then four queries gather every map
    ''' lying in or crossing that frame into the parallel arrays, and BestResFind picks among them
    ''' when FindRes is 0.
    ''' </summary>
    Public Sub FindMap()
        ' Returns at once when there is no fix yet (both coordinates 0) or while a chosen map is
        ' being resized or loaded; with no map chosen, as after a run stops, it still looks.
        If ProjectGen.NorthingX = 0 And ProjectGen.EastingY = 0 Then Exit Sub
        If ProjectGen.ResizeORLoadMap And ProjectGen.SelectedMapR <> "" Then Exit Sub

        ' Each array restarts with only its unused entry 0, so rows from a previous search do not
        ' survive into this one.
        NameArray = New String(0) {}
        ResArray = New String(0) {}
        NmaxArray = New Long(0) {}
        NminArray = New Long(0) {}
        EmaxArray = New Long(0) {}
        EminArray = New Long(0) {}
        Mh = New Integer(0) {}
        Mw = New Integer(0) {}
        Kb = 0

        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim objConnection As System.Data.OleDb.OleDbConnection
        objConnection = New System.Data.OleDb.OleDbConnection
        objConnection.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.ProjectFolder & "\Maps\M.mdb")

        ' The inequalities are strict, so a position lying exactly on a map edge does not select
        ' that map.
        Dim strSQL As String = "SELECT MapTi,MRes,NorthMax,NorthMin,Eastmax,Eastmin,MH,MW FROM MapInf WHERE NorthMin <" & ProjectGen.NorthingX & " AND NorthMax >" & ProjectGen.NorthingX & " AND Eastmin <" & ProjectGen.EastingY & " AND Eastmax >" & ProjectGen.EastingY


        If objConnection.State = System.Data.ConnectionState.Open Then
        Else
            objConnection.Open()
        End If

        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
        Dim objDataReader As System.Data.OleDb.OleDbDataReader
        ' With SequentialAccess the columns must be read in their SELECT order; every loop here
        ' reads them in that order, and reading an earlier column after a later one raises an
        ' error.
        objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        Dim i As Integer
        Dim mmmm As Single
        Dim jjj As Integer

        While objDataReader.Read()
            Kb = CShort(Kb + 1)
            ReDim Preserve NameArray(Kb)
            NameArray(Kb) = CStr(objDataReader("MapTi"))
            ReDim Preserve ResArray(Kb)
            ResArray(Kb) = CSng(objDataReader("MRes"))

        End While
        If objConnection.State = System.Data.ConnectionState.Open Then
            objConnection.Close()
            objConnection.Dispose()
        End If

        ' With no covering map nothing is changed, and the map already shown stays.
        If Kb > 0 Then

            mmmm = 0
            ' Keeps the first largest MRes, since the comparison is strict: values 2, 5, 5 give
            ' jjj = 2.
            For i = 1 To Kb
                If CDbl(ResArray(i)) > mmmm Then
                    mmmm = CSng(ResArray(i))
                    jjj = i
                End If
            Next i
            ProjectGen.SelectedMapR = NameArray(jjj)
            ResBig = CSng(ResArray(jjj))
            ' ReadSelectedMap loads this map's bounds, sizes the form and shows the map, setting
            ' NMax to EMin, which are copied into the frame fields below.
            ReadSelectedMap()
            NorthMaxBig = NMax
            NorthMinBig = NMin
            EastMaxBig = EMax
            EastMinBig = EMin

            ' With FindRes 1 the largest map stays as the chosen one; with 0, BestResFind replaces
            ' it by its own choice at the end.
            If ProjectGen.FindRes = 1 Then   ' IF the best fit 
                ProjectGen.SelectedMapR = NameArray(jjj)
                Me.Text = ProjectGen.SelectedMapR

                ShowMapN()

            End If

            objConnection = New System.Data.OleDb.OleDbConnection
            objConnection.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.ProjectFolder & "\Maps\M.mdb")

            ' First of four queries over the frame: maps lying wholly inside it, the frame map
            ' itself included. A map can match several queries and is then stored once for each;
            ' BestResFind only compares values, so the repeats do not change its choice.
            strSQL = "SELECT MapTi,MRes,NorthMax,NorthMin,Eastmax,Eastmin,MH,MW FROM MapInf WHERE NorthMin >=" & NorthMinBig & " AND NorthMax <=" & NorthMaxBig & " AND Eastmin >=" & EastMinBig & " AND Eastmax <=" & EastMaxBig


            If objConnection.State = System.Data.ConnectionState.Open Then
            Else
                objConnection.Open()
            End If

            objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
            objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)

            NameArray = New String(0) {}
            ResArray = New String(0) {}

            While objDataReader.Read()

                Kb = CType(Kb + 1, Short)
                ReDim Preserve NameArray(Kb)
                NameArray(Kb) = CStr(objDataReader("MapTi"))
                ReDim Preserve ResArray(Kb)
                ResArray(Kb) = CSng(objDataReader("MRes"))
                ReDim Preserve NmaxArray(Kb)
                ReDim Preserve NminArray(Kb)
                ReDim Preserve EmaxArray(Kb)
                ReDim Preserve EminArray(Kb)
                ReDim Preserve Mh(Kb)
                ReDim Preserve Mw(Kb)

                NmaxArray(Kb) = CLng(objDataReader("NorthMax"))
                NminArray(Kb) = CLng(objDataReader("NorthMin"))
                EmaxArray(Kb) = CLng(objDataReader("Eastmax"))
                EminArray(Kb) = CLng(objDataReader("Eastmin"))
                Mh(Kb) = CInt(objDataReader("MH"))
                Mw(Kb) = CInt(objDataReader("MW"))
            End While

            ' Maps within the frame's north range whose west and east edges both lie at or west of
            ' the frame's corresponding edges.
            strSQL = "SELECT MapTi,MRes,NorthMax,NorthMin,Eastmax,Eastmin,MH,MW FROM MapInf WHERE NorthMin >=" & NorthMinBig & " AND NorthMax <=" & NorthMaxBig & " AND Eastmin <=" & EastMinBig & " AND Eastmax <=" & EastMaxBig

            objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
            objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)

            While objDataReader.Read()
                Kb = CType(Kb + 1, Short)
                ReDim Preserve NameArray(Kb)
                NameArray(Kb) = CStr(objDataReader("MapTi"))
                ReDim Preserve ResArray(Kb)
                ResArray(Kb) = CSng(objDataReader("MRes"))
                ReDim Preserve NmaxArray(Kb)
                ReDim Preserve NminArray(Kb)
                ReDim Preserve EmaxArray(Kb)
                ReDim Preserve EminArray(Kb)
                ReDim Preserve Mh(Kb)
                ReDim Preserve Mw(Kb)

                NmaxArray(Kb) = CLng(objDataReader("NorthMax"))
                NminArray(Kb) = CLng(objDataReader("NorthMin"))
                EmaxArray(Kb) = CLng(objDataReader("Eastmax"))
                EminArray(Kb) = CLng(objDataReader("Eastmin"))
                Mh(Kb) = CInt(objDataReader("MH"))
                Mw(Kb) = CInt(objDataReader("MW"))
            End While

            ' Maps within the frame's east range whose south edge is inside the frame and whose
            ' north edge is at or beyond the frame's north edge.
            strSQL = "SELECT MapTi,MRes,NorthMax,NorthMin,Eastmax,Eastmin,MH,MW FROM MapInf WHERE NorthMin >=" & NorthMinBig & " AND NorthMax >=" & NorthMaxBig & " AND Eastmin >=" & EastMinBig & " AND Eastmax <=" & EastMaxBig

            objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
            objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)

            While objDataReader.Read()
                Kb = CType(Kb + 1, Short)
                ReDim Preserve NameArray(Kb)
                NameArray(Kb) = CStr(objDataReader("MapTi"))
                ReDim Preserve ResArray(Kb)
                ResArray(Kb) = CSng(objDataReader("MRes"))
                ReDim Preserve NmaxArray(Kb)
                ReDim Preserve NminArray(Kb)
                ReDim Preserve EmaxArray(Kb)
                ReDim Preserve EminArray(Kb)
                ReDim Preserve Mh(Kb)
                ReDim Preserve Mw(Kb)

                NmaxArray(Kb) = CLng(objDataReader("NorthMax"))
                NminArray(Kb) = CLng(objDataReader("NorthMin"))
                EmaxArray(Kb) = CLng(objDataReader("Eastmax"))
                EminArray(Kb) = CLng(objDataReader("Eastmin"))
                Mh(Kb) = CInt(objDataReader("MH"))
                Mw(Kb) = CInt(objDataReader("MW"))
            End While

            ' Maps within the frame's north range whose west edge is inside the frame and whose
            ' east edge is at or beyond the frame's east edge.
            strSQL = "SELECT MapTi,MRes,NorthMax,NorthMin,Eastmax,Eastmin,MH,MW FROM MapInf WHERE NorthMin >=" & NorthMinBig & " AND NorthMax <=" & NorthMaxBig & " AND Eastmin >=" & EastMinBig & " AND Eastmax>=" & EastMaxBig

            objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
            objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)

            While objDataReader.Read()
                Kb = CType(Kb + 1, Short)
                ReDim Preserve NameArray(Kb)
                NameArray(Kb) = CStr(objDataReader("MapTi"))
                ReDim Preserve ResArray(Kb)
                ResArray(Kb) = CSng(objDataReader("MRes"))
                ReDim Preserve NmaxArray(Kb)
                ReDim Preserve NminArray(Kb)
                ReDim Preserve EmaxArray(Kb)
                ReDim Preserve EminArray(Kb)
                ReDim Preserve Mh(Kb)
                ReDim Preserve Mw(Kb)

                NmaxArray(Kb) = CLng(objDataReader("NorthMax"))
                NminArray(Kb) = CLng(objDataReader("NorthMin"))
                EmaxArray(Kb) = CLng(objDataReader("Eastmax"))
                EminArray(Kb) = CLng(objDataReader("Eastmin"))
                Mh(Kb) = CInt(objDataReader("MH"))
                Mw(Kb) = CInt(objDataReader("MW"))
            End While


            If objConnection.State = System.Data.ConnectionState.Open Then
                objConnection.Close()
                objConnection.Dispose()

            End If


            ' BestResFind reads the candidates collected above through the shared arrays and Kb.
            If ProjectGen.FindRes = 0 Then
                BestResFind()
            End If
        End If

    End Sub
    Dim SelNameArray(0) As String
    ''' <summary>
    ''' Bounds of the frame map chosen by FindMap, also set by ReadSelectedMap and ReadBestMapRes;
    ''' PictureBox1_Paint starts a new search as soon as the position leaves them.
    ''' </summary>
    Dim NorthMaxBig As Long
    Dim NorthMinBig As Long
    Dim EastMaxBig As Long
    Dim EastMinBig As Long
    Dim ResBig As Single
    Dim TestPict As Boolean
    Dim TestIndex As Integer
    ''' <summary>
    ''' Name of the map BestResFind chose last, so choosing the same map again only repaints instead
    ''' of reloading all points.
    ''' </summary>
    Dim OldMap As String
    ''' <summary>
    ''' Among FindMap's candidates that strictly contain the current position, takes the one with
    ''' the smallest MRes, loads its bounds, fits the form to its aspect ratio and shows it. BestRes
    ''' is an Integer starting at 32000, so MRes values are rounded before comparison. For example
    ''' 2.4 then 2.2 both round to 2 and the first is kept, and a map with MRes 32000 or more is
    ''' never picked.
    ''' </summary>
    Private Sub BestResFind()
        Dim BestRes As Integer = 32000
        SelNameArray = New String(0) {}
        Dim ResSelArray() As Single = New Single(0) {}
        Dim NmaxSel() As Long = New Long(0) {}
        Dim NminSel() As Long = New Long(0) {}
        Dim EmaxSel() As Long = New Long(0) {}
        Dim EminSel() As Long = New Long(0) {}
        Dim MhS() As Integer = New Integer(0) {}
        Dim MwS() As Integer = New Integer(0) {}
        Dim SelIndex As Integer = 0
        Dim n As Integer
        Dim BI As Integer

        ' Both coordinates must be positive; otherwise nothing is chosen.
        If ProjectGen.NorthingX > 0 And ProjectGen.EastingY > 0 Then

            For n = 1 To Kb
                If NminArray(n) < ProjectGen.NorthingX And NmaxArray(n) > ProjectGen.NorthingX And EminArray(n) < ProjectGen.EastingY And EmaxArray(n) > ProjectGen.EastingY Then
                    SelIndex = SelIndex + 1
                    ReDim Preserve SelNameArray(SelIndex)
                    ReDim Preserve ResSelArray(SelIndex)
                    ReDim Preserve ResSelArray(SelIndex)
                    ReDim Preserve NmaxSel(SelIndex)
                    ReDim Preserve NminSel(SelIndex)
                    ReDim Preserve EmaxSel(SelIndex)
                    ReDim Preserve EminSel(SelIndex)
                    ReDim Preserve MhS(SelIndex)
                    ReDim Preserve MwS(SelIndex)
                    SelNameArray(SelIndex) = NameArray(n)
                    ResSelArray(SelIndex) = CSng(ResArray(n))
                    NmaxSel(SelIndex) = NmaxArray(n)
                    NminSel(SelIndex) = NminArray(n)
                    EmaxSel(SelIndex) = EmaxArray(n)
                    EminSel(SelIndex) = EminArray(n)
                    MhS(SelIndex) = Mh(n)
                    MwS(SelIndex) = Mw(n)

                End If
            Next

            ' When no candidate contains the position, the current map stays.
            If SelIndex > 0 Then
                For n = 1 To SelIndex
                    If ResSelArray(n) < BestRes Then
                        BestRes = CInt(ResSelArray(n))

                        BI = n
                    End If
                Next
                ProjectGen.SelectedMapR = SelNameArray(BI)
                NMax = NmaxSel(BI)
                NMin = NminSel(BI)
                EMax = EmaxSel(BI)
                EMin = EminSel(BI)
                ' The stored map size is used only for PwPh; after the resize, PW and PH become
                ' the picture's size.
                PH = MhS(BI)
                PW = MwS(BI)

                dNmm = NMax - NMin
                dEmm = EMax - EMin

                PwPh = PW / PH
                Me.Height = CInt(Me.Width / PwPh)

                PH = PictureBox1.Height
                PW = PictureBox1.Width

                ProjectGen.MapNameS = ProjectGen.ProjectFolder & "\Maps\" & ProjectGen.SelectedMapR

                Me.Height = CInt(CSng(Me.Width / PwPh))
                ' The background image comes straight from the file, while the picture image is a
                ' copy whose source is disposed at once.
                Me.BackgroundImage = Image.FromFile(ProjectGen.MapNameS.Replace("\", "/"))

                Dim bmp As Image = Image.FromFile(ProjectGen.MapNameS.Replace("\", "/"))
                PictureBox1.Image = New Bitmap(bmp)
                bmp.Dispose()

                ' ShowMapN reloads and converts all points only when the map changes.
                If ProjectGen.SelectedMapR <> OldMap Then
                    ShowMapN()
                    OldMap = ProjectGen.SelectedMapR
                Else
                    PictureBox1.Invalidate()
                    OldMap = ProjectGen.SelectedMapR
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Rereads the object columns of every GPRInf row after an edit and rebuilds ObjIndArray,
    ''' ObjNrArray, ObjPathStr, DBIndArray and DrawingObj in read order. Coordinates and pixel
    ''' positions are left alone, so updateImage can redraw icons without RecalcDbVal.
    ''' </summary>
    Private Sub ReloadObjectEfterEdit()
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim objConnection As System.Data.OleDb.OleDbConnection
        Dim Ind As Integer = 0
        Dim NrOb As Long
        Dim strSQL As String = "SELECT ID,ObjectInd,ObjectF FROM GPRInf"
        ' MyID ends as the ID of the last row read, or 0 for an empty table; Carta_KeyDown checks
        ' it.
        MyID = 0
        objConnection = New System.Data.OleDb.OleDbConnection
        objConnection.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
        If objConnection.State = System.Data.ConnectionState.Open Then
        Else
            objConnection.Open()
        End If

        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
        Dim objDataReader As System.Data.OleDb.OleDbDataReader
        objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)

        ProjectGen.DrawingObj = 0
        NrOb = 0
        ArrayIndex = 0

        ReDim ObjIndArray(0)
        ReDim ObjNrArray(0)
        ReDim DBIndArray(0)

        While objDataReader.Read()
            NrOb = NrOb + 1

            MyID = CLng(objDataReader("ID"))

            ReDim Preserve ObjIndArray(NrOb)
            ObjIndArray(NrOb) = CStr(objDataReader("ObjectInd"))
            ReDim Preserve ObjNrArray(NrOb)
            ' ObjectF is read as text and converted to a Short, so it must hold a whole number in
            ' Short range.
            ObjNrArray(NrOb) = CShort(CStr(objDataReader("ObjectF")))
            ReDim Preserve ObjPathStr(NrOb)

            ' The text N/A marks a row without an object; DeleteObject writes it.
            If ObjIndArray(NrOb) <> "N/A" Then
                ' The icon file is named by the ObjectF number inside a folder named by ObjectInd.
                ' For example ObjectInd Pipe with ObjectF 3 gives Objects\Pipe\3.png below the
                ' project folder.
                FilePathObj = ProjectGen.ProjectFolder & "\Objects\" & ObjIndArray(NrOb) & "\" & CStr(ObjNrArray(NrOb)) & ".png"
                ObjPathStr(NrOb) = FilePathObj
                If File.Exists(FilePathObj) Then
                    ' From index 0 as in Resize_Recalculate, each entry the point's place in read order.
                    ReDim Preserve DBIndArray(Ind)

                    DBIndArray(Ind) = CType(NrOb, Short)
                    Ind = Ind + 1
                End If
            End If
        End While

        ' Counts only rows whose icon file exists.
        ProjectGen.DrawingObj = CShort(Ind)
        PictureBox1.Invalidate()

    End Sub
    ''' <summary>
    ''' Icon path chosen by the last digit key; UpdateAddImage reads it.
    ''' </summary>
    Dim StrObK As String
    ''' <summary>
    ''' Number of icons placed by key, which is also the next free index of ObjX and ObjY.
    ''' </summary>
    Dim Gh As Long = 0
    Dim fs As FileStream

    Dim tempPath As String = ProjectGen.ProjectFolder & "\t.bmp"


    ''' <summary>
    ''' Reads every GPRInf row in table order into NortArray, EastArray and the object arrays,
    ''' indexed from 1 by read position, and lists in DBIndArray the rows whose icon file exists. It
    ''' computes no pixels; RecalcDbVal does that afterwards from these arrays. Any error jumps to
    ''' the end, leaving the arrays filled only as far as the read got.
    ''' </summary>
    Public Sub Resize_Recalculate()
        MyID = 0
        On Error GoTo TestError
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim objConnection As System.Data.OleDb.OleDbConnection
        Dim Ind As Integer = 0
        Dim NrOb As Long
        Dim strSQL As String = "SELECT ID,XL,YL,ObjectInd,ObjectF FROM GPRInf"
        ' Cleared so the next photo request shows the viewer form again.
        ProjectGen.ShowPhoto = False
        ProjectGen.ShowYArray = New Single(0) {}
        ProjectGen.ShowXArray = New Single(0) {}
        objConnection = New System.Data.OleDb.OleDbConnection
        objConnection.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
        If objConnection.State = System.Data.ConnectionState.Open Then
        Else
            objConnection.Open()
        End If

        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
        Dim objDataReader As System.Data.OleDb.OleDbDataReader
        objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        RedrowRes = False
        ReDim ProjectGen.ShowYArray(0)
        ReDim ProjectGen.ShowXArray(0)
        ProjectGen.DrawingObj = 0
        NrOb = 0
        ArrayIndex = 0



        While objDataReader.Read()
            NrOb = NrOb + 1
            MyID = CLng(objDataReader("ID"))
            ReDim Preserve NortArray(NrOb)
            ' XL goes into the northing array and YL into the easting array, and RecalcDbVal uses
            ' them that way.
            NortArray(NrOb) = CSng(objDataReader("XL"))
            ReDim Preserve EastArray(NrOb)
            EastArray(NrOb) = CSng(objDataReader("YL"))

            ReDim Preserve ObjIndArray(NrOb)
            ObjIndArray(NrOb) = CStr(objDataReader("ObjectInd"))
            ReDim Preserve ObjNrArray(NrOb)
            ObjNrArray(NrOb) = CShort(CStr(objDataReader("ObjectF")))
            ReDim Preserve ObjPathStr(NrOb)


            If ObjIndArray(NrOb) <> "N/A" Then

                ' Set once any row names an object; ReadSelectedMap redraws icons only while it is
                ' True.
                ProjectGen.ShowObject = True
                FilePathObj = ProjectGen.ProjectFolder & "\Objects\" & ObjIndArray(NrOb) & "\" & CStr(ObjNrArray(NrOb)) & ".png"
                ObjPathStr(NrOb) = FilePathObj

                If File.Exists(FilePathObj) Then
                    ' DBIndArray is filled from index 0 here, matching updateImage's loop over 0
                    ' to DrawingObj - 1. It holds the point's place in read order (from 1), the
                    ' index of ObjPathStr, ShowXArray and ShowYArray.
                    ReDim Preserve DBIndArray(Ind)
                    DBIndArray(Ind) = CType(NrOb, Short)

                    Ind = Ind + 1
                End If

            End If


        End While


        ProjectGen.DrawingObj = CShort(Ind)
        ' Kept for the delete menu, which refuses to act while it is 0.
        Obj_to_Delete = Ind

        If objConnection.State = System.Data.ConnectionState.Open Then
            objConnection.Close()
            objConnection.Dispose()

        End If

        PictureBox1.Invalidate()
        Exit Sub
TestError:
    End Sub

    Private Sub Carta_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CausesValidationChanged
    End Sub

    ''' <summary>
    ''' Puts the main window's map button and menu check back to the off state and clears DrawMap.
    ''' </summary>
    Private Sub Carta_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        MDIParent1.Map_on.Image = MDIParent1.Map_off.Image
        ProjectGen.DrawMap = 0
        MDIParent1.MapToolStripMenuItem1.Checked = False

    End Sub
    ''' <summary>
    ''' Converts every stored point to pixels with the same formula as ReCalculateDirectory, writing
    ''' ShowXArray and ShowYArray from index 1 in NortArray order, so a point's read position also
    ''' indexes its pixels. If NortArray was never filled, UBound raises and the handler only
    ''' repaints, leaving just the empty entry 0.
    ''' </summary>
    Public Sub RecalcDbVal()
        Dim dXXX As Single
        Dim dYYY As Single

        On Error GoTo TestError:

        ' Taken from the picture at each call, so a call made after a resize uses the new size.
        PH = PictureBox1.Height
        PW = PictureBox1.Width
        ReDim ProjectGen.ShowYArray(0)
        ReDim ProjectGen.ShowXArray(0)

        ' The 400 by 200 example in ReCalculateDirectory applies to each point: N 600, E 500 lands
        ' at pixel (100, 80).
        For i As Integer = 1 To UBound(NortArray)

            EastDB = EastArray(i)
            NorthDB = NortArray(i)


            dYN = dNmm / PH
            dXE = dEmm / PW

            dYYY = NMax - NorthDB
            dXXX = EastDB - EMin

            Xval = dXXX / dXE
            Yval = dYYY / dYN

            ShowY = Yval
            ShowX = Xval

            ReDim Preserve ProjectGen.ShowYArray(i)
            ProjectGen.ShowYArray(i) = ShowY
            ReDim Preserve ProjectGen.ShowXArray(i)
            ProjectGen.ShowXArray(i) = ShowX

        Next

TestError:
        PictureBox1.Invalidate()
    End Sub
    ''' <summary>
    ''' Spans of the current map; NMax, NMin, EMax and EMin must be set first.
    ''' </summary>
    Private Sub ReadXY()
        dNmm = NMax - NMin
        dEmm = EMax - EMin
    End Sub
    ''' <summary>
    ''' Marks this window as the selected one in ProjectGen.SelWind.
    ''' </summary>
    Private Sub Carta_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ProjectGen.SelWind = 1
    End Sub

    ''' <summary>
    ''' Places an icon at the current position. A digit key n selects icon file n + 1 from the
    ''' folder in FolderName, so 0 gives 1.png and 9 gives 10.png. Any other key leaves the last
    ''' number in place and the increment still adds one, so 3 then a letter gives 4 then 5. During
    ''' a run the point is also saved, with a camera preview first when UsCamera is 1.
    ''' </summary>
    Private Sub Carta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim ii As Integer

        On Error GoTo FinishData:

        If e.KeyCode = Keys.D0 Then ProjectGen.OblLibFileN = 0
        If e.KeyCode = Keys.D1 Then ProjectGen.OblLibFileN = 1
        If e.KeyCode = Keys.D2 Then ProjectGen.OblLibFileN = 2
        If e.KeyCode = Keys.D3 Then ProjectGen.OblLibFileN = 3
        If e.KeyCode = Keys.D4 Then ProjectGen.OblLibFileN = 4
        If e.KeyCode = Keys.D5 Then ProjectGen.OblLibFileN = 5
        If e.KeyCode = Keys.D6 Then ProjectGen.OblLibFileN = 6
        If e.KeyCode = Keys.D7 Then ProjectGen.OblLibFileN = 7
        If e.KeyCode = Keys.D8 Then ProjectGen.OblLibFileN = 8
        If e.KeyCode = Keys.D9 Then ProjectGen.OblLibFileN = 9

        ProjectGen.OblLibFileN = ProjectGen.OblLibFileN + 1

        e.Handled = True

        ' For a Long, Nothing means 0, so this tests whether MyID is nonzero.
        If MyID <> Nothing Then
            ii = CInt(MyID + ProjectGen.ArIndex)
        Else
            ii = CInt(ProjectGen.ArIndex)
        End If

        'SELECT THE FOLDER
        StrObK = ProjectGen.ProjectFolder & "\Objects\" & ProjectGen.FolderName & "\" & CStr(ProjectGen.OblLibFileN) & ".png"
        ProjectGen.DrJid = ProjectGen.DrJid + 1
        ' Draws the chosen icon at ShowX and ShowY, which ReCalculateDirectory last set from the
        ' position.
        Call UpdateAddImage()

        ' The camera preview is refreshed before SaveToDB; without a camera, SaveToDB_NoCamera
        ' saves only the row.
        If ProjectGen.startD Then
            If ProjectGen.UsCamera = 1 Then
                My.Forms.MDIParent1.PreviewVideo(My.Forms.PictureShow.PhotoPictureBox)
                My.Forms.MDIParent1.SaveToDB()
            End If

            If ProjectGen.UsCamera = 0 Then
                My.Forms.MDIParent1.SaveToDB_NoCamera()
            End If

        End If


FinishData:
    End Sub
    ''' <summary>
    ''' Shows the Tag of the picture box that raised the event; the sender must be a PictureBox or
    ''' the cast fails.
    ''' </summary>
    Public Sub PictureHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        MsgBox(DirectCast(sender, PictureBox).Tag)
    End Sub
    Private Sub Carta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    End Sub

    Private Sub Carta_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp


    End Sub


    Dim Selected As Boolean
    ''' <summary>
    ''' Resets the drawing flags and point arrays, switches the main window's map button on, and
    ''' places the form to the right of the tree window and below the main form.
    ''' </summary>
    Private Sub Carta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ProjectGen.Redraw_To_Report = False
        Selected = False

        ProjectGen.ShowObject = False
        ProjectGen.DrawingObj = 0


        ProjectGen.IsbmpHere = False

        MDIParent1.Map_on.Image = MDIParent1.Map_on1.Image
        ProjectGen.DrawMap = 1
        MDIParent1.MapToolStripMenuItem1.Checked = True

        Me.Left = frmTree.Width + frmTree.Left
        Me.Top = (My.Forms.frmMain.Top + My.Forms.frmMain.Height)
        ReDim ProjectGen.ShowYArray(0)
        ReDim ProjectGen.ShowXArray(0)



        ProjectGen.ArIndex = 0
        ' While FirstResice is True, Carta_SizeChanged does nothing, so size changes during
        ' loading are not forced to an aspect ratio that has not been read yet.
        ProjectGen.FirstResice = True

        ' The context menu's eighth item depends on a data file being selected;
        ' PictureBox1_MouseDown repeats this check on each click.
        If general.SelectedDZT_file = "" Then
            mnuObj.Items(7).Enabled = False
        Else
            mnuObj.Items(7).Enabled = True
        End If

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call FindMap()
    End Sub

    ''' <summary>
    ''' Loads the bounds and stored size of the map named SelectedMapR, sets the spans, PwPh and the
    ''' frame fields, fits the form to the aspect ratio and shows the map with its points, then
    ''' redraws icons if any exist. If the name matches no row, the bounds keep the previous map's
    ''' values. Any error jumps to the end.
    ''' </summary>
    Public Sub ReadSelectedMap()

        On Error GoTo TestError:
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim objConnection As System.Data.OleDb.OleDbConnection
        Dim strSQL As String
        If ProjectGen.SelectedMapR = "" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor


        ' Clears the selected row, so the context menu does not open for a point of the previous
        ' map.
        SelectedIndex = 0

        ' Name of the coresponding map in the reader directory
        Me.Text = ProjectGen.SelectedMapR


        objConnection = New System.Data.OleDb.OleDbConnection
        objConnection.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.ProjectFolder & "\Maps\M.mdb")


        strSQL = "SELECT MW,MH,NorthMax,NorthMin,Eastmax,Eastmin FROM MapInf WHERE MapTi=?"


        If objConnection.State = System.Data.ConnectionState.Open Then
        Else
            objConnection.Open()
        End If

        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
        ' OLE DB matches parameters by position to the ? marks; the name given here is not used.
        objCommand.Parameters.AddWithValue("MapTi", ProjectGen.SelectedMapR)
        Dim objDataReader As System.Data.OleDb.OleDbDataReader
        objDataReader = objCommand.ExecuteReader(CommandBehavior.SingleRow)

        While objDataReader.Read()
            NMax = CLng(objDataReader("NorthMax"))
            NMin = CLng(objDataReader("NorthMin"))
            EMax = CLng(objDataReader("Eastmax"))
            EMin = CLng(objDataReader("Eastmin"))
            PW = CLng(objDataReader("MW"))
            PH = CLng(objDataReader("MH"))

        End While

        ' Publishes the map's stored pixel size; PW and PH keep it until ShowMapN replaces them
        ' with the picture size.
        ProjectGen.MapHeight = PH
        ProjectGen.MapWidth = PW
        ProjectGen.MapH_G = CInt(PH)
        ProjectGen.MapW_G = CInt(PW)

        dNmm = NMax - NMin
        dEmm = EMax - EMin

        ' For example, MW 2000 and MH 1000 give PwPh 2.
        PwPh = CSng(PW / PH)

        NorthMaxBig = NMax
        NorthMinBig = NMin
        EastMaxBig = EMax
        EastMinBig = EMin
        If objConnection.State = System.Data.ConnectionState.Open Then
            objConnection.Close()
            objConnection.Dispose()
        End If

        ProjectGen.MapNameS = ProjectGen.ProjectFolder & "\Maps\" & ProjectGen.SelectedMapR

        Me.Height = CInt(CSng(Me.Width / PwPh))

        ' ShowMapN resets DrawingObj and Resize_Recalculate recounts it, so the icon check below
        ' sees the new map's count.
        ShowMapN()
        Me.Cursor = Cursors.Default
        If ProjectGen.ShowObject = True Then
            If ProjectGen.DrawingObj > 0 Then
                updateImage()
            End If
        End If

TestError:


    End Sub

    ''' <summary>
    ''' Does only the reading part of ReadSelectedMap: bounds, spans, frame, ratio and form height.
    ''' It then takes the picture size into PW and PH, without loading the image, the points or the
    ''' icons.
    ''' </summary>
    Public Sub ReadBestMapRes()
        If ProjectGen.SelectedMapR = "" Then Exit Sub

        Me.Text = ProjectGen.SelectedMapR


        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim objConnection As System.Data.OleDb.OleDbConnection
        Dim strSQL As String

        objConnection = New System.Data.OleDb.OleDbConnection
        objConnection.ConnectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.ProjectFolder & "\Maps\M.mdb")

        strSQL = "SELECT MW,MH,NorthMax,NorthMin,Eastmax,Eastmin FROM MapInf WHERE MapTi=?"

        If objConnection.State = System.Data.ConnectionState.Open Then
        Else
            objConnection.Open()
        End If

        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)
        objCommand.Parameters.AddWithValue("MapTi", ProjectGen.SelectedMapR)
        Dim objDataReader As System.Data.OleDb.OleDbDataReader
        objDataReader = objCommand.ExecuteReader(CommandBehavior.SingleRow)

        While objDataReader.Read()
            NMax = CLng(objDataReader("NorthMax"))
            NMin = CLng(objDataReader("NorthMin"))
            EMax = CLng(objDataReader("Eastmax"))
            EMin = CLng(objDataReader("Eastmin"))
            PW = CLng(objDataReader("MW"))
            PH = CLng(objDataReader("MH"))

        End While
        dNmm = NMax - NMin
        dEmm = EMax - EMin
        NorthMaxBig = NMax
        NorthMinBig = NMin
        EastMaxBig = EMax
        EastMinBig = EMin

        PwPh = CSng((PW / PH))

        Me.Height = CInt(Me.Width / PwPh)

        PH = PictureBox1.Height
        PW = PictureBox1.Width
        ProjectGen.MapNameS = ProjectGen.ProjectFolder & "\Maps\" & ProjectGen.SelectedMapR

        If objConnection.State = System.Data.ConnectionState.Open Then
            objConnection.Close()
            objConnection.Dispose()
        End If


    End Sub
    ''' <summary>
    ''' Loads the image file named by MapNameS into PictureBox1 and the form background, then,
    ''' unless a report picture is being drawn, reads all points and converts them.
    ''' Resize_Recalculate must run before RecalcDbVal, since the latter converts the arrays the
    ''' former fills.
    ''' </summary>
    Public Sub ShowMapN()

        ' Each control gets its own copy and the loaded image is disposed, so neither control
        ' holds the file open.
        Dim bmp As Image = Image.FromFile(ProjectGen.MapNameS.Replace("\", "/"))
        PictureBox1.Image = New Bitmap(bmp)
        Me.BackgroundImage = New Bitmap(bmp)
        bmp.Dispose()

        Me.Text = ProjectGen.SelectedMapR

        PH = PictureBox1.Height
        PW = PictureBox1.Width


        ' Stays 0 while drawing for a report, so no icons are counted then.
        ProjectGen.DrawingObj = 0

        If ProjectGen.Redraw_To_Report = False Then
            ReDim ProjectGen.ShowYArray(0)
            ReDim ProjectGen.ShowXArray(0)
            ArrayIndex = 0
            Call Resize_Recalculate()

            RecalcDbVal()
        End If

        PictureBox1.Invalidate()


    End Sub

    Private Sub Carta_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

    End Sub
    ''' <summary>
    ''' Keeps the form from moving above or left of its container's origin, and recomputes the point
    ''' pixels after each move.
    ''' </summary>
    Private Sub Carta_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        On Error GoTo TestError:
        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0

        RecalcDbVal()
        PictureBox1.Invalidate()
TestError:

    End Sub
    ''' <summary>
    ''' Keeps the form at the map's aspect ratio while it is resized, comparing with the size saved
    ''' at ResizeBegin. A height change sets the width, e.g. height 300 with PwPh 2 gives width 600,
    ''' and a width change sets the height.
    ''' </summary>
    Private Sub Carta_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        On Error GoTo TestError
        If ProjectGen.FirstResice Then Exit Sub
        If Me.Height <> FormH Then
            Me.Width = CInt(Me.Height * PwPh)
            PH = PictureBox1.Height
            PW = PictureBox1.Width


        End If

        If Me.Width <> FormW Then
            Me.Height = CInt(Me.Width / PwPh)
            PH = PictureBox1.Height
            PW = PictureBox1.Width

        End If
TestError:
    End Sub
    ''' <summary>
    ''' Empties the point arrays so paints during the drag draw no markers at stale pixels;
    ''' ResizeEnd refills them.
    ''' </summary>
    Private Sub Carta_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ReDim ProjectGen.ShowXArray(0)
        ReDim ProjectGen.ShowYArray(0)


        ' Saved for comparison in SizeChanged and ResizeEnd, which tell from them which side was
        ' dragged.
        FormH = Me.Height
        FormW = Me.Width
        ProjectGen.RePaintMap = True
    End Sub
    ''' <summary>
    ''' After a drag, reloads the background from MapNameS, fits the other side to PwPh, then
    ''' recomputes the ruler (while measuring) and the points for the new picture size. If both
    ''' sides changed, the height branch runs first, and the width branch then sets the height from
    ''' the new width.
    ''' </summary>
    Private Sub Carta_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        On Error GoTo TestError:


        ' With no map loaded nothing is done, and the arrays emptied at ResizeBegin stay empty.
        If ProjectGen.MapNameS <> "" Then
            Me.BackgroundImage = Image.FromFile(ProjectGen.MapNameS.Replace("\", "/"))
            ProjectGen.RePaintMap = True


            If Me.Height <> FormH Then

                Me.Width = CInt(Me.Height * PwPh)
                PH = PictureBox1.Height
                PW = PictureBox1.Width

                ' Mettning marks an active measurement, whose ruler points must be converted again
                ' for the new size.
                If ProjectGen.Mettning Then
                    RulerRecalculate()
                End If

                RecalcDbVal()
                PictureBox1.Invalidate()

            End If

            If Me.Width <> FormW Then

                Me.Height = CInt(Me.Width / PwPh)

                PH = PictureBox1.Height
                PW = PictureBox1.Width

                If ProjectGen.Mettning Then
                    RulerRecalculate()
                End If


                RecalcDbVal()
                PictureBox1.Invalidate()
            End If


        End If
TestError:
    End Sub
    ''' <summary>
    ''' Clears the selection so Paint no longer draws the red cross.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        SelectedIndex = 0
        Selected = False
        PictureBox1.Invalidate()

    End Sub
    ''' <summary>
    ''' Turns the mouse position back into map units and shows them in the main window while the
    ''' left button is held. With the 400 by 200 example, pixel (100, 80) gives E = 0 + 100 * 5 =
    ''' 500 and N = 1000 - 80 * 5 = 600, rounded by CLng. RulerXY reads EstingVal and NorthingVal.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Yval = e.Y
        Xval = e.X


        PH = PictureBox1.Height
        PW = PictureBox1.Width

        dNmm = NMax - NMin
        dEmm = EMax - EMin


        EstingVal = CLng(EMin + e.X * (dEmm / PW))
        NorthingVal = CLng(NMax - e.Y * (dNmm / PH))

        ' Cleared and hidden on every move, so the boxes show only during a left-button drag.
        MDIParent1.tbEast.Text = ""
        MDIParent1.tbNorth.Text = ""

        MDIParent1.tbEast.Visible = False
        MDIParent1.tbNorth.Visible = False


        If e.Button = Windows.Forms.MouseButtons.Left Then
            MDIParent1.tbEast.Text = CStr(EstingVal)
            MDIParent1.tbEast.Visible = True
            MDIParent1.tbNorth.Text = CStr(NorthingVal)
            MDIParent1.tbNorth.Visible = True

        End If

    End Sub
    ''' <summary>
    ''' Pixel positions of the icons placed by key, in placing order.
    ''' </summary>
    Dim ObjX() As Single
    Dim ObjY() As Single

    ''' <summary>
    ''' Composes a new bitmap at the size of the current picture image, copies that image into it
    ''' and draws the icon from StrObK at ShowX, ShowY, then makes it the picture image and saves it
    ''' to workFile. Koff scales picture pixels to image pixels: an image 2000 wide in a picture 400
    ''' wide gives 5, a 50 pixel icon gives ObjW 10, and ShowX 100 gives xc = 5 * 100 - 10 / 2 =
    ''' 495.
    ''' </summary>
    Private Sub UpdateAddImage()
        Dim bmpTemp As Bitmap
        Dim mnImgW As Integer = 1
        Dim mnImgH As Integer = 1
        Dim GrB As Graphics
        Dim StrObj As String
        Dim yc, xc As Integer
        Dim jj As Short = 0

        img1 = PictureBox1.Image

        mnImgW = img1.Width
        mnImgH = img1.Height

        Koff_x = CSng(img1.Width / PW)
        Koff_y = CSng(img1.Height / PH)
        bmpTemp = New Bitmap(mnImgW, mnImgH)
        GrB = Graphics.FromImage(bmpTemp)

        If img1 IsNot Nothing Then
            GrB.DrawImage(img1, New Rectangle(0, 0, img1.Width, img1.Height))
        End If

        StrObj = StrObK

        ' If the icon file is missing, the composed bitmap is dropped and the picture does not
        ' change.
        If File.Exists(StrObj) Then
            img2 = Image.FromFile(StrObj.Replace("\", "/"))
            ObjW = CShort(img2.Width / Koff_x)
            ObjH = CShort(img2.Height / Koff_y)
            If img2 IsNot Nothing Then
                ReDim Preserve ObjX(Gh)
                ReDim Preserve ObjY(Gh)

                ObjX(Gh) = ShowX
                ObjY(Gh) = ShowY
                Gh = Gh + 1L

                XX = CInt(ShowX)
                YY = CInt(ShowY)
                xc = CInt(Koff_x * XX - (ObjW / 2))
                yc = CInt(Koff_y * YY - (ObjH / 2))
                GrB.DrawImage(img2, xc, yc)
            End If

            PictureBox1.Image = bmpTemp
            ' Deleted first so Save writes a new file holding the composed image.
            If File.Exists(workFile) Then
                File.Delete(workFile)

            End If

            PictureBox1.Image.Save(workFile)
            ' Records in ProjectGen that workFile now holds a composed map.
            ProjectGen.IsbmpHere = True


        End If
    End Sub
    Dim img1 As Image
    Dim img2 As Image
    Dim FilePathObj As String
    Dim XX, YY As Integer
    ''' <summary>
    ''' Icon path per point, indexed by read position like NortArray.
    ''' </summary>
    Dim ObjPathStr(0) As String
    Dim ObjYArray(0, 0) As Short
    Dim ObjXArray(0) As Short
    Dim Koff_x As Single
    Dim Koff_y As Single
    Dim ObjW As Short
    Dim ObjH As Short

    ''' <summary>
    ''' DrawingObj counts its entries; Resize_Recalculate and ReloadObjectEfterEdit rebuild it.
    ''' </summary>
    Dim DBIndArray(0) As Short
    ''' <summary>
    ''' ID of the selected GPRInf row, or 0 when none is selected; the context menu queries use it.
    ''' </summary>
    Dim SelectedIndex As Integer
    Dim tempImg As Image
    Dim MyID As Long

    ''' <summary>
    ''' Redraws every listed icon onto a copy of the current picture image and saves the result to
    ''' workFile, as UpdateAddImage does for one icon. It reads ShowXArray and ShowYArray at each
    ''' point's read position, so RecalcDbVal must have run for the current point list; an index out
    ''' of range jumps to the end without saving.
    ''' </summary>
    Private Sub updateImage()
        Dim bmpTemp As Bitmap
        Dim mnImgW As Integer = 1
        Dim mnImgH As Integer = 1
        Dim GrB As Graphics
        Dim yc, xc As Integer
        Dim jj As Short = 0


        On Error GoTo TestError
        img1 = PictureBox1.Image


        mnImgW = img1.Width
        mnImgH = img1.Height

        Koff_x = CSng(img1.Width / PW)
        Koff_y = CSng(img1.Height / PH)
        bmpTemp = New Bitmap(mnImgW, mnImgH)
        GrB = Graphics.FromImage(bmpTemp)

        If img1 IsNot Nothing Then
            GrB.DrawImage(img1, New Rectangle(0, 0, img1.Width, img1.Height))

        End If


        ' DrawingObj counts the entries of DBIndArray from index 0.
        For i As Integer = 0 To ProjectGen.DrawingObj - 1
            ' The point's place in read order indexes ObjPathStr and ShowXArray alike.
            Dim PointIDsave As Integer = DBIndArray(i)
            Dim FilePathObj As String = ObjPathStr(PointIDsave)

            If File.Exists(FilePathObj) Then
                img2 = Image.FromFile(FilePathObj.Replace("\", "/"))
                ObjW = CShort(img2.Width / Koff_x)
                ObjH = CShort(img2.Height / Koff_y)

                If img2 IsNot Nothing Then

                    XX = CInt(ProjectGen.ShowXArray(PointIDsave))
                    YY = CInt(ProjectGen.ShowYArray(PointIDsave))
                    xc = CInt(Koff_x * XX - (ObjW / 2))
                    yc = CInt(Koff_y * YY - (ObjH / 2))

                    GrB.DrawImage(img2, xc, yc)
                End If

                ' The same bitmap is assigned after each drawn icon, and later icons keep drawing
                ' into it.
                tempImg = bmpTemp
                PictureBox1.Image = bmpTemp
            End If
        Next


        ' Saved once after the loop, so workFile holds all icons.
        If File.Exists(workFile) Then
            File.Delete(workFile)

        End If
        PictureBox1.Image.Save(workFile)

        ProjectGen.IsbmpHere = True

        GrB.Dispose()
TestError:
    End Sub
    ''' <summary>
    ''' Draws over the map: the red cross of the selected point, then either all points
    ''' (ResizeORLoadMap True) or only the current position, in the style TypeM names: 0 a cross, 1
    ''' two circles, 2 a filled square, 3 a filled circle. After drawing, it starts a new map search
    ''' when the position leaves the frame or the last marker falls outside the form. With
    ''' Redraw_To_Report True only the cross is drawn.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Half the marker size, rounded to even: Sxx 9 gives 4.5 and then 4, so the square spans X
        ' - 4 to X + 5.
        Dim SelectType As Short = CShort(((ProjectGen.Sxx) / 2))
        Dim BBX As Short

        Dim graphicsObj As Graphics = e.Graphics
        ' The brush takes SelColor before the next line updates it from the RGB values; the pen
        ' below takes the updated colour.
        Dim SolidC As New SolidBrush(ProjectGen.SelColor)
        ProjectGen.SelColor = Color.FromArgb(ProjectGen.useRed, ProjectGen.useGreen, ProjectGen.useBlue)

        Dim v As New Pen(ProjectGen.SelColor, ProjectGen.TypeX_W)
        Dim C1 As New Pen(Color.Red, ProjectGen.TypeX_W)
        Dim RedPen As New Pen(Color.Red, 2)
        Dim X, Y As Single


        On Error GoTo aaa:


        'Draw single map point
        If Selected = True Then
            ' SelectedIndex_Map is the array position found in MouseDown, so the cross follows the
            ' point's current pixels.
            X = ProjectGen.ShowXArray(CInt(SelectedIndex_Map))
            Y = ProjectGen.ShowYArray(CInt(SelectedIndex_Map))
            graphicsObj.DrawLine(RedPen, CSng(X - 10), CSng(Y - 10), CSng(X + 10), CSng(Y + 10))
            graphicsObj.DrawLine(RedPen, CSng(X + 10), CSng(Y - 10), CSng(X - 10), CSng(Y + 10))
        End If

        'Draw all map point


        If ProjectGen.Redraw_To_Report = False Then

            If ProjectGen.ResizeORLoadMap = True Then

                If ProjectGen.TypeM = 0 Then
                    ' Starts at 1, since entry 0 of the arrays is never a point.
                    For BBX = 1 To UBound(ProjectGen.ShowXArray)
                        X = ProjectGen.ShowXArray(BBX)
                        Y = ProjectGen.ShowYArray(BBX)

                        graphicsObj.DrawLine(v, CSng(X - ProjectGen.TypeX_s), CSng(Y - ProjectGen.TypeX_s), CSng(X + ProjectGen.TypeX_s), CSng(Y + ProjectGen.TypeX_s))
                        graphicsObj.DrawLine(v, CSng(X + ProjectGen.TypeX_s), CSng(Y - ProjectGen.TypeX_s), CSng(X - ProjectGen.TypeX_s), CSng(Y + ProjectGen.TypeX_s))

                    Next
                End If

                If ProjectGen.TypeM = 1 Then
                    For BBX = 1 To UBound(ProjectGen.ShowXArray)
                        ' Circles are drawn by bounding box, so half the diameter is subtracted to
                        ' centre them on the point.
                        X = CSng(ProjectGen.ShowXArray(BBX) - (ProjectGen.Big_el / 2))
                        Y = CSng(ProjectGen.ShowYArray(BBX) - (ProjectGen.Big_el / 2))
                        graphicsObj.DrawEllipse(v, X, Y, ProjectGen.Big_el, ProjectGen.Big_el)
                        X = CSng(ProjectGen.ShowXArray(BBX) - (ProjectGen.Sm_el / 2))
                        Y = CSng(ProjectGen.ShowYArray(BBX) - (ProjectGen.Sm_el / 2))
                        graphicsObj.DrawEllipse(v, X, Y, ProjectGen.Sm_el, ProjectGen.Sm_el)


                    Next
                End If

                If ProjectGen.TypeM = 2 Then
                    For BBX = 1 To UBound(ProjectGen.ShowXArray)
                        X = ProjectGen.ShowXArray(BBX)
                        Y = ProjectGen.ShowYArray(BBX)
                        graphicsObj.FillRectangle(SolidC, CSng(X - SelectType), CSng(Y - SelectType), CSng(ProjectGen.Sxx), CSng(ProjectGen.Sxx))
                    Next

                End If

                If ProjectGen.TypeM = 3 Then
                    For BBX = 1 To UBound(ProjectGen.ShowXArray)
                        X = ProjectGen.ShowXArray(BBX)
                        Y = ProjectGen.ShowYArray(BBX)
                        graphicsObj.FillEllipse(SolidC, CSng(X - SelectType), CSng(Y - SelectType), CSng(ProjectGen.Sxx), CSng(ProjectGen.Sxx))
                    Next

                End If

            End If


            If ProjectGen.ResizeORLoadMap = False Then

                If ProjectGen.TypeM = 0 Then
                    X = ShowX
                    Y = ShowY
                    graphicsObj.DrawLine(v, CSng(X - ProjectGen.TypeX_s), CSng(Y - ProjectGen.TypeX_s), CSng(X + ProjectGen.TypeX_s), CSng(Y + ProjectGen.TypeX_s))
                    graphicsObj.DrawLine(v, CSng(X + ProjectGen.TypeX_s), CSng(Y - ProjectGen.TypeX_s), CSng(X - ProjectGen.TypeX_s), CSng(Y + ProjectGen.TypeX_s))
                End If

                If ProjectGen.TypeM = 1 Then
                    X = CSng(ShowX - (ProjectGen.Big_el / 2))
                    Y = CSng(ShowY - (ProjectGen.Big_el / 2))
                    graphicsObj.DrawEllipse(v, X, Y, ProjectGen.Big_el, ProjectGen.Big_el)
                    X = CSng(ShowX - (ProjectGen.Sm_el / 2))
                    Y = CSng(ShowY - (ProjectGen.Sm_el / 2))
                    graphicsObj.DrawEllipse(v, X, Y, ProjectGen.Sm_el, ProjectGen.Sm_el)
                End If

                If ProjectGen.TypeM = 2 Then
                    X = ShowX
                    Y = ShowY
                    graphicsObj.FillRectangle(SolidC, CSng(X - SelectType), CSng(Y - SelectType), CSng(ProjectGen.Sxx), CSng(ProjectGen.Sxx))

                End If

                If ProjectGen.TypeM = 3 Then
                    X = ShowX
                    Y = ShowY
                    graphicsObj.FillEllipse(SolidC, CSng(X - SelectType), CSng(Y - SelectType), CSng(ProjectGen.Sxx), CSng(ProjectGen.Sxx))
                End If

            End If

            ' The frame comes from the covering map with the largest MRes, and leaving it needs a
            ' fresh catalogue search.
            If ProjectGen.NorthingX < NorthMinBig Or ProjectGen.NorthingX > NorthMaxBig Or ProjectGen.EastingY < EastMinBig Or ProjectGen.EastingY > EastMaxBig Then
                FindMap()

                v.Dispose()
                graphicsObj = Nothing
                Exit Sub
            End If

            ' X and Y hold the last marker drawn: the current position or, in all-points mode, the
            ' last point, and for TypeM 1 the small circle's corner. When that lies outside the
            ' form, the map is searched again and BestResFind chooses again among the candidates.
            If X < 0 Or Y < 0 Or X > Me.Width Or Y > Me.Height Then
                FindMap()

                v.Dispose()
                graphicsObj = Nothing

                BestResFind()
                Exit Sub
            End If


        End If

' Reached both after drawing and on any error, so the pens and brush are released either way.
aaa: SolidC.Dispose()
        v.Dispose()
        C1.Dispose()
        RedPen.Dispose()

        graphicsObj = Nothing
        GC.Collect()

    End Sub
    ''' <summary>
    ''' Hides the coordinate boxes that MouseMove shows during a left-button drag.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        MDIParent1.tbEast.Visible = False
        MDIParent1.tbNorth.Visible = False
    End Sub

    Dim PX, PY As Single
    Dim EditObject As Boolean = False

    ''' <summary>
    ''' Selects the first point whose pixels lie within 5 of the click on both axes, then looks up
    ''' its row by coordinates to get the ID. X is compared as is and Y after truncation: a click at
    ''' (100, 80) hits a point at (104.7, 84.9), since Fix gives 84. A right click then attaches the
    ''' context menu only while a row is selected. SelectedIndex changes only on a hit, a double
    ''' click or a map load, so the menu stays with the last selected point.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim nn As Integer = 0

        Dim VID As String
        PY = e.Y
        PX = e.X

        lblLL.Visible = False

        If general.SelectedDZT_file = "" Then
            mnuObj.Items(7).Enabled = False

        Else
            mnuObj.Items(7).Enabled = True
        End If

        Dim i As Integer = 0

        For i = 0 To UBound(ProjectGen.ShowXArray)

            If ProjectGen.ShowXArray(i) >= e.X - 5 And ProjectGen.ShowXArray(i) <= e.X + 5 Then
                If Fix(ProjectGen.ShowYArray(i)) >= e.Y - 5 And Fix(ProjectGen.ShowYArray(i)) <= e.Y + 5 Then
                    connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
                    ' Two rows with the same coordinates give the ID of the first one read.
                    VID = "SELECT ID,Longitude FROM GPRInf WHERE XL = ? AND YL = ?"
                    Dim objCon As OleDbConnection
                    objCon = New System.Data.OleDb.OleDbConnection
                    objCon.ConnectionString = connectionString
                    objCon.Open()
                    Dim objDA_1 As OleDbDataAdapter
                    Dim objCmd_1 As OleDbCommand
                    objDA_1 = New OleDbDataAdapter(VID, objCon)
                    objCmd_1 = New OleDbCommand(VID, objCon)
                    ' The coordinates go as values, whatever their precision or the decimal sign.
                    objCmd_1.Parameters.AddWithValue("@XL", NortArray(i))
                    objCmd_1.Parameters.AddWithValue("@YL", EastArray(i))
                    Dim objDR_1 As OleDbDataReader = objCmd_1.ExecuteReader(CommandBehavior.SequentialAccess)
                    ' A point with no stored row selects nothing.
                    If objDR_1.Read() Then
                        SelectedIndex = CInt(objDR_1("ID"))
                        ' The array position is kept apart from the ID: Paint and the delete menu
                        ' work with positions, while the menu queries use IDs.
                        SelectedIndex_Map = i
                    End If


                    objCon.Close()
                    VID = Nothing
                    objDA_1.Dispose()
                    objDR_1.Close()
                    Selected = True
                    PictureBox1.Invalidate()
                    GC.Collect()

                    ' Only the first match is taken; the loop does not look for a closer point.
                    Exit For
                End If
            End If
        Next

        If e.Button = Windows.Forms.MouseButtons.Right Then
            If SelectedIndex = 0 Then
                PictureBox1.ContextMenuStrip = Nothing
            End If

            If SelectedIndex <> 0 Then
                PictureBox1.ContextMenuStrip = mnuObj
            End If

        End If

    End Sub
    ''' <summary>
    ''' Position of the selected point in ShowXArray, compared with DBIndArray's values by the
    ''' delete menu.
    ''' </summary>
    Dim SelectedIndex_Map As Long

    Private Sub FindIndex()

    End Sub

    ''' <summary>
    ''' Ruler points in map units and their pixel positions, indexed from 1 like the point arrays.
    ''' </summary>
    Dim RulerEArray() As Long = New Long(0) {}
    Dim RulerNArray() As Long = New Long(0) {}
    Dim RulerYArray() As Integer = New Integer(0) {}
    Dim RulerXArray() As Integer = New Integer(0) {}
    Dim RulerDistC As Single
    ''' <summary>
    ''' Converts the ruler's map points to pixels for the current picture size with the same formula
    ''' as RecalcDbVal, rounding each to whole pixels. The loop stops at UBound - 1, so with entries
    ''' 1 to 3 only 1 and 2 are converted.
    ''' </summary>
    Private Sub RulerRecalculate()
        Dim Nval As Single
        Dim Eval As Single
        Dim XValue As Single
        Dim YValue As Single
        Dim iXv As Integer
        Dim iYv As Integer

        PH = PictureBox1.Height
        PW = PictureBox1.Width

        ReDim RulerYArray(0)
        ReDim RulerXArray(0)


        For i As Integer = 1 To UBound(RulerEArray) - 1       ' Calculate grapic coordinates based on the databaase values
            EastDB = RulerEArray(i)
            NorthDB = RulerNArray(i)

            dYN = dNmm / PH
            dXE = dEmm / PW

            Nval = NMax - NorthDB
            Eval = EastDB - EMin

            XValue = Eval / dXE
            YValue = Nval / dYN

            iYv = CInt(YValue)
            iXv = CInt(XValue)

            ReDim Preserve RulerYArray(i)
            RulerYArray(i) = iYv
            ReDim Preserve RulerXArray(i)
            RulerXArray(i) = iXv
        Next

        ' DrawRuler is raised around the repaint request.
        ProjectGen.DrawRuler = True
        PictureBox1.Invalidate()
        ProjectGen.DrawRuler = False

    End Sub
    Dim Yval As Single
    Dim Xval As Single
    Dim EstingVal As Long
    Dim NorthingVal As Long
    Dim dYN As Single
    Dim dXE As Single

    ''' <summary>
    ''' Stores the last mouse position, as MouseMove converted it to map units, as a ruler point at
    ''' DistansIndex, growing the pixel arrays to that index. Going back to pixels rounds twice:
    ''' once into map units and again to whole pixels.
    ''' </summary>
    Public Sub RulerXY()
        ReDim Preserve RulerXArray(ProjectGen.DistansIndex)
        ReDim Preserve RulerYArray(ProjectGen.DistansIndex)

        EastDB = EstingVal
        NorthDB = NorthingVal
        dYN = dNmm / PH
        dXE = dEmm / PW

        Dim Nval As Single
        Dim Eval As Single
        Nval = NMax - NorthDB
        Eval = EastDB - EMin

        Dim XValue As Single
        Dim YValue As Single
        XValue = Eval / dXE
        YValue = Nval / dYN

        Dim iXv As Integer
        Dim iYv As Integer

        iYv = CInt(YValue)
        iXv = CInt(XValue)

        RulerXArray(ProjectGen.DistansIndex) = iXv
        RulerYArray(ProjectGen.DistansIndex) = iYv

        PictureBox1.Invalidate()

    End Sub
    ''' <summary>
    ''' Straight-line distance in map units between ruler points DistansIndex and DistansIndex - 1.
    ''' E 100, N 200 and E 400, N 600 give A1 = 300 squared = 90000, A2 = 400 squared = 160000 and
    ''' RulerDistC = 500. DistansIndex must be at least 1.
    ''' </summary>
    Private Sub RulerDist()
        Dim A1, A2 As Single
        Dim Bi As Short

        Bi = CShort((ProjectGen.DistansIndex - 1))
        A1 = CSng(((RulerEArray(ProjectGen.DistansIndex) - RulerEArray(Bi)) ^ 2))
        A2 = CSng(((RulerNArray(ProjectGen.DistansIndex) - RulerNArray(Bi)) ^ 2))

        RulerDistC = CSng(((A1 + A2) ^ 0.5))


    End Sub

    ''' <summary>
    ''' Ends measuring, so ResizeEnd no longer recomputes the ruler, and repaints.
    ''' </summary>
    Private Sub CleanRulerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ProjectGen.Mettning = False
        PictureBox1.Invalidate()
    End Sub
    Private Sub PictureBox1_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.ParentChanged
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
    End Sub
    ''' <summary>
    ''' Pixels come first, since updateImage reads them.
    ''' </summary>
    Public Sub ShowObj()
        RecalcDbVal()
        updateImage()
    End Sub
    ''' <summary>
    ''' Looks up the selected point among the points with icons and, if it is found, removes its
    ''' object. With no icons, no selection or a point not in the list, a message says no objects
    ''' are available.
    ''' </summary>
    Private Sub DeleteObjToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteObjToolStripMenuItem.Click
        EditObject = True
        Dim The_Index As Integer = 0
        ' Only Resize_Recalculate sets Obj_to_Delete, so after a delete it still holds the earlier
        ' count.
        If Obj_to_Delete > 0 Then
            If SelectedIndex <> 0 Then
                For i As Integer = 0 To UBound(DBIndArray)
                    ' DBIndArray holds read positions, the same kind of index as
                    ' SelectedIndex_Map, since both index the same arrays.
                    If DBIndArray(i) = SelectedIndex_Map Then
                        The_Index = i
                        DeleteObject()
                        MsgBox(SelectedIndex)
                        EditObject = False
                        Exit For
                    End If
                Next
            End If
            ' EditObject is cleared only by a delete.
            If EditObject Then MsgBox("No objects available")

        Else
            MsgBox("No objects available")
        End If

    End Sub

    ''' <summary>
    ''' Shows the latitude and longitude of the selected row in lblLL. Text containing a degree sign
    ''' and a space is shown as stored; otherwise Val parses it with a dot as decimal sign and it is
    ''' shown with up to five decimals, e.g. 59.3293456 becomes 59.32935. With the grid shown, its
    ''' row ID - 1 is selected.
    ''' </summary>
    Private Sub LatitudeLongitudeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LatitudeLongitudeToolStripMenuItem.Click
        lblLL.Left = 0
        lblLL.Top = 0
        lblLL.Visible = True
        connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
        Dim sSQL As String = "SELECT Latitude,Longitude FROM GPRInf WHERE ID =" & SelectedIndex
        Dim objcon As OleDbConnection
        objcon = New System.Data.OleDb.OleDbConnection
        objcon.ConnectionString = connectionString
        objcon.Open()

        Dim objDataAdapter As OleDbDataAdapter
        Dim objCommand As OleDbCommand
        objDataAdapter = New OleDbDataAdapter(sSQL, objcon)
        Dim azInt As Long = 0


        objCommand = New OleDbCommand(sSQL, objcon)

        Dim rdr As OleDbDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        rdr.Read()

        Dim IDC As String = CStr(rdr("Latitude"))
        Dim IDC1 As String = CStr(rdr("Longitude"))

        Dim Junk_char As Single = 0
        Dim Form_character As Single = 0
        If IDC.Contains("° ") Then

            lblLL.Text = "Latitude :" & IDC & "; " & "Longitude :" & IDC1

        End If

        If Not IDC.Contains("° ") Then
            ' Val stops at the first character it cannot read, so 12.5N gives 12.5 and text
            ' without a leading number gives 0.
            Junk_char = CSng(Val(IDC))
            Form_character = CSng(Val(IDC1))

            lblLL.Text = "Latitude :" & Format(Junk_char, "##.#####") & "; " & "Longitude :" & Format(Form_character, "##.#####")
        End If

        objcon.Close()
        objcon.Dispose()
        If ProjectGen.ShowGreed = True Then
            ' The grid row is the ID minus 1, so IDs counted from 1 map to rows counted from 0.
            ProjectGen.SearchIndex = SelectedIndex - 1
            My.Forms.frmMain.SelectRow()
        End If
    End Sub
    ''' <summary>
    ''' Shows the selected row's XL and YL rounded to whole units by CLng, which rounds halves to
    ''' even (10.5 gives 10). Any error, such as no row for the ID, ends the handler silently.
    ''' </summary>
    Private Sub XYToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles XYToolStripMenuItem.Click
        On Error GoTo TestError:
        connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
        Dim sSQL As String = "SELECT XL,YL FROM GPRInf WHERE ID =" & SelectedIndex
        Dim objcon As OleDbConnection
        Dim objCommand As OleDbCommand
        objcon = New System.Data.OleDb.OleDbConnection
        objcon.ConnectionString = connectionString
        objcon.Open()
        Dim objDataAdapter As OleDbDataAdapter
        objDataAdapter = New OleDbDataAdapter(sSQL, objcon)
        Dim azInt As Long = 0


        objCommand = New OleDbCommand(sSQL, objcon)

        Dim rdr As OleDbDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        rdr.Read()

        Dim XX As Long = CLng(rdr("XL"))
        Dim YY As Long = CLng(rdr("YL"))

        objcon.Close()
        objcon.Dispose()

        If ProjectGen.ShowGreed = True Then
            ProjectGen.SearchIndex = SelectedIndex - 1
            My.Forms.frmMain.SelectRow()
        End If

        lblLL.Left = 0
        lblLL.Top = 0
        lblLL.Text = "X :" & CStr(XX) & "; " & "Y :" & CStr(YY)
        lblLL.Visible = True
TestError:
    End Sub
    ''' <summary>
    ''' Shows the selected row's Vel text; an error, for example a null Vel, ends the handler
    ''' silently.
    ''' </summary>
    Private Sub VelosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VelosToolStripMenuItem.Click
        On Error GoTo TestError:
        connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)

        Dim sSQL As String = "SELECT Vel FROM GPRInf WHERE ID =" & SelectedIndex
        Dim objCommand As OleDbCommand
        Dim objcon As OleDbConnection
        objcon = New System.Data.OleDb.OleDbConnection
        objcon.ConnectionString = connectionString
        objcon.Open()
        Dim objDataAdapter As OleDbDataAdapter
        objDataAdapter = New OleDbDataAdapter(sSQL, objcon)

        Dim azInt As Long = 0


        objCommand = New OleDbCommand(sSQL, objcon)

        Dim rdr As OleDbDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        rdr.Read()

        Dim Vel As String = CStr(rdr("Vel"))
        objcon.Close()
        objcon.Dispose()

        If ProjectGen.ShowGreed = True Then
            ProjectGen.SearchIndex = SelectedIndex - 1
            My.Forms.frmMain.SelectRow()
        End If

        lblLL.Left = 0
        lblLL.Top = 0
        lblLL.Text = "Velocity :" & Vel
        lblLL.Visible = True

TestError:
    End Sub


    ''' <summary>
    ''' Copies the GPRImage column of the selected row into workFile and shows it in the PictureShow
    ''' form, opening that form first while ShowPhoto is False. Up to Fstr bytes are read into the
    ''' 30,000,000 byte buffer, so a larger image is cut off. Any failure, such as a null image,
    ''' closes the connection and shows a message.
    ''' </summary>
    Private Sub PhotoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PhotoToolStripMenuItem.Click

        'Use Dialog box to display the photo

        On Error GoTo ErrorOutput:

        Me.Cursor = Cursors.WaitCursor

        Dim form1 As New Form()
        Dim Fstr As Integer
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim objConnection As System.Data.OleDb.OleDbConnection
        Dim fs As FileStream

        Dim strSQL As String = "SELECT GPRImage FROM GPRInf WHERE ID =" & SelectedIndex
        ProjectGen.Sel_P_index = SelectedIndex

        objConnection = New System.Data.OleDb.OleDbConnection

        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path

        objConnection.ConnectionString = connectionString

        ' Open connection using our ConnectionString property
        If objConnection.State = System.Data.ConnectionState.Open Then
        Else
            objConnection.Open()
        End If

        ' Create ADO.Net OleDbCommand and set its properties 
        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, objConnection)


        Fstr = 30000000

        ' An upper bound of 29999999 gives 30,000,000 bytes, equal to Fstr.
        Dim buff(29999999) As Byte
        Dim startIndex As Long = 0
        Dim filename As String = ""
        Dim objDataReader As System.Data.OleDb.OleDbDataReader
        objDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        objDataReader.Read()

        ' Truncate needs the file to exist and empties it before writing.
        fs = New FileStream(workFile, FileMode.Truncate)
        Dim bw As New BinaryWriter(fs)

        Dim retval As Long
        startIndex = 0
        retval = objDataReader.GetBytes(0, 0, buff, 0, Fstr)
        bw.Write(buff)
        bw.Flush()
        bw.Close()
        objDataReader.Close()

        If ProjectGen.ShowPhoto = False Then
            form1 = PictureShow
            form1.MdiParent = MDIParent1

            form1.Show()
            ProjectGen.ShowPhoto = True
            MDIParent1.Camera_on.Image = MDIParent1.Camera_on1.Image

        End If

        ' The copy lets bmp be disposed, so workFile is not held open and the next call can
        ' truncate it.
        Dim bmp As Image = Image.FromFile(workFile)
        PictureShow.PhotoPictureBox.Image = New Bitmap(bmp)
        PictureShow.BringToFront()
        bmp.Dispose()

        If objConnection.State = System.Data.ConnectionState.Open Then
            objConnection.Close()
            objConnection.Dispose()
        End If

        If ProjectGen.ShowGreed = True Then
            ProjectGen.SearchIndex = SelectedIndex - 1
            My.Forms.frmMain.SelectRow()
        End If


        fs.Close()
        fs.Dispose()
        GC.Collect()
        Me.Cursor = Cursors.Default
        Exit Sub

ErrorOutput:
        Me.Cursor = Cursors.Default
        If objConnection.State = System.Data.ConnectionState.Open Then
            objConnection.Close()
            objConnection.Dispose()
        End If

        MsgBox("No pictures available")
    End Sub
    ''' <summary>
    ''' Writes N/A into the selected row's ObjectInd, resets the picture to the plain map file and
    ''' redraws the icons that remain. Icons are baked into the picture image, so the map must be
    ''' reloaded before updateImage; otherwise the removed icon would still show.
    ''' </summary>
    Private Sub DeleteObject()

        Dim cmd As OleDbCommand
        Dim icon As Long = 6 ' Delete icon = 6
        Dim StrPoint As String = "N/A"
        Dim GPR_img As Image

        cmd = New OleDbCommand
        connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)

        'create a connection object
        Dim conn As OleDbConnection
        conn = New OleDbConnection(connectionString)

        'create a command object
        cmd.CommandText = "Update GPRInf Set ObjectInd='" & StrPoint & "' WHERE ID=" & SelectedIndex

        'indicate that we want to use the above connection
        cmd.Connection = conn
        'open the connection table
        cmd.Connection.Open()

        cmd.ExecuteNonQuery()
        conn.Close()


        ProjectGen.MapNameS = ProjectGen.ProjectFolder & "\Maps\" & ProjectGen.SelectedMapR
        GPR_img = Image.FromFile(ProjectGen.MapNameS.Replace("\", "/"))
        ' Copy and dispose, as in ShowMapN, so the map file is not held open.
        PictureBox1.Image = New Bitmap(GPR_img)
        GPR_img.Dispose()
        ' The icon list is reread but the pixel positions are kept, since the points have not
        ' moved.
        ReloadObjectEfterEdit()
        updateImage()
    End Sub
    ' Save the picture as in different formates
    Dim bmp_ImWidth As Integer
    Dim bmp_ImHeight As Integer

    ''' <summary>
    ''' Captures PictureBox1 as shown, markers included since DrawToBitmap runs its Paint, and
    ''' writes it as BMP to SaveImagePath. The gif, png, jpg and tiff versions below first save the
    ''' capture to a temporary file and reload it into PictureBox2 before saving it in their format.
    ''' </summary>
    Public Sub SaveAS_bmp()
        ' CREAT BMP
        bmp_ImWidth = PictureBox1.Width
        bmp_ImHeight = PictureBox1.Height

        Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)


        PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))

        newBMP.Save(ProjectGen.SaveImagePath, Imaging.ImageFormat.Bmp)

    End Sub
    ''' <summary>
    ''' Bitmap.Save with only a path writes an in-memory bitmap as PNG, so the temporary file holds
    ''' a PNG that is then saved again as GIF.
    ''' </summary>
    Public Sub SaveAS_gif()
        ' CREAT BMP
        Dim IMgPath As String

        IMgPath = My.Computer.FileSystem.GetTempFileName()

        bmp_ImWidth = PictureBox1.Width
        bmp_ImHeight = PictureBox1.Height

        Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)
        PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))

        newBMP.Save(IMgPath)

        PictureBox2.Image = Image.FromFile(IMgPath)

        strFilePathS = ProjectGen.SaveImagePath

        lngFileFormat = System.Drawing.Imaging.ImageFormat.Gif

        PictureBox2.Image.Save(strFilePathS, lngFileFormat)
        PictureBox2.Image = Nothing
    End Sub
    Public Sub SaveAS_png()
        Dim IMgPath As String

        IMgPath = My.Computer.FileSystem.GetTempFileName()

        ' CREAT BMP
        bmp_ImWidth = PictureBox1.Width
        bmp_ImHeight = PictureBox1.Height

        Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)
        PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))



        newBMP.Save(IMgPath)

        PictureBox2.Image = Image.FromFile(IMgPath)


        strFilePathS = ProjectGen.SaveImagePath

        lngFileFormat = System.Drawing.Imaging.ImageFormat.Png

        PictureBox2.Image.Save(strFilePathS, lngFileFormat)
        PictureBox2.Image = Nothing


    End Sub
    Public Sub SaveAS_jpg()
        Dim IMgPath As String

        IMgPath = My.Computer.FileSystem.GetTempFileName()

        ' CREAT BMP
        bmp_ImWidth = PictureBox1.Width
        bmp_ImHeight = PictureBox1.Height

        Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)
        PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))

        newBMP.Save(IMgPath)

        PictureBox2.Image = Image.FromFile(IMgPath)


        strFilePathS = ProjectGen.SaveImagePath

        lngFileFormat = System.Drawing.Imaging.ImageFormat.Jpeg

        PictureBox2.Image.Save(strFilePathS, lngFileFormat)
        PictureBox2.Image = Nothing

    End Sub
    Public Sub SaveAS_tiff()

        Dim IMgPath As String

        IMgPath = My.Computer.FileSystem.GetTempFileName()

        ' CREAT BMP
        bmp_ImWidth = PictureBox1.Width
        bmp_ImHeight = PictureBox1.Height

        Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)
        PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))

        newBMP.Save(IMgPath)

        PictureBox2.Image = Image.FromFile(IMgPath)


        strFilePathS = ProjectGen.SaveImagePath
        lngFileFormat = System.Drawing.Imaging.ImageFormat.Tiff

        PictureBox2.Image.Save(strFilePathS, lngFileFormat)
        PictureBox2.Image = Nothing

    End Sub

    ''' <summary>
    ''' Captures the picture for a report into T.bmp under the Maps folder and records that path in
    ''' ReportMap_name; CreateReportNew deletes the file after the report is built.
    ''' </summary>
    Public Sub GetPictureImage()

        bmp_ImWidth = PictureBox1.Width
        bmp_ImHeight = PictureBox1.Height

        Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)
        PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))

        Dim IMgPath As String

        IMgPath = My.Computer.FileSystem.GetTempFileName()

        ProjectGen.ReportMap_name = ProjectGen.ProjectFolder & "\Maps\T.bmp"

        newBMP.Save(ProjectGen.ReportMap_name.Replace("\", "/"))



    End Sub
    Dim workFile_MapToPrint As String = My.Computer.FileSystem.GetTempFileName()

    ''' <summary>
    ''' WithEvents lets document_PrintPage handle this document's PrintPage event.
    ''' </summary>
    Dim WithEvents docToPrint As New PrintDocument
    ''' <summary>
    ''' Prints a capture of the picture in landscape when it is wider than tall and in portrait when
    ''' it is taller; a square picture prints nothing. The capture goes to a temporary file named in
    ''' strFilePath for document_PrintPage, and is deleted if the dialog is not confirmed.
    ''' </summary>
    Public Sub PrintMap()

        bmp_ImWidth = PictureBox1.Width
        bmp_ImHeight = PictureBox1.Height

        If PictureBox1.Width > PictureBox1.Height Then
            Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)
            PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))
            Dim IMgPath_L As String
            IMgPath_L = My.Computer.FileSystem.GetTempFileName()
            newBMP.Save(IMgPath_L)
            strFilePath = IMgPath_L
            Landsc = True
            PrintDialog1.AllowSomePages = True
            PrintDialog1.ShowHelp = True
            PrintDialog1.Document = docToPrint
            Dim result = PrintDialog1.ShowDialog
            ' PaperSett, a fresh PageSettings, supplies the paper size that document_PrintPage
            ' lays the page out on.
            PaperSett = New PageSettings
            PaperSett.Landscape = True

            If result = DialogResult.OK Then

                docToPrint.DefaultPageSettings.Landscape = True
                docToPrint.Print()
            ElseIf result <> DialogResult.OK Then
                ' Errors from deleting the file are ignored.
                On Error Resume Next
                Kill(strFilePath)
            End If
        End If

        If PictureBox1.Width < PictureBox1.Height Then
            Dim newBMP As New Bitmap(bmp_ImWidth, bmp_ImHeight)
            PictureBox1.DrawToBitmap(newBMP, New Rectangle(0, 0, bmp_ImWidth, bmp_ImHeight))
            Dim IMgPath_L As String
            IMgPath_L = My.Computer.FileSystem.GetTempFileName()
            newBMP.Save(IMgPath_L)
            strFilePath = IMgPath_L
            Landsc = False
            PrintDialog1.AllowSomePages = True
            PrintDialog1.ShowHelp = True
            PrintDialog1.Document = docToPrint
            Dim result = PrintDialog1.ShowDialog
            PaperSett = New PageSettings
            PaperSett.Landscape = False

            If result = DialogResult.OK Then

                docToPrint.DefaultPageSettings.Landscape = False


                docToPrint.Print()

            ElseIf result <> DialogResult.OK Then
                On Error Resume Next
                Kill(strFilePath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lays the capture out on the page. In landscape, the image width is the paper's height less
    ''' 400 hundredths of an inch, centred: height 1100 gives width 700 at X 200, with image height
    ''' 700 / PwPh. In portrait, the image height is the paper's width less 400, the width follows
    ''' from PwPh, and the image is drawn from X 0. The project name is centred using Label1's width
    ''' and the map name is printed below it.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage

        Dim ImgWidth As Integer
        Dim ImgHeight As Integer
        Dim Ihigh As Long
        Dim Iwidth As Long
        Dim ImgX As Integer
        Dim ImgY As Integer


        Dim LoadedPrintImage As Image = Image.FromFile(strFilePath)

        ' The paper size, in the same hundredths of an inch: Mono reports no printable area.
        Ihigh = CLng(PaperSett.PaperSize.Height)
        Iwidth = CLng(PaperSett.PaperSize.Width)

        If Landsc = True Then
            ImgWidth = CInt(Ihigh - 400)
            ImgX = CInt((Ihigh - ImgWidth) / 2)
            ImgHeight = CInt(ImgWidth / PwPh)
            ImgY = 100
            Label1.Text = ProjectGen.ProjectName
            Dim StringPosition As New Single
            StringPosition = (Ihigh / 2) - (Label1.Width / 2)
            e.Graphics.DrawString(ProjectGen.ProjectName, New Drawing.Font("Ariel", 20, FontStyle.Regular), Brushes.Black, StringPosition, 10)

            e.Graphics.DrawString(ProjectGen.SelectedMapR, New Drawing.Font("Ariel", 10, FontStyle.Regular), Brushes.Black, 10, 30)

        End If

        If Landsc = False Then
            ImgHeight = CInt(Iwidth - 400)
            ImgY = CInt((Iwidth - ImgHeight) / 2)
            ImgWidth = CInt(ImgHeight * PwPh)
            ImgY = 100
            Label1.Text = ProjectGen.ProjectName
            Dim StringPosition As New Single
            StringPosition = (Iwidth / 2) - (Label1.Width / 2)
            e.Graphics.DrawString(ProjectGen.ProjectName, New Drawing.Font("Ariel", 20, FontStyle.Regular), Brushes.Black, StringPosition, 10)
            e.Graphics.DrawString(ProjectGen.SelectedMapR, New Drawing.Font("Ariel", 10, FontStyle.Regular), Brushes.Black, 10, 30)

        End If

        e.Graphics.DrawImage(LoadedPrintImage, ImgX, ImgY, ImgWidth, ImgHeight)
        ' e.Graphics belongs to the print controller, which ends the page with it (disposing it
        ' here crashes Mono's printing).

    End Sub

    ''' <summary>
    ''' Shows the selected row's PS notes in Ps_dialog and writes the edited text back, storing an
    ''' empty result as N/A. The text goes to the dialog in ProjectGen.PS_Notes and comes back in
    ''' ProjectGen.UpStr.
    ''' </summary>
    Private Sub ShowNotesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowNotesToolStripMenuItem.Click
        ProjectGen.PS_Notes = ""
        connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
        Dim sSQL As String = "SELECT PS FROM GPRInf WHERE ID =" & SelectedIndex
        Dim objcon As OleDbConnection
        Dim objCommand As OleDbCommand
        objcon = New System.Data.OleDb.OleDbConnection
        objcon.ConnectionString = connectionString
        objcon.Open()
        Dim objDataAdapter As OleDbDataAdapter
        objDataAdapter = New OleDbDataAdapter(sSQL, objcon)

        Dim azInt As Long = 0


        objCommand = New OleDbCommand(sSQL, objcon)

        Dim rdr As OleDbDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        rdr.Read()
        ProjectGen.PS_Notes = CStr(rdr("PS"))
        objcon.Close()
        objcon.Dispose()

        Ps_dialog.ShowDialog()

        If ProjectGen.UpStr = "" Then ProjectGen.UpStr = "N/A"
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand
        Dim conn As OleDbConnection
        conn = New OleDbConnection(connectionString)

        'create a command object
        cmd.CommandText = "Update GPRInf Set PS=? WHERE ID=" & SelectedIndex
        ' The text goes in as a parameter, so quotes in the notes do not break the statement; the
        ' ID is part of the SQL text.
        cmd.Parameters.AddWithValue("PS", ProjectGen.UpStr)
        cmd.Connection = conn
        cmd.Connection.Open()
        cmd.ExecuteNonQuery()
        conn.Close()


    End Sub

    ''' <summary>
    ''' Collects the selected row into the report fields, asks for a report name and builds the
    ''' report with a capture of the map. Redraw_To_Report is True while GetPictureImage captures,
    ''' so Paint draws only the selection cross onto the capture; the flag is then cleared and the
    ''' map repainted. An empty name or any error ends it without a report.
    ''' </summary>
    Public Sub CreateReportNew()

        On Error GoTo OutPut:

        ProjectGen.SelIndRep = SelectedIndex
        Call ReadData()


        dlgNewProject.ShowDialog()


        If ProjectGen.RaportName = "" Then Exit Sub
        ProjectGen.MapReport = ProjectGen.SelectedMapR

        If ProjectGen.MapReport <> "" Then


            ProjectGen.Redraw_To_Report = True
            PictureBox1.Invalidate()
            GetPictureImage()
            ProjectGen.Redraw_To_Report = False
            PictureBox1.Invalidate()
            ProjectGen.path_map = ""
            ProjectGen.path_map = ProjectGen.ReportMap_name

            If File.Exists(ProjectGen.path_map) Then
                ' Opening and closing the file checks that it can be read before MapEx marks it
                ' present.
                fs = New FileStream(ProjectGen.path_map, FileMode.Open, IO.FileAccess.Read)
                fs.Close()
                ProjectGen.MapEx = True
            Else
                ProjectGen.MapEx = False
                ProjectGen.MapReport = ""
            End If
        End If
        Dim form1 As New Form()
        form1 = frmReport
        form1.MdiParent = MDIParent1

        form1.Show()

        frmReport.CreateReport()
        ' The capture is deleted once frmReport has built the report.
        Kill(ProjectGen.ReportMap_name)
OutPut:
    End Sub

    Private Sub CreateReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateReportToolStripMenuItem.Click
        Call CreateReportNew()
    End Sub

    ''' <summary>
    ''' Copies the selected row's fields into ProjectGen's report fields; an MN of N/A means the
    ''' point has no map for the report. On an error, such as a null column, the connection is
    ''' closed and MapReport is cleared.
    ''' </summary>
    Private Sub ReadData()
        On Error GoTo TestError:
        connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)
        Dim sSQL As String = "SELECT ID,Latitude,Longitude,XL,YL,Dist,Vel,Hasl,Hae,Heading,ImgA,MN,PS FROM GPRInf WHERE ID =" & SelectedIndex
        Dim objCommand As OleDbCommand
        Dim objcon As OleDbConnection
        objcon = New System.Data.OleDb.OleDbConnection
        objcon.ConnectionString = connectionString
        objcon.Open()
        Dim objDataAdapter As OleDbDataAdapter
        objDataAdapter = New OleDbDataAdapter(sSQL, objcon)

        objCommand = New OleDbCommand(sSQL, objcon)

        Dim rdr As OleDbDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        rdr.Read()

        ProjectGen.LatRap = CStr(rdr("Latitude"))
        ProjectGen.LonRap = CStr(rdr("Longitude"))
        ProjectGen.Xrap = CStr(rdr("XL"))
        ProjectGen.YRap = CStr(rdr("YL"))
        ProjectGen.DisRap = CStr(rdr("Dist"))
        ProjectGen.SpeedRap = CStr(rdr("Vel"))
        ProjectGen.HaslRap = CStr(rdr("Hasl"))
        ProjectGen.HaeRap = CStr(rdr("Hae"))
        ProjectGen.HeadRap = CStr(rdr("Heading"))

        ProjectGen.MapName = CStr(rdr("MN"))
        If ProjectGen.MapName = "N/A" Then
            ProjectGen.MapReport = ""
        Else
            ProjectGen.MapReport = ProjectGen.MapName

        End If

        ProjectGen.PS_Notes = CStr(rdr("PS"))
        objcon.Close()
        Exit Sub
TestError:
        objcon.Close()
        ProjectGen.MapReport = ""
    End Sub


    ''' <summary>
    ''' Makes the next load start with SizeChanged inactive again.
    ''' </summary>
    Private Sub Carta_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ProjectGen.FirstResice = True
    End Sub

    Private Sub PictureBox1_PaddingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.PaddingChanged

    End Sub

    Private Sub PictureBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.LostFocus

    End Sub


    ''' <summary>
    ''' Opens the dlgDZT viewer at the marker of the selected row. With the grid shown, SearchIndex
    ''' becomes ID - 1 and the marker number is SearchIndex + 1, checked against Amount_Markers;
    ''' without the grid, SearchIndex keeps its earlier value. A viewer that is already loaded only
    ''' redraws its markers.
    ''' </summary>
    Private Sub ShowMarkerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowMarkerToolStripMenuItem.Click
        On Error GoTo TestError:
        connectionString = ("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & ProjectGen.File_Path)

        Dim sSQL As String = "SELECT Vel FROM GPRInf WHERE ID =" & SelectedIndex
        Dim objCommand As OleDbCommand
        Dim objcon As OleDbConnection
        objcon = New System.Data.OleDb.OleDbConnection
        objcon.ConnectionString = connectionString
        objcon.Open()
        Dim objDataAdapter As OleDbDataAdapter
        objDataAdapter = New OleDbDataAdapter(sSQL, objcon)

        Dim azInt As Long = 0


        objCommand = New OleDbCommand(sSQL, objcon)

        Dim rdr As OleDbDataReader = objCommand.ExecuteReader(CommandBehavior.SequentialAccess)
        rdr.Read()


        objcon.Close()
        objcon.Dispose()

        If ProjectGen.ShowGreed = True Then
            ProjectGen.SearchIndex = SelectedIndex - 1
            My.Forms.frmMain.SelectRow()
        End If


        general.SelM_Nr = ProjectGen.SearchIndex + 1
        If general.SelM_Nr > general.Amount_Markers Then
            MsgBox("The data file amount of markers does not match " & vbLf & vbCr & " the database amount of entries.")
            Exit Sub
        End If
        ' SpMarkers is indexed from 0, one below the marker number.
        general.SelectedMarker = general.SpMarkers(ProjectGen.SearchIndex)
        Dim form1 As New Form()
        form1 = dlgDZT
        form1.MdiParent = Me.MdiParent
        If general.DZT_loaded = False Then
            form1.Show()
        Else
            dlgDZT.RedrawMarkers()
        End If
TestError:
    End Sub
End Class
