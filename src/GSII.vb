' Imports a binary trace file with a fixed-size header. It decodes the header fields, converts 8-
' or 16-bit unsigned samples into signed Single traces written to MyTmpFile, and finds the traces
' that carry markers. Read_dzt_Files loads the header bytes and file length, runs the header
' readers, then calls ReadData_DZT. ReadData_DZT converts each trace through DZT2SP, keeps its
' marker word in MarkerArray, and writes marker trace numbers to Path_csv and a summary to
' Path_info. All steps share module-level fields, so OpenFileRealPath, MyTmpFile, Path_csv,
' Path_info and OrigFileName must be set first.
Imports System.IO
Imports System.IO.Path
Imports System.Drawing.Imaging

Module GSII
Public MarkerArray() As Single
Public SpMarkersUnused As Boolean = False
Public MyTmpFile As String
Public StopLoad As Boolean
Public GeoDataArray() As Single
Public NotCorrupted As Boolean
Private ByteStream(1025) As Byte
Public RecMarker As Long = 0
Public OpenFileName As String
Public LastPath As String
Public FileReadOnlyCopy As String
Public TrMark() As Long
Public WSize As Long
Public MyPalette As ColorPalette
Public LP_fr As Integer
Public HP_fr As Integer
Public Path_csv As String
Public Path_info As String
Dim SP_DZT_Array() As Long
Public SampleRate As Single
Dim NSp_Samp As Long
Public RG_offset As Long
Public RG_size As Single
Dim Integer1 As Integer
Dim Integer2 As Integer
Dim integer3 As Integer
Public RangeGainIndex As Integer
Public Stacking As Single
Public RGArray() As Single
Public MaxB_y As Single
Public min_y As Single
Dim BitsSam As Long
Dim NewRadar As Boolean
Public MonthM As String
Public YearM As Int16
Public DayM As String
Public HourM As String
Public MinM As String
Public SekM As String
Public DConst As Single
Public Array_size As Long
Public DztDataArray() As Byte
Public SP_ScansSecond As Long
Public Scan_Second As Long
Public SP_ScansMeter As Long
Public Sp_Size As Long
Public Start_byte As Long
Public Sp_Start As Long
Public Unsine_Array() As Integer
Public Sp_bits As Int16
Public Sp_Samples As Long
Public Sp_SampleRate As Double
Public Sp_Ch_N As Int16
Public Time_Range As Single
Public Sp_Amount As Int32
Public OrigFileName As String
Public DaB_name As String
Public OpenFileRealPath As String
Public LPFir As Single
Public HPFir As Integer
Dim PosLPIIR As Long
Dim PosHPIIR As Long
Dim StPos, GainPointsPos As Integer
Public Start_text As Integer
Public Text_length As Integer
Public Dzt8Array() As Byte

Public Sub Read_dzt_Files()
  
 FileOpen(1, OpenFileRealPath, OpenMode.Binary)
 Sp_Size = LOF(1)

  Dim SHORT_DZT_VERSION As Int16
  FileGet(1, SHORT_DZT_VERSION, 1)
  ' ByteStream(n) holds the byte at zero-based offset n; YearDay and HourSec decode header words
  ' from it.
  FileGet(1, ByteStream, 1)
  FileClose(1)

    ' The readers must run in this order: Samples_dzt needs Sp_bits and BitsSam from Bits_dzt,
    ' FFTfor needs Time_Range and Sp_Samples, and ReadData_DZT needs them all.
    RangeGainIndex = 0
    ReDim RGArray(0)
    Bits_dzt()
    Samples_dzt()

    Chan_dzt()
    Range_dzt()
    FFTfor()
    Scan_Sec()
    Scan_Meter()
    DConstant()
    YearDay()
    HourSec()
    ReadData_DZT()
End Sub

