' Starts the main window and keeps its settings and project folders. At load, StartAplicationX
' clears shared state, builds resource paths under the user's application data folder, reads the
' global INI and creates the NMEA parser; on closing the settings go back to that same INI. For a
' new project, CreateDir picks the next free ProjectN folder under DefDir and makes its
' subfolders. CreateProject, CreateMapDB and CreateFileINI then copy template files into it and
' rely on ProjectFolder, ProjectName and FileSName, which the earlier calls set. ReadINI serves
' the global file at INIDirectory, while ReadPrINI serves the per-project copy at FileINIDir.
Imports System.IO.Ports
Imports System.IO
Imports System.ComponentModel
Imports SerialPortVB.Module1
Imports QueryTest
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports GpsToolsNET

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form


    ''--------------------------------------------------------------------------------------------
    Public Sub CreateDir()
        ' Any failure jumps to ErrHand, which only shows a message. Folders made before the
        ' failure stay in place, and ProjectFolder may already hold the new name.
        On Error GoTo ErrHand
        Dim ProjFound As Boolean
        Dim F_num As Integer
        Dim ProjFolderpath As String
        ProjFound = False
        F_num = 0

        ' Probes DefDir\Project1, Project2 and so on, and stops at the first that does not exist.
        ' With Project1 and Project2 present, F_num ends at 3 and ProjectFolder is
        ' DefDir\Project3. Gaps are reused, so once Project1 is deleted the next call picks
        ' Project1 again.
        While ProjFound = False
            F_num = F_num + 1
            ProjectFolder = DefDir & "\Project" & F_num
            If My.Computer.FileSystem.DirectoryExists(ProjectFolder) Then
                ProjFound = False
            Else
                ProjFound = True
                ProjectFolder = DefDir & "\Project" & F_num
            End If
        End While

        ' ProjectName repeats the folder name, so later paths built as DefDir & "\" & ProjectName
        ' match ProjectFolder.
        ProjectName = "Project" & F_num
        ProjFolderpath = DefDir & "\" & ProjectName & "\Database"
        ' Making the Database subfolder also makes the project folder itself, because this call
        ' creates any missing parent folders.
        My.Computer.FileSystem.CreateDirectory(ProjFolderpath)
        ' TempDirPath keeps the Database folder of the new project.
        TempDirPath = ProjFolderpath
        My.Computer.FileSystem.CreateDirectory(ProjFolderpath)
        ProjFolderpath = DefDir & "\" & ProjectName & "\Reports"
        My.Computer.FileSystem.CreateDirectory(ProjFolderpath)
        ProjFolderpath = DefDir & "\" & ProjectName & "\Maps"
        My.Computer.FileSystem.CreateDirectory(ProjFolderpath)
        ProjFolderpath = DefDir & "\" & ProjectName & "\DataFiles"
        My.Computer.FileSystem.CreateDirectory(ProjFolderpath)
        Exit Sub

