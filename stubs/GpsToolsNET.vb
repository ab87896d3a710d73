' Stand-in for GpsToolsNET, the GPS library the program was built against, which can't be had here.
' NmeaParser reads an NMEA 0183 receiver and raises the program's GPS events; Position turns the
' WGS 84 position into the grid and datum that the Start dialog names (ProjNET does the projections
' and datum shifts). Only the types and members the program uses.
Imports System.IO
Imports System.Threading
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations

Namespace Global.GpsToolsNET

    Public Class License
        Public Property LicenseKey As String
    End Class

    Public Class Position
        Private mEasting, mNorthing As Double
        Private projected As Boolean

        Public Sub New()
        End Sub

        Friend Sub New(ByVal latitude As Double, ByVal longitude As Double, ByVal heightSeaLevel As Double, ByVal heightEllipsoid As Double)
            LatitudeRads = latitude * Math.PI / 180
            LongitudeRads = longitude * Math.PI / 180
            heights = {heightSeaLevel, heightEllipsoid}
        End Sub

        Private heights() As Double = {0, 0}
        Private mGrid, mDatum As Integer

        Public ReadOnly Property LatitudeRads As Double
        Public ReadOnly Property LongitudeRads As Double

        ''' <summary>
        ''' The grid code of modConst (0 no grid ... 44 Norwegian zone 8).
        ''' </summary>
        Public Property Grid As Integer
            Get
                Return mGrid
            End Get
            Set(ByVal value As Integer)
                mGrid = value
                projected = False
            End Set
        End Property

        ''' <summary>
        ''' The datum code of modConst (0 no datum ... 26 NGO 48).
        ''' </summary>
        Public Property Datum As Integer
            Get
                Return mDatum
            End Get
            Set(ByVal value As Integer)
                mDatum = value
                projected = False
            End Set
        End Property

        Public ReadOnly Property Easting As Double
            Get
                Project()
                Return mEasting
            End Get
        End Property

        Public ReadOnly Property Northing As Double
            Get
                Project()
                Return mNorthing
            End Get
        End Property

        ''' <summary>
        ''' Height in metres: 0 above mean sea level, 1 above the ellipsoid.
        ''' </summary>
        Public ReadOnly Property Altitude(ByVal kind As Integer) As Double
            Get
                Return heights(kind)
            End Get
        End Property

        Private Sub Project()
            If projected Then Exit Sub
            Dim xy() As Double = Grids.Project(mGrid, mDatum, LatitudeRads * 180 / Math.PI, LongitudeRads * 180 / Math.PI)
            mEasting = xy(0)
            mNorthing = xy(1)
            projected = True
        End Sub
    End Class

    Public Class GpsFix
        Public ReadOnly Property Position As Position
        Public ReadOnly Property UTC As Date
        ''' <summary>
        ''' 1 no fix, 2 two-dimensional, 3 three-dimensional (GSA).
        ''' </summary>
        Public ReadOnly Property FixType As Integer

        Friend Sub New(ByVal position As Position, ByVal utc As Date, ByVal fixType As Integer)
            Me.Position = position
            Me.UTC = utc
            Me.FixType = fixType
        End Sub
    End Class

    Public Class Movement
        Private ReadOnly knots As Double
        Public ReadOnly Property Heading As Double
        Public ReadOnly Property MagneticVariation As Double

        Friend Sub New(ByVal knots As Double, ByVal heading As Double, ByVal magneticVariation As Double)
            Me.knots = knots
            Me.Heading = heading
            Me.MagneticVariation = magneticVariation
        End Sub

        ''' <summary>
        ''' Speed over ground in the unit of modConst: 0 knots, 1 m/s, 2 km/h, 3 mph.
        ''' </summary>
        Public ReadOnly Property Speed(ByVal unit As Integer) As Double
            Get
                Return knots * {1, 1852 / 3600.0, 1.852, 1.852 / 1.609344}(unit)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Empty in this stub. Each GSA sentence raises OnQuality with an object that carries no data.
    ''' The only thing kept from GSA is the fix type, which goes into later GpsFix events.
    ''' </summary>
    Public Class Quality
    End Class

    Public Class Satellite
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property SNR As Integer

        Friend Sub New(ByVal id As Integer, ByVal snr As Integer)
            Me.ID = id
            Me.SNR = snr
        End Sub
    End Class

    Public Class Satellites
        Private ReadOnly list As List(Of Satellite)

        Friend Sub New(ByVal list As List(Of Satellite))
            Me.list = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ''' <summary>
        ''' The satellites in view, from 1 to Count.
        ''' </summary>
        Public ReadOnly Property Item(ByVal index As Integer) As Satellite
            Get
                Return list(index - 1)
            End Get
        End Property
    End Class

    Public Class ComStatus
        Public ReadOnly Property ValidNmea As Boolean
        Public ReadOnly Property ComPort As Integer

        Friend Sub New(ByVal validNmea As Boolean, ByVal comPort As Integer)
            Me.ValidNmea = validNmea
            Me.ComPort = comPort
        End Sub
    End Class

    ''' <summary>
    ''' Reads the receiver on port COM&lt;ComPort&gt;: on this machine a file of that name in the working
    ''' directory, a link to the receiver's device or to a simulated one. Sentences with a bad
    ''' checksum are dropped; GGA (with GSA's fix type) gives OnGpsFix, RMC and VTG give OnMovement,
    ''' a GSV cycle gives OnSatellites, GSA gives OnQuality, and OnComStatus tells when valid NMEA
    ''' starts and stops arriving. The events reach the handlers on Parent's thread.
    ''' </summary>
    Public Class NmeaParser
        Implements IDisposable

        Public Event OnComStatus(ByVal objComStatus As ComStatus)
        Public Event OnGpsFix(ByVal objFix As GpsFix)
        Public Event OnMovement(ByVal objMove As Movement)
        Public Event OnQuality(ByVal objQuality As Quality)
        Public Event OnSatellites(ByVal objSatellites As Satellites)

        ''' <summary>
        ''' The event codes of EventInterval.
        ''' </summary>
        Private Const GpsFixEvent As Integer = 5
        Private Const MovementEvent As Integer = 7
        ''' <summary>
        ''' With no valid sentence for this long the port counts as silent.
        ''' </summary>
        Private Const SilenceMs As Integer = 3000

        Public Property Parent As Control
        Public Property ComPort As Integer
        ''' <summary>
        ''' 0 detects the rate; a file or a pseudo-terminal takes any rate.
        ''' </summary>
        Public Property BaudRate As Integer

        Private reader As Thread
        Private port As Stream
        Private running As Boolean
        Private ReadOnly intervals As New Dictionary(Of Integer, Integer)
        Private ReadOnly lastRaised As New Dictionary(Of Integer, Date)
        Private fixType As Integer
        Private utcDate As Date = Date.UtcNow.Date
        Private inView As New List(Of Satellite)

        Public Property PortEnabled As Boolean
            Get
                Return running
            End Get
            Set(ByVal value As Boolean)
                If value = running Then Exit Property
                If value Then
                    ' Opens a file named COM plus the port number in the working directory,
                    ' read-only and shared, instead of a serial port. BaudRate is never read, so
                    ' no line speed is set or detected.
                    port = New FileStream(Path.Combine(Environment.CurrentDirectory, "COM" & ComPort), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    running = True
                    reader = New Thread(AddressOf ReadPort) With {.IsBackground = True, .Name = "COM" & ComPort}
                    reader.Start()
                Else
                    running = False
                    port.Dispose()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raises the event of that code at most once in the given time.
        ''' </summary>
        Public Sub EventInterval(ByVal milliseconds As Integer, ByVal eventType As Integer)
            SyncLock intervals
                intervals(eventType) = milliseconds
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            PortEnabled = False
        End Sub

        Private Sub ReadPort()
            Dim line As New Text.StringBuilder()
            Dim buffer(511) As Byte
            Dim valid As Boolean = False
            Dim lastValid As Date = Date.MinValue
            Dim myPort As Stream = port
            Do While running
                Dim n As Integer
                Try
                    n = myPort.Read(buffer, 0, buffer.Length)
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
                    Exit Do
                End Try
                If n = 0 Then Thread.Sleep(100)
                For i As Integer = 0 To n - 1
                    Dim c As Char = ChrW(buffer(i))
                    If c = vbLf OrElse c = vbCr Then
                        If line.Length > 0 AndAlso running Then
                            Dim fields() As String = Checked(line.ToString())
                            If fields IsNot Nothing Then
                                lastValid = Date.Now
                                If Not valid Then
                                    valid = True
                                    Raise(Sub() RaiseEvent OnComStatus(New ComStatus(True, ComPort)))
                                End If
                                Parse(fields)
                            End If
                        End If
                        line.Clear()
                    ElseIf line.Length < 200 Then
                        line.Append(c)
                    End If
                Next
                If valid AndAlso (Date.Now - lastValid).TotalMilliseconds > SilenceMs AndAlso running Then
                    valid = False
                    Raise(Sub() RaiseEvent OnComStatus(New ComStatus(False, ComPort)))
                End If
            Loop
        End Sub

        ''' <summary>
        ''' The fields of a sentence "$...*hh" whose checksum is right (or that has none), else Nothing.
        ''' </summary>
        Private Shared Function Checked(ByVal sentence As String) As String()
            Dim start As Integer = sentence.IndexOf("$"c)
            If start < 0 Then Return Nothing
            sentence = sentence.Substring(start + 1)
            Dim star As Integer = sentence.IndexOf("*"c)
            If star >= 0 Then
                Dim sum As Integer = 0
                For Each c As Char In sentence.Substring(0, star)
                    sum = sum Xor AscW(c)
                Next
                Dim given As Integer
                If Not Integer.TryParse(sentence.Substring(star + 1).Trim(), Globalization.NumberStyles.HexNumber, Nothing, given) OrElse given <> sum Then Return Nothing
                sentence = sentence.Substring(0, star)
            End If
            Dim fields() As String = sentence.Split(","c)
            If fields(0).Length < 5 Then Return Nothing
            Return fields
        End Function

        Private Shared Function Number(ByVal field As String) As Double
            Dim value As Double
            Double.TryParse(field, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value)
            Return value
        End Function

        ''' <summary>
        ''' ddmm.mmmm with its hemisphere letter, in signed degrees.
        ''' </summary>
        Private Shared Function Degrees(ByVal field As String, ByVal hemisphere As String) As Double
            Dim v As Double = Number(field)
            Dim d As Double = Math.Floor(v / 100) + (v - Math.Floor(v / 100) * 100) / 60
            Return If(hemisphere = "S" OrElse hemisphere = "W", -d, d)
        End Function

        Private Function Utc(ByVal field As String) As Date
            Dim t As Double = Number(field)
            Dim h As Integer = CInt(Math.Floor(t / 10000))
            Dim m As Integer = CInt(Math.Floor(t / 100)) Mod 100
            Return utcDate.AddHours(h).AddMinutes(m).AddSeconds(t - h * 10000 - m * 100)
        End Function

        Private Shared Function Field(ByVal fields() As String, ByVal i As Integer) As String
            Return If(i < fields.Length, fields(i), "")
        End Function

        Private Sub Parse(ByVal f() As String)
            Select Case f(0).Substring(f(0).Length - 3)
                Case "GGA"
                    Dim quality As Integer = CInt(Number(Field(f, 6)))
                    If quality = 0 OrElse Field(f, 2) = "" OrElse Field(f, 4) = "" Then Exit Sub
                    Dim height As Double = Number(Field(f, 9))
                    Dim pos As New Position(Degrees(f(2), Field(f, 3)), Degrees(f(4), Field(f, 5)), height, height + Number(Field(f, 11)))
                    Dim fix As New GpsFix(pos, Utc(f(1)), If(fixType > 0, fixType, 3))
                    If Due(GpsFixEvent) Then Raise(Sub() RaiseEvent OnGpsFix(fix))
                Case "GSA"
                    fixType = CInt(Number(Field(f, 2)))
                    Dim q As New Quality()
                    Raise(Sub() RaiseEvent OnQuality(q))
                Case "GSV"
                    If Field(f, 2) = "1" Then inView = New List(Of Satellite)
                    For i As Integer = 4 To f.Length - 4 Step 4
                        If f(i) <> "" Then inView.Add(New Satellite(CInt(Number(f(i))), CInt(Number(f(i + 3)))))
                    Next
                    If Field(f, 1) = Field(f, 2) Then
                        Dim sats As New Satellites(inView)
                        Raise(Sub() RaiseEvent OnSatellites(sats))
                    End If
                Case "RMC"
                    If Field(f, 2) <> "A" Then Exit Sub
                    Dim d As String = Field(f, 9)
                    If d.Length = 6 Then utcDate = New Date(2000 + CInt(d.Substring(4, 2)), CInt(d.Substring(2, 2)), CInt(d.Substring(0, 2)))
                    Dim variation As Double = Number(Field(f, 10)) * If(Field(f, 11) = "W", -1, 1)
                    Dim move As New Movement(Number(Field(f, 7)), Number(Field(f, 8)), variation)
                    If Due(MovementEvent) Then Raise(Sub() RaiseEvent OnMovement(move))
                Case "VTG"
                    Dim course As Double = Number(Field(f, 1))
                    Dim variation As Double = If(Field(f, 3) = "", 0, course - Number(f(3)))
                    Dim move As New Movement(Number(Field(f, 5)), course, variation)
                    If Due(MovementEvent) Then Raise(Sub() RaiseEvent OnMovement(move))
            End Select
        End Sub

        ''' <summary>
        ''' True when the event of that code may be raised now (its EventInterval has passed).
        ''' </summary>
        Private Function Due(ByVal eventType As Integer) As Boolean
            SyncLock intervals
                Dim ms As Integer = 0
                Dim last As Date = Date.MinValue
                intervals.TryGetValue(eventType, ms)
                lastRaised.TryGetValue(eventType, last)
                If (Date.Now - last).TotalMilliseconds < ms Then Return False
                lastRaised(eventType) = Date.Now
                Return True
            End SyncLock
        End Function

        Private Sub Raise(ByVal handler As Action)
            Dim target As Control = Parent
            If target IsNot Nothing AndAlso target.IsHandleCreated AndAlso Not target.IsDisposed Then
                Try
                    target.BeginInvoke(Sub() If running Then handler())
                Catch ex As InvalidOperationException
                End Try
            ElseIf target Is Nothing Then
                handler()
            End If
        End Sub
    End Class

End Namespace
