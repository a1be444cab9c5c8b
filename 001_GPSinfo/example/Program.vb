' Example: finds the GPS receiver, reads it for three seconds and prints what GPSinfo returns.
Module Program
    ''' <summary>
    ''' The constructor does nothing visible; AquireGPS then searches the serial ports and throws
    ''' "No Device Found" when none sends a sentence, so this example stops there without a
    ''' receiver.
    ''' </summary>
    Sub Main()
        Dim GPS As New GPSinfo.GPSinfo
        GPS.AquireGPS()
        ' The readings fill in as sentences arrive after AquireGPS returns, so the getters are
        ' read only after the receiver has had time to send.
        Threading.Thread.Sleep(3000)
        Console.WriteLine("Latitude: " & GPS.Latitude())
        Console.WriteLine("Longitude: " & GPS.Longitude())
        Console.WriteLine("Altitude: " & GPS.Altitude() & " " & GPS.AltitudeUnit())
        ' UTCTime is a full DateTime, but only its time of day comes from the GGA or RMC time
        ' field, so only that part is printed.
        Console.WriteLine("UTC time: " & GPS.UTCTime().ToString("HH:mm:ss"))
        Console.WriteLine("Satellites used: " & GPS.SatellitesUsed())
        Console.WriteLine("Satellites in view: " & GPS.SatellitesInView())
        Console.WriteLine("Satellite 1: " & GPS.Satellite1Info())
        Console.WriteLine("Satellite 2: " & GPS.Satellite2Info())
        Console.WriteLine("Satellite 3: " & GPS.Satellite3Info())
        Console.WriteLine("Satellite 4: " & GPS.Satellite4Info())
        Console.WriteLine("Dilution of precision (P,H,V): " & GPS.DilusionOfPrecision())
        Console.WriteLine("Horizontal dilution of precision: " & GPS.HorizontalDilusionOfPrecision())
        Console.WriteLine("Fix type: " & GPS.FixType())
        Console.WriteLine("Speed (mph): " & GPS.GPSSpeed())
        Console.WriteLine("Course: " & GPS.GPSCourse())
        Console.WriteLine("Connection: " & GPS.ConnectionInfo())
        ' StopGPS ends the reading and raises SignalLost.
        GPS.StopGPS()
    End Sub
End Module