ErrHand:
        MsgBox("Error in CreteDir")

    End Sub
    ''--------------------------------------------------------------------------------------------
    Public Sub CreateProject()
        ' Needs ProjectFolder and the Database folder from CreateDir. It picks the first free
        ' DBn.mdb name with the same probing as CreateDir: with DB1.mdb present the copy becomes
        ' DB2.mdb and FileSName is DB2, which CreateFileINI later uses to name the project INI.
        Dim FoundFile As Boolean
        Dim NRename As Int16
        Dim FileNameP As String
        Dim fileNum As Byte = 125

        Dim TmNow As Date = Now
        Dim startDate As String

        FoundFile = False
        NRename = 0
        DB_Index = 1
        While FoundFile = False

            NRename = NRename + 1
            File_Path = ProjectFolder & "\Database\DB" & NRename & ".mdb"
            If File.Exists(File_Path) Then
                FoundFile = False
            Else
                FoundFile = True
                File_Path = ProjectFolder & "\Database\DB" & NRename & ".mdb"
                FileSName = "DB" & NRename
                DBName = "\Database\DB" & NRename & ".mdb"

            End If
        End While


        ' Copies the template database whose path StartAplicationX built from the application data
        ' folder. This method has no error handler, so a failed copy goes to the caller.
        FileCopy(DB_Path, File_Path)

        startDate = TmNow.ToShortDateString & " " & TmNow.ToShortTimeString

        ' FileNameP and ProjectFile_gpx hold the same path.
        FileNameP = ProjectFolder & "\" & ProjectName & ".gpx"
        ProjectFile_gpx = ProjectFolder & "\" & ProjectName & ".gpx"

        ' Opening in binary mode and closing at once creates an empty .gpx if none exists; an
        ' existing file keeps its content. File number 1 must not already be open at this point,
        ' or FileOpen raises an error.
        FileOpen(1, FileNameP, OpenMode.Binary)
        FileClose(1)

    End Sub

    ''-----------------------------------------------------------------------------------------------------------
    Public Sub CreateMapDB()

        Dim FileNameP As String

        ' The target path is fixed, and File.Copy does not overwrite, so it throws if Maps\M.mdb
        ' already exists; the exception goes to the caller.
        FileNameP = ProjectFolder & "\Maps\M.mdb"

        File.Copy(Map_PathP, FileNameP)
    End Sub

    ''--------------------------------------------------------------------------------------------------
    Private Sub CreateFileINI()
        Dim Des_pINI As String
        Dim S_pINI As String

        On Error GoTo ErrHand

        ' Built from DefDir and ProjectName, this is the Database folder that CreateDir made.
        ' FileSName ties the INI to the database copied by CreateProject, e.g.
        ' Project3\Database\DB2.INI.
        Des_pINI = DefDir & "\" & ProjectName & "\" & "Database\" & FileSName & ".INI"

        S_pINI = SourseINIF

        ' Overwrite is on, so an INI already at that name is replaced by a fresh copy of the
        ' template.
        My.Computer.FileSystem.CopyFile(S_pINI, Des_pINI, True)

        'COPY FILE IN INI FOLDEr
        FileINIDir = Des_pINI
        ' ReadPrINI reads from FileINIDir, so that path must be set just before. If the copy
        ' fails, both steps are skipped and the earlier settings stay in force.
        ReadPrINI()
        Exit Sub
