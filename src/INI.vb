''' <summary>
''' Reads and writes values in INI-format files through the Windows private profile string API;
''' reads return text up to the first null in a 255-character buffer.
''' </summary>
Module INI

    Public Function GetFromINI(ByRef sSection As String, ByRef sKey As String, ByRef sDefault As String, ByRef sIniFile As String)
        Dim sTemp As String
        Dim i As Int32
        'Fill up array
        sTemp = New String(Chr(0), 255)
        'Get number of read characters
        i = GetPrivateProfileString(sSection, sKey, "", sTemp, Len(sTemp), sIniFile)
        GetFromINI = Left(sTemp, InStr(sTemp, Chr(0)) - 1)
    End Function

    Public Function AddToINI(ByRef sSection As String, ByRef sKey As String, ByRef sValue As String, ByRef sIniFile As String) As Boolean
        Dim i As Int32
        i = WritePrivateProfileString(sSection, sKey, sValue, sIniFile)
        ' True when the write call returns nonzero.
        AddToINI = i <> 0
    End Function

End Module