Public Sub YearDay()
    Dim Bin_year, Bin_day, YdBin As String
    ' Joins the little-endian word at offsets 34 and 35 into 16 bits, high byte first: bits 1-7
    ' count years after 1980, bits 8-11 give the month and bits 12-16 the day.
    YdBin = calcden2bin((ByteStream(35))) & calcden2bin((ByteStream(34)))
    Bin_year = Mid(YdBin, 1, 7)
    YearM = Val(calcbin2den(Bin_year)) + 1980
    Dim Bin_month = Mid(YdBin, 8, 4)
    Dim Month As Object = calcbin2den(Bin_month)
    ' A month outside 1 to 12 matches no branch and leaves MonthM unchanged.
    If Month = 1 Then
        MonthM = "January"
    End If
    If Month = 2 Then
        MonthM = "February"
    End If
    If Month = 3 Then
        MonthM = "March"
    End If
    If Month = 4 Then
        MonthM = "April"
    End If
    If Month = 5 Then
        MonthM = "May"
    End If
    If Month = 6 Then
        MonthM = "June"
    End If
    If Month = 7 Then
        MonthM = "July"
    End If
    If Month = 8 Then
        MonthM = "Augost"
    End If
    If Month = 9 Then
        MonthM = "September"
    End If
    If Month = 10 Then
        MonthM = "October"
    End If
    If Month = 11 Then
        MonthM = "November"
    End If
    If Month = 12 Then
        MonthM = "December"
    End If
    Bin_day = Mid(YdBin, 12, 5)
    DayM = calcbin2den(Bin_day)
End Sub

Public Sub HourSec()
    Dim Bin_hour, Bin_min, Bin_sec As String
    ' Same packing from offsets 32 and 33: 5 bits of hour, 6 of minute, 5 of seconds.
    Dim BIN_TimeM = calcden2bin((ByteStream(33))) & calcden2bin((ByteStream(32)))
    Bin_hour = Mid(BIN_TimeM, 1, 5)
    Dim hour As Integer = calcbin2den(Bin_hour)
    If hour < 10 Then
        HourM = 0 & hour
    Else
        HourM = hour
    End If
    Bin_min = Mid(BIN_TimeM, 6, 6)
    MinM = calcbin2den(Bin_min)
    Bin_sec = Mid(BIN_TimeM, 12, 5)
    ' Seconds are stored in two-second steps, so bits 10111 (23) give 46; only the hour is padded
    ' to two digits.
    SekM = Val(calcbin2den(Bin_sec)) * 2
End Sub

Private Sub Scan_Sec()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SINGLE_DZT_ScancSec As Single
    FileGet(1, SINGLE_DZT_ScancSec, 11)
    FileClose(1)
    SP_ScansSecond = SINGLE_DZT_ScancSec
End Sub

Private Sub Scan_Meter()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SINGLE_DZT_ScancM As Single
    FileGet(1, SINGLE_DZT_ScancM, 15)
    FileClose(1)
    SP_ScansMeter = SINGLE_DZT_ScancM
End Sub

Private Sub Bits_dzt()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SHORT_DZT_bits As Int16
    FileGet(1, SHORT_DZT_bits, 7)
    FileClose(1)
    Sp_bits = SHORT_DZT_bits
    ' 8-bit reads begin at 1025, the first data byte; 16-bit reads begin two bytes later, one
    ' sample in, so ReadData_DZT takes the marker from a different index per depth.
    If SHORT_DZT_bits = 8 Then
        BitsSam = 1
        Array_size = NSp_Samp - 1
        Sp_Start = 1025
    End If
    If SHORT_DZT_bits = 16 Then
        BitsSam = 2
        Array_size = (NSp_Samp * 2) - 1
        Sp_Start = 1027
    End If
End Sub

Private Sub Samples_dzt()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SHORT_DZT_Samples As Int16
    FileGet(1, SHORT_DZT_Samples, 5)
    FileClose(1)
    Sp_Samples = SHORT_DZT_Samples
    NSp_Samp = Sp_Samples
    ' Checked before dividing by NSp_Samp; any depth other than 8 or 16 is refused here.
    If (Sp_bits <> 8 AndAlso Sp_bits <> 16) OrElse NSp_Samp <= 0 OrElse Sp_Size < 1025 Then
        Throw New InvalidDataException("Unsupported DZT header")
    End If
    ' Floating division rounded to the nearest integer: a 103424-byte file of 512 16-bit samples
    ' gives 102399 / 1024 = 99.999, so 100 traces.
    Sp_Amount = ((Sp_Size - 1025) / (NSp_Samp * BitsSam))
    ' ReadData_DZT reads MarkerArray(1) to (10) to find the no-marker value, so at least 11 traces
    ' are needed.
    If Sp_Amount < 11 Then
        Throw New InvalidDataException("Unsupported DZT header")
    End If
    ReDim MarkerArray(Sp_Amount)
