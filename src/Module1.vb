''' <summary>
''' Project-file globals and the program's start.
''' </summary>
Module Module1
    ''' <summary>
    ''' Templates in the program's APPDATA folder: DB1.mdb (table GPRInf) and M.mdb (table MapInf),
    ''' copied into each new project, and the B-scan palette pal1.pal.
    ''' </summary>
    Public DB_Path As String
    Public Map_PathP As String
    Public PalName As String
    ''' <summary>
    ''' ProjectFolder\ProjectName.gpx: one line "database#radar file" for each radar file.
    ''' </summary>
    Public ProjectFile_gpx As String
    Public DataSP As Boolean
    Public DBnames() As String
    Public SPnames() As String
    Public SpNoPath() As String
    Public SpCounter As Integer
    Public Sp_name As String = ""
    Public csvFile As String = ""
    Public SelectedSPnames As String = ""
    Public CurSpFile As String = ""

    ''' <summary>
    ''' Shows the splash screen and runs the licence gate, the only way to the main window, then
    ''' keeps the program's windows going until none is left open.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        SplashScreen1.Show()
        Registration.ControllRegistration()
        Do While Application.OpenForms.Count > 0
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
