''' <summary>
''' Decides at startup whether the main window may open, using external licensing calls whose
''' user-check result is kept in ResultID. ControllRegistration runs its setup calls first:
''' register, set application info, then initialize. A result of 4 opens the main window at once.
''' Otherwise the trial state decides whether to show this form, open the program or quit. The
''' buttons send the typed name and keys through the same check, and the stored ResultID later
''' decides whether a button closes only this form or ends the process.
''' </summary>
Public Class Registration

    Private TryalYes As Boolean
    ''' <summary>
    ''' Set by ControllRegistration and read by Command1_Click, so that method must run before the
    ''' button is used.
    ''' </summary>
    Private ResultID As Integer

    Private Sub Form_Unload(ByVal Cancel As Integer)
        Me.Close()
    End Sub

    Public Sub ControllRegistration()
        TryalYes = False
        DaysLeft = 0
        Dim AppNm As String, RelNr As String, RegReady As Boolean

        AppNm = "GeoPointer_DZT"
        RelNr = "X3New"

        Call SS_R("VelmeLio AB", "YOUR_LICENSE_KEY")

        Call SetApplicationInfo(AppNm, RelNr)

        Call SS_Initialize()
        RegSof = False
        MacId.Text = GetMachineID()
        ResultID = SSUser(SS_GetUserName(), SS_GetUserKey(), Nom.Text)


        ' A result of 4 is treated as unlocked: the main window opens and every trial check is
        ' skipped.
        If ResultID = 4 Then
            RegisterOK = True
            MDIParent1.btnReg.Visible = False
            MDIParent1.Show()
            RegSof = True
            Return
        End If

        RegReady = False
        Call SS_Initialize()
        MacId.Text = GetMachineID()

        ' SS_TrialMode is called again in each comparison below rather than stored once.
        If SS_TrialMode() = 99 Then
            RegReady = True
            MsgBox("Clock moved back detected! Please contact Velroren AB for a new trial period.", MsgBoxStyle.Information, "GeoPointerX®") 'User set the clock back

            UnloadAllt = True
            RegisterOK = False
            MDIParent1.Close()
            Me.Close()
            Exit Sub
        ElseIf SS_IsUnlocked() = False Then
            If SS_TrialMode() = -1 Then 'State of trial
                Me.Show()  'Demo
            ElseIf SS_TrialExpired() = False Then
                If SS_TrialMode() = 1 Then  'State of trial + starts the software
                    ' Val reads the leading number of the licence text, so "12 days" gives 12 and
                    ' non-numeric text gives 0.
                    DaysLeft = Val(SS_LicenseInfo())
                    RegisterOK = True
                    MDIParent1.Show()  'Show the program
                ElseIf SS_TrialMode() = 2 Then 'State of registred
                    DaysLeft = Val(SS_LicenseInfo())
                    RegisterOK = True
                End If
            ElseIf SS_TrialExpired() = True Then
                ' OK clears both key boxes and leaves this form up for entry, while Cancel ends
                ' the process immediately through End.
                If MsgBox("Your trial period has expired!" & vbLf & "Press OK to reqister.", MsgBoxStyle.OkCancel, "GeoPointerX®") = MsgBoxResult.Ok Then
                    TryalYes = True
                    text2.Text = ""
                    Text1.Text = ""

                Else
                    End
                End If
            End If
        Else
            ' Reached when unlocked with a result other than 4; it only fills the labels and opens
            ' nothing.
            lbl1.Text = "Registrationed Version"
            Label11.Text = SS_GetUserName()
            Label12.Text = SS_GetUserKey()
        End If

    End Sub
    Private Sub Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label6.Text = Label6.Text & " " & VertionNr
        MacId.Text = MaId
        Nom.Text = ""
        text2.Text = ""
        Text1.Text = ""
    End Sub

    Private Sub bTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bTest.Click
        Dim param1 As String, param2 As String, param3 As String, unlockResult As Integer

        Antidebugging()

        ' Trim removes leading and trailing spaces from each field before the check.
        param1 = Trim(Nom.Text)
        param2 = Trim(text2.Text)
        param3 = Trim(Text1.Text)

        unlockResult = SSUser(param1, param2, param3)

        ' On success the application exits instead of opening the main window, so a restart is
        ' required.
        If unlockResult = 4 Then
            MsgBox("Software unlocked.  The application needs to be restarted" & vbCrLf & "Attach dongle before starting the application again.") 'User unlocks GeoPointer
            DaysLeft = 0
            dlgAbout.Label8.Text = SS_GetUserName()
            RegisterOK = True
            Application.Exit()
            Exit Sub
        ElseIf unlockResult = 3 Then
            ' The early exit keeps this form open so the key can be retyped.
            MsgBox("Key incorrect!") 'Wrong key
            Exit Sub
        ElseIf unlockResult = 1 Then 'User cancels trial + user starts the software trial

            DaysLeft = Val(SS_LicenseInfo())
            RegisterOK = True
            MDIParent1.Show() 'Start the program by clicking cancel
        End If
        ' Every other result, including 1 after the main window is shown, closes only this form.
        Me.Close()

    End Sub

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' Only a startup result of 1 closes just this form, and any other value ends the process
        ' with End.
        If ResultID = 1 Then
            Me.Close()
            Exit Sub
        End If
        End
    End Sub

End Class