End Sub

Private Sub DConstant()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SINGLE_DZT_Const As Single
    FileGet(1, SINGLE_DZT_Const, 55)
    ' Round-trips through a one-decimal string, so 9.04 is stored as 9.0.
    DConst = Format(SINGLE_DZT_Const, "###0.0")
    FileClose(1)
End Sub

Private Sub Chan_dzt()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SHORT_DZT_Channels As Int16
    FileGet(1, SHORT_DZT_Channels, 53)
    FileClose(1)
    Sp_Ch_N = SHORT_DZT_Channels
End Sub

Private Sub Range_dzt()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SINGLE_DZT_Range As Single
    FileGet(1, SINGLE_DZT_Range, 27)
    FileClose(1)
    Time_Range = SINGLE_DZT_Range
End Sub

Private Sub FFTfor()
    Dim SampleTime As Single
    ' Time_Range is treated as nanoseconds: 50 ns over 512 samples gives 9.765625e-11 s per sample
    ' and a rate of 1.024e10 per second; a zero range gives infinity.
    SampleTime = ((Time_Range * (10 ^ (-9))) / Sp_Samples)
    Sp_SampleRate = (1 / SampleTime)
End Sub

Private Sub RangeGain()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SHORT_Offset As Int16
    FileGet(1, SHORT_Offset, 41)
    FileClose(1)
    RG_offset = SHORT_Offset
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SHORT_Size As Int16
    FileGet(1, SHORT_Size, 43)
    FileClose(1)
    RG_size = SHORT_Size
    Dim offset_bin = RG_offset + 1
    If offset_bin > 1 Then
        FileOpen(1, OpenFileRealPath, OpenMode.Binary)
        Dim AN_RangeGainIndex As Int16
        FileGet(1, AN_RangeGainIndex, offset_bin)
        FileClose(1)
        RangeGainIndex = AN_RangeGainIndex
        ReDim RGArray(RangeGainIndex)
        Call ReadRangeGain()
    End If
End Sub

Private Sub ReadRangeGain()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)

    Dim SINGLE_RangeGain_Val As Single
    Dim pos As Long = RG_offset + 3
    For i = 1 To RangeGainIndex
        FileGet(1, SINGLE_RangeGain_Val, pos)
        RGArray(i) = SINGLE_RangeGain_Val
        pos = pos + 4
    Next i
    FileClose(1)
End Sub

