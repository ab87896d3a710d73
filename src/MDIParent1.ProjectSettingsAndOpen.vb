' Saves the general settings to INI files, switches child windows (camera, instrument rack, map)
' on and off from menu items, tests the USB serial device, and opens a project from a .gpx file.
' Opening a project sets ProjectFolder, ProjectName, File_Path and FileINIDir, then shows frmMain.
' It then reads the project INI through ReadPrINI, shows and positions Carta when DrawMap is 1,
' reads the .gpx file, and loads the matching CSV and header files. The toggles keep shared flags
' (CameraLoad, PanelLoad, DrawMap, UsCamera) in step with menu check marks and toolbar images. The
' open handler disables the New and Open menu items until NewProjectToolStripMenuItem_Click
' re-enables them.
#Region "Libraries"
Imports VB = Microsoft.VisualBasic
Imports VBCompilers = Microsoft.VisualBasic.CompilerServices
Imports System
Imports System.Drawing
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.DialogResult
Imports System.Windows.Forms.BorderStyle
Imports System.Windows.Forms.FormWindowState
Imports System.IO
Imports System.Math
Imports System.Data.OleDb
Imports System.IO.Ports
Imports GpsToolsNET
#End Region
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save defaults to Projec.ini file
    ''' </summary>
    Sub Save_Def()
        Dim name As String
        Dim variable As String
        Dim value As String
        Dim fName As String
        Dim result As String


        ' Every key goes to section "Gen" of SourseINIF. Each numeric setting is converted
        ' implicitly to text when assigned to value, so UsCamera = 1 is written as "1". The result
        ' of AddToINI is overwritten each time and never inspected, so every key is attempted
        ' whatever earlier calls returned.
        fName = SourseINIF
        name = "Gen"
        variable = "UsCamera"
        value = UsCamera
        result = AddToINI(name, variable, value, fName)

        variable = "TimeMetr"
        value = TimeMetr
        result = AddToINI(name, variable, value, fName)

        variable = "BySec"
        value = BySec
        result = AddToINI(name, variable, value, fName)

        variable = "ByMeters"
        value = ByMeters
        result = AddToINI(name, variable, value, fName)

        variable = "DefDir"
        value = DefDir
        result = AddToINI(name, variable, value, fName)

        variable = "UseRadar"
        value = UseRadar
        result = AddToINI(name, variable, value, fName)

        ' TrigerValue is also the number CheckConnection turns into the byte it sends to the
        ' device.
        variable = "TrigerValue"
        value = TrigerValue
        result = AddToINI(name, variable, value, fName)

        variable = "DatumValue"
        value = DatumValue
        result = AddToINI(name, variable, value, fName)

        variable = "Bound"
        value = Bound
        result = AddToINI(name, variable, value, fName)

        variable = "LengthSyst"
        value = LengthSyst
        result = AddToINI(name, variable, value, fName)

        variable = "VelSyst"
        value = VelSyst
        result = AddToINI(name, variable, value, fName)

        variable = "LLShow"
        value = LLShow
        result = AddToINI(name, variable, value, fName)

        ' DrawMap is both the stored setting and the live state of the map window, toggled by
        ' MapToolStripMenuItem1_Click.
        variable = "DrawMap"
        value = DrawMap
        result = AddToINI(name, variable, value, fName)

        variable = "Eq"
        value = Eq
        result = AddToINI(name, variable, value, fName)

        variable = "FindRes"
        value = FindRes
        result = AddToINI(name, variable, value, fName)

        variable = "useRed"
        value = useRed
        result = AddToINI(name, variable, value, fName)

        variable = "useGreen"
        value = useGreen
        result = AddToINI(name, variable, value, fName)

        variable = "useBlue"
        value = useBlue
        result = AddToINI(name, variable, value, fName)

        variable = "TypeM"
        value = TypeM
        result = AddToINI(name, variable, value, fName)

        variable = "TypeX_s"
        value = TypeX_s
        result = AddToINI(name, variable, value, fName)

        variable = "TypeX_W"
        value = TypeX_W
        result = AddToINI(name, variable, value, fName)

        variable = "Big_el"
        value = Big_el
        result = AddToINI(name, variable, value, fName)

        variable = "Sm_el"
        value = Sm_el
        result = AddToINI(name, variable, value, fName)

        variable = "Sxx"
        value = Sxx
        result = AddToINI(name, variable, value, fName)

        variable = "LMSS"
        value = LMSS
        result = AddToINI(name, variable, value, fName)

        variable = "useRed_T"
        value = useRed_T
        result = AddToINI(name, variable, value, fName)

        variable = "useGreen_T"
        value = useGreen_T
        result = AddToINI(name, variable, value, fName)

        variable = "useBlue_T"
        value = useBlue_T
        result = AddToINI(name, variable, value, fName)

        variable = "useRed_Text"
        value = useRed_Text
        result = AddToINI(name, variable, value, fName)

        variable = "useGreen_Text"
        value = useGreen_Text
        result = AddToINI(name, variable, value, fName)

        variable = "useBlue_Text"
        value = useBlue_Text
        result = AddToINI(name, variable, value, fName)

        variable = "TitelColor"
        value = TitelColor
        result = AddToINI(name, variable, value, fName)

        variable = "TextColor"
        value = TextColor
        result = AddToINI(name, variable, value, fName)

    End Sub
    ''' <summary>
    ''' Save defaults to the project INI file
    ''' </summary>
    Sub SaveToINIProject()
        Dim name As String
        Dim variable As String
        Dim value As String
        Dim fName As String
        Dim result As String

        ' Writes the same keys in the same order as Save_Def, but into FileINIDir, which the open
        ' handler sets to the project's Database folder. A new setting must be added to both
        ' methods to keep the two files alike. Before any project is opened, FileINIDir holds
        ' whatever value it had on entry.
        fName = FileINIDir
        name = "Gen"
        variable = "UsCamera"
        value = UsCamera
        result = AddToINI(name, variable, value, fName)

        variable = "TimeMetr"
        value = TimeMetr
        result = AddToINI(name, variable, value, fName)

        variable = "BySec"
        value = BySec
        result = AddToINI(name, variable, value, fName)

        variable = "ByMeters"
        value = ByMeters
        result = AddToINI(name, variable, value, fName)

        variable = "DefDir"
        value = DefDir
        result = AddToINI(name, variable, value, fName)

        variable = "UseRadar"
        value = UseRadar
        result = AddToINI(name, variable, value, fName)

        variable = "TrigerValue"
        value = TrigerValue
        result = AddToINI(name, variable, value, fName)

        variable = "DatumValue"
        value = DatumValue
        result = AddToINI(name, variable, value, fName)

        variable = "Bound"
        value = Bound
        result = AddToINI(name, variable, value, fName)

        variable = "LengthSyst"
        value = LengthSyst
        result = AddToINI(name, variable, value, fName)

        variable = "VelSyst"
        value = VelSyst
        result = AddToINI(name, variable, value, fName)

        variable = "LLShow"
        value = LLShow
        result = AddToINI(name, variable, value, fName)

        variable = "DrawMap"
        value = DrawMap
        result = AddToINI(name, variable, value, fName)

        variable = "Eq"
        value = Eq
        result = AddToINI(name, variable, value, fName)

        variable = "FindRes"
        value = FindRes
        result = AddToINI(name, variable, value, fName)

        variable = "useRed"
        value = useRed
        result = AddToINI(name, variable, value, fName)

        variable = "useGreen"
        value = useGreen
        result = AddToINI(name, variable, value, fName)

        variable = "useBlue"
        value = useBlue
        result = AddToINI(name, variable, value, fName)

        variable = "TypeM"
        value = TypeM
        result = AddToINI(name, variable, value, fName)

        variable = "TypeX_s"
        value = TypeX_s
        result = AddToINI(name, variable, value, fName)

        variable = "TypeX_W"
        value = TypeX_W
        result = AddToINI(name, variable, value, fName)

        variable = "Big_el"
        value = Big_el
        result = AddToINI(name, variable, value, fName)

        variable = "Sm_el"
        value = Sm_el
        result = AddToINI(name, variable, value, fName)

        variable = "Sxx"
        value = Sxx
        result = AddToINI(name, variable, value, fName)

        variable = "LMSS"
        value = LMSS
        result = AddToINI(name, variable, value, fName)

        variable = "useRed_T"
        value = useRed_T
        result = AddToINI(name, variable, value, fName)

        variable = "useGreen_T"
        value = useGreen_T
        result = AddToINI(name, variable, value, fName)

        variable = "useBlue_T"
        value = useBlue_T
        result = AddToINI(name, variable, value, fName)

        variable = "useRed_Text"
        value = useRed_Text
        result = AddToINI(name, variable, value, fName)

        variable = "useGreen_Text"
        value = useGreen_Text
        result = AddToINI(name, variable, value, fName)

        variable = "useBlue_Text"
        value = useBlue_Text
        result = AddToINI(name, variable, value, fName)

        variable = "TitelColor"
        value = TitelColor
        result = AddToINI(name, variable, value, fName)

        variable = "TextColor"
        value = TextColor
        result = AddToINI(name, variable, value, fName)

    End Sub
    ''' <summary>
    ''' Standart Exit Action
    ''' </summary>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' SaveToINI runs before Application.Exit because Exit closes every form and ends the
        ' message loop.
        SaveToINI()

        Application.Exit()
    End Sub
    ''' <summary>
    ''' Swtichg On Off Camera within a Mdi
    ''' </summary>
    Private Sub CameraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CameraToolStripMenuItem.Click

        ' frmChild starts as a throwaway Form and is then pointed at the PictureShow instance. The
        ' two If blocks never both run because each ends with Exit Sub.
        Dim frmChild As New Form
        ' CameraLoad is only read here and not changed by this handler. UsCamera is set to 1 or 0
        ' so the choice is written by the INI savers.
        If CameraLoad = False Then
            UsCamera = 1
            frmChild = PictureShow
            frmChild.MdiParent = Me
            frmChild.Show()
            CameraToolStripMenuItem.Checked = True
            ' The toolbar icon is swapped by copying the Image of a hidden picture holder
            ' (Camera_on1 or Camera_off).
            Camera_on.Image = Camera_on1.Image
            Exit Sub
        End If
        If CameraLoad = True Then
            UsCamera = 0
            PictureShow.Close()
            CameraToolStripMenuItem.Checked = False
            Camera_on.Image = Camera_off.Image
            Exit Sub
        End If


    End Sub
    ''' <summary>
    ''' Visible invisible instrument rack
    ''' </summary>
    Private Sub InstrumentRackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstrumentRackToolStripMenuItem.Click

        Dim frmChild As New Form
        ' Unlike the camera toggle, this handler flips PanelLoad itself, together with ShowPanel,
        ' so the next click takes the other branch.
        If PanelLoad = False Then
            Panel_on.Image = Panel_on1.Image
            PanelLoad = True
            ShowPanel = True
            frmChild = frmControls
            frmChild.MdiParent = Me
            frmChild.Show()
            InstrumentRackToolStripMenuItem.Checked = True
            Exit Sub
        End If
        If PanelLoad = True Then
            Panel_on.Image = Panel_off.Image
            PanelLoad = False
            ShowPanel = False
            frmControls.Close()
            InstrumentRackToolStripMenuItem.Checked = False
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Close Project && reopen menu project
    ''' </summary>
    Private Sub NewProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewProjectToolStripMenuItem.Click

        ' CloseProject runs first, then New and Open are re-enabled, because the open handler
        ' disables both while a project is loaded.
        CloseProject()
        NewToolStripMenuItem1.Enabled = True
        OpenAnalProjectToolStripMenuItem.Enabled = True
    End Sub
    ''' <summary>
    ''' Exit program
    ''' </summary>
    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click

        ' Closing the MDI parent also closes its MDI children. Unlike
        ' ExitToolsStripMenuItem_Click, this does not call SaveToINI first.
        Close()
    End Sub
    ''' <summary>
    ''' Button for testing connection
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CheckConnection()
    End Sub
    ''' <summary>
    ''' Check ComPort Connection with syntax for D2XXUnit Class
    ''' </summary>
    Sub CheckConnection()
        ' Any runtime error jumps to SerialPortError. ErrorConnection is cleared first, so it ends
        ' True only when an error path is taken.
        On Error GoTo SerialPortError
        ErrorConnection = False

        Dim ByteVersion As Int16
        Dim VersionNumber As Integer
        Dim TmpLong As Integer
        Dim TmpString As String
        Dim BytesWritten As Integer
        Dim TmpWord As Integer
        Dim ReadString As String
        Dim SendString As String
        Dim rxbuffer As Integer

        Dim NumberOfDevices As Integer
        Dim DeviceInfo As String
        Dim Description As String
        Dim SerialNum As String

        NumberOfDevices = 0
        DeviceInfo = vbNullChar
        ' The device count and the status stored here are not tested. The calls below address
        ' device index 0 only.
        D2XX_Unit_NET.FT_Status = D2XX_Unit_NET.FT_GetNumberOfDevices(NumberOfDevices, DeviceInfo, &H80000000)

        'Get Serial Number and Device Description for the first device that was found
        Dim temp As String
        ' The string is pre-sized as a buffer for the driver to fill. The text is then cut at the
        ' first null character. If no null is present, InStr returns 0 and Left is asked for
        ' length -1, which raises an error and lands in SerialPortError.
        temp = Space(16)
        FT_Status = FT_GetDeviceString(0, temp, &H40000001)
        If FT_Status <> FT_OK Then
            GoTo SerialPortError
        Else
            FT_Serial_Number = Strings.Left(temp, InStr(1, temp, vbNullChar) - 1)
            temp = Space(64)
            FT_Status = FT_GetDeviceString(0, temp, &H40000002)
            If FT_Status <> FT_OK Then
                GoTo SerialPortError
            Else
                FT_Description = Strings.Left(temp, InStr(1, temp, vbNullChar) - 1)
                ' ftHandle1 is the handle that every later call uses and that the error path
                ' closes.
                FT_Status1 = FT_OpenByIndex(0, ftHandle1)
                If FT_Status1 <> FT_OK Then
                    GoTo SerialPortError
                End If

                FT_Status1 = FT_ResetDevice(ftHandle1)
                If FT_Status1 <> FT_OK Then
                    GoTo SerialPortError
                End If

                FT_Status1 = FT_Purge(ftHandle1, &H3)   'PURGE RX & TX
                If FT_Status1 <> FT_OK Then
                    GoTo SerialPortError
                End If

                FT_Status1 = FT_SetFlowControl(ftHandle1, &H100, 0, 0) ' FT_FLOW_RTS_CTS
                If FT_Status1 <> FT_OK Then
                    GoTo SerialPortError
                End If

                ' The receive queue size goes into FT_RxQ_Bytes and is not used further in this
                ' method.
                FT_Status1 = FT_GetQueueStatus(ftHandle1, FT_RxQ_Bytes)

                Dim Eder As Integer
                ' Integer assignment rounds the Double quotient to the nearest even number on
                ' ties. For example, TrigerValue 100 gives 25 + 128 = 153, and TrigerValue 102
                ' gives 25.5, rounded to 26, giving 154. TrigerValue from 0 to 508 yields 128 to
                ' 255, one character with the high bit set.
                Eder = TrigerValue / 4 + 128

                TmpString = Eder.ToString

                TmpLong = ftHandle1
                ' The string round trip through TmpString gives back the same number, so
                ' SendString is the single character Chr(Eder).
                SendString = Chr(CInt(TmpString))
                FT_Status1 = FT_Write_String(CInt(ftHandle1), SendString, 1, BytesWritten)

                ReadString = Space(10)
                ' The reply is read into a 10-space buffer and Asc takes only its first character.
                ' VersionNumber is not used afterwards.
                FT_Status1 = FT_Read_String(CInt(ftHandle1), ReadString, 1, 1)
                VersionNumber = Asc(ReadString)

                ' Both branches exit, so a successful run never falls through to SerialPortError
                ' and ErrorConnection stays False.
                FT_Status1 = FT_Close(CInt(ftHandle1))
                If FT_Status1 <> FT_OK Then
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If


