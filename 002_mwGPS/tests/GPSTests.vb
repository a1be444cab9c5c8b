
' Start GPS / Stop GPS and the replies to other plug-ins' GPS requests, with the stand-in receiver.
Public Class GPSTests
    ''' <summary>
    ''' A GGA gives the position and an RMC gives the course, 84.4. 4807.0380 is 48 degrees and
    ''' 7.038 minutes, so 48 + 7.038/60 = 48.1173, and 01131.0000 gives 11 + 31/60 = 11.5167.
    ''' </summary>
    Const Fix = "$GPGGA,123519.000,4807.0380,N,01131.0000,E,1,08,0.9,545.4,M,46.9,M,,*59
$GPRMC,123519.000,A,4807.0380,N,01131.0000,E,10.0,84.4,230394,003.1,W*71
"
    ''' <summary>
    ''' The project uses UTM zone 32 in metres, so GetFix really has to project the degrees.
    ''' </summary>
    Const UTM32 = "+proj=utm +zone=32 +datum=WGS84 +units=m +no_defs"

    <Fact>
    Public Sub FollowGPS_CompassAndPositionOnTheMap_StopEnds()
        If Not WithReceiver(Fix) Then Return
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewProjectHost(p)
        Dim x = 11.5167, y = 48.1173
        ' The point is converted the same way the plug-in converts it, giving the map point where
        ' the marker should appear.
        MapWinGeoProc.SpatialReference.ProjectPoint(x, y, "+proj=longlat +datum=WGS84", UTM32)
        Dim mw As IMapWin = host
        Dim ext As New MapWinGIS.Extents
        ' A 200-metre view centred on the fix puts the marker inside the map's picture.
        ext.SetBounds(x - 100, y - 100, 0, x + 100, y + 100, 0)
        mw.View.Extents = ext
        host.ClickMenu("mwGPSStart")
        ' The condition is never true, so the wait lasts the full 2.5 seconds and the one-second
        ' timer ticks meanwhile.
        RunUntil(Function() False, 2.5)
        Dim compass = Application.OpenForms.Cast(Of Form).SelectMany(Function(f) f.Controls.OfType(Of mwGPS.CompassControl)).Single()
        ' 264.4 is the RMC course 84.4 plus 180.
        Assert.Equal(264.4, compass.NeedleDegrees, 6)
        Assert.True(IsRed(compass))
        Assert.True(IsRed(host, x, y))
        host.ClickMenu("mwGPSStop")
        ' Stop closes the compass form, which disposes the compass on it.
        Assert.True(compass.IsDisposed)
        Assert.False(IsRed(host, x, y))
    End Sub

    <Fact>
    Public Sub GPSRequest_RepliesProjectedFix_OrGPSFailWhenNotStarted()
        If Not WithReceiver(Fix) Then Return
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewProjectHost(p), rec As New Recorder
        host.AddPlugin(rec)
        Dim mw As IMapWin = host
        ' This request is sent before Start, so it must get GPSFail; the one after Start gets the
        ' projected fix.
        mw.Plugins.BroadcastMessage("GPSRequest:MSEPlugin:X,Y")
        host.ClickMenu("mwGPSStart")
        RunUntil(Function() False, 1.5)
        mw.Plugins.BroadcastMessage("GPSRequest:MSEPlugin:X,Y")
        Dim x = 11.5167, y = 48.1173
        MapWinGeoProc.SpatialReference.ProjectPoint(x, y, "+proj=longlat +datum=WGS84", UTM32)
        Assert.Equal("MSEPlugin:GPSReply:GPSFail", rec.Replies(0))
        Dim xy = Split(Split(rec.Replies(1), ":")(2), ",")
        ' The reply's x and y are the UTM metres above, compared to three decimals.
        Assert.Equal(x, CDbl(xy(0)), 3)
        Assert.Equal(y, CDbl(xy(1)), 3)
        host.ClickMenu("mwGPSStop")
    End Sub

    <Fact>
    Public Sub GPSRequest_NoFixGetsGPSFail()
        ' Empty position fields and RMC status V leave longitude and latitude at 0, which GetFix
        ' treats as no fix.
        If Not WithReceiver("$GPGGA,123519.000,,,,,0,00,,,M,,M,,*66
$GPRMC,123519.000,V,,,,,,,230394,,*2B
") Then Return
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewProjectHost(p), rec As New Recorder
        host.AddPlugin(rec)
        host.ClickMenu("mwGPSStart")
        RunUntil(Function() False, 1.5)
        CType(host, IMapWin).Plugins.BroadcastMessage("GPSRequest:MSEPlugin:XY")
        Assert.Equal({"MSEPlugin:GPSReply:GPSFail"}, rec.Replies)
        host.ClickMenu("mwGPSStop")
    End Sub

    <Fact>
    Public Sub StartGPS_NoReceiverSaysSoAndStaysOff()
        If Not WithReceiver("no sentence here
") Then Return
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewProjectHost(p)
        ' The message box from StartGPS is answered without a user, and its text is kept in
        ' MsgBoxTexts.
        AnswerMsgBox()
        host.ClickMenu("mwGPSStart")
        Assert.Equal("No Device Found", MsgBoxTexts.Last())
        ' A failed start opens no compass window titled "GPS".
        Assert.Empty(Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = "GPS"))
        ' Stop with the GPS off returns at once.
        host.ClickMenu("mwGPSStop")
    End Sub

    Private Function NewProjectHost(ByRef p As mwGPS.mwGPSPlugin) As MapWindow.frmMain
        Dim host = NewHost(p)
        Dim prj = Path.Combine(TempDir(), "gps.mwprj")
        ' A project in UTM32 metres is written and loaded, so the map and GetFix use that
        ' projection.
        File.WriteAllText(prj, "<MapWindowProject MapUnits=""Meters"" Projection=""" & UTM32 & """ />")
        CType(host, IMapWin).Project.Load(prj)
        host.Show()
        Return host
    End Function

    ''' <summary>Whether the control draws anything red (the compass needle).</summary>
    Private Function IsRed(c As Control) As Boolean
        Using b As New Bitmap(c.Width, c.Height)
            c.DrawToBitmap(b, New Rectangle(0, 0, c.Width, c.Height))
            ' Pixel i is at (i Mod width, i \ width); with a width of 150, i = 151 is the pixel at
            ' (1, 1).
            Return Enumerable.Range(0, c.Width * c.Height).Any(Function(i) b.GetPixel(i Mod c.Width, i \ c.Width).ToArgb() = Color.Red.ToArgb())
        End Using
    End Function

    ''' <summary>Whether the host's map shows red at that map point.</summary>
    Private Function IsRed(host As MapWindow.frmMain, x As Double, y As Double) As Boolean
        Dim map = host.Controls.OfType(Of PictureBox).Single()
        Dim px, py As Double
        ' Converts the map point to the map picture's pixel, which is rounded by CInt before it is
        ' read.
        CType(host, IMapWin).View.ProjToPixel(x, y, px, py)
        Using b As New Bitmap(map.Width, map.Height)
            map.DrawToBitmap(b, New Rectangle(0, 0, map.Width, map.Height))
            Return b.GetPixel(CInt(px), CInt(py)).ToArgb() = Color.Red.ToArgb()
        End Using
    End Function

    ''' <summary>Another plug-in: keeps the GPS replies broadcast to it.</summary>
    Private Class Recorder
        Inherits TestPlugin
        Public Replies As New List(Of String)
        Public Overrides Sub Message(msg As String, ByRef Handled As Boolean)
            ' The recorder also receives the requests themselves; only the replies are kept.
            If msg.Contains(":GPSReply:") Then Replies.Add(msg)
        End Sub
    End Class

    ''' <summary>
    ''' RunTest calls this entry in the child process, with the test name as args(0).
    ''' </summary>
    Public Shared Function Main(args As String()) As Integer
        Return RunTest(GetType(GPSTests), args)
    End Function
End Class
