''' <summary>
''' Trims the name, key and serial text boxes and passes them to SSUser, then acts on the integer
''' result. For 4 it shows an unlock message, sets RegisterOK and exits the application. For 3 it
''' reports a wrong key and keeps the dialog open. For 1 it sets DaysLeft from Val of SS_LicenseInfo
''' and sets RegisterOK. It then enables Timer1, whose first tick disables the timer and shows
''' MDIParent1. Any other result only closes the dialog. Cancel closes the dialog if RegisterOK is
''' already set and otherwise exits the application.
''' </summary>
Public Class RegisterNow

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Antidebugging()
        Dim result As Integer
        Dim ssName As String = Trim(name_box.Text)
        Dim ssKey As String = Trim(key_box.Text)
        Dim ssSerial As String = Trim(serial_box.Text)
        result = SSUser(ssName, ssKey, ssSerial)
        If result = 4 Then
            MsgBox("Software unlocked.  The application needs to be restarted")
            DaysLeft = "none"
            dlgAbout.Label8.Text = SS_GetUserName()
            RegisterOK = True
            Application.Exit()
            Exit Sub
        ElseIf result = 3 Then
            MsgBox("Key incorrect!")
            Exit Sub
        ElseIf result = 1 Then
            DaysLeft = CInt(Val(SS_LicenseInfo()))
            RegisterOK = True
            Timer1.Enabled = True
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If RegisterOK Then
            Me.Close()
        Else
            Application.Exit()
        End If
    End Sub

    Private Sub RegisterNow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        name_box.Text = ""
        serial_box.Text = ""
        key_box.Text = ""
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        MDIParent1.Show()
    End Sub

    Private Sub name_box_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles name_box.TextChanged

    End Sub
End Class
