''' <summary>
''' Jobs that joining the main window's handlers finishes alone: the view toggles and About.
''' </summary>
Public Class HandlerTests

    <Fact>
    Public Sub ViewMenuHidesAndShowsToolbarAndStatusBar()
        OpenMain()
        Ui.Run(Sub()
                   Dim m = Main()
                   ' Each menu item toggles its bar, so the first pair of clicks hides both bars
                   ' and the second pair shows them again.
                   m.ToolBarToolStripMenuItem.PerformClick()
                   m.StatusBarToolStripMenuItem.PerformClick()
                   Assert.False(m.ToolStrip.Visible)
                   Assert.False(m.StatusStrip.Visible)
                   m.ToolBarToolStripMenuItem.PerformClick()
                   m.StatusBarToolStripMenuItem.PerformClick()
                   Assert.True(m.ToolStrip.Visible)
                   Assert.True(m.StatusStrip.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheAboutDialog()
        OpenMain()
        Ui.Run(Sub() Main().AboutToolStripMenuItem1.PerformClick())
        ' Ui.Dialogs is expected to record the About dialog by its form name, dlgAbout.
        Assert.Contains("About: dlgAbout", Ui.Dialogs)
    End Sub

End Class
