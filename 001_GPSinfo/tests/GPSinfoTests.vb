
Public Class GPSinfoTests

    Const Fix = "$GPGGA,123519.000,4807.0380,N,01131.0000,E,1,08,0.9,545.4,M,46.9,M,,*59
$GPGSA,A,3,04,05,,09,12,,,24,,,,,1.5,0.9,1.2*31
$GPGSV,2,1,08,01,40,083,46,02,17,308,41,12,07,344,39,14,22,228,45*75
$GPRMC,123519.000,A,4807.0380,N,01131.0000,E,10.0,84.4,230394,003.1,W*71
"

    <Fact>
    Public Sub AquireGPSFindsReceiverAndReadsFix()
        If Not WithReceiver(Fix) Then Return
        ' The probe starts in the pause after a burst, as with a real receiver, whose port holds no
        ' earlier sentences when it is opened.
        Using port As New IO.Ports.SerialPort("/dev/ttyUSB0") With {.NewLine = vbCrLf}
            port.Open()
            Dim clock = Stopwatch.StartNew()
            Do Until port.ReadLine().StartsWith("$GPRMC") And clock.ElapsedMilliseconds > 1000
            Loop
        End Using
        Dim GPS As New GPSinfo.GPSinfo, Aquired As Boolean
        AddHandler GPS.SignalAquired, Sub() Aquired = True
        GPS.AquireGPS()
        Threading.Thread.Sleep(2000)
        Assert.True(Aquired)
        Assert.Equal("/dev/ttyUSB0 4800", GPS.ConnectionInfo())
        Assert.Equal({48.1173, 11.5167, 545.4, 0.9}, {GPS.Latitude(), GPS.Longitude(), GPS.Altitude(), GPS.HorizontalDilusionOfPrecision()})
        Assert.Equal("M", GPS.AltitudeUnit())
        Assert.Equal(New TimeSpan(12, 35, 19), GPS.UTCTime().TimeOfDay)
        Assert.Equal({8, 8, 3}, {GPS.SatellitesUsed(), GPS.SatellitesInView(), GPS.FixType()})
        Assert.Equal("1.5,0.9,1.2", GPS.DilusionOfPrecision())
        Assert.Equal("1,40,083,46", GPS.Satellite1Info())
        Assert.Equal("14,22,228,45", GPS.Satellite4Info())
        ' RMC speed in knots comes back in mph.
        Assert.Equal({11.5077945, 84.4}, {GPS.GPSSpeed(), GPS.GPSCourse()})
    End Sub

    <Fact>
    Public Sub StopGPSRaisesSignalLost()
        If Not WithReceiver(Fix) Then Return
        Dim GPS As New GPSinfo.GPSinfo, Lost As Boolean
        AddHandler GPS.SignalLost, Sub() Lost = True
        GPS.AquireGPS()
        GPS.StopGPS()
        Assert.True(Lost)
    End Sub

    <Fact>
    Public Sub AquireGPSWithoutSentencesThrows()
        If Not WithReceiver("no sentence here
") Then Return
        Dim GPS As New GPSinfo.GPSinfo, Aquired As Boolean
        AddHandler GPS.SignalAquired, Sub() Aquired = True
        Assert.Equal("No Device Found", Assert.Throws(Of Exception)(Sub() GPS.AquireGPS()).Message)
        Assert.False(Aquired)
    End Sub

    ' South and west give negative degrees; an empty altitude field gives 0; a GGA whose
    ' time field is too short to parse leaves the position as it was.
    <Fact>
    Public Sub GGAHemispheresEmptyAltitudeAndShortTime()
        If Not WithReceiver("$GPGGA,123519.000,4807.0380,S,01131.0000,W,1,08,0.9,,M,46.9,M,,*78
$GPGGA,1235,5107.0000,N,00131.0000,E,1,05,1.1,12.0,M,46.9,M,,*7A
") Then Return
        Dim GPS As New GPSinfo.GPSinfo
        GPS.AquireGPS()
        Threading.Thread.Sleep(2000)
        Assert.Equal({-48.1173, -11.5167}, {GPS.Latitude(), GPS.Longitude()})
        Assert.Equal(8, GPS.SatellitesUsed())
        Assert.Equal(0.0, GPS.Altitude())
    End Sub

    ' The time as hhmmss or hhmmss.ss, and minutes with three decimals.
    <Fact>
    Public Sub GGAStandardTimeAndMinuteForms()
        If Not WithReceiver("$GPGGA,123519,4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,*47
$GPGGA,123519.00,4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,*69
") Then Return
        Dim GPS As New GPSinfo.GPSinfo
        GPS.AquireGPS()
        Threading.Thread.Sleep(2000)
        Assert.Equal({48.1173, 11.5167, 545.4}, {GPS.Latitude(), GPS.Longitude(), GPS.Altitude()})
        Assert.Equal(New TimeSpan(12, 35, 19), GPS.UTCTime().TimeOfDay)
    End Sub

    <Fact>
    Public Sub GSVEndingEarlyKeepsTheLaterSlots()
        If Not WithReceiver("$GPGSV,2,1,08,01,40,083,46,02,17,308,41,12,07,344,39,14,22,228,45*75
$GPGSV,2,2,08,22,10,120,30,24,05,200*5D
") Then Return
        Dim GPS As New GPSinfo.GPSinfo
        GPS.AquireGPS()
        ' Wait for a short sentence read after a full one (AquireGPS's probe may take the first full one).
        For i = 1 To 100
            If GPS.Satellite1Info() = "22,10,120,30" And GPS.Satellite3Info() <> "0,,," Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Equal("22,10,120,30", GPS.Satellite1Info())
        Assert.Equal("12,07,344,39", GPS.Satellite3Info())
        Assert.Equal("14,22,228,45", GPS.Satellite4Info())
    End Sub

    Public Shared Function Main(args As String()) As Integer
        Return RunTest(GetType(GPSinfoTests), args)
    End Function

End Class
