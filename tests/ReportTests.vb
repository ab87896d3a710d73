Imports System.IO

''' <summary>
''' Reports: text and CSV files, the HTML data table, the point report and help, each opened in
''' its viewer stand-in (stubs/viewers), which records what it was asked to open.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' The log path gets a fresh GUID in "N" form (32 hex digits, no hyphens), so it holds only
    ''' lines written while this class runs.
    ''' </summary>
    Private Shared ReadOnly ViewerLog As String = Path.Combine(Path.GetTempPath(), "spvb-viewer-" & Guid.NewGuid().ToString("N") & ".log")

    ''' <summary>
    ''' The shared constructor runs once, before the class is first used; processes the program
    ''' starts afterwards inherit VIEWER_LOG from this process's environment.
    ''' </summary>
    Shared Sub New()
        Environment.SetEnvironmentVariable("VIEWER_LOG", ViewerLog)
    End Sub

    ''' <summary>
    ''' The log is written by other processes, so this pumps messages for up to 3 s until it
    ''' appears; if it never does, "" comes back and the assertions fail on text rather than a
    ''' missing file.
    ''' </summary>
    Private Shared Function Viewed() As String
        WaitFor(Function() File.Exists(ViewerLog), 3000)
        Return If(File.Exists(ViewerLog), File.ReadAllText(ViewerLog), "")
    End Function

    ''' <summary>
    ''' Ticks the named column boxes of an export dialog (every box without names); with a range,
    ''' Selected Records from and to its two texts, else All Records; and presses OK.
    ''' </summary>
    Private Shared Function Export(Of T As Form)(Optional ByVal columns() As String = Nothing, Optional ByVal range() As String = Nothing) As Func(Of Form, Boolean)
        ' The returned function is installed as Respond and offered every modal dialog; any form
        ' that is not a T gets False, which leaves it to Answer.
        Return Function(f)
                   If Not TypeOf f Is T Then Return False
                   ' Every box is set, not only ticked: with a list, boxes it does not name are
                   ' cleared, so the export gets exactly the named columns; names must match the
                   ' box texts exactly.
                   For Each box In AllControls(f).OfType(Of CheckBox)()
                       box.Checked = columns Is Nothing OrElse columns.Contains(box.Text)
                   Next
                   ' First throws when no radio button has the wanted text, and the test then
                   ' fails on the UI thread.
                   AllControls(f).OfType(Of RadioButton).First(Function(r) r.Text = If(range Is Nothing, "All Records", "Selected Records")).Checked = True
                   If range IsNot Nothing Then
                       ' The from and to boxes are found by name; range(0) goes into TextBox1 and
                       ' range(1) into TextBox2.
                       AllControls(f).OfType(Of TextBox).First(Function(b) b.Name = "TextBox1").Text = range(0)
                       AllControls(f).OfType(Of TextBox).First(Function(b) b.Name = "TextBox2").Text = range(1)
                   End If
                   ' OK is pressed only after every setting is in place; returning True keeps
                   ' Watch from also pressing or closing anything.
                   AllControls(f).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Answers the dialog that asks for a point report's name.
    ''' </summary>
    Public Shared Function ReportName(ByVal name As String) As Func(Of Form, Boolean)
        ' TryCast gives Nothing for any other form type, so every dialog except dlgNewProject is
        ' passed on.
        Return Function(f)
                   Dim ask = TryCast(f, SerialPortVB.dlgNewProject)
                   If ask Is Nothing Then Return False
                   ask.txtName.Text = name
                   ask.OK_Button.PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub CsvReportHoldsEachColumnUnderItsHeadingAndKeepsTheNextPointId()
        OpenMain()
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       ' DB_Index is read before the export, so the assertion after it shows that
                       ' exporting leaves the next point id unchanged.
                       Dim nextId As Integer = ProjectGen.DB_Index
                       Respond = Export(Of SerialPortVB.CreateCSV_File)()
                       Main().CsvFileFormatToolStripMenuItem.PerformClick()
                       Assert.Equal(nextId, ProjectGen.DB_Index)
                       ' Backslashes in ProjectFolder are turned into slashes before the path is
                       ' built.
                       Dim csv As String = Path.Combine(ProjectGen.ProjectFolder.Replace("\", "/"), "Reports", "CsvFile1.csv")
                       Dim lines() As String = File.ReadAllLines(csv)
                       Dim heads() As String = lines(0).Split(","c)
                       ' Point 1 is read straight from the project database, to be compared with
                       ' what the file holds.
                       Dim stored = Rows(ProjectGen.File_Path, "SELECT ID, XL, YL, Dist FROM GPRInf WHERE ID = 1").Single()
                       ' every stored point, the first one too
                       Assert.Equal(Rows(ProjectGen.File_Path, "SELECT ID FROM GPRInf").Count + 1, lines.Length)
                       ' The row of point 1 is found by its leading "1,", and its cells are looked
                       ' up by heading index, so the test holds for any column order; a plain
                       ' comma split assumes no cell contains a comma.
                       Dim cells() As String = lines.First(Function(l) l.StartsWith("1,")).Split(","c)
                       ' Northing is compared with XL and Easting with YL.
                       Assert.Equal(CStr(stored(1)), cells(Array.IndexOf(heads, "Northing")))
                       Assert.Equal(CStr(stored(2)), cells(Array.IndexOf(heads, "Easting")))
                       Assert.Equal(CStr(stored(3)), cells(Array.IndexOf(heads, "Distance")))
                       ' Find searches recursively (True), so the new file counts under any folder
                       ' node of the tree.
                       Assert.NotEmpty(SerialPortVB.My.MyProject.Forms.frmTree.treeFiles.Nodes.Find("CsvFile1.csv", True))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ExportsKeepTheirColumnsWithoutTheIdAndWriteNoRecordForAnEmptyRange()
        ' The data folder that OpenMain returns is kept, because the HTML table is written beneath
        ' it.
        Dim data As String = OpenMain()
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       Dim reports As String = Path.Combine(ProjectGen.ProjectFolder.Replace("\", "/"), "Reports")
                       Dim first = Rows(ProjectGen.File_Path, "SELECT XL, YL FROM GPRInf WHERE ID = 1").Single()
                       ' CSV without the ID: each line as many cells as the heading, under it
                       Respond = Export(Of SerialPortVB.CreateCSV_File)({"Latitude", "Northing", "Easting"})
                       ' The columns are asked for as Latitude, Northing, Easting, yet the heading
                       ' must read Latitude, Easting, Northing: the file's order does not follow
                       ' the order given to Export.
                       Main().CsvFileFormatToolStripMenuItem.PerformClick()
                       Dim lines() As String = File.ReadAllLines(Path.Combine(reports, "CsvFile1.csv"))
                       Assert.Equal({"Latitude", "Easting", "Northing"}, lines(0).Split(","c))
                       ' Skip(1) drops the latitude cell; what is left must be YL, then XL,
                       ' matching Easting and Northing in the heading.
                       Assert.Equal({CStr(first(1)), CStr(first(0))}, lines(1).Split(","c).Skip(1))
                       ' empty range boxes, and a range from above its end: the heading alone
                       Respond = Export(Of SerialPortVB.CreateCSV_File)({"ID"}, {"", ""})
                       ' A second CSV export is numbered CsvFile2, so the first file is not
                       ' overwritten.
                       Main().CsvFileFormatToolStripMenuItem.PerformClick()
                       Assert.Equal({"ID"}, File.ReadAllLines(Path.Combine(reports, "CsvFile2.csv")))
                       ' From 3 to 2 is a range whose start is above its end.
                       Respond = Export(Of SerialPortVB.CreateTextFile)({"ID", "Northing"}, {"3", "2"})
                       Main().TextFileFormatToolStripMenuItem.PerformClick()
                       Dim text() As String = File.ReadAllLines(Path.Combine(reports, "TextFile1.txt"))
                       ' With no record, the second line of the text report is the row of
                       ' asterisks and the third the creation note.
                       Assert.Equal("*****", text(1))
                       Assert.StartsWith("Report created", text(2))

                       ' the HTML table: the Easting box gives the easting under its heading, no ID cell
                       ' without the ID box, and empty range boxes
                       Main().DataGridToolStripMenuItem.PerformClick()
                       Respond = Export(Of SerialPortVB.ReportTabel)({"Latitude", "Easting"})
                       Main().DataTabelToolStripMenuItem.PerformClick()
                       ' Every table export goes to the same HTMFile.htm under MyHTML, so the
                       ' later check reads the rewritten file.
                       Dim html As String = File.ReadAllText(Path.Combine(data, "MyHTML", "HTMFile.htm"))
                       Assert.Contains(">Easting<", html)
                       Assert.DoesNotContain(">Northing<", html)
                       ' Point 1's YL must appear as a cell and its XL must not, since only the
                       ' Easting box was ticked.
                       Assert.Contains(">" & CStr(first(1)) & "<", html)
                       Assert.DoesNotContain(">" & CStr(first(0)) & "<", html)
                       Assert.DoesNotContain(">ID<", html)
                       ' Only the ID box, with empty range boxes: the rewritten table must then
                       ' show the ID heading.
                       Respond = Export(Of SerialPortVB.ReportTabel)({"ID"}, {"", ""})
                       Main().DataTabelToolStripMenuItem.PerformClick()
                       Assert.Contains(">ID<", File.ReadAllText(Path.Combine(data, "MyHTML", "HTMFile.htm")))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TextReportIsWrittenAndOpenedInTheTextViewer()
        OpenMain()
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       Respond = Export(Of SerialPortVB.CreateTextFile)()
                       Main().TextFileFormatToolStripMenuItem.PerformClick()
                       Dim text As String = File.ReadAllText(Path.Combine(ProjectGen.ProjectFolder.Replace("\", "/"), "Reports", "TextFile1.txt"))
                       Dim stored = Rows(ProjectGen.File_Path, "SELECT XL FROM GPRInf WHERE ID = 1").Single()
                       ' The text report must carry the "M.Nr." heading, point 1's XL and the
                       ' creation note.
                       Assert.Contains("M.Nr.", text)
                       Assert.Contains(CStr(stored(0)), text)
                       Assert.Contains("Report created", text)
                   End Sub)
        End Using
        ' Viewed rereads the log on each call; the two assertions only need the same log to name
        ' both the viewer and the file.
        Assert.Contains("Notepad.exe", Viewed())
        Assert.Contains("TextFile1.txt", Viewed())
    End Sub

    <Fact>
    Public Sub HtmlDataTableIsWrittenAndOpenedInTheBrowser()
        Dim data As String = OpenMain()
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       Main().DataGridToolStripMenuItem.PerformClick()
                       Respond = Export(Of SerialPortVB.ReportTabel)()
                       Main().DataTabelToolStripMenuItem.PerformClick()
                       ' After OK the export form must be hidden.
                       Assert.False(SerialPortVB.My.MyProject.Forms.ReportTabel.Visible)
                       Dim html As String = File.ReadAllText(Path.Combine(data, "MyHTML", "HTMFile.htm"))
                       ' Every stored point with an ID above zero must appear as an XL cell; Vel
                       ' is selected but not checked.
                       For Each row In Rows(ProjectGen.File_Path, "SELECT XL, Vel FROM GPRInf WHERE ID > 0")
                           Assert.Contains(">" & CStr(row(0)) & "<", html)
                       Next
                       ' At least one speed cell is expected to read "36 km/h", unit included.
                       Assert.Contains(">36 km/h<", html)
                   End Sub)
        End Using
        ' the browser is handed the path of the file that was written
        Dim browser As String = Viewed().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(Function(l) l.StartsWith("iexplore.exe file:"))
        ' Last takes the newest matching line, in case an earlier test in this class also opened
        ' the browser; slashes are normalised before the comparison with the path built here.
        Assert.Equal(Path.Combine(data, "MyHTML", "HTMFile.htm"), browser.Substring("iexplore.exe file:".Length).Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub PointReportHoldsThePointsDataMapAndPhotoAndTheTreeListsAndOpensIt()
        OpenMain()
        Using RecordTrack(2300)
            Ui.Run(Sub()
                       Main().DataGridToolStripMenuItem.PerformClick()
                       Dim grid = SerialPortVB.My.MyProject.Forms.frmMain.GPSDataGrid
                       ' Row 0 is selected, then a MouseUp at (5, 5) is raised through Mouse,
                       ' which calls the control's protected OnMouseUp as a click would.
                       grid.Rows(0).Selected = True
                       Mouse(grid, "MouseUp", 5, 5)
                       ' Respond is set before the menu click because PerformClick blocks while
                       ' the modal name dialog is open, and Ui's watcher timer answers it in the
                       ' meantime.
                       Respond = ReportName("Gate")
                       SerialPortVB.My.MyProject.Forms.frmMain.CreateReportToolStripMenuItem.PerformClick()
                       ' The report folder carries the name typed into the dialog.
                       Dim report As String = Path.Combine(ProjectGen.ProjectFolder.Replace("\", "/"), "Reports", "Gate")
                       Dim stored = Rows(ProjectGen.File_Path, "SELECT XL, YL, Vel FROM GPRInf WHERE ID = 1").Single()
                       Dim html As String = File.ReadAllText(Path.Combine(report, "index.htm"))
                       Assert.Contains("<td>Northing (X)</td><td>" & CStr(stored(0)) & "</td>", html)
                       Assert.Contains("<td>Easting (Y)</td><td>" & CStr(stored(1)) & "</td>", html)
                       Assert.Contains("<td>Speed</td><td>36 km/h</td>", html)
                       Assert.Contains("#FF7733", File.ReadAllText(Path.Combine(report, "rapport.css")))
                       For Each image In {"test.png", "photo.png"}
                           ' Using frees each bitmap and its file handle; both images must be 200
                           ' pixels high.
                           Using picture As New Bitmap(Path.Combine(report, "images", image))
                               Assert.Equal(200, picture.Height)
                           End Using
                       Next
                       Respond = ReportName("Post")
                       SerialPortVB.My.MyProject.Forms.frmMain.CreateReportToolStripMenuItem.PerformClick()
                       Dim tree = SerialPortVB.My.MyProject.Forms.frmTree
                       ' Single throws unless Gate.htr occurs exactly once in the tree.
                       tree.treeFiles.SelectedNode = tree.treeFiles.Nodes.Find("Gate.htr", True).Single()
                       tree.OpenRaportToolStripMenuItem.PerformClick()
                       ' renaming the other report in the tree moves that report's folder
                       Dim post As TreeNode = tree.treeFiles.Nodes.Find("Post.htr", True).Single()
                       tree.treeFiles.SelectedNode = post
                       ' OnAfterLabelEdit is protected, so it is called by reflection with the new
                       ' label "Fence", as a finished in-place edit would raise it.
                       tree.treeFiles.GetType().GetMethod("OnAfterLabelEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree.treeFiles, {New NodeLabelEditEventArgs(post, "Fence")})
                       Dim reports As String = Path.GetDirectoryName(report)
                       Assert.True(File.Exists(Path.Combine(reports, "Fence", "index.htm")))
                       Assert.True(File.Exists(Path.Combine(reports, "Gate", "index.htm")))
                       Assert.False(Directory.Exists(Path.Combine(reports, "Post")))
                   End Sub)
        End Using
        ' The count must be exactly two explorer.exe lines naming Gate, so an extra or a missing
        ' open fails.
        Assert.Equal(2, Viewed().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Count(Function(l) l.StartsWith("explorer.exe") AndAlso l.Contains("Gate")))
    End Sub

    <Fact>
    Public Sub HelpIndexOpensTheHelpFileInTheHelpViewer()
        OpenMain()
        ' No recorded track is needed just to open help.
        Ui.Run(Sub() Main().IndexToolStripMenuItem.PerformClick())
        Dim help As String = Viewed().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(Function(l) l.EndsWith(".chm"))
        ' the viewer gets the file beside the program that runs (here the test runner)
        Assert.StartsWith("viewer " & Application.StartupPath, help)
        ' The logged path is reduced to its file name, which must exist in the runner's base
        ' directory; the log line is the failure message.
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Path.GetFileName(help.Replace("\", "/")))), help)
    End Sub

End Class
