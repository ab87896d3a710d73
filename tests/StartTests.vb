Imports SerialPortVB

''' <summary>
''' Build and start: the licence gate at the program's start, and the main window behind it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsSplashAndGateAndRefusesAKey()
        ' The program starts from a fresh copy of the data folder, with APPDATA pointing at it.
        FreshAppData()
        Dim seen As New List(Of String)
        Ui.Run(Sub()
                   ' The timer ticks every 500 ms on the UI thread while Module1.Main runs there,
                   ' and its Tick is the only way the test acts during the program's start.
                   Dim act As New Timer With {.Interval = 500}
                   AddHandler act.Tick, Sub()
                                            For Each f As Form In Application.OpenForms
                                                If Not seen.Contains(f.Name) Then seen.Add(f.Name)
                                            Next
                                            Dim gate = Application.OpenForms.OfType(Of Registration).FirstOrDefault()
                                            ' The gate is filled in only once the Registration
                                            ' form is open and no splash screen remains.
                                            If gate Is Nothing OrElse Application.OpenForms.OfType(Of SplashScreen1).Any() Then Exit Sub
                                            ' The timer is stopped first, so a later tick cannot
                                            ' fill in and submit the gate a second time.
                                            act.Stop()
                                            gate.Nom.Text = "Some User"
                                            gate.text2.Text = "123-456"
                                            gate.Text1.Text = "ABCD-EFGH"
                                            gate.bTest.PerformClick()
                                            ' The refusal message box, with no Answer set, is
                                            ' closed by Ui's watcher during this pump.
                                            Ui.Pump(300)
                                            seen.Add("open after OK: " & gate.Visible)
                                            gate.Close()
                                        End Sub
                   CloseAll()
                   ' The splash screen is also recorded when it becomes visible, since it could
                   ' come and go between two ticks.
                   AddHandler SerialPortVB.My.MyProject.Forms.SplashScreen1.VisibleChanged, Sub(s, e) If CType(s, Form).Visible Then seen.Add("SplashScreen1")
                   act.Start()
                   SerialPortVB.Module1.Main()
               End Sub)
        Assert.Contains("SplashScreen1", seen)
        Assert.Contains("Registration", seen)
        ' MDIParent1, the main window, must never have appeared after a refused key.
        Assert.DoesNotContain("MDIParent1", seen)
        Assert.Contains("SerialPortVB: Key incorrect!", Ui.Dialogs)
        Assert.Contains("open after OK: True", seen)
    End Sub

    <Fact>
    Public Sub MainWindowReadsGeneralSettingsFromGpsIni()
        ' GPS.INI is edited before the program starts; SetIni only rewrites lines that already
        ' begin with the key, and never adds one.
        OpenMain(Sub(data)
                     SetIni(data, "GPS.INI", "BySec", "7")
                     SetIni(data, "GPS.INI", "GridValue", "6")
                     SetIni(data, "GPS.INI", "GridLockal", "Swedish Grid")
                 End Sub)
        Ui.Run(Sub()
                   Assert.True(Main().Visible)
                   Assert.Equal(7, CInt(ProjectGen.BySec))
                   Assert.Equal(6, CInt(ProjectGen.GridValue))
                   Assert.Equal("Swedish Grid", ProjectGen.GridLockal)
                   Assert.True(Main().MenuStrip.Visible AndAlso Main().ToolStrip.Visible AndAlso Main().StatusStrip.Visible)
               End Sub)
        ' Reading the settings brought up no dialog.
        Assert.Empty(Ui.Dialogs)
    End Sub

    <Fact>
    Public Sub MainWindowAsksForTheDataFolderWhenItIsMissing()
        ' DefDir is pointed at a folder that does not exist.
        OpenMain(Sub(data) SetIni(data, "GPS.INI", "DefDir", "/no/such/folder"))
        ' Run clears Dialogs at its start, so this holds the dialogs of the last run that OpenMain
        ' made.
        Assert.Contains("General Settings: Start", Ui.Dialogs)
    End Sub

End Class
