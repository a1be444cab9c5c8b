Option Strict On

Public Class GPSinfo

    ' Use these to store information about the GPS.
    ' GPRMC = Recommended Minimum Specific GPS Data	•	GPVTG = Velocity made good
    ' GPGGA = Fix Information	•	GPGSA = Overall Satellite Data
    ' GPGSV = Detailed Satellite Data	•	GPGLL = Geographic Position

    Private GPSTime As Date
    Private GGALatitude, GGALongitude, GGAAltitude, GGAHDOP As String
    Private AltitudeUnits As String
    Private GGASatellitesUsed As Integer
    ''' <summary>
    ''' 1 is the GSA "no fix" mode, and it is restored when a serial error is reported.
    ''' </summary>
    Private FixMode As Integer = 1
    Private PDOP, HDOP, VDOP As String
    Private GSVSatellitesInView As Integer
    Private SatelliteID1, SatelliteID2, SatelliteID3, SatelliteID4 As Integer
    Private Elevation1, Elevation2, Elevation3, Elevation4 As String
    Private Azimuth1, Azimuth2, Azimuth3, Azimuth4 As String
    Private SNR1, SNR2, SNR3, SNR4 As String
    Private Speed As String
    Private Course As String

    Private WithEvents GPSSerial As New IO.Ports.SerialPort

    Private BadPorts As New ArrayList
    ''' <summary>
    ''' 4800 is the standard NMEA 0183 rate.
    ''' </summary>
    Private BRate As Integer = 4800

    Public Event SignalAquired()
    Public Event SignalLost()


    Private Sub Route(ByVal Sentence As String)

        ' The checksum after "*" belongs to no field, so it is cut off first.
        Sentence = Split(Sentence, "*")(0)
        ' The first field includes the "$" and the sentence type. Unknown types fall through
        ' and are ignored.
        Dim Bits As String() = Split(Sentence, ",")

        Select Case Bits(0)
            Case "$GPGGA"
                ParseGPGGA(Sentence)
            Case "$GPGLL"
                ParseGPGLL(Sentence)
            Case "$GPGSA"
                ParseGPGSA(Sentence)
            Case "$GPGSV"
                ParseGPGSV(Sentence)
            Case "$GPRMC"
                ParseGPRMC(Sentence)
            Case "$GPVTG"
                ParseGPVTG(Sentence)
            Case Else
        End Select


    End Sub

    Private Sub ParseGPGGA(ByVal Sentence As String)
        Try
            Dim Bits As String() = Split(Sentence, ",")


            ' The time field is hhmmss, with or without decimals, such as "123519" or
            ' "123519.000". One without the seconds throws here, and the position fields after
            ' it in this Try are then left unchanged.
            GPSTime = CDate(Bits(1).Substring(0, 2) & ":" & Bits(1).Substring(2, 2) & ":" & Bits(1).Substring(4))


            ' Degrees are the first two characters and minutes the rest, with any number of
            ' decimals. For example, "4807.038" gives 48 + 7.038/60, which is 48.1173 after
            ' rounding to four decimal places by CInt. The sign is set before the value is
            ' stored, so a caller on another thread never reads it unsigned.
            Dim Degrees As String = CStr(CDbl(Bits(2).Substring(0, 2)) + CInt(10000 * (CDbl(Bits(2).Substring(2)) / 60)) / 10000)
            If Bits(3) = "S" Then
                Degrees = CStr(CDbl(Degrees) * -1)
            End If
            GGALatitude = Degrees
            ' Longitude uses three degree digits. For example, "01131.000" gives 11 + 31/60,
            ' which is 11.5167.
            Degrees = CStr(CDbl(Bits(4).Substring(0, 3)) + CInt(10000 * (CDbl(Bits(4).Substring(3)) / 60)) / 10000)
            If Bits(5) = "W" Then
                Degrees = CStr(CDbl(Degrees) * -1)
            End If
            GGALongitude = Degrees


            GGASatellitesUsed = CInt(Bits(7))

            GGAHDOP = Bits(8)
            GGAAltitude = Bits(9)
            AltitudeUnits = Bits(10)

        Catch ex As Exception


        End Try
    End Sub
    Private Sub ParseGPGLL(ByVal Sentence As String)
        Dim Bits As String() = Split(Sentence, ",")


    End Sub
    Private Sub ParseGPGSA(ByVal Sentence As String)
        Dim Bits As String() = Split(Sentence, ",")
        Try
            ' GSA field 2 is the fix mode, fields 3 to 14 are the twelve satellite slots, and
            ' 15 to 17 are the dilution values.
            FixMode = CInt(Bits(2))
            PDOP = Bits(15)
            HDOP = Bits(16)
            VDOP = Bits(17)

        Catch ex As Exception

        End Try

    End Sub
    Private Sub ParseGPGSV(ByVal Sentence As String)
        Dim Bits As String() = Split(Sentence, ",")
        Try
            GSVSatellitesInView = CInt(Bits(3))

            ' Each GSV sentence carries at most four satellites, and every GSV sentence
            ' overwrites these slots. Fields are assigned in order, so a sentence that ends
            ' early updates the leading slots and keeps the rest from an earlier sentence.
            SatelliteID1 = CInt(Bits(4))
            Elevation1 = Bits(5)
            Azimuth1 = Bits(6)
            SNR1 = Bits(7)

            SatelliteID2 = CInt(Bits(8))
            Elevation2 = Bits(9)
            Azimuth2 = Bits(10)
            SNR2 = Bits(11)

            SatelliteID3 = CInt(Bits(12))
            Elevation3 = Bits(13)
            Azimuth3 = Bits(14)
            SNR3 = Bits(15)

            SatelliteID4 = CInt(Bits(16))
            Elevation4 = Bits(17)
            Azimuth4 = Bits(18)
            SNR4 = Bits(19)


        Catch ex As Exception

        End Try


    End Sub
    Private Sub ParseGPRMC(ByVal Sentence As String)
        Dim Bits As String() = Split(Sentence, ",")
        Try
            Course = Bits(8)
            ' RMC speed is in knots, and each knot is 1.15077945 mph. For example, 10 knots is
            ' stored as 11.5077945.
            Speed = CStr(1.15077945 * CDbl(Bits(7))) ' mph 

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ParseGPVTG(ByVal Sentence As String)
        Dim Bits As String() = Split(Sentence, ",")
        Try

        Catch ex As Exception

        End Try
    End Sub

    ' Public data access functions
    Public Function Latitude() As Double
        Return CDbl(GGALatitude)
    End Function
    Public Function Longitude() As Double
        Return CDbl(GGALongitude)
    End Function
    Public Function Altitude() As Double
        Try
            Return CDbl(GGAAltitude)
        Catch ex As Exception

        End Try
    End Function
    Public Function AltitudeUnit() As String
        Return AltitudeUnits
    End Function
    Public Function UTCTime() As Date
        Return GPSTime
    End Function
    Public Function GPSSpeed() As Double
        Return CDbl(Speed)
    End Function
    Public Function GPSCourse() As Double
        Return CDbl(Course)
    End Function
    Public Function SatellitesInView() As Integer
        Return GSVSatellitesInView
    End Function
    Public Function SatellitesUsed() As Integer
        Try
            Return GGASatellitesUsed
        Catch ex As Exception

        End Try
    End Function
    Public Function Satellite1Info() As String
        Try
            Return SatelliteID1.ToString & "," & Elevation1 & "," & Azimuth1 & "," & SNR1
        Catch ex As Exception
            Return "NO FIX"
        End Try

    End Function
    Public Function Satellite2Info() As String
        Try
            Return SatelliteID2.ToString & "," & Elevation2 & "," & Azimuth2 & "," & SNR2
        Catch ex As Exception
            Return "NO FIX"
        End Try

    End Function
    Public Function Satellite3Info() As String
        Try
            Return SatelliteID3.ToString & "," & Elevation3 & "," & Azimuth3 & "," & SNR3
        Catch ex As Exception
            Return "NO FIX"
        End Try

    End Function
    Public Function Satellite4Info() As String
        Try
            Return SatelliteID4.ToString & "," & Elevation4 & "," & Azimuth4 & "," & SNR4
        Catch ex As Exception
            Return "NO FIX"
        End Try


    End Function
    Public Function DilusionOfPrecision() As String
        Try
            Return (PDOP & "," & HDOP & "," & VDOP)
        Catch ex As Exception
            Return "NO FIX"
        End Try
    End Function
    Public Function HorizontalDilusionOfPrecision() As Double
        Try
            Return CDbl(GGAHDOP)
        Catch ex As Exception

        End Try
    End Function

    Public Sub AquireGPS()
        ' get a list of serial port names.
        Dim sPorts As String() = System.IO.Ports.SerialPort.GetPortNames
        Dim i As Integer ' used to count the the number of times we read the serial port
        Dim j As Integer ' counts the ports that gave no sentence
        Dim GoodReceive As Boolean
        Dim ValidSentence As Boolean
        If GPSSerial.IsOpen Then GPSSerial.Close()
        ' NMEA sentences end with CR LF, and ReadLine splits on this.
        GPSSerial.NewLine = vbCrLf
        ' The timeout outlasts the pause between a receiver's once-a-second bursts, so a probe
        ' read that starts in the pause still gets a line; a silent port costs this long.
        GPSSerial.ReadTimeout = 2000

        For Each sGPS As String In sPorts ' loop through one at a time
            GoodReceive = False
            ' The port is opened at most once per name, but up to four lines may be read. A
            ' partial first line or another sentence type just moves on to the next read.
            For i = 1 To 4
                If Not GoodReceive Then
                    GPSSerial.PortName = sGPS
                    Try
                        GPSSerial.Open()
                        GoodReceive = True
                    Catch ex As Exception
                        Try
                            GPSSerial.Close()
                        Catch nex As Exception
                        End Try
                    End Try

                    If Not GoodReceive Then Exit For
                End If

                If GoodReceive Then
                    ' The rate is applied on each probe, so SetBaud only takes effect on the
                    ' next call to AquireGPS.
                    GPSSerial.BaudRate = BRate
                    GPSSerial.Write("ASTRAL")
                    Try
                        Dim sSentence As String = GPSSerial.ReadLine
                        If sSentence.StartsWith("$GPGGA") Or sSentence.StartsWith("$GPGLL") Or sSentence.StartsWith("$GPGSA") Or sSentence.StartsWith("$GPGSV") Or sSentence.StartsWith("$GPRMC") Or sSentence.StartsWith("$GPVTG") Then
                            ValidSentence = True
                            Exit For
                        End If

                    Catch ex As Exception
                        Try
                            GPSSerial.Close()
                        Catch nex As Exception

                        End Try
                        GoodReceive = False
                        Exit For
                    End Try


                End If
            Next

            ' The matched port is left open, and incoming data then arrives through
            ' DataReceived.
            If GoodReceive And ValidSentence Then
                Exit For ' we are finished; this is the right port
            Else
                j = j + 1
                Try
                    GPSSerial.Close()
                Catch nexs As Exception
                End Try

            End If
        Next
        If j = sPorts.Length Then
            Throw New Exception("No Device Found")
            'no GPS unit here

        End If

        Try

            If Not GPSSerial.IsOpen Then GPSSerial.Open()
        Catch ex As Exception

            'the user has unplugged the GPS
            RaiseEvent SignalLost()
        End Try
        RaiseEvent SignalAquired()


    End Sub

    Public Sub StopGPS()
        ' UnPlug the GPS Unit
        If GPSSerial.IsOpen Then GPSSerial.Close()
        ' This is raised even when the port was already closed.
        RaiseEvent SignalLost()
    End Sub

    Public Sub SetBaud(ByVal baud As Integer)
        BRate = baud
    End Sub

    ''' <summary>
    ''' SerialPort raises this on a secondary thread, so the fields are written while callers
    ''' may be reading them through the public functions.
    ''' </summary>
    Private Sub GPSSerial_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles GPSSerial.DataReceived
        Try
            Route(GPSSerial.ReadLine)
        Catch ex As Exception
            'Just eat that exception
            'it usually is a timeout error
        End Try

    End Sub

    Private Sub GPSSerial_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles GPSSerial.ErrorReceived
        RaiseEvent SignalLost()
        FixMode = 1
        GPSSerial.Close()
        MsgBox("error: ")

    End Sub

    Public Function FixType() As Integer
        Return FixMode
    End Function

    Public Function ConnectionInfo() As String
        ' For example, "COM3 4800".
        Return GPSSerial.PortName & " " & GPSSerial.BaudRate.ToString
    End Function
End Class