Public Sub ReadData_DZT()
    Dim PresMark As Long
    Dim ImportForm As Form
    Dim PresCtr, PresCtn As Int16
    Dim RecByte As Long
    Dim BaArray() As Single
    Dim MarCounter1 As Integer
    Dim I As Long 'counter
    Dim LastMarker As Long = 0

    ImportForm = New Form
    ImportForm = dlgImportFile
    dlgImportFile.PB.Minimum = 0
    dlgImportFile.PB.Maximum = Sp_Amount + 1
    dlgImportFile.PB.Value = 1
    ImportForm.MdiParent = MDIParent1
    ImportForm.Show()

        ReDim SpMarkers(0)
    
    If Sp_bits = 16 Then
        MaxB_y = 32767
        min_y = 32768
    End If

    If Sp_bits = 8 Then
        MaxB_y = 128
        min_y = 128
    End If

    ' File 2 receives NSp_Samp Singles per trace, back to back from byte 1.
    FileOpen(2, MyTmpFile, OpenMode.Binary)

    RecByte = 1
    PresMark = 0

    FileOpen(10, Path_csv, OpenMode.Append)
    Dim ValFin As Single
    Dim PresMarR, PresMarN As Single
    ' A 16-bit trace is read from its second sample into the next trace's first, so the last
    ' trace is left out and the .sp holds Sp_Amount - 1 traces.
    For I = 0 To Sp_Amount - 2

        ' DoEvents repaints the dialog and lets StopLoad end the loop; traces already written stay
        ' in the file.
        Application.DoEvents()
        If StopLoad = True Then
            Exit For
        Else
               dlgImportFile.PB.Value = I + 1
            If Sp_bits = 16 Then
                ' With 512 samples, trace 3 starts at 1027 + 2 * 512 * 3 = 4099.
                Start_byte = Sp_Start + ((NSp_Samp * BitsSam) * I)
                Array_size = (NSp_Samp * 2) - 1
                ReDim DztDataArray(Array_size)

                FileOpen(1, OpenFileRealPath, OpenMode.Binary)
                FileGet(1, DztDataArray, Start_byte)
                FileClose(1)
            End If

            If Sp_bits = 8 Then
                Start_byte = Sp_Start + (NSp_Samp * I)
                Array_size = NSp_Samp - 1
                ReDim Dzt8Array(Array_size)

                FileOpen(1, OpenFileRealPath, OpenMode.Binary)
                FileGet(1, Dzt8Array, Start_byte)
                FileClose(1)
            End If

            Call DZT2SP()        'Turn the dzt data to seismic data

            ' Both branches take the trace's second stored sample as its marker word, since the
            ' 16-bit read already skipped one, and zero it so marker bits are not kept as signal.
            If Sp_bits = 8 Then

                MarkerArray(I) = GeoDataArray(1)
                GeoDataArray(0) = 0
                GeoDataArray(1) = 0
            Else
                MarkerArray(I) = GeoDataArray(0)
                GeoDataArray(0) = 0
            End If

            FilePut(2, GeoDataArray, RecByte)

            RecByte = ((NSp_Samp * 4) + RecByte)

        End If
    Next I

    dlgImportFile.Close()

    FileClose(2)
    ReDim BaArray(10)
    MarCounter1 = 0
    PresMarR = 0
    PresMarN = 0
    PresCtr = 0
    PresCtn = 0

    ' The no-marker value is whichever of MarkerArray(1) and (2) occurs more often among entries 1
    ' to 10; when those two match, PresMarN stays 0 and is counted as the rival. A tie leaves
    ' ValFin at 0.
    If MarkerArray(1) = MarkerArray(2) Then
        PresMarR = MarkerArray(1)
    End If

    If MarkerArray(1) <> MarkerArray(2) Then
        PresMarR = MarkerArray(1)
        PresMarN = MarkerArray(2)
    End If

    For I = 1 To 10
        If MarkerArray(I) = PresMarR Then
            PresCtr = PresCtr + 1
        End If
        If MarkerArray(I) = PresMarN Then
            PresCtn = PresCtn + 1
        End If
    Next

    If PresCtr > PresCtn Then
        ValFin = PresMarR
    End If

    If PresCtn > PresCtr Then
        ValFin = PresMarN
    End If

    Amount_Markers = 0
    ReDim SpMarkers(0)
    ReDim TrMark(0)
    RecMarker = 0

    ' LastMarker moves on every differing trace, so a run of adjacent marker traces is reported
    ' once by its first index: differences at 40, 41, 42 and 90 give markers 40 and 90. Trace 1
    ' cannot start a group because LastMarker starts at 0.
    For I = 1 To UBound(MarkerArray) - 1
        If MarkerArray(I) <> ValFin Then
            'Group markers and capture the first number
            If ((I - LastMarker) > 1) Then
                ' Indices from Sp_Amount - 2 upward are skipped, which includes the last entry the
                ' trace loop never fills.
                If ((Sp_Amount - I) > 2) Then
                ' TrMark and SpMarkers hold the same trace indices, one slot added per marker;
                ' RecMarker is their count.
                ReDim Preserve TrMark(RecMarker)
                TrMark(RecMarker) = I

                ReDim Preserve SpMarkers(RecMarker)
                SpMarkers(RecMarker) = I

                RecMarker = RecMarker + 1
                                    Print(10, I & vbCrLf)    'This create the text file with the markers
                                    
    End If
            End If
            LastMarker = I
        End If
    Next
FileClose(10)   'This close the text file
Amount_Markers = RecMarker
SelectedDZT_file = MyTmpFile
If RecMarker = 0 Then
MsgBox("No markers in this file", vbInformation)
End If
    Call CreateFile_info()

End Sub

