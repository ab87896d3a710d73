' Shared helpers for the app folder, version and product name of the running assembly,
' DBNull-tolerant conversions, and a compact current-date stamp. MonthShort builds its stamp by
' joining the day with ShortMonth and ShortYear, each of which reads Now on its own.
Imports System
Imports System.Reflection
Imports System.IO
Imports System.Diagnostics

Module Common

    ''' <summary>
    ''' Set once when the module initialises, from the folder holding the executing assembly's file.
    ''' </summary>
    Public sAppPAth As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)

    Public Function ManageNullStr(ByVal aValue) As String
        ManageNullStr = ""
        ' A DBNull would make CStr throw, so it maps to an empty string instead.
        If IsDBNull(aValue) Then Exit Function
        ManageNullStr = CStr(aValue)
    End Function

    Public Function ManageNullLng(ByVal aValue) As Long
        ManageNullLng = 0
        ' A DBNull maps to 0 rather than reaching CLng.
        If IsDBNull(aValue) Then Exit Function
        ManageNullLng = CLng(aValue)
    End Function

    Public Function GetVersion() As String
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location)
        ' The four file-version parts are joined with dots, for example 1.2.0.7.
        GetVersion = (fvi.FileMajorPart & "." & fvi.FileMinorPart & "." & fvi.FileBuildPart & "." & fvi.FilePrivatePart)
    End Function

    Public Function GetTitle() As String
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location)
        GetTitle = fvi.ProductName
    End Function

    Public Function MonthShort() As String
        ' The day is not zero-padded, so the 5th of March gives 5MAR followed by the two year
        ' digits.
        Dim slMonthShort As String = Now.Day & ShortMonth() & ShortYear()
        MonthShort = slMonthShort
    End Function
    Public Function ShortMonth() As String
        Dim slMonthStr As String
        If Now.Month = 1 Then
            slMonthStr = "JAN"
        ElseIf Now.Month = 2 Then
            slMonthStr = "FEB"
        ElseIf Now.Month = 3 Then
            slMonthStr = "MAR"
        ElseIf Now.Month = 4 Then
            slMonthStr = "APR"
        ElseIf Now.Month = 5 Then
            slMonthStr = "MAY"
        ElseIf Now.Month = 6 Then
            slMonthStr = "JUN"
        ElseIf Now.Month = 7 Then
            slMonthStr = "JUL"
        ElseIf Now.Month = 8 Then
            slMonthStr = "AUG"
        ElseIf Now.Month = 9 Then
            slMonthStr = "SEP"
        ElseIf Now.Month = 10 Then
            slMonthStr = "OCT"
        ElseIf Now.Month = 11 Then
            slMonthStr = "NOV"
        ElseIf Now.Month = 12 Then
            slMonthStr = "DEC"
        End If
        ShortMonth = slMonthStr
    End Function
    Public Function ShortYear() As String
        Dim slYear As String = Now.Year
        ' For a four-digit year this keeps the last two digits, so a year ending in 31 gives "31".
        ShortYear = slYear.Substring(2, 2)
    End Function
End Module
