' Stand-in for the copy-protection library of Registration and RegisterNow, which can't be had
' here. It unlocks nothing: every key is wrong (SSUser answers 3), no trial runs (SS_TrialMode
' answers -1, so the Registration dialog is shown), the trial has expired and nothing is unlocked.
Public Module Licence
    Public RegSof As Boolean
    Public MaId As String = GetMachineID()

    Public Sub SS_R(ByVal company As String, ByVal key As String)
    End Sub

    Public Sub SetApplicationInfo(ByVal appName As String, ByVal release As String)
    End Sub

    Public Sub SS_Initialize()
    End Sub

    Public Sub Antidebugging()
    End Sub

    Public Function SSUser(ByVal userName As String, ByVal key As String, ByVal serial As String) As Integer
        Return 3
    End Function

    Public Function SS_GetUserName() As String
        Return ""
    End Function

    Public Function SS_GetUserKey() As String
        Return ""
    End Function

    Public Function SS_TrialMode() As Integer
        Return -1
    End Function

    Public Function SS_IsUnlocked() As Boolean
        Return False
    End Function

    Public Function SS_TrialExpired() As Boolean
        Return True
    End Function

    Public Function SS_LicenseInfo() As String
        Return "0"
    End Function

    Public Function GetMachineID() As String
        Return Environment.MachineName
    End Function
End Module
