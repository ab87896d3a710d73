''' <summary>
''' Edits a free-text note through txtNotes and passes it back through the shared UpStr field. On
''' load, the box takes PS_Notes unless PS_Notes is "" or "N/A". "N/A" clears the box, and "" leaves
''' it unchanged. OK and Cancel both copy the box into UpStr, but only OK sets DialogResult.OK.
''' Button1 empties both the box and UpStr.
''' </summary>
Public Class Ps_dialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        UpStr = txtNotes.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        UpStr = txtNotes.Text
        Me.Close()
    End Sub

    Private Sub Ps_dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If PS_Notes <> "" And PS_Notes <> "N/A" Then
            txtNotes.Text = PS_Notes
        End If
        If PS_Notes = "N/A" Then
            txtNotes.Text = ""
        End If
    End Sub

  
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtNotes.Text = ""
        UpStr = txtNotes.Text
    End Sub
End Class