' Reached by GoTo or by On Error. It marks the connection as failed and tries to close ftHandle1
' even when the open call never succeeded. DoEvents runs only if that close returns FT_OK.
SerialPortError:
        ErrorConnection = True
        FT_Status1 = FT_Close(CInt(ftHandle1))
        If FT_Status1 <> FT_OK Then
            Exit Sub
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Open child Window Carta
    ''' </summary>
    Private Sub OpenCartaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)



        ' Carta is shown as an MDI child each time this runs, without touching DrawMap or the menu
        ' check mark.
        Dim frmChild As New Form
        frmChild = Carta
        frmChild.MdiParent = Me
        frmChild.Show()

    End Sub

    Private Sub SelectMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Show/Hide Carta Form Menu Action
    ''' </summary>
    Private Sub MapToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim frmChild As New Form
        ' A DrawMap value other than 0 or 1, for example one read from an INI file, matches
        ' neither branch, and the click does nothing.
        If DrawMap = 0 Then
            Map_on.Image = Map_on1.Image
            DrawMap = 1
            frmChild = Carta
            frmChild.MdiParent = Me
            frmChild.Show()

            MapToolStripMenuItem1.Checked = True
            Exit Sub
        End If

        If DrawMap = 1 Then
            Map_on.Image = Map_off.Image
            DrawMap = 0
            Carta.Close()
            MapToolStripMenuItem1.Checked = False
            Exit Sub
        End If
    End Sub

    Private Sub OpenAnalProjectToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenAnalProjectToolStripMenuItem.CheckStateChanged

    End Sub
    ''' <summary>
    ''' Main Open Project Place Dir ***.gpx file
    ''' </summary>
    Private Sub OpenAnalProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenAnalProjectToolStripMenuItem.Click, OpenToolStripButton.Click

        ' These resets, including clearing FirstDB and resetting the RUN button, happen before the
        ' dialog opens, so they take effect even if the user cancels.
        DZT_loaded = False
        FirstResice = True
        If TreeLoad Then
            frmTree.Close()
        End If
        Dim STR2 As String
        Dim index As Integer
        Dim STR As String
        Dim oFDialog As New OpenFileDialog
        Dim SearchStr As String = ".gpx"
        DrawingObj = 0


        ' The dialog starts in DefDir, the folder stored by the INI savers.
        oFDialog.InitialDirectory = DefDir
        oFDialog.Filter = "GeoPointer Files (*.gpx)|*.gpx"
        AktivDB_isFirst = True
        startD = False

        RUN.Image = Run1.Image
        RUN.Text = "Run"


        FirstDB = ""
        If (oFDialog.ShowDialog(Me) = DialogResult.OK) Then

            Dim frmChild As Form
            Dim SourceFile As String = oFDialog.FileName
            ProjectFolder = My.Computer.FileSystem.GetParentPath(SourceFile)
            ' The camera's frame goes here before it is stored, as for a new project (CreateDir).
            TempDirPath = ProjectFolder & "\Database"

            STR = My.Computer.FileSystem.GetName(SourceFile)

            ' Replace removes every ".gpx" whatever its case: "Site.gpx" and "Site.GPX" give "Site".
            ProjectName = Replace(STR, SearchStr, "", , , CompareMethod.Text)
            AddDrives()


            frmTree.TabControl1.SelectedIndex = 0
            ' File_Path and the INI name are built from FirstDB after AddDrives. If FirstDB is
            ' still empty, both paths end at the Database folder itself.
            File_Path = ProjectFolder + "\Database\" + FirstDB
            ' String.Replace is case-sensitive here. "Survey.mdb" gives "Survey.INI", but
            ' "Survey.MDB" is left unchanged, and FileINIDir would then name the database file.
            STR2 = FirstDB.Replace(".mdb", ".INI")
            frmChild = New Form
            frmChild = frmMain
            frmChild.MdiParent = Me
            frmChild.Show()
            NewToolStripMenuItem1.Enabled = False
            FileINIDir = ProjectFolder + "\Database\" + STR2

            ' FileINIDir is assigned just above, before ReadPrINI runs. The DrawMap tests below
            ' use whatever value DrawMap holds once ReadPrINI returns.
            ReadPrINI()


            ' The two tests are separate Ifs. With DrawMap 0 only the icon changes, and any other
            ' value leaves the map state as it was.
            If (DrawMap) = 0 Then

                Map_on.Image = Map_off.Image

            End If

            If (DrawMap) = 1 Then

                RePaintMap = True

                Map_on.Image = Map_on1.Image

                DrawMap = 1

                frmChild = Carta
                frmChild.MdiParent = Me
                frmChild.Show()

                MapToolStripMenuItem1.Checked = True

                'reszie the carta
                Carta.FindMap()
                ' A saved map is loaded only when both NorthingX and EastingY are zero and
                ' FirstMapName is not empty. FirstResice then becomes False.
                If (NorthingX = 0) And (EastingY = 0) Then

                    If Not (FirstMapName = "") Then

                        SelectedMapR = FirstMapName
                        Carta.ReadSelectedMap()
                        FirstResice = False

                    End If


                End If
            End If

            ' The camera starts off; DrawMap keeps the map window's state, so the next map click
            ' closes a map shown here.
            UsCamera = 0

            ResizeORLoadMap = True

            ' OpenProject is called after frmMain has been shown as an MDI child above.
            frmMain.OpenProject()


            DB_on.Image = DB_on1.Image

            ' New and Open stay disabled until NewProjectToolStripMenuItem_Click re-enables them.
            OpenAnalProjectToolStripMenuItem.Enabled = False
            NewToolStripMenuItem1.Enabled = False
            OpenAnalProjectToolStripMenuItem.Enabled = False
            ' ProjectFile_gpx is assigned just before ReadGPX_file runs, and DataSP is then
            ' cleared for the match loop.
            ProjectFile_gpx = SourceFile
            ReadGPX_file()
            DataSP = False
            ' The loop does not stop at a match, so if File_Path appears more than once the last
            ' SPnames entry wins. Paths are compared whatever their separators (a folder chosen in
            ' the dialog under Mono comes with "/"). SPnames must be at least as long as DBnames.
            ' UBound raises an error if DBnames is Nothing, and this handler has no error handling.
            For index = 0 To UBound(DBnames)
                If File_Path.Replace("\", "/") = Replace(DBnames(index), "\", "/") Then
                    Sp_name = SPnames(index)
                    DataSP = True
                End If
            Next
            ' Every ".sp" in the name is replaced, case-sensitively. "Line1.sp" gives "Line1.csv"
            ' and "Line1.txt", but a folder whose name contains ".sp" would change too. The CSV
            ' file is read before the header file.
            If DataSP Then
                csvFile = Sp_name.Replace(".sp", ".csv")
                SelectedDZT_file = Sp_name
                ReadCSV_File()
                Path_info = Sp_name.Replace(".sp", ".txt")
                ReadHeader_File()
            End If

        End If
    End Sub

End Class
