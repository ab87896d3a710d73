' Event handlers of the MDI parent form for map and photo export, timed GPS sampling and loading
' .dzt radar files into a project. These methods share state through form and module fields rather
' than parameters. Examples are ProjectFolder, startD, the current and last-sampled coordinates,
' and the parallel DBnames/SPnames lists. Run must set startD before either sampling timer records
' anything. Stop only clears startD, and each timer then turns itself off on its next tick.
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Data
Imports System.IO
Imports System.Data.OleDb
Imports System.Math

Imports GpsToolsNET
Imports Microsoft.VisualBasic

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    Private Sub SaveMapAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveMapAsToolStripMenuItem.Click
        Dim format As String
        Dim SFile As String

        ' FileName is cleared so that an empty name afterwards means the dialog was cancelled.
        With MySaveDialog
            .DefaultExt = "bmp"
            .Filter = "BMP file (*.bmp)|*.bmp|TIFF image (*.tiff;*.tif)|*.tiff;*.tif|Gif file (*.gif)|*.gif|PNG image (*.png)|*.png|JPEG image (*.jpg)|*.jpg"

            .InitialDirectory = ProjectFolder
            .FileName = ""
        End With

        ' The dialog result is ignored, and cancelling is detected through the empty FileName
        ' instead.
        MySaveDialog.ShowDialog()

        If MySaveDialog.FileName <> "" Then
            SFile = MySaveDialog.FileName
            ' The SaveAS_ calls take no path argument, so the chosen path is stored here before
            ' dispatch.
            SaveImagePath = SFile
            ' The extension is compared in lower case, so "Map.TIF" gives ".tif" and takes the
            ' TIFF branch. An extension outside the five listed saves nothing.
            format = Path.GetExtension(SFile).ToLower()

            If format = ".bmp" Then
                Carta.SaveAS_bmp()
            End If

            If format = ".gif" Then
                Carta.SaveAS_gif()
            End If

            If format = ".tiff" Or format = ".tif" Then
                Carta.SaveAS_tiff()
            End If

            If format = ".png" Then
                Carta.SaveAS_png()
            End If

            If format = ".jpg" Then
                Carta.SaveAS_jpg()
            End If

        End If

    End Sub

    Private Sub SaveFileDialog2_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        AddMapLibraryNu()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' Saving requires an open project folder.
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If

        SaveProjectAs()
    End Sub

    Private Sub GPS_st_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPS_st.Click
    End Sub


    Private Sub GPS_st_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GPS_st.TextChanged
    End Sub

    Private Sub GPS_off_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GPS_off.MouseDown
        Dim PN As Short

        ' PortName is shown one higher, so a PortName of 2 reads "COM3". This handler only updates
        ' the status text.
        PN = PortName + 1
        GPS_st.Text = "Trying to connect to port " & "COM" & CStr(PN)
    End Sub


    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        dlgAbout.ShowDialog()
    End Sub

    Private Sub TextFileFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextFileFormatToolStripMenuItem.Click
        CreateTextFile.ShowDialog()
    End Sub

    Private Sub CsvFileFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CsvFileFormatToolStripMenuItem.Click
        CreateReport = 0
        CreateCSV_File.ShowDialog()
    End Sub

    Public Sub GetPhoto()
        ' Any failure below jumps to Eror_Handler, which closes what was opened and reports that
        ' no picture is available.
        On Error GoTo Eror_Handler

        ' An index of 0, or photos being switched off, leaves PictureBox2 unchanged.
        If Sel_P_index = 0 Then
            Exit Sub
        End If

        If ShowPhoto = False Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor

        Dim F2 As New System.Windows.Forms.Form

        Dim cmd As OleDb.OleDbCommand = Nothing
        Dim sql As String = "SELECT GPRImage FROM GPRInf WHERE ID =" & Sel_P_index
        Dim Control As OleDb.OleDbConnection = Nothing
        Control = New System.Data.OleDb.OleDbConnection()
        Dim connectionString As String

        ' The connection uses the Jet 4.0 OLE DB provider on the project database at File_Path.
        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & File_Path
        Control.ConnectionString = connectionString
        If Control.State <> ConnectionState.Open Then
            Control.Open()
        End If

        cmd = New OleDbCommand(sql, Control)

        Dim MyFileStream As FileStream
        Dim MyBinaryWriter As BinaryWriter

        Dim chunkSize As Integer = 30000000
        ' VB array bounds are inclusive, so this buffer holds chunkSize + 1 bytes. GetBytes below
        ' reads at most chunkSize of them in a single call.
        Dim FotoBuff(chunkSize) As Byte
        Dim ReadBytes As Long = 0
        Dim outString As String = ""

        Dim MyReader As OleDbDataReader
        ' SequentialAccess streams the blob column, which is read once from offset 0. If Read
        ' finds no row, GetBytes fails and control goes to the handler.
        MyReader = cmd.ExecuteReader(CommandBehavior.SequentialAccess)
        MyReader.Read()

        ' Truncate requires workFile to exist already. It empties the file so that no bytes from a
        ' longer earlier photo remain.
        MyFileStream = New FileStream(workFile, FileMode.Truncate)
        MyBinaryWriter = New BinaryWriter(MyFileStream)

        ReadBytes = 0

        Dim ID As Long
        ' GetBytes returns the number of bytes copied, and that count is stored in ID.
        ID = MyReader.GetBytes(0, 0, FotoBuff, 0, chunkSize)
        ' Only the ID bytes read are the photo.
        MyBinaryWriter.Write(FotoBuff, 0, CInt(ID))
        MyBinaryWriter.Flush()
        MyBinaryWriter.Close()
        MyReader.Close()

        Photo_path_save = ProjectFolder & "\Reports\t.bmp"

        Dim sF As System.Drawing.Image = Image.FromFile(workFile)
        ' The picture box gets a copy of the bitmap, so disposing sF releases workFile for the
        ' next photo.
        PictureBox2.Image = New Bitmap(sF)

        sF.Dispose()

        If Control.State = ConnectionState.Open Then
            Control.Close()
            Control.Dispose()
        End If

        ' BinaryWriter.Close already closed this stream, so closing and disposing it again does
        ' nothing further.
        MyFileStream.Close()
        MyFileStream.Dispose()

        GC.Collect()

        Cursor = Cursors.Default
        Exit Sub

