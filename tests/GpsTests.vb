Imports System.IO

''' <summary>
''' GPS receiver: connecting, the read-out, recording a track and the instrument rack, with the
''' simulated receiver on COM1 (10 m north each epoch, 36 km/h).
''' </summary>
Public Class GpsTests

    ''' <summary>
    ''' Clicks Connect GPS and waits for the connection and a position.
    ''' </summary>
    Private Shared Sub Connect()
        ' GPS_off is the connect button. The wait needs both the connected flag and a non-zero
        ' northing, so a position has been decoded, and it lasts up to 5 s.
        Main().GPS_off.PerformClick()
        ' The status text is added to the failure message to show how far the connection got.
        Assert.True(WaitFor(Function() ProjectGen.GPSConnected AndAlso ProjectGen.NorthingX <> 0, 5000), "not connected: " & Main().GPS_st.Text)
    End Sub

    Private Shared Function Points() As List(Of Object())
        ' The tests read these columns by position: 0 ID, 1 XL (northing), 2 YL (easting), 3 Dist,
        ' 4 Vel.
        Return Rows(ProjectGen.File_Path, "SELECT ID, XL, YL, Dist, Vel FROM GPRInf ORDER BY ID")
    End Function

    <Fact>
    Public Sub ConnectShowsConnectionSatellitesAndGridPosition()
        OpenMain()
        Using New Receiver(200)
            Ui.Run(Sub()
                       Connect()
                       Assert.Equal("GPS connected to COM 1", Main().GPS_st.Text)
                       ' The satellite count may arrive after the first position, so it is waited
                       ' for, up to 2 s.
                       Assert.True(WaitFor(Function() Main().SatAm.Text = "Satellites: 8", 2000))
                       Assert.True(Main().GPS_on.Visible)
                       ' 59.3293 N 18.0686 E in UTM zone 34 on WGS 84
                       Assert.InRange(ProjectGen.EastingY, 333200, 333300)
                       ' The northing range is wider than the easting one because the simulated
                       ' track moves north while the test runs.
                       Assert.InRange(ProjectGen.NorthingX, 6580350, 6580900)
                       Main().GPS_on.PerformClick()
                       Assert.True(Main().GPS_off.Visible)
                       ' GPS_on is the disconnect button; the status text is compared exactly as
                       ' the program writes it.
                       Assert.Equal("GPS Desconnected", Main().GPS_st.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWithoutReceiverTimesOut()
        OpenMain()
        Using New Receiver(0)
            Ui.Run(Sub()
                       Main().GPS_off.PerformClick()
                       ' With no receiver answering, the only sign is a dialog, awaited for up to
                       ' 12 s; GPS_off stays visible because nothing connected.
                       Assert.True(WaitFor(Function() Dialogs.Count > 0, 12000))
                       Assert.True(Main().GPS_off.Visible)
                   End Sub)
        End Using
        Assert.Contains("GeoPointerX ®: No GPS receiver available", Ui.Dialogs)
    End Sub

    <Fact>
    Public Sub RunStoresPointsByTime()
        OpenMain()
        Using New Receiver(250)
            Ui.Run(Sub()
                       NewProject()
                       Connect()
                       Main().RUN.PerformClick()
                       Pump(3300)
                       Main().RUN.PerformClick()
                       Dim p = Points()
                       ' By time, the program stores about one point a second, so 3300 ms gives 3
                       ' or 4 points depending on where the first tick falls.
                       Assert.InRange(p.Count, 3, 4)
                       ' a new database numbers its points from 1
                       Assert.Equal(Enumerable.Range(1, p.Count).Select(Function(i) CLng(i)), p.Select(Function(r) CLng(r(0))))
                       ' north every second, on (nearly) the same easting
                       For i As Integer = 1 To p.Count - 1
                           ' Northing must grow strictly from point to point, and easting must
                           ' stay within 5 m of the first point.
                           Assert.True(CLng(p(i)(1)) > CLng(p(i - 1)(1)))
                           Assert.InRange(CLng(p(i)(2)), CLng(p(0)(2)) - 5, CLng(p(0)(2)) + 5)
                       Next
                       ' Dist is stored as text with a metre unit, and Vel as text in km/h.
                       Assert.EndsWith(" m", CStr(p.Last()(3)))
                       Assert.Equal("36 km/h", CStr(p.Last()(4)))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RunStoresPointsByDistance()
        OpenMain(Sub(data)
                     ' TimeMetr=0 switches recording from time to distance, and ByMeters=60 sets
                     ' the step; both are written before the window reads GPS.INI.
                     SetIni(data, "GPS.INI", "TimeMetr", "0")
                     SetIni(data, "GPS.INI", "ByMeters", "60")
                 End Sub)
        Using New Receiver(100)
            Ui.Run(Sub()
                       NewProject()
                       Connect()
                       Main().RUN.PerformClick()
                       Pump(3500)
                       Main().RUN.PerformClick()
                       Dim p = Points()
                       Assert.InRange(p.Count, 2, 4)
                       ' a point each 60 m or so (a busy timer may store two close together)
                       Dim span As Long = CLng(p.Last()(1)) - CLng(p(0)(1))
                       ' Points must be at least 45 m apart on average: with 3 points the
                       ' northings must span 90 m or more. The failure message lists all the
                       ' northings.
                       Assert.True(span >= 45 * (p.Count - 1), String.Join(" ", p.Select(Function(r) CStr(r(1)))))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub InstrumentRackFollowsTheReceiverAndItsMarkerStoresAPoint()
        OpenMain()
        Using New Receiver(200)
            Ui.Run(Sub()
                       NewProject()
                       ' Panel_on opens the instrument rack, frmControls, before connecting, so
                       ' its gauges must follow the live data as it arrives.
                       Main().Panel_on.PerformClick()
                       Dim rack = SerialPortVB.My.MyProject.Forms.frmControls
                       Assert.True(rack.Visible)
                       Connect()
                       ' Waits up to 3 s for the speed gauge to read 36 and for some text box on
                       ' the rack to show 22.
                       Assert.True(WaitFor(Function() rack.AGauge1.Value = 36 AndAlso AllControls(rack).OfType(Of TextBox).Any(Function(t) t.Text = "22"), 3000))
                       Assert.Equal("36", rack.lblSpeed.Text)
                       ' The signal-to-noise value for slot 2 comes from the receiver's satellite
                       ' sentences.
                       Assert.Equal(38, ProjectGen.SatSNR(2))
                       Main().RUN.PerformClick()
                       Pump(1200)
                       ' Recording for 1.2 s has built up a distance, which Button2 resets to 0.
                       Assert.True(ProjectGen.Distans > 0)
                       rack.Button2.PerformClick()
                       Assert.Equal(0, ProjectGen.Distans)
                       Dim before As Integer = Points().Count
                       ' Button1 on the rack stores one point at once, apart from the timer.
                       rack.Button1.PerformClick()
                       Assert.Equal(before + 1, Points().Count)
                       Main().RUN.PerformClick()
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ProjectMenuRunInMilesPerHourStoresPointsWithDistance()
        ' VelSyst=2 makes speeds show in miles per hour.
        OpenMain(Sub(data) SetIni(data, "File.INI", "VelSyst", "2"))
        Using New Receiver(250)
            Ui.Run(Sub()
                       NewProject()
                       Connect()
                       Main().RunToolStripMenuItem.PerformClick()
                       Pump(2300)
                       Main().StopToolStripMenuItem.PerformClick()
                       Dim p = Points()
                       Assert.True(p.Count >= 2)
                       ' 36 km/h ÷ 1.609 ≈ 22.4 mph, which is stored as "22 miles/h".
                       Assert.Equal("22 miles/h", CStr(p.Last()(4)))
                       ' Val reads the leading number of the Dist text, which must be positive
                       ' after 2.3 s of movement.
                       Assert.True(Val(p.Last()(3)) > 0, "distance " & CStr(p.Last()(3)))
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SouthWestPositionShowsInDegreesMinutesSecondsWithAutoDetectedBaudRate()
        ' Bound=0 makes the program find the baud rate itself.
        OpenMain(Sub(data) SetIni(data, "GPS.INI", "Bound", "0"))
        ' The receiver's sentences have N and E replaced by S and W, which puts the position in
        ' the south-west.
        Using New Receiver(200, 1, Function(body) body.Replace(",N,", ",S,").Replace(",E,", ",W,"))
            Ui.Run(Sub()
                       Connect()
                       ' South and west show as negative degrees. For 59.3293°: 0.3293 × 60 =
                       ' 19.758, giving 19', and 0.758 × 60 ≈ 45.5", so the seconds start with 4.
                       ' For 18.0686°: 4' with 0.116 × 60 ≈ 6.96, shown as 7″.
                       Assert.StartsWith("-59° 19' 4", ProjectGen.GPSLatitude)
                       Assert.Equal("-18° 4' 7″", ProjectGen.GPSLong)
                   End Sub)
        End Using
    End Sub

End Class
