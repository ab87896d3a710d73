''' <summary>
''' Asks the name of a new point report: OK sets RaportName, Cancel leaves it empty and sets
''' CancelMe_RaportName.
''' </summary>
Public Class dlgNewProject

    Private Sub dlgNewProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtName.Text = ""
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        RaportName = Trim(txtName.Text)
        CancelMe_RaportName = (RaportName = "")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        RaportName = ""
        CancelMe_RaportName = True
        Me.Close()
    End Sub
End Class
