Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class dlgDZT
    Dim format_Pix As PixelFormat = PixelFormat.Format8bppIndexed
    Dim fs As FileStream
    Dim ToBmpArray() As Byte 'Netzto tablica paczek 
    Dim BscanArray() As Single  'Netzto tablica Float
    Dim Siz As Long
    Dim ResArray() As Byte
    Dim WorkArray() As Byte
    Dim Index_Res As Long = 0
    Dim DA_size As Integer
    Dim width_b As Integer
    Dim height_b As Integer
    Dim ScansBscan As Integer = 500
    Dim bmpWidth As Integer
    Dim bmpHeight As Integer = GSII.Sp_Samples
    Dim MyBitmap As Bitmap
    Dim img2 As Image
    Dim R_Array(256) As Byte
    Dim G_Array(256) As Byte
    Dim B_Array(256) As Byte
    Dim MyPalette As Imaging.ColorPalette
    Dim SpArray() As Single  'Netzto tablica Float

    Private Sub dlgDZT_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DZT_loaded = False
        ReDim ToBmpArray(0)
    End Sub

    Private Sub dlgDZT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo L0

        DZT_loaded = True
        Me.Text = GSII.OrigFileName.Replace(".dzt", "") & "  " & SpMarkers.Length
        ' The .sp holds Sp_Amount - 1 traces; the window is rounded down to a multiple of 4, so
        ' 1023 traces give 1020.
        If ScansBscan > GSII.Sp_Amount - 1 Then ScansBscan = Fix((GSII.Sp_Amount - 1) / 4) * 4
        ReDim SpArray(GSII.Sp_Samples)

        RedrawMarkers()

        Exit Sub
L0:

    End Sub


    Public Sub RedrawMarkers()

        ' Centres the window on the selected trace, so marker 800 with 500 scans starts at 550.
        FirstScan = SelectedMarker - ScansBscan / 2
        If FirstScan <= 0 Then FirstScan = 1
        Dim TempAmount As Long
        If ScansBscan <= GSII.Sp_Amount Then TempAmount = GSII.Sp_Samples * ScansBscan
        If ScansBscan > GSII.Sp_Amount Then TempAmount = GSII.Sp_Amount - 1

        ' Exactly TempAmount values, so that a window that ends with the file reads no further.
        ReDim BscanArray(TempAmount - 1)
        bmpWidth = ScansBscan
        height_b = ScansBscan
        Siz = bmpWidth * GSII.Sp_Samples
        ReDim ResArray(Siz)
        ReDim WorkArray(Siz)
        width_b = GSII.Sp_Samples
        DA_size = height_b * width_b
        ReDim ToBmpArray(DA_size)

        RedrawPalBMP()
        CreatBscan_Array()

        tsTrace.Text = "Traces in file: " & GSII.Sp_Amount
        tsMarkers.Text = "Markers: " & SpMarkers.Length
        tcScansSecond.Text = "Scans/sec.:" & GSII.SP_ScansSecond

    End Sub

    Public Sub RedrawPalBMP()

        Dim Temp_byte As Byte
        Dim intRed As Int16
        Dim intGreen As Int16
        Dim intBlue As Int16
        Dim Pos_B As Int16 = 25
        Dim I As Int16 = 0
        Dim J As Int16 = 0

        I = 0
        FileOpen(1, PalName, OpenMode.Binary)

        ' Palette entries are 4 bytes each from byte 25 on, with red, green and blue at offsets 0,
        ' 1 and 2. Entries the file does not reach keep their previous values.
        For J = Pos_B To LOF(1) - 4 Step 4
            FileGet(1, Temp_byte, J)
            R_Array(I) = Temp_byte
            I = I + 1
        Next J

        I = 0

        For J = Pos_B + 1 To LOF(1) - 4 Step 4
            FileGet(1, Temp_byte, J)
            G_Array(I) = Temp_byte
            I = I + 1
        Next J

        I = 0

        For J = Pos_B + 2 To LOF(1) - 4 Step 4
            FileGet(1, Temp_byte, J)
            B_Array(I) = Temp_byte
            I = I + 1
        Next J

        FileClose(1)


        ' A ColorPalette cannot be created directly, so one is taken from a throwaway 8bpp bitmap.
        ' It only takes effect when assigned back through Bitmap.Palette.
        Dim bm As Bitmap = New Bitmap(1, 1, format_Pix)
        Dim MyPal As Imaging.ColorPalette = bm.Palette
        bm.Dispose()
        Dim index As Integer
        For index = 0 To 255
            intRed = R_Array(index)
            intGreen = G_Array(index)
            intBlue = B_Array(index)
            MyPal.Entries(index) = Color.FromArgb(255, intRed, intGreen, intBlue)

        Next index

        ' Re-attach color palette to original bitmap:
        MyPalette = MyPal

    End Sub

    Public Sub CreatBscan_Array()

        On Error GoTo L0
        ' Traces are stored back to back as Sp_Samples 4-byte singles and FileGet positions start
        ' at 1, so with 512 samples FirstScan 3 starts at byte 4097.
        TempFileStart = (FirstScan - 1) * (GSII.Sp_Samples * 4) + 1
        Dim TempLong As Long

        Dim Temp_Data As Single
        Dim All_Temp As Single
        Dim I As Long

        FileOpen(1, SelectedDZT_file, OpenMode.Binary)

        ' Near the end of the file the window is moved back so that it still holds ScansBscan
        ' whole traces, and FirstScan with it, so that the markers fall on their traces.
        If GSII.Sp_Samples * ScansBscan * 4 + TempFileStart >= LOF(1) Then
            TempLong = LOF(1) - GSII.Sp_Samples * ScansBscan * 4 + 1
            FirstScan = LOF(1) \ (GSII.Sp_Samples * 4) - ScansBscan + 1
        Else
            TempLong = TempFileStart
        End If
        FileGet(1, BscanArray, TempLong)
        FileClose(1)

        ' BscanArray holds exactly TempAmount values.
        For I = 0 To UBound(BscanArray)

            Temp_Data = BscanArray(I)
            'This value contains data for pixel

            All_Temp = (Temp_Data + GSII.MaxB_y) / GSII.MaxB_y * 127

            ' Samples map linearly: -MaxB_y gives 0, zero gives 127 and +MaxB_y gives 254.
            ' Anything outside is clipped to the byte range.
            If All_Temp > 255 Then All_Temp = 255
            If All_Temp < 0 Then All_Temp = 0

            ToBmpArray(I) = All_Temp

        Next I

        BeginDraw()
        Exit Sub
