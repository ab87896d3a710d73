' Part of the GpsToolsNET stand-in: the grids and datums that the Start dialog lists (codes of
' modConst). A WGS 84 position is shifted to the chosen datum and projected in the chosen grid.
' ProjNET does the datum shifts and the transverse Mercator, Lambert 2SP, oblique stereographic and
' oblique Mercator projections; Lambert 1SP and the New Zealand Map Grid are computed here.
' Grid and datum parameters are the published ones (EPSG).
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations

Namespace Global.GpsToolsNET

    Friend Module Grids

        ''' <summary>
        ''' Each datum code: semi-major axis, inverse flattening, and the seven parameters to WGS 84.
        ''' </summary>
        Private ReadOnly Datums()() As Double = {
            New Double() {6378137, 298.257223563, 0, 0, 0, 0, 0, 0, 0},
            New Double() {6378137, 298.257223563, 0, 0, 0, 0, 0, 0, 0},
            New Double() {6378137, 298.257222101, 0, 0, 0, 0, 0, 0, 0},
            New Double() {6377563.396, 299.3249646, 446.448, -125.157, 542.06, 0.15, 0.247, 0.842, -20.489},
            New Double() {6377397.155, 299.1528128, 674.374, 15.056, 405.346, 0, 0, 0, 0},
            New Double() {6377397.155, 299.1528128, 414.1, 41.3, 603.1, -0.855, 2.141, -7.023, 0},
            New Double() {6377340.189, 299.3249646, 482.5, -130.6, 564.6, -1.042, -0.214, -0.631, 8.15},
            New Double() {6378388, 297, -96.062, -82.428, -121.753, 4.801, 0.345, -1.376, 1.496},
            New Double() {6378388, 297, -189.681, 18.3463, -42.7695, -0.33746, -3.09264, 2.53861, 0.4598},
            New Double() {6378135, 298.26, 0, 0, 4.5, 0, 0, 0.554, 0.2263},
            New Double() {6378160, 298.25, -117.763, -51.51, 139.061, 0.292, 0.443, 0.277, -0.191},
            New Double() {6378137, 298.257222101, 0, 0, 0, 0, 0, 0, 0},
            New Double() {6377397.155, 299.1528128, 577.326, 90.129, 463.919, 5.137, 1.474, 5.297, 2.4232},
            New Double() {6378388, 297, 59.47, -5.04, 187.44, 0.47, -0.1, 1.024, -4.5993},
            New Double() {6378137, 298.257222101, 0, 0, 0, 0, 0, 0, 0},
            New Double() {6378249.2, 293.466021293627, -168, -60, 320, 0, 0, 0, 0},
            New Double() {6378388, 297, -106.8686, 52.2978, -103.7239, 0.3366, -0.457, 1.8422, -1.2747},
            New Double() {6378388, 297, -87, -98, -121, 0, 0, 0, 0},
            New Double() {6377397.155, 299.1528128, 598.1, 73.7, 418.2, 0.202, 0.045, -2.455, 6.7},
            New Double() {6378137, 298.257222101, 0, 0, 0, 0, 0, 0, 0},
            New Double() {6378206.4, 294.978698213898, -5, 135, 172, 0, 0, 0, 0},
            New Double() {6378206.4, 294.978698213898, -9, 161, 179, 0, 0, 0, 0},
            New Double() {6378206.4, 294.978698213898, -8, 160, 176, 0, 0, 0, 0},
            New Double() {6378206.4, 294.978698213898, -8, 159, 175, 0, 0, 0, 0},
            New Double() {6377397.155, 299.1528128, 565.417, 50.3319, 465.552, -0.398957, 0.343988, -1.8774, 4.0725},
            New Double() {6378388, 297, -104.1, -49.1, -9.9, 0.971, -2.917, 0.714, -11.68},
            New Double() {6377492.018, 299.1528128, 278.3, 93, 474.5, 7.889, 0.05, -6.61, 6.21}}

        ''' <summary>
        ''' The projection of a grid code: its kind, then latitude of origin, central meridian, scale,
        ''' false easting and northing, and the standard parallels of a Lambert 2SP grid. "utm" and
        ''' "gk" take their zone from the longitude; "utm" takes the hemisphere from the latitude
        ''' unless it is "utmN" or "utmS".
        ''' </summary>
        Private Function Definition(ByVal grid As Integer) As Object()
            Select Case grid
                Case 1 : Return {"utmN"}
                Case 2, 15, 16 : Return {"utmS"}
                Case 13, 28, 32, 33 : Return {"utm"}
                Case 3 : Return {"tm", 49, -2, 0.9996012717, 400000, -100000}
                Case 4 : Return {"tm", 53.5, -8, 1.000035, 200000, 250000}
                Case 5 : Return {"tm", 53.5, -8, 0.99982, 600000, 750000}
                Case 6 : Return {"tm", 0, 15.808277777778, 1, 1500000, 0}
                Case 7 : Return {"omerc", 46.952405555556, 7.439583333333, 1, 600000, 200000}
                Case 8 : Return {"omerc", 46.952405555556, 7.439583333333, 1, 2600000, 1200000}
                Case 9 To 12 : Return {"tm", 0, 21 + 3 * (grid - 9), 1, (grid - 8) * 1000000 + 500000, 0}
                Case 14 : Return {"tm", 49.833333333333, 6.166666666667, 1, 80000, 100000}
                Case 17 To 19 : Return {"tm", 0, 10.333333333333 + 3 * (grid - 17), 1, 150000 + 300000 * (grid - 17), -5000000}
                Case 20 : Return {"tm", 0, 173, 0.9996, 1600000, 10000000}
                Case 21 : Return {"nzmg"}
                Case 22 : Return {"lcc2", 90, 4.367486666667, 1, 150000.013, 5400088.438, 51.166667233333, 49.8333339}
                Case 23 To 26 : Return {"lcc1", {49.5, 46.8, 44.1, 42.165}(grid - 23), 2.337229166667, {0.99987734, 0.99987742, 0.9998775, 0.99994471}(grid - 23), If(grid = 26, 234.358, 600000), If(grid = 26, 185861.369, 200000)}
                Case 27 : Return {"lcc2", 46.5, 3, 1, 700000, 6600000, 49, 44}
                Case 29 : Return {"gk"}
                Case 34 : Return {"sterea", 52.156160555556, 5.387638888889, 0.9999079, 155000, 463000}
                Case 35, 36 : Return {"tm", 0, If(grid = 35, 9, 15), 0.9996, If(grid = 35, 1500000, 2520000), 0}
                Case 37 To 44 : Return {"tm", 58, 10.722916666667 + {-4.666666666667, -2.333333333333, 0, 2.5, 6.166666666667, 10.166666666667, 14.166666666667, 18.333333333333}(grid - 37), 1, 0, 0}
                Case Else : Return Nothing
            End Select
        End Function

        Private ReadOnly factory As New CoordinateSystemFactory()
        Private ReadOnly transforms As New Dictionary(Of String, ICoordinateTransformation)

        ''' <summary>
        ''' Easting and northing of a WGS 84 position in the grid and datum; (0, 0) with no grid (or
        ''' the unnamed grids 30 and 31).
        ''' </summary>
        Public Function Project(ByVal grid As Integer, ByVal datum As Integer, ByVal lat As Double, ByVal lon As Double) As Double()
            Dim def() As Object = Definition(grid)
            If def Is Nothing OrElse datum < 0 OrElse datum >= Datums.Length Then Return {0, 0}
            Dim kind As String = CStr(def(0))
            If kind.StartsWith("utm") Then
                Dim zone As Integer = Math.Min(60, CInt(Math.Floor((lon + 180) / 6)) + 1)
                Dim south As Boolean = kind = "utmS" OrElse (kind = "utm" AndAlso lat < 0)
                def = {"tm", 0, zone * 6 - 183, 0.9996, 500000, If(south, 10000000, 0)}
            ElseIf kind = "gk" Then
                Dim zone As Integer = CInt(Math.Round(lon / 3))
                def = {"tm", 0, zone * 3, 1, zone * 1000000 + 500000, 0}
            End If
            kind = CStr(def(0))
            Dim key As String = datum & ":" & String.Join(",", def)
            Dim t As ICoordinateTransformation = Nothing
            SyncLock transforms
                If Not transforms.TryGetValue(key, t) Then
                    t = New CoordinateTransformationFactory().CreateFromCoordinateSystems(GeographicCoordinateSystem.WGS84, Target(kind, def, datum))
                    transforms(key) = t
                End If
            End SyncLock
            Dim p() As Double = t.MathTransform.Transform(New Double() {lon, lat})
            Select Case kind
                Case "lcc1" : Return Lambert1SP(def, Datums(datum), p(1), p(0))
                Case "nzmg" : Return Nzmg(p(1), p(0))
                Case Else : Return {p(0), p(1)}
            End Select
        End Function

        ''' <summary>
        ''' The coordinate system positions are transformed to: the projected grid, or for the grids
        ''' computed here the geographic system of the datum.
        ''' </summary>
        Private Function Target(ByVal kind As String, ByVal def() As Object, ByVal datum As Integer) As CoordinateSystem
            Dim d() As Double = Datums(datum)
            Dim ellipsoid As Ellipsoid = factory.CreateFlattenedSphere("datum " & datum, d(0), d(1), LinearUnit.Metre)
            Dim horizontal As HorizontalDatum = factory.CreateHorizontalDatum("datum " & datum, DatumType.HD_Geocentric, ellipsoid, New Wgs84ConversionInfo(d(2), d(3), d(4), d(5), d(6), d(7), d(8)))
            Dim geographic As GeographicCoordinateSystem = factory.CreateGeographicCoordinateSystem("datum " & datum, AngularUnit.Degrees, horizontal, PrimeMeridian.Greenwich, New AxisInfo("Lon", AxisOrientationEnum.East), New AxisInfo("Lat", AxisOrientationEnum.North))
            If kind = "lcc1" OrElse kind = "nzmg" Then Return geographic
            Dim names() As String
            Dim projection As String
            Select Case kind
                Case "lcc2"
                    projection = "lambert_conformal_conic_2sp"
                    names = {"latitude_of_origin", "central_meridian", "scale_factor", "false_easting", "false_northing", "standard_parallel_1", "standard_parallel_2"}
                Case "omerc"
                    projection = "hotine_oblique_mercator_azimuth_center"
                    names = {"latitude_of_center", "longitude_of_center", "scale_factor", "false_easting", "false_northing"}
                Case "sterea"
                    projection = "oblique_stereographic"
                    names = {"latitude_of_origin", "central_meridian", "scale_factor", "false_easting", "false_northing"}
                Case Else
                    projection = "transverse_mercator"
                    names = {"latitude_of_origin", "central_meridian", "scale_factor", "false_easting", "false_northing"}
            End Select
            Dim parameters As New List(Of ProjectionParameter)
            For i As Integer = 0 To names.Length - 1
                parameters.Add(New ProjectionParameter(names(i), CDbl(def(i + 1))))
            Next
            If kind = "omerc" Then
                parameters.Add(New ProjectionParameter("azimuth", 90))
                parameters.Add(New ProjectionParameter("rectified_grid_angle", 90))
            End If
            Return factory.CreateProjectedCoordinateSystem("grid", geographic, factory.CreateProjection("grid", projection, parameters), LinearUnit.Metre, New AxisInfo("East", AxisOrientationEnum.East), New AxisInfo("North", AxisOrientationEnum.North))
        End Function

        ''' <summary>
        ''' Lambert conformal conic with one standard parallel (the latitude of origin) and a scale.
        ''' </summary>
        Private Function Lambert1SP(ByVal def() As Object, ByVal datum() As Double, ByVal lat As Double, ByVal lon As Double) As Double()
            Dim f As Double = 1 / datum(1)
            Dim e As Double = Math.Sqrt(2 * f - f * f)
            Dim phi0 As Double = CDbl(def(1)) * Math.PI / 180
            Dim t = Function(phi As Double) Math.Tan(Math.PI / 4 - phi / 2) / Math.Pow((1 - e * Math.Sin(phi)) / (1 + e * Math.Sin(phi)), e / 2)
            Dim m0 As Double = Math.Cos(phi0) / Math.Sqrt(1 - e * e * Math.Sin(phi0) ^ 2)
            Dim n As Double = Math.Sin(phi0)
            Dim ff As Double = m0 / (n * Math.Pow(t(phi0), n))
            Dim r0 As Double = datum(0) * ff * Math.Pow(t(phi0), n) * CDbl(def(3))
            Dim r As Double = datum(0) * ff * Math.Pow(t(lat * Math.PI / 180), n) * CDbl(def(3))
            Dim theta As Double = n * (lon - CDbl(def(2))) * Math.PI / 180
            Return {CDbl(def(4)) + r * Math.Sin(theta), CDbl(def(5)) + r0 - r * Math.Cos(theta)}
        End Function

        ''' <summary>
        ''' The New Zealand Map Grid (on NZGD 49): LINZ's complex polynomial about -41, 173.
        ''' </summary>
        Private Function Nzmg(ByVal lat As Double, ByVal lon As Double) As Double()
            Dim a() As Double = {0.6399175073, -0.1358797613, 0.063294409, -0.02526853, 0.0117879, -0.0055161, 0.0026906, -0.001333, 0.00067, -0.00034}
            Dim br() As Double = {0.7557853228, 0.249204646, -0.001541739, -0.10162907, -0.26623489, -0.6870983}
            Dim bi() As Double = {0, 0.003371507, 0.04105856, 0.01727609, -0.36249218, -1.1651967}
            Dim dPhi As Double = (lat + 41) * 3600 / 100000
            Dim psi As Double = 0
            For i As Integer = 0 To 9
                psi += a(i) * dPhi ^ (i + 1)
            Next
            Dim zeta As New Numerics.Complex(psi, (lon - 173) * Math.PI / 180)
            Dim z As Numerics.Complex = 0
            For i As Integer = 0 To 5
                z += New Numerics.Complex(br(i), bi(i)) * Numerics.Complex.Pow(zeta, i + 1)
            Next
            Return {2510000 + 6378388 * z.Imaginary, 6023150 + 6378388 * z.Real}
        End Function
    End Module

End Namespace
