' Stand-in for GpsToolsNET, the GPS/NMEA library the program was built against, which can't be
' had here. Only the types and members the program calls.
Namespace Global.GpsToolsNET

    Public Class License
        Public Property LicenseKey As String
    End Class

    Public Class Position
        Public Property LatitudeRads As Double
        Public Property LongitudeRads As Double
        Public Property Grid As Integer
        Public Property Datum As Integer
        Public ReadOnly Property Easting As Double
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property Northing As Double
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property Altitude(ByVal kind As Integer) As Double
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class GpsFix
        Public Property Position As Position
        Public Property UTC As Date
        Public Property FixType As Integer
    End Class

    Public Class Movement
        Public ReadOnly Property Speed(ByVal unit As Integer) As Double
            Get
                Return 0
            End Get
        End Property
        Public Property Heading As Double
        Public Property MagneticVariation As Double
    End Class

    Public Class Quality
    End Class

    Public Class Satellite
        Public Property ID As Integer
        Public Property SNR As Integer
    End Class

    Public Class Satellites
        Public ReadOnly Property Count As Integer
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property Item(ByVal index As Integer) As Satellite
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class ComStatus
        Public Property ValidNmea As Boolean
        Public Property ComPort As Integer
    End Class

    Public Class NmeaParser
        Implements IDisposable
        Public Event OnComStatus(ByVal objComStatus As ComStatus)
        Public Event OnGpsFix(ByVal objFix As GpsFix)
        Public Event OnMovement(ByVal objMove As Movement)
        Public Event OnQuality(ByVal objQuality As Quality)
        Public Event OnSatellites(ByVal objSatellites As Satellites)
        Public Property Parent As Control
        Public Property ComPort As Integer
        Public Property BaudRate As Integer
        Public Property PortEnabled As Boolean
        Public Sub EventInterval(ByVal milliseconds As Integer, ByVal eventType As Integer)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