L0:
        MsgBox("Some error was occurred")
        FileClose(1)
        Me.Close()

    End Sub

    Public Sub CreatBscan_Array_Cort()

        On Error GoTo L0

        Dim Temp_Data As Single
        Dim All_Temp As Single
        Dim I As Long
        ReDim BscanArray((GSII.Sp_Amount - 1) * GSII.Sp_Samples - 1)
        ' The whole profile, not the window, is converted.
        ReDim ToBmpArray(UBound(BscanArray))
        FileOpen(1, SelectedDZT_file, OpenMode.Binary)

        FileGet(1, BscanArray, 1)
        FileClose(1)

        For I = 0 To UBound(BscanArray)

            Temp_Data = BscanArray(I)
            'This value contains data for pixel

            All_Temp = (Temp_Data + GSII.MaxB_y) / GSII.MaxB_y * 127

            If All_Temp > 255 Then All_Temp = 255
            If All_Temp < 0 Then All_Temp = 0

            ToBmpArray(I) = All_Temp

        Next I

        BeginDraw_Cort()

        Exit Sub
L0:
        FileClose(1)

    End Sub

    Private Sub BeginDraw_Cort()

        On Error GoTo L0

        ' CortWidth is Int16, so more than 32767 traces overflows here and the handler skips
        ' drawing. The .sp holds Sp_Amount - 1 traces.
        CortWidth = GSII.Sp_Amount - 1

        Dim MyBitmap2 As New Bitmap(bmpWidth, bmpHeight)
        Dim g As Graphics = Graphics.FromImage(MyBitmap2)
        ' The bitmap reads its pixels from p instead of copying them, so p must stay allocated
        ' while MyBitmap is used.
        Dim p As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(Byte)) * ToBmpArray.Length)
        Marshal.Copy(ToBmpArray, 0, p, ToBmpArray.Length)
        MyBitmap = New Bitmap(width_b, CortWidth, width_b, format_Pix, p)

        MyBitmap.Palette = MyPalette

        MyBitmap.RotateFlip(RotateFlipType.Rotate90FlipX)
        img2 = MyBitmap
        g.DrawImage(img2, 0, 0)

        'changing bitmap
        picBscan.Image = MyBitmap2
        picBscan.Refresh()
        ' MyBitmap2 holds its own copy of the pixels, so the bitmap over p and p are released.
        MyBitmap.Dispose()
        Marshal.FreeHGlobal(p)
        p = Nothing