Private Sub CreateFile_info()
    Dim FreeFile_info As Long
    FreeFile_info = FreeFile()

    ' Appends eleven lines whose positions are numbered in the trailing comments; a file that
    ' already exists gains another block. FreeFile picks a file number not currently open.
    FileOpen(FreeFile_info, Path_info, OpenMode.Append)
    Print(FreeFile_info, OrigFileName & vbCrLf) '0.file name
    Print(FreeFile_info, DayM & " " & MonthM & " " & YearM & ", " & HourM & ":" & MinM & ":" & SekM & vbCrLf) '1.date time
    Print(FreeFile_info, Sp_Samples & vbCrLf) '2.Samples/Scans
    Print(FreeFile_info, Sp_bits & vbCrLf) '3.Bits_per_Samples
    Print(FreeFile_info, SP_ScansSecond & vbCrLf) '4.Scans _per_ Second
    Print(FreeFile_info, SP_ScansMeter & vbCrLf) '5.Scans _per_ ft
    Print(FreeFile_info, Time_Range & vbCrLf) '6.TIME_RANGE
    Print(FreeFile_info, Sp_Amount & vbCrLf) '7.Actual_Array_Lenth
    Print(FreeFile_info, RecMarker & vbCrLf) '8.Markers
    Print(FreeFile_info, MaxB_y & vbCrLf) '9.MaxByte
    Print(FreeFile_info, min_y & vbCrLf) '10.minByte
    FileClose(FreeFile_info)

End Sub

Private Sub ScancSec()
    FileOpen(1, OpenFileRealPath, OpenMode.Binary)
    Dim SINGLE_DZT_ScancSec As Single
    FileGet(1, SINGLE_DZT_ScancSec, 11)
    FileClose(1)
    SP_ScansSecond = SINGLE_DZT_ScancSec
End Sub

Private Sub DZT2SP()
    If Sp_bits = 8 Then
        Call Eight2SP()
    End If
    If Sp_bits = 16 Then
        Call Sixteen2SP()
    End If

End Sub

Private Sub Eight2SP()
    Dim I As Long
    Dim MaxArray_size As Long = Sp_Samples - 1
    WSize = Sp_Samples - 1
    ReDim GeoDataArray(MaxArray_size)

    For I = 0 To (Sp_Samples - 1)
        ' Bytes are offset by 128: 200 becomes 72, 0 becomes -128.
        GeoDataArray(I) = Dzt8Array(I) - 128
    Next I
End Sub

Private Sub Sixteen2SP()
    Dim j, I As Long
    Dim MaxArray_size As Long = Sp_Samples - 1
    WSize = (Sp_Samples * 2) - 1
    ReDim GeoDataArray(MaxArray_size)

    j = 0

    ' Array_size is 2 * NSp_Samp - 1 from ReadData_DZT, so j ends at NSp_Samp - 1.
    For I = 0 To Array_size - 1 Step 2
        ' Little-endian pair minus 32768: bytes 16 and 128 give 16 + 32768 - 32768 = 16.
        GeoDataArray(j) = (DztDataArray(I) + (256.0F * DztDataArray(I + 1))) - 32768.0F
        j = j + 1
    Next I
End Sub

Private Function calcbin2den(ByVal Bin As String) As String
    Dim Den As Integer
    Dim Temp As Integer
    Dim de As Integer
    Dim TempVal As String
    de = 0
    Temp = 1
    TempVal = ""
    ' Walks from the rightmost character with a doubling weight, so 10111 gives 1 + 2 + 4 + 16 =
    ' 23; an empty string gives 0.
    Do While de < Len(Bin)
        de = de + 1
        If de > 1 Then
            Temp = Temp * 2
        End If
        TempVal = Left(Right(Bin, de), 1)
        Den = Den + (Temp * TempVal)
    Loop
    calcbin2den = CStr(Den)

End Function

Private Function calcden2bin(ByVal den As String) As String
    calcden2bin = ""
    Integer1 = 0
    ' Prepends remainders of repeated halving: 52 gives 110100, padded to 00110100; 0 gives an
    ' empty string padded to eight zeros.
    While Not ((den) = 0)
        Integer1 = CDbl(den) Mod 2
        den = CLng(den) \ 2
        calcden2bin = CStr(Integer1) & calcden2bin
    End While

    calcden2bin = pad(calcden2bin)

End Function

Private Function pad(ByVal binstring As String) As String
    Integer1 = 0
    Integer2 = 0
    ' Strings of eight or more characters get no zeros, as the loop count is then zero or
    ' negative.
    Integer2 = 8 - Len(binstring)

    For Integer1 = 1 To Integer2
        binstring = ("0") & binstring
    Next

    pad = binstring
End Function

End Module
