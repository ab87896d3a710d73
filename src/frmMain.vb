' Shows the GPS records of an Access database (Jet OLE DB at File_Path, table GPRInf) in a
' ten-column grid and acts on the record the user picks. On load, SetupDataGridView names and
' sizes the columns. OpenProject then reads the table into 1-based parallel arrays, and
' FyllDataGrid copies them into the grid. PopulateDataGridView appends one live record at a time
' from shared GPS values. A mouse-up on a row stores its ID in IndexToEdit and SelIndRep and loads
' that record through ReadData; the report, notes, photo and marker menu items then work on that
' stored ID.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports GpsToolsNET.InputOutput
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles
Imports GpsToolsNET.GpsDevice
Imports System.IO.Ports
Imports System.Drawing.Drawing2D
Imports AGauge
Imports GpsToolsNET
Imports GpsToolsNET.GpsDevice.NMEAProtocol
Imports GpsToolsNET.InputOutput.StreamListener

Imports System.Net.Sockets
Imports System.Text
Imports System.Data.OleDb
Imports System.Threading.Thread
Imports System.Windows

Public Class frmMain
    Dim hitRow As Integer
    Private toolTip1 As ToolTip
    ''' <summary>
    ''' GetTempFileName creates the file as well as naming it, which lets the photo code open it
    ''' later with FileMode.Truncate, a mode that needs an existing file.
    ''' </summary>
    Dim workFile As String = My.Computer.FileSystem.GetTempFileName
    Dim LengthGPS As Int64 = 0
    Dim startD As Boolean
    ''' <summary>
    ''' Rebuilt from File_Path before each database use, because OpenProject sets it back to Nothing
    ''' when it finishes.
    ''' </summary>
    Dim connectionString As String
    Dim savedImageName As String
    Private buttonPanel As New Panel()
    Private WithEvents addNewRowButton As New Button()
    Private WithEvents deleteRowButton As New Button()
    Dim distance_in_meters As Double
    Dim LonVal As Double
    Dim GPSConnected As Boolean
    Dim LatVal As Double

    Dim Stest As Single = 0
    Dim Stest2 As Single = 0
    Dim Xdo_1 As Single = 0
    Dim Xdo_2 As Single = 0
    Dim Ydo_1 As Single = 0
    Dim Ydo_2 As Single = 0
    Dim dX As Single = 0
    Dim dX_2 As Single = 0
    Dim dY As Single = 0
    Dim dY_2 As Single = 0
    Dim X_1 As Single = 0
    Dim X_2 As Single = 0
    Dim Y_1 As Single = 0
    Dim Y_2 As Single = 0
    Dim Distan1 As Single = 0
    Dim Distan2 As Single = 0
    Dim Stest3 As Single = 0
    Dim Xdo_3 As Single = 0
    Dim Ydo_3 As Single = 0
    Dim dX_3 As Single = 0
    Dim dY_3 As Single = 0
    Dim Distan3 As Single = 0
    Dim X_3 As Single = 0
    Dim Y_3 As Single = 0
    Dim Northing_do As Single = 0
    Dim Easting_do As Single = 0

    Dim Est As Int64
    Dim Nor As Int64
    ''' <summary>
    ''' Per-record flag, "N/A" or "Image", filled from index 1 like the other record arrays.
    ''' </summary>
    Dim ImgArray() As String

    Dim Img As String
    Dim SelectedIndex As Integer

    Dim fs As IO.FileStream

    ''' <summary>
    ''' Holds the ID from the Nr cell of the last clicked row and stays 0 until a row is clicked.
    ''' The notes and photo queries use it in their WHERE clause, and ShowMarker uses it as the
    ''' marker number.
    ''' </summary>
    Dim IndexToEdit As Int64

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SelWind = 0
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MDIParent1.DataTabelToolStripMenuItem.Enabled = False
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Places the form just right of frmTree, at the top of the parent area.
        Me.Left = frmTree.Left + frmTree.Width
        Me.Top = 0
        Me.Width = 599

        ' The columns must exist before OpenProject adds rows to the grid.
        SetupDataGridView()

        ShowGreed = True
        OpenProject()

        hitRow = -1
        toolTip1 = New ToolTip()
        toolTip1.InitialDelay = 300
        AddHandler GPSDataGrid.MouseMove, AddressOf GPSDataGrid_MouseMove


        MDIParent1.DataTabelToolStripMenuItem.Enabled = True
        ' Menu item 4 is enabled only while a DZT file is selected; GPSDataGrid_MouseDown repeats
        ' this check so the state follows later changes.
        If SelectedDZT_file = "" Then
            Me.mnuReport.Items(4).Enabled = False
        Else
            Me.mnuReport.Items(4).Enabled = True
        End If
    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Resets the toolbar database indicator and the ShowGreed and menu-check state that Load
        ' turned on.
        MDIParent1.DB_on.Image = MDIParent1.DB_off.Image
        ShowGreed = False
        MDIParent1.DataGridToolStripMenuItem.Checked = False

    End Sub

    Private Sub SetupDataGridView()

        ' Widths below are fractions of the form width (599, set in Load). Nr gets 599 * 0.06 =
        ' 35.94, stored as 36. The ten fractions sum to 0.85, so the columns span about 85% of the
        ' form.
        GPSDataGrid.ColumnCount = 10

        ' Set property values appropriate for read-only display and 
        ' limited interactivity. 
        With GPSDataGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(GPSDataGrid.Font, FontStyle.Bold)
        End With
        With GPSDataGrid
            .Name = "GPSDataGrid"

            Dim w As Integer = Me.Width
            .CommitEdit(DataGridViewDataErrorContexts.Formatting)
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            'Rename 
            .Columns(0).Name = "Nr"
            .Columns(0).Width = w * 0.06
            .Columns(1).Name = "Latitude"
            .Columns(1).Width = w * 0.1

            .Columns(2).Name = "Longitude"
            .Columns(2).Width = w * 0.1
            .Columns(3).Name = "Northing"
            .Columns(3).Width = w * 0.09
            .Columns(4).Name = "Easting"
            .Columns(4).Width = w * 0.09
            .Columns(5).Name = "Hasl"
            .Columns(5).Width = w * 0.06
            .Columns(6).Name = "Hae"
            .Columns(6).Width = w * 0.06
            .Columns(7).Name = "Heading"
            .Columns(7).Width = w * 0.08

            .Columns(8).Name = "Distance"
            .Columns(8).Width = w * 0.12
            .Columns(9).Name = "Speed"
            .Columns(9).Width = w * 0.09

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False

        End With

    End Sub
    ''' <summary>
    ''' Appends the current live fix as a new row. RecIndex is advanced first and becomes the Nr
    ''' cell, and the shared GPS values are copied into the display globals. The distance and speed
    ''' cells get the DistString_M and VelString suffixes.
    ''' </summary>
    Public Sub PopulateDataGridView()
        RecIndex += 1
        GPSE = EastingY : GPSN = NorthingX
        GPSHas = HASL
        GPSHae = HAE
        GPSHeading = Heading

        Try
            Dim row() As String = _
                    New String() {CStr(RecIndex), GPSLatitude, GPSLong, GPSN, GPSE, GPSHas, GPSHae, GPSHeading, CStr(Distans) & DistString_M, CStr(GPSSpeed) & VelString, Img}
            Me.GPSDataGrid.Rows.Add(row)
            ' Pins each column's visual position to its index after every add, so the on-screen
            ' order matches the array order.
            Me.GPSDataGrid.Columns(0).DisplayIndex = 0
            Me.GPSDataGrid.Columns(1).DisplayIndex = 1
            Me.GPSDataGrid.Columns(2).DisplayIndex = 2
            Me.GPSDataGrid.Columns(3).DisplayIndex = 3
            Me.GPSDataGrid.Columns(4).DisplayIndex = 4
            Me.GPSDataGrid.Columns(5).DisplayIndex = 5
            Me.GPSDataGrid.Columns(6).DisplayIndex = 6
            Me.GPSDataGrid.Columns(7).DisplayIndex = 7
            Me.GPSDataGrid.Columns(8).DisplayIndex = 8
            Me.GPSDataGrid.Columns(9).DisplayIndex = 9
            ' From the tenth record on, the grid scrolls to the newest row so the live track stays
            ' in view.
            If RecIndex >= 10 Then
                GPSDataGrid.FirstDisplayedScrollingRowIndex = GPSDataGrid.RowCount - 1
            End If

            GPSDataGrid.Refresh()

            Erase row

            GC.Collect()
        Catch ex As Exception
            ' Any error from adding or scrolling is dropped here. RecIndex was already advanced
            ' before the Try.
            GC.Collect()

        End Try

    End Sub

    ''' <summary>
    ''' Clears the grid first, so a repeated call rebuilds it instead of adding duplicate rows. It
    ''' then loads every GPRInf record into the parallel arrays and lets FyllDataGrid display them.
    ''' </summary>
    Sub OpenProject()

        Me.Cursor = Cursors.WaitCursor
        Dim cnt As Long
        Me.GPSDataGrid.Rows.Clear()

        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path

        Dim selectSQL As String = "SELECT ID,Latitude,Longitude,Dist,Vel,Hasl,Hae,XL,YL,Heading,ImgA FROM GPRInf"
        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString
        CN.Open()
        Dim dataAdapter As New OleDbDataAdapter(selectSQL, CN)

        Dim cnt2 As Long = 0
        Dim CMD As OleDbCommand

        cnt = 0
        ' Each array restarts with only slot 0, so a reopen drops old data and an empty table
        ' leaves UBound at 0.
        LatPr = New Single(0) {}
        LonPr = New Single(0) {}
        Xpr = New Int64(0) {}
        Ypr = New Int64(0) {}
        DistPr = New String(0) {}
        VelPr = New String(0) {}
        IDpr = New Long(0) {}
        Haslpr = New Single(0) {}
        HaePr = New Single(0) {}
        Headingpr = New Single(0) {}
        ReDim ImgArray(0)
        CMD = New OleDbCommand(selectSQL, CN)

        ' With SequentialAccess, columns must be read in SELECT order. The reads below follow ID,
        ' Latitude, Longitude, Dist, Vel, Hasl, Hae, XL, YL, Heading, ImgA, so keep both lists in
        ' step when editing.
        Dim reader As OleDbDataReader = CMD.ExecuteReader(CommandBehavior.SequentialAccess)
        While reader.Read
            cnt += 1
            ' Every array grows by one per record, so n records give arrays of length n + 1, and
            ' record k sits at index k.
            ReDim Preserve LatPr(cnt), LonPr(cnt)
            ReDim Preserve Xpr(cnt), Ypr(cnt)
            ReDim Preserve DistPr(cnt), VelPr(cnt), IDpr(cnt)
            ReDim Preserve Haslpr(cnt), HaePr(cnt), Headingpr(cnt), ImgArray(cnt)

            IDpr(cnt) = CLng(reader("ID"))
            LatPr(cnt) = CSng(reader("Latitude"))
            LonPr(cnt) = CSng(reader("Longitude"))
            DistPr(cnt) = CStr(reader("Dist"))
            VelPr(cnt) = CStr(reader("Vel"))
            Haslpr(cnt) = CSng(reader("Hasl"))
            HaePr(cnt) = CSng(reader("Hae"))
            Xpr(cnt) = CLng(reader("XL"))
            Ypr(cnt) = CLng(reader("YL"))
            Headingpr(cnt) = CSng(reader("Heading"))
            ' Only a flag is kept, not the image data: "N/A" stays "N/A" and any other value
            ' becomes "Image".
            If reader("ImgA") = "N/A" Then
                ImgArray(cnt) = "N/A"
            Else
                ImgArray(cnt) = "Image"
            End If
        End While
        CMD.Dispose()
        reader.Close()
        CN.Close()
        CN.Dispose()
        connectionString = Nothing

        ' FyllDataGrid leaves RecIndex at the last record's ID. DB_Index is then set to one past
        ' it: if the last ID is 42, DB_Index is 43, replacing the value FyllDataGrid set.
        FyllDataGrid()
        DB_Index = RecIndex + 1
        Me.Cursor = Cursors.Default
        GC.Collect()
    End Sub

    Private Sub FyllDataGrid()
        Dim i As Int64

        ' The arrays are filled from index 1, and slot 0 is never set. Rows are added from index
        ' 1. With an empty table UBound is 0 and no row is added.
        For i = 1 To UBound(DistPr)
            ' RecIndex takes each record's ID rather than a count. With IDs 1, 2 and 5 it ends at
            ' 5, and PopulateDataGridView continues from there. With an empty table it keeps its
            ' earlier value.
            RecIndex = IDpr(i)
            GPSLatitude = LatPr(i)
            GPSLong = LonPr(i)
            ' Val reads the leading number of the stored text, so "12.5 m" gives 12.5, while the
            ' grid shows the raw text in DIST. Speed goes through CLng, which rounds: 3.6 becomes
            ' 4.
            Distans = Val(DistPr(i))
            Dim DIST As String = DistPr(i)
            GPSSpeed = CLng(Val(VelPr(i)))
            Dim VEL As String = VelPr(i)
            GPSE = Ypr(i)
            GPSN = Xpr(i)

            GPSHas = Haslpr(i)
            GPSHae = HaePr(i)
            GPSHeading = Headingpr(i)
            Dim Img As String = ImgArray(i)
            ' The row has ten values, one per column; ImgArray(i) is read but not put in the row.
            Dim row() As String = New String() {CStr(RecIndex), GPSLatitude, GPSLong, CStr(GPSN), CStr(GPSE), CStr(GPSHas), CStr(GPSHae), CStr(GPSHeading), DIST, VEL}
            Me.GPSDataGrid.Rows.Add(row)
            Me.GPSDataGrid.Columns(0).DisplayIndex = 0
            Me.GPSDataGrid.Columns(1).DisplayIndex = 1
            Me.GPSDataGrid.Columns(2).DisplayIndex = 2
            Me.GPSDataGrid.Columns(3).DisplayIndex = 3
            Me.GPSDataGrid.Columns(4).DisplayIndex = 4
            Me.GPSDataGrid.Columns(5).DisplayIndex = 5
            Me.GPSDataGrid.Columns(6).DisplayIndex = 6
            Me.GPSDataGrid.Columns(7).DisplayIndex = 7
            Me.GPSDataGrid.Columns(8).DisplayIndex = 8
            Me.GPSDataGrid.Columns(9).DisplayIndex = 9
        Next i
        DB_Index = RecIndex - 1

        ' An error while scrolling jumps to Indir, so the load still completes.
        On Error GoTo Indir
        If RecIndex >= 10 Then
            GPSDataGrid.FirstDisplayedScrollingRowIndex = GPSDataGrid.RowCount - 1
        End If
Indir:
    End Sub

    ''' <summary>
    ''' SearchIndex is a zero-based row index. A value below RowCount selects that row. A value
    ''' equal to RowCount selects the last row: with 5 rows, 5 selects row 4. Larger values change
    ''' nothing.
    ''' </summary>
    Public Sub SelectRow()
        If SearchIndex < GPSDataGrid.RowCount Then
            GPSDataGrid.FirstDisplayedScrollingRowIndex = SearchIndex
            GPSDataGrid.Rows.Item(SearchIndex).Selected = True
        End If
        If SearchIndex = GPSDataGrid.RowCount Then
            GPSDataGrid.FirstDisplayedScrollingRowIndex = GPSDataGrid.RowCount - 1
            GPSDataGrid.Rows.Item(GPSDataGrid.RowCount - 1).Selected = True

        End If
        GPSDataGrid.Refresh()

    End Sub
    Private Sub GPSDataGrid_AlternatingRowsDefaultCellStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GPSDataGrid.AlternatingRowsDefaultCellStyleChanged
    End Sub

    Private Sub GPSDataGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GPSDataGrid.MouseMove
    End Sub

    ''' <summary>
    ''' Loads record SelIndRep into the report globals as strings. An MN of "N/A" means no map, so
    ''' MapReport becomes empty. Reads follow SELECT order, and skipping ID and ImgA is allowed
    ''' because sequential access only moves forward.
    ''' </summary>
    Private Sub ReadData()
        On Error GoTo Eror
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        Dim selectSQL As String = "SELECT ID,Latitude,Longitude,XL,YL,Dist,Vel,Hasl,Hae,Heading,ImgA,MN,PS FROM GPRInf WHERE ID =" & SelIndRep
        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString
        CN.Open()
        Dim dataAdapter As New OleDbDataAdapter(selectSQL, CN)

        Dim CMD As OleDbCommand
        CMD = New OleDbCommand(selectSQL, CN)
        Dim reader As OleDbDataReader = CMD.ExecuteReader(CommandBehavior.SequentialAccess)
        ' If no record has that ID, Read returns False and the first field access raises an error,
        ' which goes to Eror.
        reader.Read()

        LatRap = CStr(reader("Latitude"))
        LonRap = CStr(reader("Longitude"))
        Xrap = CStr(reader("XL"))
        YRap = CStr(reader("YL"))
        DisRap = CStr(reader("Dist"))
        SpeedRap = CStr(reader("Vel"))
        HaslRap = CStr(reader("Hasl"))
        HaeRap = CStr(reader("Hae"))
        HeadRap = CStr(reader("Heading"))

        MapName = CStr(reader("MN"))
        If MapName = "N/A" Then
            MapReport = ""
        Else
            MapReport = MapName
        End If
        PS_Notes = reader("PS")

        CN.Close()
        CMD.Dispose()
        dataAdapter.Dispose()
        System.GC.Collect()
        Exit Sub
' Any failure leaves the report fields as they were, but MapReport is cleared.
Eror:
        System.GC.Collect()
        CN.Close()
        MapReport = ""

    End Sub

    ''' <summary>
    ''' Copies the selected row's ID and map position into the shared state, then refreshes the
    ''' report fields. With no selected row, SelectedRows(0) raises an error and the handler exits,
    ''' keeping the previous IndexToEdit.
    ''' </summary>
    Private Sub GPSDataGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GPSDataGrid.MouseUp
        On Error GoTo Eror
        SelectedIndex = 0
        Dim SelInd As Int64 = GPSDataGrid.SelectedRows(0).Cells(0).Value
        IndexToEdit = SelInd

        SelIndRep = SelInd

        ' Cell 3 is Northing and cell 4 is Easting, going to MapY and MapX.
        MapY = GPSDataGrid.SelectedRows(0).Cells(3).Value
        MapX = GPSDataGrid.SelectedRows(0).Cells(4).Value
        ReadData()