L0:
    End Sub


    Public Sub BeginDraw()
        Dim MyBitmap2 As New Bitmap(bmpWidth, bmpHeight)
        Dim g As Graphics = Graphics.FromImage(MyBitmap2)
        Dim p As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(Byte)) * ToBmpArray.Length)
        Marshal.Copy(ToBmpArray, 0, p, ToBmpArray.Length)
        ' Each trace is one row of Sp_Samples pixels, and the stride is that same width. GDI+
        ' requires the stride to be a multiple of 4.
        MyBitmap = New Bitmap(width_b, height_b, width_b, format_Pix, p)

        MyBitmap.Palette = MyPalette

        ' Rotate90FlipX transposes the image, so trace n becomes column n and sample k becomes row
        ' k.
        MyBitmap.RotateFlip(RotateFlipType.Rotate90FlipX)
        img2 = MyBitmap
        g.DrawImage(img2, 0, 0)

        'changing bitmap
        picBscan.Image = MyBitmap2
        picBscan.Refresh()
        ' MyBitmap2 holds its own copy of the pixels, so the bitmap over p and p are released.
        MyBitmap.Dispose()
        Marshal.FreeHGlobal(p)
        Markers()
    End Sub

    Dim MarkersX() As Long
    Dim CortWidth As Int16
    Dim ShowThisMarker As Long
    Private Sub Markers()

        Dim ZZ As Long
        Dim Jake As Long

        Dim MarkersCount As Long = 0
        Dim ZZZ As Long
        ReDim MarkersX(0)
        ' Column Jake shows trace FirstScan + Jake. The box stretches the bmpWidth traces over its
        ' width, so a match is stored as the box pixel of column Jake + 1, from 1 as the paint
        ' loop counts.
        For Jake = 0 To bmpWidth - 1
            ZZ = Jake + FirstScan
            For ZZZ = 0 To UBound(SpMarkers)
                If ZZ = SpMarkers(ZZZ) Then
                    ReDim Preserve MarkersX(MarkersCount)
                    MarkersX(MarkersCount) = CLng((Jake + 1) * picBscan.Width / bmpWidth)

                    MarkersCount = MarkersCount + 1
                End If
                If ZZ = SelectedMarker Then Xdr = CLng((Jake + 1) * picBscan.Width / bmpWidth)
            Next ZZZ

        Next Jake

        ' Refresh raises Paint, which draws the lines held in MarkersX.
        picBscan.Refresh()

    End Sub

    Private Sub dlgDZT_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick


    End Sub

    Private Sub dlgDZT_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error GoTo L0

        ' The range of marked columns depends on picBscan.Width, so it is rebuilt on every resize.
        Markers()
        picBscan.Refresh()
L0:
    End Sub

    Private Sub picBscan_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBscan.Paint

        ' A white line is drawn for every marker and a red line for the selected one.
        If GSII.RecMarker > 0 Then

            Me.Text = "Show marker Nr: " & SelM_Nr & " / Trace Nr " & SelectedMarker

            Dim X As Single = 1
            Dim Z As Integer
            Dim OldX As Integer
            Dim OldZ As Integer = 0
            Dim Jake As Integer
            For Jake = 1 To picBscan.Width

                For Z = 0 To UBound(MarkersX)
                    If MarkersX(Z) = Jake Then
                        e.Graphics.DrawLine(Pens.White, Jake, 1, Jake, 500)
                    End If
                Next Z

                If Jake = Xdr Then
                    e.Graphics.DrawLine(Pens.Red, Jake, 1, Jake, 500)
                End If
            Next Jake

        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CreatBscan_Array()

    End Sub

    Dim FirstScan As Long
    Dim Xdr As Single
    Private Sub picBscan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBscan.Click

    End Sub
End Class
