''' <summary>
''' Its button sets the shared stop-load flag, re-enables the parent window's menu and tool strips,
''' and clears the not-corrupted flag.
''' </summary>
Public Class dlgImportFile


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GSII.StopLoad = True
        MDIParent1.MenuStrip.Enabled = True
        MDIParent1.ToolStrip.Enabled = True

        GSII.NotCorrupted = False
    End Sub
End Class
