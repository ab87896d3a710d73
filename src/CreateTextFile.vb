' Writes a fixed-width text report of GPS points read from the GPRInf table of a Jet database,
' then opens it in Notepad. On load the form picks the distance unit label and the first unused
' TextFileN.txt name in the project's Reports folder. OK then runs SelectedOrNot, which sends
' control to AllCollumns for every row or to OnlySelected for an inclusive ID range. Both routines
' fill the shared point arrays from a data reader and append a header, a ***** separator, one line
' per point holding only the ticked columns, and two date lines. They then rebuild the file tree
' in frmTree, and they rely on CreateFileName having set TextFileDir and FileName_t first.
Imports System.Data.OleDb
Imports System.IO
Imports System.Convert


Public Class CreateTextFile
    ''' <summary>
    ''' Jet OLE DB connection string, rebuilt from File_Path on every run so it follows whichever
    ''' database is current.
    ''' </summary>
    Private connectionString As String
    ''' <summary>
    ''' Inclusive lower ID bound for OnlySelected, forced to at least 1.
    ''' </summary>
    Private Index1 As Long
    ''' <summary>
    ''' Inclusive upper ID bound for OnlySelected, clamped down to DB_Index whenever DB_Index is
    ''' positive.
    ''' </summary>
    Private Index2 As Long
    ''' <summary>
    ''' Bare report name such as TextFile3.txt, set by CreateFileName, shown in TextBox3 and used by
    ''' OK_Button_Click to rebuild the path Notepad opens.
    ''' </summary>
    Private FileName_t As String
    ''' <summary>
    ''' Full path of the report file, not a folder; AppendText creates the file on first write, so
    ''' the Reports folder has to exist already.
    ''' </summary>
    Private TextFileDir As String
    ''' <summary>
    ''' Scratch string reused for every header cell, every row cell and finally the characters read
    ''' from the project file; each use overwrites it before reading it.
    ''' </summary>
    Private MyString As String
    ''' <summary>
    ''' Per-row Heading, Hasl and Hae values, formatted with "00.00" inside the row loops just
    ''' before the line is assembled.
    ''' </summary>
    Private GPSHeading_str As String
    Private GPSHas_str As String
    Private GPSHae_str As String
    ''' <summary>
    ''' Unit label (m, km, foot or mile) chosen in CreateTextFile_Load from LengthSyst and used only
    ''' in the Distance header; any other LengthSyst leaves it unset, giving "Distance ()".
    ''' </summary>
    Private Dist_str As String

    ''' <summary>
    ''' Writes the report through SelectedOrNot, which flushes and closes the writer before Notepad
    ''' is started; the quotes around Report_path keep a path containing spaces as one argument.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Cursor = Cursors.WaitCursor
        Call SelectedOrNot()
        ' Rebuilds the same path as TextFileDir from FileName_t; both come from CreateFileName, so
        ' Notepad opens the file just written.
        Report_path = ProjectFolder & "\" & "Reports" & "\" & FileName_t
        Shell("Notepad.exe """ & Report_path & """", AppWinStyle.MaximizedFocus)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything; CreateFileName only chose a name, so no file is left
    ''' behind.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Dispatches on the two radio buttons: r1 writes every record, r2 only the ID range in
    ''' TextBox1 and TextBox2; the wait cursor set by OK is restored afterwards.
    ''' </summary>
    Private Sub SelectedOrNot()
        ' Get the records All or Selected and place the values in string List
        If r1.Checked = True Then Call AllCollumns()
        If r2.Checked = True Then Call OnlySelected()
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same report as AllCollumns but restricted to IDs from Index1 to Index2 inclusive; here all
    ''' rows are read before the report file is opened, while AllCollumns writes the header first.
    ''' </summary>
    Private Sub OnlySelected()
        ' Val reads empty or non-numeric text as 0.
        Index1 = Val(TextBox1.Text)
        Index2 = Val(TextBox2.Text)
        ' Example: an empty TextBox1 gives 0, which becomes 1 and is written back to the box.
        If Index1 <= 0 Then Index1 = 1 : TextBox1.Text = 1
        ' Example: TextBox2 holding 500 with DB_Index 320 becomes 320. An upper bound below the
        ' lower bound, or an empty TextBox2 (0), matches no rows and leaves a report with only
        ' headers and dates.
        If DB_Index > 0 Then
            If Index2 > DB_Index Then
                Index2 = DB_Index : TextBox2.Text = Index2
            End If
        End If

      
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        Dim fileReader As String
        Dim Oput As String
        Dim lType As Long
        Dim i As Short
        Dim RowNr As Long
        Dim GPSV As String
        Dim DistVal_str As String

        ' Both bounds are Long values turned into digits, so the WHERE clause holds only numbers;
        ' the column order listed here governs the reads in the loop below.
        Dim Retr As String = "SELECT ID,Latitude,Longitude,Dist,Vel,Hasl,Hae,XL,YL,Heading FROM GPRInf WHERE ID <=" & CStr(Index2) & " AND ID >=" & CStr(Index1)


        Dim DB As OleDbConnection = New OleDbConnection
        DB.ConnectionString = connectionString
        ' A new OleDbConnection starts closed, so Open runs here; a missing or locked database
        ' throws at this point, before any report file is touched.
        If DB.State <> ConnectionState.Open Then DB.Open()

        ' Create the data adapters
        Dim daGPR As New OleDbDataAdapter(Retr, DB)

        ' The shared point arrays are reset to one element below and regrown one slot per row, so
        ' data from an earlier report is discarded.
        RowNr = 0
        lType = 0
        'Set the collums to each variable Lat()

        '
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
        Dim ArrList() As String
        ReDim ArrList(0)

        ' Select the values
        ' Set the values
        Dim comm As New OleDbCommand(Retr, DB)
        ' SequentialAccess means columns must be read in their SELECT order; the Item calls in the
        ' loop follow ID, Latitude, Longitude, Dist, Vel, Hasl, Hae, XL, YL, Heading exactly, so
        ' reordering them or reading a column twice would fail.
        Dim myreader As OleDbDataReader = comm.ExecuteReader(CommandBehavior.SequentialAccess)

        ' i counts the ticked boxes; ArrList collects their names in tick-box order and is joined
        ' with commas into fileReader.
        i = -1
        If ID.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(0) = "ID"
        End If
        If Lat.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Latitude"
        End If
        If Lon.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Longitude"
        End If
        If East.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Easting"
        End If
        If North.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Northing"
        End If
        If Hasl.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Hasl"
        End If
        If Hae.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Hae"
        End If
        If Heading.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Heading"
        End If
        If Distance.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Distance"
        End If
        If Speed.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Speed"
        End If
        fileReader = String.Join(",", ArrList)
        fileReader = fileReader & vbNewLine




        RowNr = 0
        ' Each row grows all ten arrays by one slot with ReDim Preserve, so index RowNr holds that
        ' row and RowNr ends as the row count.
        While myreader.Read()

            ReDim Preserve LatPr(RowNr)
            ReDim Preserve LonPr(RowNr)
            ReDim Preserve Xpr(RowNr)
            ReDim Preserve Ypr(RowNr)
            ReDim Preserve DistPr(RowNr)
            ReDim Preserve VelPr(RowNr)
            ReDim Preserve IDpr(RowNr)
            ReDim Preserve Haslpr(RowNr)
            ReDim Preserve HaePr(RowNr)
            ReDim Preserve Headingpr(RowNr)

            ' A null field in any of these numeric columns makes the conversion throw, stopping
            ' the report before the file is opened.
            IDpr(RowNr) = CLng(myreader.Item("ID"))
            LatPr(RowNr) = CSng(myreader.Item("Latitude"))
            LonPr(RowNr) = CSng(myreader.Item("Longitude"))
            ' Dist and Vel are kept as text and parsed later with Val.
            DistPr(RowNr) = CStr(myreader.Item("Dist"))
            VelPr(RowNr) = CStr(myreader.Item("Vel"))
            Haslpr(RowNr) = CSng(myreader.Item("Hasl"))
            HaePr(RowNr) = CSng(myreader.Item("Hae"))
            ' CLng rounds XL and YL to whole numbers, halves going to the even neighbour, e.g.
            ' 6543210.5 becomes 6543210.
            Xpr(RowNr) = CLng((myreader.Item("XL")))
            Ypr(RowNr) = CLng((myreader.Item("YL")))
            Headingpr(RowNr) = CSng(myreader.Item("Heading"))

            RowNr = RowNr + 1
        End While
        ' Everything after this works from the arrays alone, so the connection can be released
        ' here.
        If DB.State = System.Data.ConnectionState.Open Then DB.Close()
        DB.Dispose()

        Dim Ovars As String = Nothing   ' Variable to store the custom GPR data to be saved in file
        Dim Oput_F As String            ' Variable to store the custom GPR data to be saved in file


        Oput = "12345678"
        ' First assign a reference to the file ,writes at one's' end of current file
        Dim FL1 As StreamWriter = IO.File.AppendText(TextFileDir)
        Ovars = Nothing
        ' Header cells follow the same order and widths as the data cells below: ID padded to 6
        ' with no leading gap, every other column preceded by 5 spaces; if ID is unticked, header
        ' and rows both start with that 5-space gap.
        If ID.Checked = True Then
            MyString = "M.Nr."
            MyString = MyString.PadRight(6)
            Ovars = MyString
        End If


        If East.Checked = True Then
            MyString = "    X    "
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If

        If North.Checked = True Then
            MyString = "    Y    "
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If

        If Lat.Checked = True Then
            MyString = "Latitude "
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If
        If Lon.Checked = True Then
            MyString = "Longitude"
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If
        If Hasl.Checked = True Then
            MyString = " Hasl   "
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If
        If Hae.Checked = True Then
            MyString = " Hae    "
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If
        If Heading.Checked = True Then
            MyString = "Heading  "
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If

        If Distance.Checked = True Then
            ' PadRight only pads, so a header longer than 10, such as "Distance (km)" at 13
            ' characters, is kept whole.
            MyString = "Distance" & " (" & Dist_str & ")"
            MyString = MyString.PadRight(10)
            Ovars = Ovars & Space(5) & MyString

        End If
        If Speed.Checked = True Then
            MyString = "Speed"
            ' Speed is the last column and is padded to 5 in both header and rows.
            MyString = MyString.PadRight(5)
            Ovars = Ovars & Space(5) & MyString

        End If

        ' Write the defaults with no modifications...
        FL1.WriteLine(Ovars)

        ' Separator line between the header and the data rows.
        Ovars = "*****"
        FL1.WriteLine(Ovars)


        ' RowNr rows were read; with none, the reset arrays hold no record.
        For l = 0 To RowNr - 1
            RecIndex = CInt(IDpr(l))
            'Create the Lat and Long strings and assign them the values in your file.
            GPSLatitude = Format(LatPr(l), "##.00000")
            GPSLong = Format(LonPr(l), "##.00000")

            ' Distans and DistVal_str come from the stored Dist text via Val, which reads the
            ' leading number and gives 0 for non-numeric text; the value is written as stored,
            ' with no unit conversion applied here.
            Distans = Val(DistPr(l))
            DistVal_str = CStr(Val(DistPr(l)))
            ' CLng rounds the speed to a whole number, e.g. "12.7" gives 13.
            GPSSpeed = CLng(Val(VelPr(l)))
            GPSV = VelPr(l)
            GPSE = Xpr(l)
            GPSN = Ypr(l)
            ' Example: 5.5 gives "05.50" and 123.456 gives "123.46"; the zeros set a minimum
            ' width, not a maximum.
            GPSHas_str = Format(Haslpr(l), "00.00")
            GPSHae_str = Format(HaePr(l), "00.00")
            GPSHeading_str = Format(Headingpr(l), "00.00")

            Oput_F = ""     ' Reset the variable data string before saving data

            ' Each cell is formatted and padded whether or not its box is ticked; the If only
            ' decides whether it is appended.
            MyString = RecIndex.ToString()
            MyString = MyString.PadRight(6)
            If ID.Checked = True Then Oput_F = (MyString)

            MyString = GPSE.ToString
            MyString = MyString.PadRight(10)
            If East.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSN.ToString()
            MyString = MyString.PadRight(10)
            If North.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSLatitude.ToString()
            MyString = MyString.PadRight(10)
            If Lat.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSLong.ToString()
            MyString = MyString.PadRight(10)
            If Lon.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSHas_str.ToString()
            MyString = MyString.PadRight(10)
            If Hasl.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSHae_str.ToString
            MyString = MyString.PadRight(10)
            If Hae.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSHeading_str.ToString
            MyString = MyString.PadRight(10)
            If Heading.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = DistVal_str.ToString
            MyString = MyString.PadRight(10)
            If Distance.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSSpeed.ToString
            MyString = MyString.PadRight(5)
            If Speed.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            ' The line already ends in vbNewLine and WriteLine adds another, so each record is
            ' followed by an empty line.
            Ovars = Oput_F & vbNewLine
            ' Finally write the data to file 
            FL1.WriteLine(Ovars)

        Next
        Dim DT As DateTime
        DT = Now
        ' Date and time use the current culture's short formats.
        Ovars = "Report created    " & DT.ToShortDateString & " " & DT.ToShortTimeString()
        FL1.WriteLine(Ovars)
        '
        ' Insert project created  date
        Dim ProjectFile_path As String
        ProjectFile_path = ProjectFolder & "\" & ProjectName & ".gpx"
        ' The placeholder's length, 18 characters, sets how many characters FileGet reads in
        ' Binary mode, starting at byte 2 of the .gpx project file; its own text is overwritten.
        MyString = "**/**/**/ ** ** **"
        FileOpen(1, ProjectFile_path, OpenMode.Binary)
        ' Read the data
        FileGet(1, MyString, 2)
        ' Close the file.
        FileClose(1)
        Ovars = "Project created   " & MyString
        FL1.WriteLine(Ovars)
        FL1.Flush()
        FL1.Close()
        ' The tree is rebuilt only after the report is closed, so the new file appears in it.
        frmTree.treeFiles.Nodes.Clear() ' Clear the treeview...in order to
        frmTree.StartNode()             ' Redraw the treeview with the new files added
        frmTree.treeFiles.Update()


    End Sub

    ''' <summary>
    ''' Writes every record of GPRInf; unlike OnlySelected it opens the report and writes the header
    ''' and separator before reading any row.
    ''' </summary>
    Private Sub AllCollumns()
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        Dim fileReader As String
       
        Dim Oput_F As String
        Dim lType As Long
        Dim i As Short
        Dim RowNr As Long
        Dim GPSV As String
        Dim DistVal_str As String
        ' No WHERE clause, so TextBox1, TextBox2 and DB_Index play no part here.
        Dim Retr As String = "SELECT ID,Latitude,Longitude,Dist,Vel,Hasl,Hae,XL,YL,Heading FROM GPRInf"


        Dim DB As OleDbConnection = New OleDbConnection
        DB.ConnectionString = connectionString
        If DB.State <> ConnectionState.Open Then DB.Open()

        ' Create the data adapters
        Dim daGPR As New OleDbDataAdapter(Retr, DB)


        '

        RowNr = 0
        lType = 0
        'Set the collums to each variable Lat()

        '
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
        Dim ArrList() As String
        ReDim ArrList(0)

        ' Select the values
        ' Set the values
        Dim comm As New OleDbCommand(Retr, DB)
        ' As in OnlySelected, SequentialAccess requires the reads in the loop to follow the SELECT
        ' column order.
        Dim myreader As OleDbDataReader = comm.ExecuteReader(CommandBehavior.SequentialAccess)

        i = -1
        If ID.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(0) = "ID"
        End If
        If Lat.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Latitude"
        End If
        If Lon.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Longitude"
        End If
        If East.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Easting"
        End If
        If North.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Northing"
        End If
        If Hasl.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Hasl"
        End If
        If Hae.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Hae"
        End If
        If Heading.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Heading"
        End If
        If Distance.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Distance"
        End If
        If Speed.Checked = True Then
            i = i + 1
            ReDim Preserve ArrList(i)
            ArrList(i) = "Speed"
        End If
        fileReader = String.Join(",", ArrList)
        fileReader = fileReader & vbNewLine

        Dim fLine As String
        ' Open a new file
        Dim aFile As StreamWriter = IO.File.AppendText(TextFileDir)
        fLine = Nothing
        If ID.Checked = True Then
            MyString = "M.Nr."
            MyString = MyString.PadRight(6)
            fLine = MyString
        End If

        '  structure hold the GPR data.
        If East.Checked = True Then

            MyString = "    X    "
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If
        If North.Checked = True Then

            MyString = "    Y    "
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If

        If Lat.Checked = True Then

            MyString = "Latitude "
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If
        If Lon.Checked = True Then

            MyString = "Longitude"
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If
        If Hasl.Checked = True Then

            MyString = " Hasl   "
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If
        If Hae.Checked = True Then

            MyString = " Hae    "
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If
        If Heading.Checked = True Then

            MyString = "Heading  "
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If

        If Distance.Checked = True Then

            MyString = "Distance" & " (" & Dist_str & ")"
            MyString = MyString.PadRight(10)
            fLine = fLine & Space(5) & MyString

        End If
        If Speed.Checked = True Then
            MyString = "Speed"
            MyString = MyString.PadRight(5)
            fLine = fLine & Space(5) & MyString
        End If

        aFile.WriteLine(fLine)

        fLine = "*****"
        aFile.WriteLine(fLine)
        RowNr = 0
        While myreader.Read()

            ReDim Preserve LatPr(RowNr)
            ReDim Preserve LonPr(RowNr)
            ReDim Preserve Xpr(RowNr)
            ReDim Preserve Ypr(RowNr)
            ReDim Preserve DistPr(RowNr)
            ReDim Preserve VelPr(RowNr)
            ReDim Preserve IDpr(RowNr)
            ReDim Preserve Haslpr(RowNr)
            ReDim Preserve HaePr(RowNr)
            ReDim Preserve Headingpr(RowNr)

            IDpr(RowNr) = CLng(myreader.Item("ID"))
            LatPr(RowNr) = CSng(myreader.Item("Latitude"))
            LonPr(RowNr) = CSng(myreader.Item("Longitude"))
            DistPr(RowNr) = CStr(myreader.Item("Dist"))
            VelPr(RowNr) = CStr(myreader.Item("Vel"))
            Haslpr(RowNr) = CSng(myreader.Item("Hasl"))
            HaePr(RowNr) = CSng(myreader.Item("Hae"))
            Xpr(RowNr) = CLng((myreader.Item("XL")))
            Ypr(RowNr) = CLng((myreader.Item("YL")))
            Headingpr(RowNr) = CSng(myreader.Item("Heading"))

            RowNr = RowNr + 1
        End While
        If DB.State = System.Data.ConnectionState.Open Then DB.Close()
        DB.Dispose()

        ' Rows are written from the arrays with the same formatting as OnlySelected; with zero
        ' rows the loop body never runs.
        For l = 0 To RowNr - 1
            RecIndex = CInt(IDpr(l))
            'Create the Lat and Long strings and assign them the values in your file.
            GPSLatitude = Format(LatPr(l), "##.00000")
            GPSLong = Format(LonPr(l), "##.00000")

            Distans = Val(DistPr(l))
            DistVal_str = CStr(Val(DistPr(l)))
            GPSSpeed = CLng(Val(VelPr(l)))
            GPSV = VelPr(l)
            GPSE = Xpr(l)
            GPSN = Ypr(l)

            GPSHas_str = Format(Haslpr(l), "00.00")
            GPSHae_str = Format(HaePr(l), "00.00")
            GPSHeading_str = Format(Headingpr(l), "00.00")

            Oput_F = ""     ' Reset the variable data string before saving data
            MyString = RecIndex.ToString()
            MyString = MyString.PadRight(6)
            If ID.Checked = True Then Oput_F = (MyString)

            MyString = GPSE.ToString
            MyString = MyString.PadRight(10)
            If East.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSN.ToString()
            MyString = MyString.PadRight(10)
            If North.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSLatitude.ToString()
            MyString = MyString.PadRight(10)
            If Lat.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSLong.ToString()
            MyString = MyString.PadRight(10)
            If Lon.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSHas_str.ToString()
            MyString = MyString.PadRight(10)
            If Hasl.Checked = True Then Oput_F = Oput_F & Space(5) & MyString
            MyString = GPSHae_str.ToString
            MyString = MyString.PadRight(10)
            If Hae.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSHeading_str.ToString
            MyString = MyString.PadRight(10)
            If Heading.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = DistVal_str.ToString
            MyString = MyString.PadRight(10)
            If Distance.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            MyString = GPSSpeed.ToString
            MyString = MyString.PadRight(5)
            If Speed.Checked = True Then Oput_F = Oput_F & Space(5) & MyString

            fLine = Oput_F & vbNewLine
            ' Finally write the data to file 
            aFile.WriteLine(fLine)
        Next
        '
        Dim DT As DateTime
        DT = Now
        ' Two spaces separate date and time here, against one in OnlySelected.
        fLine = "Report created    " & DT.ToShortDateString & "  " & DT.ToShortTimeString()
        aFile.WriteLine(fLine)
        '
        ' Insert project created  date
        Dim ProjectFile_path As String
        ProjectFile_path = ProjectFolder & "\" & ProjectName & ".gpx"
        ' As in OnlySelected, the placeholder's 18-character length fixes how much FileGet reads
        ' from byte 2.
        MyString = "**/**/**/ ** ** **"
        FileOpen(1, ProjectFile_path, OpenMode.Binary)
        ' Read the data
        FileGet(1, MyString, 2)
        ' Close the file.
        FileClose(1)
        fLine = "Project created   " & MyString
        aFile.WriteLine(fLine)
        aFile.Flush()
        aFile.Close()
        frmTree.treeFiles.Nodes.Clear() ' Clear the treeview...in order to
        frmTree.StartNode()             ' Redraw the treeview with the new files added
        frmTree.treeFiles.Update()


    End Sub

    ''' <summary>
    ''' Probes TextFile1.txt, TextFile2.txt and so on in the Reports folder and stops at the first
    ''' name not present. Example: with TextFile1 and TextFile2 existing, the loop ends at i = 3,
    ''' setting TextFileDir to the full path and FileName_t to TextFile3.txt. Nothing is created
    ''' here.
    ''' </summary>
    Private Sub CreateFileName()
        Dim i As Short
        ' Set to 1 (True) once a free name is found, which ends the loop.
        Dim FileExist As Boolean = 0
        i = 0
        ' DB_Index, the next point's ID, stays as it is: OnlySelected clamps the upper bound to it.
        While FileExist = 0
            i = i + 1
            TextFileDir = ProjectFolder & "\" & "Reports" & "\" & "TextFile" & i & ".txt"
            If (Not File.Exists(TextFileDir)) Then
                FileExist = 1
                TextFileDir = ProjectFolder & "\" & "Reports" & "\" & "TextFile" & i & ".txt"
                FileName_t = "TextFile" & i & ".txt"
            Else
                FileExist = 0
            End If
        End While
        TextBox3.Text = FileName_t
    End Sub

    ''' <summary>
    ''' Runs before the form is shown: sets the unit label from LengthSyst and picks the report
    ''' name. Distans becomes the total distance in that unit, e.g. 2500 m gives 2.5 km, 8202 foot
    ''' or 1.5525 mile.
    ''' </summary>
    Private Sub CreateTextFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LengthSyst = 1 Then
            Distans = Total_distance_in_meters
            Dist_str = "m"
        End If
        If LengthSyst = 2 Then
            Distans = CDbl(Total_distance_in_meters) / 1000
            Dist_str = "km"
        End If
        If LengthSyst = 3 Then
            Distans = Total_distance_in_meters * 3.2808
            Dist_str = "foot"
        End If
        If LengthSyst = 4 Then
            Distans = CDbl(Total_distance_in_meters) / 1000 * 0.621
            Dist_str = "mile"
        End If
        CreateFileName()
    End Sub

    ''' <summary>
    ''' GroupBox1 is enabled only while r2, which routes OK to OnlySelected, is checked.
    ''' </summary>
    Private Sub r2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles r2.CheckedChanged
        If r2.Checked = True Then
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If
    End Sub

   
   
    Private Sub CreateTextFile_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

    End Sub

    ''' <summary>
    ''' Leaving the form marks the map for repaint and, when DrawMap is 1, invalidates
    ''' Carta.PictureBox1 so it is painted again.
    ''' </summary>
    Private Sub CreateTextFile_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
        RePaintMap = True
        ' Update the gravimetric map...

        If DrawMap = 1 Then Carta.PictureBox1.Invalidate()

    End Sub

    ''' <summary>
    ''' Moving the form clears the repaint flag, so a move alone does not force a redraw; MouseLeave
    ''' sets it again.
    ''' </summary>
    Private Sub CreateTextFile_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        RePaintMap = 0 'No need to reupdate the Gravimap

    End Sub
End Class
