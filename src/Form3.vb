' Lets the user pick a PNG map from the MapLibDir library, preview it, and add it to the project.
' Adding copies the chosen file into the project's Maps folder, pulls numeric values from the
' copy's PNG text (tEXt) chunks, and appends one row to the MapInf table of the Maps database. The
' list is filled on load, and a selection sets the file name fields that Button2_Click later uses.
' Button2_Click runs a fixed order: copy, then ReadMapInfo on the copy through the shared
' MapToRead path, then SaveToDB from the fields ReadMapInfo set, then a rebuild of frmTree's tree.
' The progress bar counts these steps from 1 to 9 and then returns to 0.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb

Public Class Form3

    ''' <summary>
    ''' Full library path of the selected map; it stays empty until a list item is selected, and
    ''' Button2_Click checks for that before copying.
    ''' </summary>
    Dim FileToOpen As String
    Dim DistDir As String
    Dim FilN As String
    ''' <summary>
    ''' Map values filled by ReadMapInfo and written by SaveToDB, so they hold the current map's
    ''' data only after ReadMapInfo has run.
    ''' </summary>
    Dim NMax As Single
    Dim NMin As Single
    Dim EMax As Single
    Dim EMin As Single
    Dim PH As Short
    Dim PW As Short
    Dim PwPh As String
    Dim MapResolution As Single

    Dim connectionString As String

    ''' <summary>
    ''' Lists each .png file in MapLibDir by its name without the extension; the two parameters are
    ''' not read, and the folder comes from MapLibDir alone.
    ''' </summary>
    Private Sub Fill(ByVal Dir As System.IO.DirectoryInfo, ByVal DirNode As TreeNode)
        For Each fi As System.IO.FileInfo In ( _
            New System.IO.DirectoryInfo(MapLibDir)).GetFiles()
            Dim fileM As String
            fileM = fi.Name
            'determina il nome del file senza estensione
            If System.IO.Path.GetExtension(fileM) = ".png" Then
                Dim MN As String = ""
                MN = fileM.Replace(".png", "")
                Me.ListBox1.Items.Add(MN)
            End If
        Next fi
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DirInfo As New System.IO.DirectoryInfo(MapLibDir)
        Dim FileNode As New TreeNode(MapLibDir)
        Fill(DirInfo, FileNode)
        PB.Value = 0
        ' The range 0 to 9 matches the steps Button2_Click reports: 1 after the copy, 2 to 8 for
        ' the header values, and 9 just before the database update.
        PB.Maximum = 9
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim s As String

        s = ListBox1.SelectedItem
        FilN = s & ".png"
        FileToOpen = MapLibDir & "\" & FilN

        ' The image is copied into a new Bitmap and the loaded one is disposed, so the preview
        ' does not keep the library file open.
        Dim a As Image = Image.FromFile(FileToOpen.Replace("\", "/"))
        PictureBox1.Image = New Bitmap(a)
        a.Dispose()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        PB.Value = 0
        ' The destination and the path ReadMapInfo reads are the same copy in the project's Maps
        ' folder. An existing file of that name means the map was already added, so nothing is
        ' copied or saved.
        DistDir = ProjectFolder & "\Maps\" & FilN
        MapToRead = ProjectFolder & "\Maps\" & FilN
        If (System.IO.File.Exists(DistDir)) Then
            MsgBox("Map already in use", MsgBoxStyle.Information)
            Exit Sub
        Else
            ' Without a selection FileToOpen is still Nothing, which compares equal to
            ' vbNullString, so the click does nothing.
            If FileToOpen = vbNullString Then
                Exit Sub
            Else
                My.Computer.FileSystem.CopyFile(FileToOpen, DistDir)
                PB.Value = 1
                ' ReadMapInfo must follow the copy because it opens MapToRead, the copied file.
                ' SaveToDB must follow ReadMapInfo because it writes the fields that method fills.
                ReadMapInfo()
                SaveToDB()
                ' frmTree's tree is cleared and rebuilt through StartNode only after the new file
                ' is in Maps.
                frmTree.treeFiles.Nodes.Clear()
                frmTree.StartNode()
                PB.Value = 0
                Exit Sub
            End If
        End If

    End Sub


    ''' <summary>
    ''' Scans the copied PNG from its end for fixed six-byte keys and parses the number after each
    ''' key into the map fields, one key per pass. Each pass reads six bytes at startcheck, stepping
    ''' back one byte at a time. On a match it reads bytes from a fixed offset up to and including
    ''' the next 't', and Val takes the leading number. Example: in a 1000-byte file the scan starts
    ''' at 992, and a NorMax match at 500 reads its value from 507.
    ''' </summary>
    Private Sub ReadMapInfo()

        ' The file is opened in binary mode, where FileGet positions count from 1. Handle 1 stays
        ' open until the end of this method, so no other code may use file number 1 while it runs;
        ' it is closed however the method ends.
        FileOpen(1, MapToRead, OpenMode.Binary)
        Try
        ' A key the header lacks leaves its field empty, not the previous map's value.
        NMax = 0 : NMin = 0 : EMax = 0 : EMin = 0 : PH = 0 : PW = 0 : MapResolution = 0
        Dim b As Byte

        Dim wLong As Long, hLong As Long
        Dim tempchunk(5) As Byte
        Dim startcheck As Integer, chunkname As String
        Dim a As Long = 1
        ' Starting eight bytes before the end keeps the six-byte read inside the file.
        startcheck = CInt(LOF(1) - 8)
        'Cerca a partire dalla fine il primo "NorMax del file"
        While startcheck >= 1
            chunkname = ""
            FileGet(1, tempchunk, startcheck)
            For N = 0 To 5
                chunkname &= Chr(tempchunk(N))
            Next
            If chunkname = "NorMax" Then
                Dim w As Long
                ' Seven bytes past the match skips the six key bytes and one more byte.
                w = startcheck + 7
                a = w
                Dim Index As Integer
                Index = CInt(w)
                Dim NOMAx As String = ""
                'Legge tutti i valori dopo il chunck interressato fino a t iniziale "text"
                While Chr(b) <> "t"
                    FileGet(1, b, Index)
                    NOMAx = NOMAx & (Chr(b))
                    Index = Index + 1
                End While
                ' Val gives 0 when the text does not start with a number, so NMax is then 0.
                NMax = CSng(Val(NOMAx))

                PB.Value = 2
                Exit While
            End If
            startcheck = startcheck - 1
        End While
        'stesso procedimento di sopra
        startcheck = CInt(LOF(1) - 8)
        ' Each later search stops at a, which holds the value position of the last match that set
        ' it, or 1, the first record, before any match. A key is found only if it lies at or after
        ' that position, so the text entries are expected in file order NorMax, NorMin, EastMi,
        ' then the rest. A key that is not found leaves its field empty.
        While startcheck >= a
            chunkname = ""
            FileGet(1, tempchunk, startcheck)
            For N = 0 To 5
                chunkname &= Chr(tempchunk(N))
            Next
            If chunkname = "NorMin" Then
                Dim NMinPos As Long
                NMinPos = startcheck + 7
                a = NMinPos
                Dim Index As Integer
                Index = CInt(NMinPos)
                Dim NOMin As String = ""
                ' b still holds the 't' that ended the previous read; resetting it is what lets
                ' this read loop run at all.
                b = 0
                While Chr(b) <> "t"
                    FileGet(1, b, Index)
                    NOMin = NOMin & (Chr(b))
                    Index = Index + 1
                End While
                NMin = CSng(Val(NOMin))
                PB.Value = 3
                Exit While
            End If
            startcheck = startcheck - 1
        End While

        startcheck = CInt(LOF(1) - 8)
        While startcheck >= a
            chunkname = ""
            FileGet(1, tempchunk, startcheck)
            For N = 0 To 5
                chunkname &= Chr(tempchunk(N))
            Next
            If chunkname = "EastMi" Then
                ' This key's value starts eight bytes past the match, one byte further than the
                ' north keys.
                hLong = startcheck + 8
                a = hLong
                Dim Index As Integer
                Index = CInt(hLong)
                Dim EOMin As String = ""
                b = 0
                While Chr(b) <> "t"
                    FileGet(1, b, Index)
                    EOMin = EOMin & (Chr(b))
                    Index = Index + 1
                End While
                EMin = CSng(Val(EOMin))
                PB.Value = 4
                Exit While
            End If
            startcheck = startcheck - 1
        End While

        startcheck = CInt(LOF(1) - 8)
        While startcheck >= a
            chunkname = ""
            FileGet(1, tempchunk, startcheck)
            For N = 0 To 5
                chunkname &= Chr(tempchunk(N))
            Next
            If chunkname = "EastMa" Then
                wLong = startcheck + 8
                a = wLong
                Dim Index As Integer
                Index = CInt(wLong)
                Dim EOMA As String = ""
                b = 0
                While Chr(b) <> "t"
                    FileGet(1, b, Index)
                    EOMA = EOMA & (Chr(b))
                    Index = Index + 1
                End While
                EMax = CSng(Val(EOMA))
                PB.Value = 5
                Exit While
            End If
            startcheck = startcheck - 1
        End While

        startcheck = CInt(LOF(1) - 8)
        While startcheck >= a
            chunkname = ""
            FileGet(1, tempchunk, startcheck)
            For N = 0 To 5
                chunkname &= Chr(tempchunk(N))
            Next
            ' Here the match covers the chunk type "tEXt" plus two key letters, so the offset of 7
            ' counts from the chunk type rather than from the key.
            If chunkname = "tEXtPH" Then
                wLong = startcheck + 7
                a = wLong
                Dim Index As Integer
                Index = CInt(wLong)
                Dim WO As String = ""
                b = 0
                While Chr(b) <> "t"
                    FileGet(1, b, Index)
                    WO = WO & (Chr(b))
                    Index = Index + 1
                End While
                ' CShort rounds to a whole number and throws OverflowException outside -32768 to
                ' 32767. The Finally still closes the file, and the exception passes up to
                ' Button2_Click.
                PH = CShort(Val(WO))
                PB.Value = 6
                Exit While
            End If
            startcheck = startcheck - 1
        End While

        startcheck = CInt(LOF(1) - 8)
        While startcheck >= a
            chunkname = ""
            FileGet(1, tempchunk, startcheck)
            For N = 0 To 5
                chunkname &= Chr(tempchunk(N))
            Next
            If chunkname = "tEXtPW" Then
                wLong = startcheck + 7
                a = wLong
                Dim Index As Integer
                Index = CInt(wLong)
                Dim HO As String = ""
                b = 0
                While Chr(b) <> "t"
                    FileGet(1, b, Index)
                    HO = HO & (Chr(b))
                    Index = Index + 1
                End While
                PW = CShort(Val(HO))

                PB.Value = 7
                Exit While
            End If
            startcheck = startcheck - 1
        End While

        startcheck = CInt(LOF(1) - 8)
        While startcheck >= a
            chunkname = ""
            FileGet(1, tempchunk, startcheck)
            For N = 0 To 5
                chunkname &= Chr(tempchunk(N))
            Next
            If chunkname = "tEXtRe" Then
                wLong = startcheck + 7
                a = wLong
                Dim Index As Integer
                Index = CInt(wLong)
                Dim RO As String = ""
                b = 0
                While Chr(b) <> "t"
                    FileGet(1, b, Index)
                    RO = RO & (Chr(b))
                    Index = Index + 1
                End While
                ' MapResolution keeps fractions because it goes through CSng, unlike PH and PW.
                MapResolution = CSng(Val(RO))
                PB.Value = 8
                Exit While
            End If
            startcheck = startcheck - 1
        End While
        Finally
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one row describing the new map to the MapInf table in Maps\M.mdb through the Jet OLE
    ''' DB provider. The table is filled with AddWithKey so the DataSet gets its columns and key,
    ''' which NewRow and the command builder's generated INSERT rely on; the existing rows are not
    ''' otherwise read.
    ''' </summary>
    Private Sub SaveToDB()
        Dim MDBfile As String
        MDBfile = ProjectFolder & "\Maps\M.mdb"
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & MDBfile
        Dim sql As String = "SELECT * FROM MapInf"
        Dim connection As New OleDbConnection()
        connection.ConnectionString = connectionString
        ' A newly created connection is closed, so Open always runs here. Fill leaves an already
        ' open connection open, so it is closed explicitly after Update.
        If connection.State <> ConnectionState.Open Then
            connection.Open()
        End If
        Dim dataAdapter As New OleDbDataAdapter(sql, connection)
        Dim commandBuilder As New OleDbCommandBuilder(dataAdapter)
        Dim dataSet As New DataSet("MapInf")
        dataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        dataAdapter.Fill(dataSet, "MapInf")
        Dim row As DataRow
        row = dataSet.Tables("MapInf").NewRow()
        row("NorthMax") = NMax
        row("NorthMin") = NMin
        row("Eastmax") = EMax
        row("Eastmin") = EMin
        ' PH goes to column MH and PW to MW.
        row("MH") = PH
        row("MW") = PW
        row("MRes") = MapResolution
        ' MapTi stores the file name including its .png extension.
        row("MapTi") = FilN
        PB.Value = 9
        dataSet.Tables("MapInf").Rows.Add(row)
        ' Update sends only the added row, as an INSERT built by the command builder.
        dataAdapter.Update(dataSet, "MapInf")
        If connection.State = ConnectionState.Open Then
            connection.Close()
        End If
        connection.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' RePaintMap is set again when the mouse leaves this form. When DrawMap is 1, Carta's map
    ''' picture is invalidated so it repaints.
    ''' </summary>
    Private Sub Form3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        RePaintMap = True
        If DrawMap = 1 Then
            Carta.PictureBox1.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Moving the form clears RePaintMap until the mouse next leaves the form.
    ''' </summary>
    Private Sub Form3_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        RePaintMap = False
    End Sub

    Private Sub PB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB.Click

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