Eror_Handler:
        Cursor = Cursors.Default
        ' The stream and reader are checked for Nothing because the error may come before they are
        ' created.
        If MyFileStream IsNot Nothing Then MyFileStream.Close()
        If MyReader IsNot Nothing Then MyReader.Close()
        If Control.State = ConnectionState.Open Then
            Control.Close()
            Control.Dispose()
        End If

        MsgBox("No pictures available")

    End Sub

    Private Sub SavePhotoAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePhotoAsToolStripMenuItem.Click
        Dim format As String
        Dim SFile As String

        ' PictureBox2 is filled from the database first, and that image is the one written out.
        GetPhoto()

        With MySaveDialog
            .DefaultExt = "bmp"
            .Filter = "BMP file (*.bmp)|*.bmp|JPEG image (*.jpg)|*.jpg"

            .InitialDirectory = ProjectFolder
            .FileName = ""
        End With

        MySaveDialog.ShowDialog()

        SFile = MySaveDialog.FileName
        If SFile = "" Then
            ' On cancel the loaded photo is cleared so it is not left on display.
            PictureBox2.Image = Nothing
            Exit Sub
        End If
        SaveImagePath = SFile
        format = Path.GetExtension(SFile).ToLower()
        ' The image is written to Reports\t.bmp under the project and then copied over the chosen
        ' file, so the Reports folder must exist. For a .jpg choice the temporary file keeps the
        ' .bmp name but holds JPEG data, which the copy carries unchanged.
        Photo_path_save = ProjectFolder & "\Reports\t.bmp"

        If format = ".bmp" Then
            PictureBox2.Image.Save(Photo_path_save.Replace("\", "/"), ImageFormat.Bmp)
            File.Copy(Photo_path_save, SFile, True)
        End If

        If format = ".jpg" Then
            lngFileFormat = ImageFormat.Jpeg
            PictureBox2.Image.Save(Photo_path_save.Replace("\", "/"), lngFileFormat)
            File.Copy(Photo_path_save, SFile, True)
        End If

        ' Other extensions write nothing, so there may be no temporary file to delete.
        If File.Exists(Photo_path_save) Then Kill(Photo_path_save)

        PictureBox2.Image = Nothing

    End Sub

    Private Sub RunToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunToolStripMenuItem.Click
        ' Sampling needs a connected GPS and does nothing if a run is already active.
        If GPSConnected = False Then Exit Sub
        If startD Then Exit Sub
        DoPictur = True
        startD = True
        ' The sampling timers start as in RUN_Click.
        StopFix = False
        ' TimeMetr picks the sampling mode. With 1 the time timer fires every BySec seconds, so
        ' BySec 5 gives 5000 ms. With 0 the distance timer runs.
        If TimeMetr = 1 Then tmFix.Interval = BySec * 1000 : tmFix.Enabled = True
        If TimeMetr = 0 Then tmDist.Enabled = True
        RUN.Image = Stop_run.Image
        ResizeORLoadMap = False
        RUN.Text = "Stop"

        ResizeORLoadMap = False

        ' When drawing is on, the track arrays shrink to one element and ArIndex restarts, so the
        ' new run draws a fresh track.
        If DrawMap = 1 Then
            ArIndex = 0
            ReDim ShowYArray(0)
            ReDim ShowXArray(0)
            ResizeORLoadMap = False
        End If
    End Sub

    Private Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        ' Stop does not disable the timers. They see startD False on their next tick and turn
        ' themselves off.
        If startD = False Then Exit Sub
        startD = False
        RUN.Image = Run1.Image
        RUN.Text = "Run"
        ResizeORLoadMap = True

        ' The map is recalculated and repainted once the run ends.
        If DrawMap = 1 Then
            Carta.RecalcDbVal()
            Carta.PictureBox1.Invalidate()
        End If

    End Sub

    Private Sub Obj_On1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Obj_On_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Obj_On1.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        ' DrawingObj 0 means no objects are stored, so there is nothing to toggle.
        If DrawingObj = 0 Then
            MsgBox("There is no objects saved in this project!", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If

        ' Each click alternates: the first shows the objects, and the next hides them by clearing
        ' IsbmpHere and reloading the selected map.
        If ShowObject = False Then
            Carta.ShowObj()
            ShowObject = True
        ElseIf ShowObject = True Then
            ShowObject = False
            IsbmpHere = False
            Carta.ReadSelectedMap()
        End If
    End Sub

    Private Sub Add_Object_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Object.Click
        If ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If
        AddObject()
        ' The object overlay is marked as shown, so the next toggle click hides it.
        ShowObject = True
    End Sub

    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click
        Help.ShowHelp(Me, System.Windows.Forms.Application.StartupPath & "\geopointer_x.chm")
    End Sub


    '--------------------------------------------
    Private Sub GetData_GPS()
        Dim B_Ec As Boolean = False
        ' With radar in use, a failed connection check disables the radar and the GPS port and
        ' resets the status controls. It then returns before any point is recorded.
        If UseRadar = 1 Then
            CheckConnection()
            If ErrorConnection = True Then
                UseRadar = 0
                objParser.PortEnabled = False
                objParser.PortEnabled = False
                GPSConnected = False
                GPS_st.Text = "GPS Desconnected"
                GPS_off.Visible = False : GPS_off1.Visible = True
                GPS_off.Text = "Connect GPS"
                MsgBox("Error in connection", MsgBoxStyle.Critical, "GeoPointerX ®")
                Exit Sub
            End If
        End If

        B_Ec = False

        ' B_Ec is True when the position equals the one stored after the last distance sample.
        ' Among these methods, only tmDist_Tick updates the stored position.
        If EastingY_do_ec = EastingY And NorthingX_do_ec = NorthingX Then
            B_Ec = True
        End If

        ' With Eq 0 every call records a point. With Eq 1 a point is recorded only when the
        ' position has changed. UsCamera picks whether a picture is saved or only database values.
        ' Either way, UppdateTabCart runs after the record.
        If Eq = 0 Then
            If UsCamera = 1 Then
                Save_Picture()
                UppdateTabCart()
            End If
            If UsCamera = 0 Then
                SaveToDB_NoCamera()
                UppdateTabCart()
            End If
        End If

        If Eq = 1 Then
            If B_Ec = False Then
                If UsCamera = 1 Then
                    Save_Picture()
                    UppdateTabCart()
                End If
                If UsCamera = 0 Then
                    SaveToDB_NoCamera()
                    UppdateTabCart()
                End If
            End If
        End If

    End Sub

    Private Sub tmFix_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmFix.Tick
        ' Errors from GetData_GPS land on the empty handler and are ignored, so the timer keeps
        ' firing.
        On Error GoTo ERR_Handler
        If startD = False Then
            tmFix.Enabled = False
            Exit Sub
        End If

        GetData_GPS()
        Exit Sub

ERR_Handler:

    End Sub

    Private Sub tmDist_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmDist.Tick
        On Error GoTo ERR_Handler
        If startD = False Then
            tmDist.Enabled = False : Exit Sub
        End If

        ' AktivateDistanse is compared against the metre threshold: with ByMeters 10, a value of
        ' 10.4 triggers a sample and is then reset to 0. If GetData_GPS raises an error, control
        ' jumps past the reset, so the next tick tries again.
        If AktivateDistanse >= ByMeters Then

            ' Pending window messages are processed before the sample is taken.
            System.Windows.Forms.Application.DoEvents()
            GetData_GPS()
            AktivateDistanse = 0

            ' The sampled position is remembered so that GetData_GPS can skip unchanged positions
            ' when Eq is 1.
            EastingY_do_ec = EastingY
            NorthingX_do_ec = NorthingX

        End If

        Exit Sub

ERR_Handler:

    End Sub



    Private Sub tmPanel_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmPanel.Tick
        ' The controls are repainted on every tick. The timer turns itself off once ShowPanel is
        ' False, after one last repaint.
        frmControls.InvalidateControls()

        If ShowPanel = False Then
            tmPanel.Enabled = False
        End If

    End Sub

    Private Sub AddDztFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDztFileToolStripMenuItem.Click
        Dim F2 As New System.Windows.Forms.Form
        Dim removeSP As Boolean = False
        Dim origName As String
        Dim outputFileSP As String

        ' A single file number serves both writes to the project .gpx file.
        Dim FileNumber As Long = FreeFile()

        If ProjectGen.ProjectFolder = "" Then
            MsgBox("Create/Open Project", MsgBoxStyle.Critical, "GeoPointerX ®")
            Exit Sub
        End If

        ' ReadGPX_file fills DBnames and SPnames as parallel lists, so index ik pairs a database
        ' with its .sp file.
        ReadGPX_file()

        For ik = 0 To UBound(DBnames)
            ' Both paths are normalized to forward slashes before they are compared.
            If ProjectGen.File_Path.Replace("\", "/") = Replace(DBnames(ik), "\", "/") Then
                SelectedSPnames = SPnames(ik)
                ' Cancelling aborts the import. Accepting deletes the .gpx list, the .sp file and
                ' its .txt and .csv companions.
                If MsgBox("This Database already has data file.Delete it?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    MsgBox(SelectedSPnames)
                    Kill(ProjectFile_gpx)
                    removeSP = True ' file to remove from Tree

                    origName = SelectedSPnames
                    Kill(SelectedSPnames)

                    If My.Computer.FileSystem.FileExists(SelectedSPnames) = True Then
                        MsgBox("Still exist")
                        Kill(SelectedSPnames)
                    End If

                    origName = SelectedSPnames.Replace(".sp", ".txt")
                    If File.Exists(origName) Then Kill(origName)
                    origName = SelectedSPnames.Replace(".sp", ".csv")
                    If File.Exists(origName) Then Kill(origName)

                    frmTree.treeFiles.Nodes.Clear()
                    frmTree.StartNode()

                    ' The .gpx file was just deleted, so Append creates it anew. Every entry
                    ' except the removed one is written back in "database#sp" form.
                    FileOpen(FileNumber, ProjectFile_gpx, OpenMode.Append)

                    For i = 0 To UBound(DBnames)
                        If i <> ik Then
                            Print(FileNumber, DBnames(i) & "#" & SPnames(i) & vbNewLine)
                        End If
                    Next


                    FileClose(FileNumber)

                Else
                    Exit Sub
                End If


                Exit For
            End If

        Next ik

        Dim Filter As String
        Filter = "GSSI Files(*.dzt)|*.dzt"

        FileReadOnlyCopy = ""
        MyTmpFile = ""
        OpenFileName = ""
        StopLoad = False

        NotCorrupted = True

        Dim FileOpenDialog As New System.Windows.Forms.OpenFileDialog
        FileOpenDialog.Filter = Filter
        Dim Response As System.Windows.Forms.DialogResult
        Response = FileOpenDialog.ShowDialog(Me)
        If Response = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Dim FileSelectedForLoad As String
            FileSelectedForLoad = FileOpenDialog.FileName
            origName = LCase(My.Computer.FileSystem.GetName(FileOpenDialog.FileName))
            OrigFileName = origName

            ' The replacement applies to every "dzt" in the lower-cased name, so "line1.dzt"
            ' becomes "line1.sp". The .sp, .csv and .txt outputs all land in the project's
            ' DataFiles folder.
            outputFileSP = origName.Replace("dzt", "sp")
            MyTmpFile = ProjectFolder & "\DataFiles\" & outputFileSP

            Dim MyOldSpFile As String
            MyOldSpFile = ProjectFolder & "\DataFiles\" & outputFileSP

            outputFileSP = origName.Replace("dzt", "csv")
            Path_csv = ProjectFolder & "\DataFiles\" & outputFileSP

            outputFileSP = origName.Replace("dzt", "txt")
            Path_info = ProjectFolder & "\DataFiles\" & outputFileSP

            Dim Extension As String = Path.GetExtension(FileOpenDialog.FileName)
            OpenFileName = FileOpenDialog.FileName
            OpenFileRealPath = OpenFileName
            LastPath = (My.Computer.FileSystem.GetParentPath(OpenFileRealPath))
            Dim file As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(OpenFileName)
            ' A read-only source is copied, the read-only flag on the copy is cleared, and
            ' OpenFileRealPath is switched to the copy. The original stays untouched.
            If file.IsReadOnly = True Then
                FileReadOnlyCopy = (System.Windows.Forms.Application.StartupPath) & "copy.sp"

                Try
                    System.IO.File.Copy(OpenFileName, FileReadOnlyCopy, True)
                Catch ex As Exception
                    ' Without the copy there is nothing to read.
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "GeoPointerX ®")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim file2 As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(FileReadOnlyCopy)
                file2.IsReadOnly = False
                OpenFileRealPath = FileReadOnlyCopy
            End If

            ' The marker count and array are reset before the new file is read.
            Amount_Markers = 0
            ReDim SpMarkers(0)

            Read_dzt_Files()

            ProjectFile_gpx = ProjectFolder & "\" & ProjectName & ".gpx"

            ' The new database-to-.sp pairing is appended in the same "database#sp" form.
            ' ReadGPX_file then reloads the lists.
            FileOpen(FileNumber, ProjectFile_gpx, OpenMode.Append)
            Print(FileNumber, ProjectGen.File_Path & "#" & MyOldSpFile & vbNewLine)
            FileClose(FileNumber)


            CurSpFile = MyOldSpFile

            DataSP = True

            ReadGPX_file()

        End If
        ' The cursor is reset and the tree rebuilt whether or not a file was chosen.
        Me.Cursor = Cursors.Default

        frmTree.treeFiles.Nodes.Clear()
        frmTree.StartNode()

        Exit Sub


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim F2 As New System.Windows.Forms.Form

        ' The new Form is replaced at once by the dlgDZT instance, which opens as a child of this
        ' MDI parent.
        F2 = dlgDZT

        F2.MdiParent = Me
        F2.Show()

    End Sub

    Private Sub HelpMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenu.Click
    End Sub

    Private Sub ToolStrip_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip.ItemClicked
    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        ' The three registration fields are blanked so the dialog always opens empty.
        Registration.Nom.Text = ""
        Registration.text2.Text = ""
        Registration.Text1.Text = ""

        Registration.ShowDialog()
    End Sub

    Private Sub MDIParent1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
    End Sub

    Private Sub MenuStrip_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MenuStrip.MouseDown
    End Sub

    Private Sub ProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectToolStripMenuItem.Click
    End Sub
End Class
