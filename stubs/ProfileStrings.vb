' Stand-in for the Windows profile-string calls (kernel32 GetPrivateProfileStringA and
' WritePrivateProfileStringA) that INI.vb uses, which don't exist here. They read and write INI
' files as those calls do: [section] and key=value lines, names without regard to case, the
' default when the key is missing, and the file, section and key created on write.
Imports System.IO

Public Module ProfileStrings
    Private ReadOnly FileEncoding As New Text.UTF8Encoding(False)

    Private Function ReadLines(ByVal fileName As String) As List(Of String)
        If File.Exists(fileName) Then Return New List(Of String)(File.ReadAllLines(fileName, FileEncoding))
        Return New List(Of String)
    End Function

    Private Function IsSection(ByVal line As String, ByVal section As String) As Boolean
        Dim t As String = line.Trim()
        Return t.StartsWith("[") AndAlso t.EndsWith("]") AndAlso String.Equals(t.Substring(1, t.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The index of the line holding key in section, or -1; sectionEnd is where the section ends
    ''' (-1 when there is no such section).
    ''' </summary>
    Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") Then
                If inSection Then Return -1
                inSection = IsSection(t, section)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection Then
                If t <> "" Then sectionEnd = i + 1
                Dim eq As Integer = t.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(t.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Copies the value (or lpDefault), cut to nSize - 1 characters and ended by Chr(0), into the
    ''' start of lpReturnedString, and returns the number of characters copied.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim sectionEnd As Integer
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sectionEnd)
        Dim value As String = If(lpDefault, "")
        If i >= 0 Then
            value = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
            If value.Length >= 2 AndAlso value.StartsWith("""") AndAlso value.EndsWith("""") Then value = value.Substring(1, value.Length - 2)
        End If
        If nSize <= 0 Then Return 0
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        Dim rest As String = If(lpReturnedString, "")
        lpReturnedString = value & Chr(0) & If(rest.Length > value.Length + 1, rest.Substring(value.Length + 1), "")
        Return value.Length
    End Function

    ''' <summary>
    ''' Sets key=value in section, adding the section or the key where missing; returns non-zero on
    ''' success.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32
        Try
            Dim lines As List(Of String) = ReadLines(lpFileName)
            Dim sectionEnd As Integer
            Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sectionEnd)
            Dim line As String = lpKeyName & "=" & lpString
            If i >= 0 Then
                lines(i) = line
            ElseIf sectionEnd >= 0 Then
                lines.Insert(sectionEnd, line)
            Else
                lines.Add("[" & lpApplicationName & "]")
                lines.Add(line)
            End If
            File.WriteAllLines(lpFileName, lines.ToArray(), FileEncoding)
            Return 1
        Catch ex As IOException
            Return 0
        Catch ex As UnauthorizedAccessException
            Return 0
        End Try
    End Function
End Module
