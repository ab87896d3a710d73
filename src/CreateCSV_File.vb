' Exports GPS records from the GPRInf table of the Jet database at File_Path into a CSV file. When
' the form loads, CreateFileName picks the first unused CsvFileN.csv under ProjectFolder\Reports.
' Pressing OK runs AllCollumns for every row or OnlySelected for an ID range, depending on the r1
' and r2 radio buttons. Both exports refill the shared arrays LatPr, LonPr and the rest with the
' rows read, then build a header and one line per row from the checked column boxes. They write
' the text over ReportPath and rebuild the file tree on frmTree.
Imports System.IO
Imports System.Text
Imports System.Data
Imports System.Data.OleDb


Public Class CreateCSV_File
    ''' <summary>
    ''' Rebuilt from File_Path at the start of each export, so it always points at the current
    ''' database.
    ''' </summary>
    Private connectionString As String
    ''' <summary>
    ''' Index1 and Index2 are the inclusive lower and upper ID bounds used only by OnlySelected,
    ''' taken from TextBox1 and TextBox2.
    ''' </summary>
    Private Index1 As Long
    Private Index2 As Long
    ''' <summary>
    ''' Full path of the output file, chosen by CreateFileName at load and used as the write target
    ''' by both exports.
    ''' </summary>
    Private ReportPath As String
    ''' <summary>
    ''' File name shown in TextBox3.
    ''' </summary>
    Private FileName_t As String

    ''' <summary>
    ''' The wait cursor covers the whole export; the form closes afterwards whether or not anything
    ''' was written.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Cursor = Cursors.WaitCursor
        SelectedOrNot()
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the database or writing a file.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' With neither radio button checked, no export runs and OK just closes the form.
    ''' </summary>
    Private Sub SelectedOrNot()
        If r1.Checked = True Then AllCollumns()
        If r2.Checked = True Then OnlySelected()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Exports only the rows whose ID lies between the From and To boxes, inclusive, with the
    ''' columns chosen by the check boxes.
    ''' </summary>
    Private Sub OnlySelected()
        Dim SQL_Cmd As String
        Dim Conn As OleDb.OleDbConnection
        Dim DbCmd As OleDb.OleDbCommand
        Dim cDB As OleDb.OleDbDataAdapter
        Dim Dbdr As OleDb.OleDbDataReader
        Dim R_str As System.Text.StringBuilder

        Dim RePort As String
        Dim LineContent As String
        Dim LinePas As String
        Dim Vel_Str As String
        Dim Dist_Str As String

        Dim Arr() As String
        Dim Coun As Long
        Dim Mem1 As Long


        ' Val reads an empty or non-numeric From or To box as 0.
        Index1 = Val(TextBox1.Text)
        Index2 = Val(TextBox2.Text)
        ' From values of 0 or less become 1, and the box is updated. To is capped at DB_Index only
        ' when DB_Index is positive. For example, From 0 and To 500 with DB_Index 320 give the
        ' range 1 to 320. An empty To box gives 0, so no row matches and only the header is
        ' written.
        If Index1 <= 0 Then Index1 = 1 : TextBox1.Text = 1
        If DB_Index > 0 Then
            If Index2 > DB_Index Then Index2 = DB_Index : TextBox2.Text = Index2
        End If

        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path

        ' Both bounds are Long values, so only numerals are concatenated into the query.
        SQL_Cmd = "SELECT ID,Latitude,Longitude,Dist,Vel,Hasl,Hae,XL,YL,Heading FROM GPRInf WHERE ID <=" & Index2 & " AND ID >=" & Index1

        Conn = New OleDb.OleDbConnection With {.ConnectionString = connectionString}
        If Conn.State <> ConnectionState.Open Then Conn.Open()

        cDB = New OleDb.OleDbDataAdapter(SQL_Cmd, Conn)
        Coun = 0
        Mem1 = 0
        ' The arrays are shared outside this form. Resetting them to one element discards whatever
        ' a previous export left there.
        ReDim LatPr(0)
        ReDim LonPr(0)
        ReDim Xpr(0)
        ReDim Ypr(0)
        ReDim DistPr(0)
        ReDim VelPr(0)
        ReDim IDpr(0)
        ReDim Haslpr(0)
        ReDim HaePr(0)
        ReDim Headingpr(0)

        ReDim Arr(0)
        DbCmd = New OleDb.OleDbCommand(SQL_Cmd, Conn)
        ' With SequentialAccess, columns must be read in the order of the SELECT list. The reads
        ' in the loop below follow that order, and reordering them would make the reader throw.
        Dbdr = DbCmd.ExecuteReader(CommandBehavior.SequentialAccess)
        ' The header is built in a fixed column order that the data lines below repeat. If ID is
        ' unchecked, Arr(0) stays empty until the first checked box raises nCol to 0 and
        ' overwrites it. If no box is checked, the header line is blank.
        Dim nCol As Short = -1 'numaratorul coloanelor

        If ID.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(0) = "ID"
        End If

        If Lat.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Latitude"
        End If

        If Lon.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Longitude"
        End If

        If East.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Easting"
        End If

        If North.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Northing"
        End If

        If Hasl.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Hasl"
        End If

        If Hae.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Hae"
        End If

        If Heading.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Heading"
        End If

        If Distance.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Distance"
        End If

        If Speed.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Speed"
        End If

        LinePas = String.Join(",", Arr)
        LinePas = LinePas & vbCrLf
        Coun = 0
        ' Each row grows all ten arrays by one element. After the loop they hold Coun entries, or
        ' the single default entry left by the reset when no row matched.
        Do While Dbdr.Read() = True
            ReDim Preserve LatPr(Coun)
            ReDim Preserve LonPr(Coun)
            ReDim Preserve Xpr(Coun)
            ReDim Preserve Ypr(Coun)
            ReDim Preserve DistPr(Coun)
            ReDim Preserve VelPr(Coun)
            ReDim Preserve IDpr(Coun)
            ReDim Preserve Haslpr(Coun)
            ReDim Preserve HaePr(Coun)
            ReDim Preserve Headingpr(Coun)

            IDpr(Coun) = Dbdr("ID")
            LatPr(Coun) = Dbdr("Latitude")
            LonPr(Coun) = Dbdr("Longitude")
            DistPr(Coun) = Dbdr("Dist")
            VelPr(Coun) = Dbdr("Vel")
            Haslpr(Coun) = Dbdr("Hasl")
            HaePr(Coun) = Dbdr("Hae")
            Xpr(Coun) = Dbdr("XL")
            Ypr(Coun) = Dbdr("YL")

            Headingpr(Coun) = Dbdr("Heading")
            Coun = Coun + 1

        Loop
        ' The connection is closed before any text is built; from here on, only the arrays are
        ' used.
        If Conn.State = ConnectionState.Open Then Conn.Close()
        Conn.Dispose()
        Dim K As Integer

        ' Coun rows were read; with none, the reset arrays hold no record.
        For K = 0 To Coun - 1

            RecIndex = IDpr(K)
            GPSLatitude = LatPr(K)
            GPSLong = LonPr(K)
            Distans = Val(DistPr(K))
            ' The Distance column holds the stored text, which carries its unit. Speed is written
            ' as the number returned by Val instead.
            Dist_Str = DistPr(K)
            GPSSpeed = Val(VelPr(K))
            Vel_Str = VelPr(K)

            ' Easting is taken from the YL column and Northing from XL.
            GPSE = Ypr(K)
            GPSN = Xpr(K)
            GPSHas = Haslpr(K)
            GPSHae = HaePr(K)
            GPSHeading = Headingpr(K)
            LineContent = ""
            ' The order of these tests must match the header order above, or values would fall
            ' under the wrong column names.
            If ID.Checked = True Then LineContent = RecIndex.ToString
            If Lat.Checked = True Then LineContent = LineContent & "," & GPSLatitude.ToString
            If Lon.Checked = True Then LineContent = LineContent & "," & GPSLong.ToString
            If East.Checked = True Then LineContent = LineContent & "," & GPSE.ToString
            If North.Checked = True Then LineContent = LineContent & "," & GPSN.ToString
            If Hasl.Checked = True Then LineContent = LineContent & "," & GPSHas.ToString
            If Hae.Checked = True Then LineContent = LineContent & "," & GPSHae.ToString
            If Heading.Checked = True Then LineContent = LineContent & "," & GPSHeading.ToString
            If Distance.Checked = True Then LineContent = LineContent & "," & Dist_Str.ToString
            If Speed.Checked = True Then LineContent = LineContent & "," & GPSSpeed.ToString
            ' Without the ID the line starts with the next column's comma, which is dropped.
            If ID.Checked = False Then LineContent = Mid(LineContent, 2)



            ' The whole file is accumulated in one string, with every line, the header included,
            ' ending in CRLF.
            LinePas = LinePas & LineContent & vbCrLf
        Next
        R_str = New System.Text.StringBuilder

        ' The file is written to ReportPath as chosen at load. The text of TextBox3 goes only into
        ' FileName_t.
        FileName_t = TextBox3.Text
        RePort = ReportPath

        ' False makes the write replace any existing file at that path instead of appending.
        My.Computer.FileSystem.WriteAllText(RePort, LinePas, False)

        R_str.Append("File written: ")
        R_str.AppendLine(RePort)
        R_str.AppendLine()
        R_str.AppendLine("File contents:")
        R_str.Append(LinePas)

        ' The file tree on frmTree is cleared and rebuilt through StartNode after the file is
        ' written.
        frmTree.treeFiles.Nodes.Clear()
        frmTree.StartNode()
        frmTree.treeFiles.Update()

    End Sub

    ''' <summary>
    ''' Exports every row of GPRInf with no ID range. Which columns appear still follows the check
    ''' boxes, exactly as in OnlySelected.
    ''' </summary>
    Private Sub AllCollumns()
        Dim SQL_Cmd As String
        Dim Conn As OleDb.OleDbConnection
        Dim DbCmd As OleDb.OleDbCommand
        Dim cDB As OleDb.OleDbDataAdapter
        Dim Dbdr As OleDb.OleDbDataReader
        Dim R_str As System.Text.StringBuilder

        Dim RePort As String
        Dim LineContent As String
        Dim LinePas As String
        Dim Vel_Str As String
        Dim Dist_Str As String

        Dim Arr() As String
        Dim Coun As Long
        Dim Mem1 As Long


        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        ' No WHERE clause, so Index1, Index2 and the From and To boxes are ignored here.
        SQL_Cmd = "SELECT ID,Latitude,Longitude,Dist,Vel,Hasl,Hae,XL,YL,Heading FROM GPRInf"
        Conn = New OleDb.OleDbConnection With {.ConnectionString = connectionString}
        If Conn.State <> ConnectionState.Open Then Conn.Open()

        cDB = New OleDb.OleDbDataAdapter(SQL_Cmd, Conn)
        Coun = 0
        Mem1 = 0
        ' The shared arrays are reset to one element, discarding contents from any earlier export.
        ReDim LatPr(0)
        ReDim LonPr(0)
        ReDim Xpr(0)
        ReDim Ypr(0)
        ReDim DistPr(0)
        ReDim VelPr(0)
        ReDim IDpr(0)
        ReDim Haslpr(0)
        ReDim HaePr(0)
        ReDim Headingpr(0)

        ReDim Arr(0)
        DbCmd = New OleDb.OleDbCommand(SQL_Cmd, Conn)
        ' The reads in the loop below follow the SELECT order, as SequentialAccess requires.
        Dbdr = DbCmd.ExecuteReader(CommandBehavior.SequentialAccess)
        Dim nCol As Short = -1 'numaratorul coloanelor

        If ID.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(0) = "ID"
        End If

        If Lat.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Latitude"
        End If

        If Lon.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Longitude"
        End If

        If East.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Easting"
        End If

        If North.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Northing"
        End If

        If Hasl.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Hasl"
        End If

        If Hae.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Hae"
        End If

        If Heading.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Heading"
        End If

        If Distance.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Distance"
        End If

        If Speed.Checked = True Then
            nCol = nCol + 1
            ReDim Preserve Arr(nCol)
            Arr(nCol) = "Speed"
        End If

        LinePas = String.Join(",", Arr)
        LinePas = LinePas & vbCrLf
        Coun = 0
        ' Grows all ten arrays by one per row, so each ends with Coun entries.
        Do While Dbdr.Read() = True
            ReDim Preserve LatPr(Coun)
            ReDim Preserve LonPr(Coun)
            ReDim Preserve Xpr(Coun)
            ReDim Preserve Ypr(Coun)
            ReDim Preserve DistPr(Coun)
            ReDim Preserve VelPr(Coun)
            ReDim Preserve IDpr(Coun)
            ReDim Preserve Haslpr(Coun)
            ReDim Preserve HaePr(Coun)
            ReDim Preserve Headingpr(Coun)

            IDpr(Coun) = Dbdr("ID")
            LatPr(Coun) = Dbdr("Latitude")
            LonPr(Coun) = Dbdr("Longitude")
            DistPr(Coun) = Dbdr("Dist")
            VelPr(Coun) = Dbdr("Vel")
            Haslpr(Coun) = Dbdr("Hasl")
            HaePr(Coun) = Dbdr("Hae")
            Xpr(Coun) = Dbdr("XL")
            Ypr(Coun) = Dbdr("YL")

            Headingpr(Coun) = Dbdr("Heading")
            Coun = Coun + 1

        Loop
        ' The connection is closed before any text is built; the loop below reads only the arrays.
        If Conn.State = ConnectionState.Open Then Conn.Close()

        Conn.Dispose()

        Dim K As Integer

        For K = 0 To Coun - 1

            RecIndex = IDpr(K)
            GPSLatitude = LatPr(K)
            GPSLong = LonPr(K)
            Distans = Val(DistPr(K))
            Dist_Str = DistPr(K)
            GPSSpeed = Val(VelPr(K))
            Vel_Str = VelPr(K)

            ' As in OnlySelected, Easting comes from YL and Northing from XL.
            GPSE = Ypr(K)
            GPSN = Xpr(K)
            GPSHas = Haslpr(K)
            GPSHae = HaePr(K)
            GPSHeading = Headingpr(K)
            LineContent = ""
            ' The column order must match the header built above.
            If ID.Checked = True Then LineContent = RecIndex.ToString
            If Lat.Checked = True Then LineContent = LineContent & "," & GPSLatitude.ToString
            If Lon.Checked = True Then LineContent = LineContent & "," & GPSLong.ToString
            If East.Checked = True Then LineContent = LineContent & "," & GPSE.ToString
            If North.Checked = True Then LineContent = LineContent & "," & GPSN.ToString
            If Hasl.Checked = True Then LineContent = LineContent & "," & GPSHas.ToString
            If Hae.Checked = True Then LineContent = LineContent & "," & GPSHae.ToString
            If Heading.Checked = True Then LineContent = LineContent & "," & GPSHeading.ToString
            If Distance.Checked = True Then LineContent = LineContent & "," & Dist_Str.ToString
            If Speed.Checked = True Then LineContent = LineContent & "," & GPSSpeed.ToString
            ' Without the ID the line starts with the next column's comma, which is dropped.
            If ID.Checked = False Then LineContent = Mid(LineContent, 2)

            LinePas = LinePas & LineContent & vbCrLf
        Next
        R_str = New System.Text.StringBuilder

        RePort = ReportPath

        ' Overwrites any file already at ReportPath.
        My.Computer.FileSystem.WriteAllText(RePort, LinePas, False)

        R_str.Append("File written: ")
        R_str.AppendLine(RePort)
        R_str.AppendLine()
        R_str.AppendLine("File contents:")
        R_str.Append(LinePas)

        frmTree.treeFiles.Nodes.Clear()
        frmTree.StartNode()
        frmTree.treeFiles.Update()
    End Sub
    ''' <summary>
    ''' GroupBox1 is enabled only while r2 is checked and disabled whenever it is cleared.
    ''' </summary>
    Private Sub r2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles r2.CheckedChanged
        If r2.Checked = True Then
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If
    End Sub

    Private Sub CreateCSV_File_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub CreateCSV_File_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CreateFileName()
    End Sub

    ''' <summary>
    ''' Tries CsvFile1.csv, CsvFile2.csv and so on under ProjectFolder\Reports and stops at the
    ''' first name that does not exist. For example, if CsvFile1 and CsvFile2 exist, ReportPath ends
    ''' in CsvFile3.csv.
    ''' </summary>
    Private Sub CreateFileName()
        Dim Nr As Short
        Dim GasitFisier As Boolean

        GasitFisier = False
        Nr = 0

        Do Until GasitFisier = True
            Nr = Nr + 1
            ReportPath = ProjectFolder & "\Reports\CsvFile" & Nr & ".csv"
            ' An existing file keeps the loop going with the next number.
            If File.Exists(ReportPath) Then
                GasitFisier = False
            Else
                GasitFisier = True
                ReportPath = ProjectFolder & "\Reports\CsvFile" & Nr & ".csv"
                FileName_t = "CsvFile" & Nr & ".csv"
            End If
        Loop

        ' Shows the chosen name. Editing the box later does not change ReportPath.
        TextBox3.Text = FileName_t
    End Sub

    Private Sub r1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles r1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Leaving the form sets RePaintMap and, only when DrawMap is 1, invalidates Carta's picture
    ''' box so it is repainted.
    ''' </summary>
    Private Sub CreateCSV_File_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        RePaintMap = True
        If DrawMap = 1 Then Carta.PictureBox1.Invalidate()
    End Sub

    ''' <summary>
    ''' Moving the form clears RePaintMap; the mouse-leave handler sets it again.
    ''' </summary>
    Private Sub CreateCSV_File_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        RePaintMap = False
    End Sub
End Class