Eror:
    End Sub

    ''' <summary>
    ''' Refreshes the selected record, asks for the report details, and exits if that dialog was
    ''' cancelled. It then settles the map thumbnail and opens frmReport to build the report.
    ''' </summary>
    Private Sub CreateReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateReportToolStripMenuItem.Click
        ReadData()

        dlgNewProject.ShowDialog()

        If CancelMe_RaportName = True Then Exit Sub
        MapReport = SelectedMapR
        ' The map thumbnail is a snapshot of the open map window; without one the report shows none.
        If DrawMap <> 1 Then MapReport = ""
        If MapReport <> "" Then
            If DrawMap = 1 Then
                Carta.GetPictureImage()
                Redraw_To_Report = False
                Carta.PictureBox1.Invalidate()
                path_map = ""
                path_map = ReportMap_name

                ' The open-and-close only checks that the saved map image can be read. MapEx tells
                ' the report whether to include it.
                If System.IO.File.Exists(ProjectGen.path_map) = True Then
                    fs = New System.IO.FileStream(path_map, IO.FileMode.Open, IO.FileAccess.Read)
                    fs.Close()
                    MapEx = True
                Else
                    MapEx = False
                    MapReport = ""
                End If
            End If

        End If
        ' frmR ends up as the default frmReport instance, and CreateReport runs after that form is
        ' shown.
        Dim frmR As New Form
        frmR = frmReport
        frmR.MdiParent = MDIParent1
        frmR.Show()
        frmReport.CreateReport()
    End Sub

    ''' <summary>
    ''' Reads the note (PS) of record IndexToEdit, lets the user edit it in Ps_dialog, and writes
    ''' the result back to the same record.
    ''' </summary>
    Private Sub AddNotesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddNotesToolStripMenuItem.Click
        ProjectGen.UpStr = ""
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        Dim selectSQL As String = "SELECT PS FROM GPRInf WHERE ID =" & IndexToEdit
        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString
        CN.Open()
        Dim dataAdapter As New OleDbDataAdapter(selectSQL, CN)
        Dim cnt2 As Long = 0
        Dim CMD As OleDbCommand
        CMD = New OleDbCommand(selectSQL, CN)
        Dim reader As OleDbDataReader = CMD.ExecuteReader(CommandBehavior.SequentialAccess)
        ' Without a selected row no record has IndexToEdit, and there is no note to edit.
        If Not reader.Read() Then
            reader.Close()
            CN.Close()
            Exit Sub
        End If
        PS_Notes = reader("PS")
        CN.Close()
        CN.Dispose()
        dataAdapter.Dispose()
        CMD.Dispose()
        reader.Close()

        Ps_dialog.ShowDialog()

        ' An empty note is stored as "N/A", the placeholder used elsewhere in the table for absent
        ' values.
        If UpStr = "" Then UpStr = "N/A"
        'Saving the Notes

        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path

        Dim sqlCom As New OleDbCommand
        Dim sqlConn As New OleDbConnection(connectionString)

        ' The note text goes in as the positional ? parameter; OLE DB binds by position, so the
        ' name "@PS" does not matter. The ID is joined into the SQL text.
        sqlCom.CommandText = "Update GPRInf Set PS=? WHERE ID=" & IndexToEdit
        sqlCom.Parameters.AddWithValue("@PS", UpStr)

        sqlCom.Connection = sqlConn
        sqlCom.Connection.Open()
        sqlCom.ExecuteNonQuery()

        sqlConn.Close()
        sqlCom.Dispose()
        System.GC.Collect()
    End Sub

    Private Sub SerchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerchToolStripMenuItem.Click
        dlgSearch.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies the GPRImage BLOB of record IndexToEdit into workFile and shows it in PictureShow and
    ''' in the parent's preview box.
    ''' </summary>
    Private Sub PhotoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhotoToolStripMenuItem.Click

        On Error GoTo Eror
        Me.Cursor = Cursors.WaitCursor
        Dim frm As New Form
        Dim sqlString As String = "SELECT GPRImage FROM GPRInf WHERE ID =" & IndexToEdit
        Dim sqlCom As OleDbCommand
        Dim sqlConn As New OleDbConnection

        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        sqlConn.ConnectionString = connectionString
        If sqlConn.State <> ConnectionState.Open Then
            sqlConn.Open()
        End If


        sqlCom = New OleDbCommand(sqlString, sqlConn)
        ' GetBytes copies at most this many bytes, so a longer BLOB is cut at 30,000,000 bytes.
        Dim bufferSize As Integer = 30000000
        ' 30 MB
        Dim outByte(bufferSize - 1) As Byte ' The bytestream to be written to a file
        Dim retval As Int64 ' The bytes returned from GetBytes
        Dim startIndex As Int64 = 0 ' The starting position in the BLOB output
        Dim theImagePath As String = ""
        Dim reader As OleDbDataReader = sqlCom.ExecuteReader(CommandBehavior.SequentialAccess)
        reader.Read()
        ' Truncate empties the existing temp file, so each photo replaces the last.
        Dim outStream As New IO.FileStream(workFile, _
                    IO.FileMode.Truncate)
        Dim writer As New IO.BinaryWriter(outStream)
        startIndex = 0
        retval = reader.GetBytes(0, 0, outByte, 0, bufferSize)
        ' Only the retval bytes read are the photo.
        writer.Write(outByte, 0, CInt(retval))
        writer.Flush()
        writer.Close()
        reader.Close()
        ' PictureShow is shown once; later calls only swap its image while ShowPhoto stays True.
        If ShowPhoto = False Then
            frm = PictureShow
            frm.MdiParent = MDIParent1
            frm.Show()
            ShowPhoto = True
        End If
        ' Image.FromFile keeps the file locked until disposed. Copying into a new Bitmap and then
        ' disposing PhotoImage releases workFile for the next Truncate.
        Dim PhotoImage As Image = Image.FromFile(workFile)
        PictureShow.PhotoPictureBox.Image = New Bitmap(PhotoImage)
        MDIParent1.PictureBox2.Image = PictureShow.PhotoPictureBox.Image
        MDIParent1.Camera_on.Image = MDIParent1.Camera_on1.Image
        PhotoImage.Dispose()
        If sqlConn.State = ConnectionState.Open Then
            sqlConn.Close()
            sqlConn.Dispose()
        End If
        outStream.Close()
        outStream.Dispose()
        System.GC.Collect()
        Me.Cursor = Cursors.Default
        Exit Sub
