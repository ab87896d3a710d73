' Stand-in for FTDI's D2XX driver (FTD2XX.DLL) that CheckConnection calls, with one radar control
' unit attached: device 0 has a serial number and a description, opens, resets, purges, takes
' flow control, reports an empty queue, takes the trigger byte and answers one byte.
Public Module D2XX_Unit_NET
    Public Const FT_OK As Integer = 0
    Public Const FT_INVALID_HANDLE As Integer = 1
    Public Const FT_DEVICE_NOT_FOUND As Integer = 2

    Public FT_Status As Integer
    Public FT_Status1 As Integer
    Public ftHandle1 As Integer
    Public FT_Serial_Number As String
    Public FT_Description As String
    Public FT_RxQ_Bytes As Integer

    Private Const UnitHandle As Integer = 1
    Private opened As Boolean
    Private lastWritten As Integer = -1

    ''' <summary>
    ''' The number of units attached (FT_LIST_NUMBER_ONLY).
    ''' </summary>
    Public Function FT_GetNumberOfDevices(ByRef numDevs As Integer, ByVal info As String, ByVal flags As Integer) As Integer
        numDevs = 1
        Return FT_OK
    End Function

    ''' <summary>
    ''' FT_LIST_BY_INDEX with 1 (serial number) or 2 (description): the text comes back
    ''' NUL-terminated in the caller's buffer.
    ''' </summary>
    Public Function FT_GetDeviceString(ByVal index As Integer, ByRef buffer As String, ByVal flags As Integer) As Integer
        If index <> 0 Then Return FT_DEVICE_NOT_FOUND
        Dim text As String
        Select Case flags And &HFF
            Case 1
                text = "RC000001"
            Case 2
                text = "Radar control unit"
            Case Else
                Return FT_DEVICE_NOT_FOUND
        End Select
        buffer = text & vbNullChar & Mid(buffer, text.Length + 2)
        Return FT_OK
    End Function

    Public Function FT_OpenByIndex(ByVal index As Integer, ByRef handle As Integer) As Integer
        If index <> 0 Then Return FT_DEVICE_NOT_FOUND
        opened = True
        handle = UnitHandle
        Return FT_OK
    End Function

    Private Function Check(ByVal handle As Integer) As Integer
        If opened AndAlso handle = UnitHandle Then Return FT_OK
        Return FT_INVALID_HANDLE
    End Function

    Public Function FT_ResetDevice(ByVal handle As Integer) As Integer
        lastWritten = -1
        Return Check(handle)
    End Function

    Public Function FT_Purge(ByVal handle As Integer, ByVal mask As Integer) As Integer
        If (mask And 1) <> 0 Then lastWritten = -1
        Return Check(handle)
    End Function

    Public Function FT_SetFlowControl(ByVal handle As Integer, ByVal flow As Integer, ByVal xon As Byte, ByVal xoff As Byte) As Integer
        Return Check(handle)
    End Function

    Public Function FT_GetQueueStatus(ByVal handle As Integer, ByRef rxBytes As Integer) As Integer
        rxBytes = If(lastWritten < 0, 0, 1)
        Return Check(handle)
    End Function

    ''' <summary>
    ''' The unit takes the trigger byte, 128 plus a quarter of the trigger length.
    ''' </summary>
    Public Function FT_Write_String(ByVal handle As Integer, ByVal data As String, ByVal count As Integer, ByRef written As Integer) As Integer
        If Check(handle) <> FT_OK Then Return FT_INVALID_HANDLE
        lastWritten = Asc(data)
        written = count
        Return FT_OK
    End Function

    ''' <summary>
    ''' The unit answers the trigger byte it was sent.
    ''' </summary>
    Public Function FT_Read_String(ByVal handle As Integer, ByRef buffer As String, ByVal count As Integer, ByRef returned As Integer) As Integer
        If Check(handle) <> FT_OK OrElse lastWritten < 0 Then
            returned = 0
            Return FT_INVALID_HANDLE
        End If
        buffer = Chr(lastWritten) & Mid(buffer, 2)
        returned = 1
        Return FT_OK
    End Function

    Public Function FT_Close(ByVal handle As Integer) As Integer
        If Check(handle) <> FT_OK Then Return FT_INVALID_HANDLE
        opened = False
        Return FT_OK
    End Function
End Module