ErrHand:
        MsgBox("Error in create FileINI")

    End Sub
    ''-------------------------------------------------------------------------------------------------------------------
    Public Sub StartAplicationX()
        ' Called from Load. The order of steps matters: INIDirectory is set before ReadINI, and
        ' ReadINI runs before the DefDir check because DefDir comes from the INI.
        Me.Visible = True
        Dim myKey As Microsoft.Win32.RegistryKey
        Dim myValue As String
        Dim DirExist As Boolean
        Dim MsgFormLoading As Form

        Dim M_custom As New GpsToolsNET.License()

        Dim myFrm As New Form()

        AcceptButton = Button2
        TreeLoad = False
        M_custom.LicenseKey = "YOUR_GPSTOOLS_LICENSE_KEY"
        TimeLimit = 3

        Form1Load = False
        AltMLong = 0

        CompasValue = 0
        GPSConnected = False
        DrawMap = 0
        CameraLoad = False
        PanelLoad = False
        ProjectFolder = ""
        ShowGreed = False
        ShowPanel = False
        RaportLoaded = False
        ShowTreeView = False
        ResizeORLoadMap = False
        Mettning = False
        CanCon = False
        ShowObject = False

        ' Msg becomes a child of this window, so when shown it opens inside the main window.
        MsgFormLoading = Msg
        With MsgFormLoading
            .MdiParent = Me
        End With

        ' CreateSubKey opens the key if it exists and creates it otherwise, so myKey holds a key
        ' even when the key did not exist yet.
        myKey = Registry.CurrentUser.CreateSubKey("Volatile Environment")

        ' When APPDATA is missing only a message is shown; execution goes on, and the paths below
        ' are still built from myValue.
        If (myKey.GetValue("APPDATA") Is Nothing) Then
            MessageBox.Show("Error: Application Data Path not found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            myValue = CType(myKey.GetValue("APPDATA"), String)
        End If

        ' All resource paths share one folder in the user's application data, including the global
        ' settings file and the template databases that CreateProject and CreateMapDB copy.
        MapLibDir = myValue & "\GeopointerX\MapLibFolder"
        SourseINI = myValue & "\GeopointerX\GPS.INI"
        SourseINIF = myValue & "\GeopointerX\File.INI"
        HTML_address = myValue & "\GeopointerX\MyHTML\Index_1.htm"
        Css_address = myValue & "\GeopointerX\MyHTML\rapport.css"

        DataRaportPath = myValue & "\GeopointerX\MyHTML\HTMFile.htm"

        NoPhotoImg = myValue & "\GeopointerX\MyHTML\photo_unavailable.jpg"
        NoMapImg = myValue & "\GeopointerX\MyHTML\image_unavailable.jpg"
        DefaultIcon = System.Windows.Forms.Application.StartupPath & "\Gpx_file.ico"
        PalName = myValue & "\GeopointerX\pal1.pal"
        DB_Path = myValue & "\GeopointerX\DB1.mdb"
        Map_PathP = myValue & "\GeopointerX\M.mdb"
        INIDirectory = SourseINI


        ' Each toolbar toggle gets its off picture, matching the flags cleared above.
        DB_on.Image = DB_off.Image
        Panel_on.Image = Panel_off.Image
        Camera_on.Image = Camera_off.Image
        Map_on.Image = Map_off.Image
        Tree_On.Image = Tree_off.Image
        RUN.Image = Run1.Image
        SoursIndex = 0
        CartaLoad = False
        ' Loads DefDir, UseRadar and the other global settings that the steps below use.
        ReadINI()

        Me.Show()

        If My.Computer.FileSystem.DirectoryExists(DefDir) Then
            DirExist = True
        Else
            DirExist = False
        End If

        ' When the default folder is missing, the Start dialog is shown modally before anything
        ' further runs.
        If DirExist = False Then
            Start.ShowDialog()
        End If

        ' The connection is checked at start only when UseRadar equals 1.
        If UseRadar = 1 Then
            Connected = False
            CheckConnection()
        End If
        Total_distance_in_meters = 0
        AktivateDistanse = 0
        ' The parser gets this form as Parent; both closing handlers dispose it.
        objParser = New NmeaParser()
        objParser.Parent = Me

        EastingY = 0
        NorthingX = 0
        EastingY_do = 0
        NorthingX_do = 0
        EastingY_dR = 0
        NorthingX_dR = 0
        Rr_mm = 0
        startD = False
        GPSConnected = False
        CartaLoaded = False
        GPSSpeed = 0
        Stest = 0
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub MDIParent1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub MDIParent1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The parser is made in StartAplicationX, which may have failed before it.
        If objParser IsNot Nothing Then objParser.Dispose()
    End Sub

    Private Sub MDIParent1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub MDIParent1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = True
        ' All setup runs through StartAplicationX, and only then is the splash screen hidden.
        StartAplicationX()
        SplashScreen1.Visible = False

    End Sub

    Private Sub LoadForm2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CartaFormNewMDIChild As System.Windows.Forms.Form
        CartaFormNewMDIChild = New System.Windows.Forms.Form
    End Sub

    Private Sub LoadCartaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This shows the shared Carta form instance as a child of this window. The new Form
        ' created just above is replaced and never shown.
        Dim CartaFormNewMDIChild As System.Windows.Forms.Form
        CartaFormNewMDIChild = New System.Windows.Forms.Form
        CartaFormNewMDIChild = Carta

        With CartaFormNewMDIChild
            .MdiParent = Me
            .Show()
        End With
    End Sub
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub LoadMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim MapDisplayFormNewMDIChild As System.Windows.Forms.Form

        MapDisplayFormNewMDIChild = New System.Windows.Forms.Form
        ' Form3 here is the form's default instance, so each click shows and re-parents the same
        ' window; the Form made on the line above is discarded.
        MapDisplayFormNewMDIChild = Form3

        With MapDisplayFormNewMDIChild
            .MdiParent = Me
            .Show()
        End With

    End Sub
    ''' <summary>
    ''' Reads the global settings from INIDirectory, all from section "Gen". There is no error
    ''' handler, so a failed read or conversion goes to StartAplicationX and on to Load.
    ''' </summary>
    Private Sub ReadINI()
        Dim Sou As String
        Dim sec, key, value As String

        Sou = INIDirectory
        sec = "Gen"
        key = "UsCamera"
        value = ""
        UsCamera = GetFromINI(sec, key, value, Sou).ToString
        'TimeMetr
        key = "TimeMetr"
        value = ""
        TimeMetr = GetFromINI(sec, key, value, Sou)
        'BySec
        key = "BySec"
        value = ""
        BySec = GetFromINI(sec, key, value, Sou)
        'ByMeters
        key = "ByMeters"
        value = ""
        ByMeters = GetFromINI(sec, key, value, Sou)
        'DefDir
        key = "DefDir"
        value = ""
        DefDir = GetFromINI(sec, key, value, Sou)
        'UseRadar
        key = "UseRadar"
        value = ""
        UseRadar = GetFromINI(sec, key, value, Sou)
        'TrigerValue
        key = "TrigerValue"
        value = ""
        TrigerValue = GetFromINI(sec, key, value, Sou)
        'TrigerValue
        key = "TrigerValue"
        value = ""
        TrigerValue = GetFromINI(sec, key, value, Sou)
        'Datum
        key = "DatumValue"
        value = ""
        DatumValue = GetFromINI(sec, key, value, Sou)
        'GridValue
        key = "GridValue"
        value = ""
        GridValue = GetFromINI(sec, key, value, Sou)
        'GridLockal
        key = "GridLockal"
        value = ""
        GridLockal = GetFromINI(sec, key, value, Sou)
        'PortName
        key = "PortName"
        value = ""
        PortName = GetFromINI(sec, key, value, Sou)
        'Bound
        key = "Bound"
        value = ""
        Bound = GetFromINI(sec, key, value, Sou)
        'UseRadar
        key = "UseRadar"
        value = ""
        UseRadar = GetFromINI(sec, key, value, Sou)
        'LengthSyst
        key = "LengthSyst"
        value = ""
        LengthSyst = GetFromINI(sec, key, value, Sou)
        'VelSyst
        key = "VelSyst"
        value = ""
        VelSyst = GetFromINI(sec, key, value, Sou)
        'LongLat show
        key = "LLShow"
        value = ""
        LLShow = GetFromINI(sec, key, value, Sou)
        'DrawMap
        key = "DrawMap"
        value = ""
        DrawMap = GetFromINI(sec, key, value, Sou)
        'Eq
        key = "Eq"
        value = ""
        Eq = GetFromINI(sec, key, value, Sou)
        'FindRes
        key = "FindRes"
        value = ""
        FindRes = GetFromINI(sec, key, value, Sou)
        ' Bound holds an index that maps to a baud rate: 1→4800, 2→9600, 3→19200, 4→14400,
        ' 5→38400, 6→57600. Any other value leaves BoundR as it was; Bound = 0, for example, keeps
        ' the previous rate.
        If Bound = 1 Then
            BoundR = 4800
        End If
        If Bound = 2 Then
            BoundR = 9600
        End If
        If Bound = 3 Then
            BoundR = 19200
        End If
        If Bound = 4 Then
            BoundR = 14400
        End If
        If Bound = 5 Then
            BoundR = 38400
        End If
        If Bound = 6 Then
            BoundR = 57600
        End If
        ' GE is read only here and not by ReadPrINI, so it stays a global setting.
        key = "GE"
        value = ""
        GE = GetFromINI(sec, key, value, Sou)

    End Sub
    ''' <summary>
    ''' Reads the per-project INI at FileINIDir, which CreateFileINI sets before calling it. DefDir,
    ''' PortName, DatumValue, the grid keys and GE are not read here, so they keep their global
    ''' values from ReadINI. The keys this method shares with ReadINI replace the global values.
    ''' </summary>
    Public Sub ReadPrINI()
        Dim Sou As String
        Dim sec, key, value As String

        ' A failure on any key jumps to ErrHand and skips the keys after it.
        On Error GoTo ErrHand

        Sou = FileINIDir
        sec = "Gen"
        key = "UsCamera"
        value = ""
        UsCamera = GetFromINI(sec, key, value, Sou).ToString
        'TimeMetr
        key = "TimeMetr"
        value = ""
        TimeMetr = GetFromINI(sec, key, value, Sou)
        'BySec
        key = "BySec"
        value = ""
        BySec = GetFromINI(sec, key, value, Sou)
        'ByMeters
        key = "ByMeters"
        value = ""
        ByMeters = GetFromINI(sec, key, value, Sou)
        'UseRadar
        key = "UseRadar"
        value = ""
        UseRadar = GetFromINI(sec, key, value, Sou)
        'TrigerValue
        key = "TrigerValue"
        value = ""
        TrigerValue = GetFromINI(sec, key, value, Sou)
        'TrigerValue
        key = "TrigerValue"
        value = ""
        TrigerValue = GetFromINI(sec, key, value, Sou)
        'UseRadar
        key = "UseRadar"
        value = ""
        UseRadar = GetFromINI(sec, key, value, Sou)
        'LengthSyst
        key = "LengthSyst"
        value = ""
        LengthSyst = GetFromINI(sec, key, value, Sou)
        'VelSyst
        key = "VelSyst"
        value = ""
        VelSyst = GetFromINI(sec, key, value, Sou)
        'LongLat show
        key = "LLShow"
        value = ""
        LLShow = GetFromINI(sec, key, value, Sou)
        'DrawMap
        key = "DrawMap"
        value = ""
        DrawMap = GetFromINI(sec, key, value, Sou)
        'Eq
        key = "Eq"
        value = ""
        Eq = GetFromINI(sec, key, value, Sou)
        'FindRes
        key = "FindRes"
        value = ""
        FindRes = GetFromINI(sec, key, value, Sou)
        'useRed
        key = "useRed"
        value = ""
        useRed = GetFromINI(sec, key, value, Sou)
        'useGreen
        key = "useGreen"
        value = ""
        useGreen = GetFromINI(sec, key, value, Sou)
        'useBlue
        key = "useBlue"
        value = ""
        useBlue = GetFromINI(sec, key, value, Sou)
        'TypeM
        key = "TypeM"
        value = ""
        TypeM = GetFromINI(sec, key, value, Sou)
        'TypeX_s
        key = "TypeX_s"
        value = ""
        TypeX_s = GetFromINI(sec, key, value, Sou)
        'TypeX_W
        key = "TypeX_W"
        value = ""
        TypeX_W = GetFromINI(sec, key, value, Sou)
        'Big
        key = "Big_el"
        value = ""
        Big_el = GetFromINI(sec, key, value, Sou)
        'Sm_el
        key = "Sm_el"
        value = ""
        Sm_el = GetFromINI(sec, key, value, Sou)
        'Sxx
        key = "Sxx"
        value = ""
        Sxx = GetFromINI(sec, key, value, Sou)
        'LMSS
        key = "LMSS"
        value = ""
        LMSS = GetFromINI(sec, key, value, Sou)
        'TitelColor
        key = "TitelColor"
        value = ""
        TitelColor = GetFromINI(sec, key, value, Sou)
        'TextColor
        key = "TextColor"
        value = ""
        TextColor = GetFromINI(sec, key, value, Sou)
        'useRed_T
        key = "useRed_T"
        value = ""
        useRed_T = GetFromINI(sec, key, value, Sou)
        'useGreen_T
        key = "useGreen_T"
        value = ""
        useGreen_T = GetFromINI(sec, key, value, Sou)
        'useBlue_T
        key = "useBlue_T"
        value = ""
        useBlue_T = GetFromINI(sec, key, value, Sou)
        'useRed_Text
        key = "useRed_Text"
        value = ""
        useRed_Text = GetFromINI(sec, key, value, Sou)
        'useGreen_Text
        key = "useGreen_Text"
        value = ""
        useGreen_Text = GetFromINI(sec, key, value, Sou)
        'useBlue_Text
        key = "useBlue_Text"
        value = ""
        useBlue_Text = GetFromINI(sec, key, value, Sou)
        Exit Sub
ErrHand:
        ' After a failed read, these defaults overwrite any values already read for the same keys.
        ' The title and text colour keys are not reset and keep whatever was read or set before.
        ' DatumValue and Bound are reset here too, although this method does not read them.
        UsCamera = 0
        TimeMetr = 1
        BySec = 1
        ByMeters = 300
        UseRadar = 0
        TrigerValue = 100
        DatumValue = 5
        Bound = 1
        LengthSyst = 1
        VelSyst = 1
        LLShow = 2
        Eq = 0
        DrawMap = 0
        FindRes = 0
        useRed = 255
        useGreen = 128
        useBlue = 0
        TypeM = 0
        TypeX_s = 4
        TypeX_W = 1
        Sm_el = 4
        Big_el = 16
        Sxx = 10
        LMSS = 3
    End Sub
    Private Sub MDIParent1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The parser is released and the settings are saved before the child windows close.
        If IsNothing(objParser) = False Then objParser.Dispose()
        SaveToINI()
        ' The child windows close first: Mono fails on a child closed after its parent. Then
        ' ExitThread closes the other windows once; under Mono, Exit raises this Closing again.
        For Each child As Form In Me.MdiChildren
            child.Close()
        Next
        Application.ExitThread()
    End Sub
    ''' <summary>
    ''' Writes the global settings back to INIDirectory, section "Gen", with one AddToINI call per
    ''' key. Only the keys ReadINI reads, plus TypeX_s, are written; the colour and marker keys from
    ''' ReadPrINI are not saved here. Because the variables are shared, a value loaded from a
    ''' project INI by ReadPrINI ends up in the global file.
    ''' </summary>
    Public Sub SaveToINI()
        Dim SectionS As String
        Dim key, value As String
        ' This local Stest hides the Stest that StartAplicationX resets to 0. It only holds each
        ' call's result as text and is overwritten every time.
        Dim Stest As String
        Dim ss As String = INIDirectory
        SectionS = "Gen"
        key = "UsCamera"
        value = CStr(UsCamera)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "TimeMetr"
        value = CStr(TimeMetr)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "BySec"
        value = CStr(BySec)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "ByMeters"
        value = CStr(ByMeters)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "DefDir"
        ' DefDir is saved, so the next ReadINI finds it, and the Start dialog is skipped as long
        ' as that folder exists.
        value = CStr(DefDir)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "UseRadar"
        value = CStr(UseRadar)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "TrigerValue"
        value = CStr(TrigerValue)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "DatumValue"
        value = CStr(DatumValue)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "GridValue"
        value = CStr(GridValue)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "GridLockal"
        value = CStr(GridLockal)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "PortName"
        value = CStr(PortName)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "Bound"
        value = CStr(Bound)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "LengthSyst"
        value = CStr(LengthSyst)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "VelSyst"
        value = CStr(VelSyst)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "LLShow"
        value = CStr(LLShow)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "DrawMap"
        value = CStr(DrawMap)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "Eq"
        value = CStr(Eq)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "FindRes"
        value = CStr(FindRes)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "GE"
        value = CStr(GE)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

        key = "TypeX_s"
        value = CStr(TypeX_s)
        Stest = CStr(AddToINI(SectionS, key, value, ss))

    End Sub 'save configuration in Ini file

End Class
