' Loads one image, works out new dimensions from the width, height or percentage settings, redraws
' it at that size and writes it out as JPEG at a chosen quality. Load must come before each Save,
' because Save releases the source image when it finishes. The four properties only store or clamp
' settings. Save reads those settings when it runs, so they can be set in any order before the
' Save call.
Option Strict On
Option Explicit On

Public Class CompressJPEG
    ''' <summary>
    ''' Holds the image from the last Load. It is Nothing before any Load and again after each Save.
    ''' </summary>
    Private SourceImage As Drawing.Image
    ''' <summary>
    ''' A value of 0 means the quality was never set, and Save then uses 85. The setter never stores
    ''' 0.
    ''' </summary>
    Private UseQualityPercent As Double
    ''' <summary>
    ''' A value of 0 means no percentage was set. The setter keeps any other value in 1..400.
    ''' </summary>
    Private UseSizePercent As Double
    Private UseWidth As Integer
    Private UseHeight As Integer

    Public Sub Load(ByVal filePath As String)
        ' Image.FromFile keeps filePath open while SourceImage is in use; an image loaded before
        ' is released first.
        If SourceImage IsNot Nothing Then SourceImage.Dispose()
        ' Backslashes become forward slashes before loading. Windows file APIs accept either
        ' separator, so the path still resolves.
        SourceImage = Bitmap.FromFile(filePath.Replace("\", "/"))
    End Sub
    Public Sub Save(ByVal outputFile As String)

        If IsNothing(SourceImage) Then Exit Sub

        ' The default is written back into the field, so QualityPercent reads 85 after this Save.
        If UseQualityPercent = 0 Then UseQualityPercent = 85 ' Default to 85% 

        Dim NewWidth As Integer
        Dim NewHeight As Integer

        ' Width or Height takes precedence over SizePercent, which is used only when both are 0.
        ' For a 1600x1200 source with Width 800, the new height is CInt(800*1200/1600) = 600.
        If UseWidth <> 0 And UseHeight = 0 Then ' Width specified
            NewWidth = UseWidth
            NewHeight = CInt((UseWidth * SourceImage.Height) / SourceImage.Width)
        ElseIf UseWidth = 0 And UseHeight <> 0 Then ' Height specified
            NewWidth = CInt((UseHeight * SourceImage.Width) / SourceImage.Height)
            NewHeight = UseHeight
        ElseIf UseWidth <> 0 And UseHeight <> 0 Then ' Width AND Height specified - careful, though - could change aspect ratio!
            NewWidth = UseWidth
            NewHeight = UseHeight
        ElseIf UseSizePercent <> 0 Then ' Size percentage specified
            ' The percentage scales both sides. At 50 a 1600x1200 source gives 800x600, and at
            ' 33.3 the width is CInt(532.8) = 533.
            NewWidth = CInt(SourceImage.Width * UseSizePercent / 100)
            NewHeight = CInt(SourceImage.Height * UseSizePercent / 100)
        Else ' No size adjust - just keep original size but use JPEG compression
            NewWidth = SourceImage.Width
            NewHeight = SourceImage.Height
        End If

        Dim objBitmap As New Drawing.Bitmap(NewWidth, NewHeight)
        Dim objGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(objBitmap)

        ' The whole source is stretched into the new rectangle. The Graphics is disposed before
        ' the bitmap is saved.
        objGraphics.DrawImage(SourceImage, 0, 0, NewWidth, NewHeight)
        objGraphics.Dispose()

        Dim vImages() As System.Drawing.Imaging.ImageCodecInfo
        vImages = Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        ' If no encoder reports image/jpeg, the first installed encoder is used instead.
        Dim vImageCodec As System.Drawing.Imaging.ImageCodecInfo = vImages(0)

        ' The parameterless constructor makes room for exactly one parameter, which Param(0) fills
        ' below.
        Dim vImageEncoder As System.Drawing.Imaging.EncoderParameters = New System.Drawing.Imaging.EncoderParameters()

        Dim vJPEG As System.Drawing.Imaging.ImageCodecInfo
        For Each vJPEG In vImages
            If vJPEG.MimeType = "image/jpeg" Then
                vImageCodec = vJPEG
                Exit For
            End If
        Next

        ' The quality is rounded to a whole number, for example 85.5 becomes 86.
        vImageEncoder.Param(0) = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CInt(UseQualityPercent))

        objBitmap.Save(outputFile, vImageCodec, vImageEncoder)
        objBitmap.Dispose()

        ' Save releases the source image, so each Save needs a fresh Load; a second Save alone
        ' returns without writing.
        SourceImage.Dispose()
        SourceImage = Nothing

    End Sub

    Public Property QualityPercent() As Double
        Get
            Return UseQualityPercent
        End Get
        Set(ByVal Value As Double)
            ' Out-of-range values are clamped, not rejected: 0 becomes 1 and 150 becomes 100. For
            ' that reason, setting 0 here cannot bring back the default of 85.
            Select Case Value
                Case Is < 1
                    UseQualityPercent = 1
                Case Is > 100
                    UseQualityPercent = 100
                Case Else
                    UseQualityPercent = Value
            End Select
        End Set
    End Property
    Public Property SizePercent() As Double
        Get
            Return UseSizePercent
        End Get
        Set(ByVal Value As Double)
            Select Case Value
                Case Is < 1
                    UseSizePercent = 1
                Case Is > 400
                    UseSizePercent = 400
                Case Else
                    UseSizePercent = Value
            End Select
        End Set
    End Property
    Public Property Width() As Integer
        Get
            ' A stored width wins. Otherwise, with an image loaded, the width is derived from
            ' SizePercent: 1600 at 25 percent gives 400. If SizePercent was never set, the result
            ' is 0. With no image it falls through to Integer's default of 0.
            If UseWidth > 0 Then
                Return UseWidth
            ElseIf SourceImage IsNot Nothing AndAlso SourceImage.Width > 0 Then
                Return CInt(SourceImage.Width * UseSizePercent / 100)
            End If
        End Get
        Set(ByVal Value As Integer)
            UseWidth = Value
        End Set

    End Property
    Public Property Height() As Integer
        Get
            ' Unlike Width, Height returns only the stored value and never derives one from the
            ' image.
            Return UseHeight
        End Get
        Set(ByVal Value As Integer)
            UseHeight = Value
        End Set
    End Property

End Class