Eror:
        ' Every error ends here, including a missing record or empty image, and shows the same
        ' message.
        If outStream IsNot Nothing Then outStream.Close()
        If reader IsNot Nothing Then reader.Close()
        If sqlConn.State = ConnectionState.Open Then
            sqlConn.Close()
            sqlConn.Dispose()
        End If
        Me.Cursor = Cursors.Default
        MsgBox("No pictures available")
        GC.Collect()
    End Sub

    Private Sub GPSDataGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GPSDataGrid.CellContentClick

    End Sub

    Private Sub frmMain_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave

        ' Leaving the form asks the map window, when open (DrawMap = 1), to repaint; frmMain_Move
        ' clears RePaintMap again.
        RePaintMap = True
        If ProjectGen.DrawMap = 1 Then Carta.PictureBox1.Invalidate()
    End Sub

    Private Sub frmMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ProjectGen.RePaintMap = False
        ' Keeps the form from being dragged above or left of the parent's client area.
        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0

    End Sub


    ''' <summary>
    ''' Treats the selected record ID as a marker number. It is checked against Amount_Markers and
    ''' then used in the zero-based SpMarkers, so ID 3 selects SpMarkers(2).
    ''' </summary>
    Private Sub ShowMarkerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowMarkerToolStripMenuItem.Click

        SelM_Nr = IndexToEdit
        ' No row selected yet: there is no marker to show.
        If SelM_Nr < 1 Then Exit Sub
        If SelM_Nr > Amount_Markers Then
            MsgBox("The data file amount of markers does not match " & vbLf & vbCr & " the database amount of entries.")
            Exit Sub
        End If
        SelectedMarker = SpMarkers(IndexToEdit - 1)

        Dim frmdzt As New Form
        frmdzt = dlgDZT
        frmdzt.MdiParent = Me.MdiParent
        ' The DZT dialog is shown the first time; once loaded, only its markers are redrawn.
        If general.DZT_loaded = False Then
            frmdzt.Show()
        Else
            dlgDZT.RedrawMarkers()
        End If
    End Sub

    Private Sub GPSDataGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GPSDataGrid.MouseDown
        ' Same menu-item check as in Load, run on each click in the grid.
        If SelectedDZT_file = "" Then
            Me.mnuReport.Items(4).Enabled = False
        Else
            Me.mnuReport.Items(4).Enabled = True
        End If
    End Sub

    Private Sub mnuReport_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuReport.Opening

    End Sub
End Class
