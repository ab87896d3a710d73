Imports System.IO

''' <summary>
''' Projects and settings: the general settings, exit, create, open, close, save as, remove,
''' project settings and the project tree.
''' </summary>
Public Class ProjectTests

    <Fact>
    Public Sub GeneralSettingsAreInGpsIniAfterExitAndBackAfterTheNextStart()
        ' OpenMain returns the data folder that holds the general GPS.INI, and the same folder
        ' goes to OpenMainOn below, so the restart reads what the exit wrote.
        Dim data As String = OpenMain()
        Ui.Run(Sub()
                   ' The handler is offered each form that opens and returns False for any form
                   ' other than the settings dialog, so only that dialog is filled in and closed
                   ' with Button1.
                   Respond = Function(f)
                                 Dim settings = TryCast(f, SerialPortVB.Start)
                                 If settings Is Nothing Then Return False
                                 settings.cmbGrid.SelectedIndex = 6
                                 settings.cmbData.SelectedIndex = 5
                                 settings.ddPort.SelectedIndex = 2
                                 settings.ddBaudRate.SelectedIndex = 2
                                 settings.btnGE.Checked = True
                                 settings.Button1.PerformClick()
                                 Return True
                             End Function
                   Main().ToolStripButton8.PerformClick()
                   ' Exit must close every window, and the assertion after it fails if any form
                   ' stays open.
                   Main().ExitToolStripMenuItem1.PerformClick()
                   Assert.Empty(Application.OpenForms)
               End Sub)
        Dim ini As String = Path.Combine(data, "GPS.INI")
        ' Keys and expected values pair up by position: grid index 6 is stored both as "6" and as
        ' its text, and the checked GE box is stored as "1".
        Assert.Equal({"6", "Swedish Grid", "5", "2", "2", "1"}, {"GridValue", "GridLockal", "DatumValue", "PortName", "Bound", "GE"}.Select(Function(k) GetIni(ini, k)))
        OpenMainOn(data)
        Ui.Run(Sub()
                   ' After the restart the indices written at exit must reach ProjectGen again.
                   Assert.Equal(6, CInt(ProjectGen.GridValue))
                   Assert.Equal(5, CInt(ProjectGen.DatumValue))
                   Assert.Equal(2, CInt(ProjectGen.Bound))
               End Sub)
    End Sub

    <Fact>
    Public Sub TestingTheReceiverFromTheSettingsReportsWhatThePortGives()
        OpenMain()
        Using New Receiver(200)
            Ui.Run(Sub()
                       Respond = Function(f)
                                     Dim settings = TryCast(f, SerialPortVB.Start)
                                     If settings Is Nothing Then Return False
                                     settings.Button2.PerformClick()
                                     ' Button2 starts the receiver test, and the handler waits up
                                     ' to 6000 ms for either verdict before Button1 closes the
                                     ' dialog, so the dialog is still open when the answer comes.
                                     WaitFor(Function() Dialogs.Any(Function(d) d.Contains("No GPS receiver") OrElse d.Contains("Connection OK")), 6000)
                                     settings.Button1.PerformClick()
                                     Return True
                                 End Function
                       Main().SettingsToolStripMenuItem.PerformClick()
                   End Sub)
            ' The first run, whose dialog stayed open for the verdict, must have reported that no
            ' receiver is available.
            Assert.Contains("GeoPointerX ®: No GPS receiver available", Ui.Dialogs)
            ' a test still running when the dialog closes ends with it: no verdict comes later
            Ui.Run(Sub()
                       Respond = Function(f)
                                     Dim settings = TryCast(f, SerialPortVB.Start)
                                     If settings Is Nothing Then Return False
                                     ' This time Button1 closes the dialog straight after Button2,
                                     ' before any verdict can arrive.
                                     settings.Button2.PerformClick()
                                     settings.Button1.PerformClick()
                                     Return True
                                 End Function
                       Main().SettingsToolStripMenuItem.PerformClick()
                       ' Pumping for 4500 ms gives a late verdict time to show up, so its absence
                       ' below means closing the dialog ended the test.
                       Pump(4500)
                   End Sub)
            Assert.DoesNotContain("GeoPointerX ®: No GPS receiver available", Ui.Dialogs)
        End Using
    End Sub

    <Fact>
    Public Sub ProjectIsCreatedClosedOpenedSavedUnderANewNameAndRemoved()
        OpenMain()
        Ui.Run(Sub()
                   NewProject()
                   Dim folder As String = ProjectGen.ProjectFolder.Replace("\", "/")
                   ' Each entry may be a file or a folder, and its name is the assertion message,
                   ' so a failure names the missing entry.
                   For Each f In {"Database/DB1.mdb", "Database/DB1.INI", "Maps/M.mdb", "Project1.gpx", "Reports", "DataFiles"}
                       Assert.True(File.Exists(Path.Combine(folder, f)) OrElse Directory.Exists(Path.Combine(folder, f)), f)
                   Next
                   Dim tree = SerialPortVB.My.MyProject.Forms.frmTree
                   Assert.Equal("Project1", tree.Text)
                   Assert.NotEmpty(tree.treeFiles.Nodes.Find("DB1.mdb", True))
                   ' The project INI sits beside the first database, in the Database subfolder of
                   ' the project folder.
                   Assert.Equal(ProjectGen.ProjectFolder & "\Database\DB1.INI", ProjectGen.FileINIDir)

                   ' a project setting kept in the project INI over close and open
                   ProjectGen.BySec = 4
                   ' Starting a new project first closes the current one: the folder is cleared
                   ' and the tree is marked as not loaded.
                   Main().NewProjectToolStripMenuItem.PerformClick()
                   Assert.Equal("", ProjectGen.ProjectFolder)
                   Assert.False(ProjectGen.TreeLoad)
                   ' BySec is overwritten with 1 before reopening, so a 4 read back can only come
                   ' from the project INI.
                   ProjectGen.BySec = 1
                   PickFile(Path.Combine(folder, "Project1.gpx"))
                   Main().OpenToolStripButton.PerformClick()
                   Assert.Equal("Project1", ProjectGen.ProjectName)
                   Assert.EndsWith("DB1.mdb", ProjectGen.File_Path)
                   Assert.Equal(4, CInt(ProjectGen.BySec))
                   Assert.True(SerialPortVB.My.MyProject.Forms.frmMain.Visible)
                   Assert.NotEmpty(SerialPortVB.My.MyProject.Forms.frmTree.treeFiles.Nodes.Find("DB1.mdb", True))

                   ' The new name sits beside the old project folder, in the same parent folder.
                   Dim survey As String = Path.Combine(Path.GetDirectoryName(folder), "Survey")
                   PickFile(survey)
                   Main().SaveProjectAsToolStripMenuItem.PerformClick()
                   Assert.True(File.Exists(Path.Combine(survey, "Survey.gpx")))
                   ' After save-as the old folder is gone, so the project is moved, not copied.
                   Assert.False(Directory.Exists(folder))
                   Assert.Equal("Survey", ProjectGen.ProjectName)
                   ' This repeats the check made with 4: the 3 set before closing must survive a
                   ' reopen under the new name.
                   ProjectGen.BySec = 3
                   Main().NewProjectToolStripMenuItem.PerformClick()
                   PickFile(Path.Combine(survey, "Survey.gpx"))
                   Main().OpenToolStripButton.PerformClick()
                   Assert.Equal("Survey", ProjectGen.ProjectName)
                   Assert.Equal(3, CInt(ProjectGen.BySec))
                   Assert.True(File.Exists(ProjectGen.File_Path.Replace("\", "/")))

                   ' ToolStripButton9 removes the project, which deletes its folder from disk and
                   ' leaves no project open.
                   Main().ToolStripButton9.PerformClick()
                   Assert.False(Directory.Exists(survey))
                   Assert.Equal("", ProjectGen.ProjectFolder)
               End Sub)
    End Sub

    <Fact>
    Public Sub ProjectSettingsAreWrittenToTheProjectAndGeneralIniFiles()
        Dim data As String = OpenMain()
        Ui.Run(Sub()
                   NewProject()
                   ' a trigger length never set takes its default
                   ProjectGen.TrigerValue = 0
                   ' Only the project options dialog is answered here, with "Distance" triggering
                   ' at an interval of 25.
                   Respond = Function(f)
                                 Dim options = TryCast(f, SerialPortVB.FileOptions)
                                 If options Is Nothing Then Return False
                                 options.ComboBox1.Text = "Distance"
                                 options.cmbDistInt.Text = "25"
                                 options.cmbLengthSyst.SelectedIndex = 1
                                 options.cmbVelSyst.SelectedIndex = 1
                                 options.chCamera.Checked = True
                                 options.OK_Button.PerformClick()
                                 Return True
                             End Function
                   Main().ProjectSettingsToolStripMenuItem.PerformClick()
                   ' Once the dialog's OK is handled, the zero trigger length is replaced by the
                   ' default of 200.
                   Assert.Equal(200, CInt(ProjectGen.TrigerValue))
                   ' Checking the camera box opens the photo window at once.
                   Assert.True(SerialPortVB.My.MyProject.Forms.PictureShow.Visible)
                   ' The project INI and the general File.INI get the same values: combo index 1
                   ' is stored as "2", and "Distance" is stored as TimeMetr "0".
                   For Each ini In {ProjectGen.FileINIDir.Replace("\", "/"), Path.Combine(data, "File.INI")}
                       Assert.Equal({"0", "25", "2", "2", "1"}, {"TimeMetr", "ByMeters", "LengthSyst", "VelSyst", "UsCamera"}.Select(Function(k) GetIni(ini, k)))
                   Next
                   ' The distance interval is written to GPS.INI as well.
                   Assert.Equal("25", GetIni(Path.Combine(data, "GPS.INI"), "ByMeters"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TreeSelectsRenamesAndDeletesDatabases()
        OpenMain()
        Ui.Run(Sub()
                   NewProject()
                   ' AddNew adds a second database, DB2.mdb, which the later steps select.
                   Main().AddNew.PerformClick()
                   Dim tree = SerialPortVB.My.MyProject.Forms.frmTree
                   Dim database As String = Path.GetDirectoryName(ProjectGen.File_Path.Replace("\", "/"))
                   Dim datum As Integer = ProjectGen.DatumValue
                   ' A node must be selected in the tree before a menu item can act on it.
                   tree.treeFiles.SelectedNode = tree.treeFiles.Nodes.Find("DB1.mdb", True).Single()
                   tree.SelectDBToolStripMenuItem1.PerformClick()
                   Assert.EndsWith("DB1.mdb", ProjectGen.File_Path)
                   ' Selecting the database switches its node to image 8 and leaves the datum
                   ' unchanged.
                   Assert.Equal(8, tree.treeFiles.Nodes.Find("DB1.mdb", True).Single().ImageIndex)
                   Assert.Equal(datum, CInt(ProjectGen.DatumValue))

                   tree.treeFiles.SelectedNode = tree.treeFiles.Nodes.Find("DB2.mdb", True).Single()
                   ' PickFile supplies the name of the new map, and with DB2 selected the map is
                   ' created in the same Database folder as DB1, with its own INI.
                   PickFile(Path.Combine(database, "Line2.mdb"))
                   tree.AddMapToLibToolStripMenuItem.PerformClick()
                   Assert.True(File.Exists(Path.Combine(database, "Line2.mdb")) AndAlso File.Exists(Path.Combine(database, "Line2.INI")))
                   Assert.NotEmpty(tree.treeFiles.Nodes.Find("Line2.mdb", True))

                   tree.treeFiles.SelectedNode = tree.treeFiles.Nodes.Find("Line2.mdb", True).Single()
                   ' Answering "OK" confirms every prompt, here the delete confirmation.
                   Answer = Function(d) "OK"
                   tree.EditPoint1ToolStripMenuItem.PerformClick()
                   Assert.False(File.Exists(Path.Combine(database, "Line2.mdb")) OrElse File.Exists(Path.Combine(database, "Line2.INI")))
                   Assert.Empty(tree.treeFiles.Nodes.Find("Line2.mdb", True))
                   tree.treeFiles.SelectedNode = tree.treeFiles.Nodes.Find("DB1.mdb", True).Single()
                   ' Deleting DB1 is refused: its file stays, and the refusal message is found
                   ' among the dialogs after the run.
                   tree.EditPoint1ToolStripMenuItem.PerformClick()
                   Assert.True(File.Exists(Path.Combine(database, "DB1.mdb")))
               End Sub)
        Assert.Contains("GeoPointerX ®: At least one database must be available in a project", Ui.Dialogs)
    End Sub

End Class
