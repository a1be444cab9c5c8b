''' <summary>
''' The class the host loads: adds the mwGPS menu, opens the dialogs, follows the GPS on the map
''' and answers other plug-ins' GPS requests.
''' </summary>
Public Class mwGPSPlugin
    Implements IPlugin

    ''' <summary>
    ''' The GPS reports longitude and latitude in this frame; GetFix projects from it into the
    ''' project's projection.
    ''' </summary>
    Private Const WGS84 As String = "+proj=longlat +ellps=WGS84 +datum=WGS84 +no_defs "
    ''' <summary>
    ''' Nothing whenever the GPS is off: StartGPS sets it, and a failed acquire or StopGPS clears
    ''' it. The Start menu item, StopGPS and GetFix all test it.
    ''' </summary>
    Private m_GPS As GPSinfo.GPSinfo
    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on m_Timer_Tick is attached when StartGPS
    ''' assigns a new timer; the Tick event runs on the UI thread.
    ''' </summary>
    Private WithEvents m_Timer As Timer
    Private m_Compass As CompassControl
    Private m_CompassForm As Form
    Private m_Draw As DrawLayer
    ''' <summary>
    ''' Camera driver name and road-name field chosen in the dialogs.
    ''' </summary>
    Private m_Camera As String
    ''' <summary>
    ''' The field-name dialog writes its choice into this box's Text, so the choice outlives the
    ''' dialog, and each run of the dialog reuses the same box.
    ''' </summary>
    Private m_FieldBox As New TextBox
    ''' <summary>
    ''' The road layer's file, taken when its dialog changes g_roadsfName: the photo layer dialog writes it too.
    ''' </summary>
    Private m_RoadsFName As String

    Public ReadOnly Property Name() As String Implements IPlugin.Name
        Get
            Return "mwGPS"
        End Get
    End Property
    Public ReadOnly Property Author() As String Implements IPlugin.Author
        Get
            Return ""
        End Get
    End Property
    Public ReadOnly Property SerialNumber() As String Implements IPlugin.SerialNumber
        Get
            Return ""
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements IPlugin.Description
        Get
            Return "GPS position, road and photo layers, camera and photo viewer."
        End Get
    End Property
    Public ReadOnly Property BuildDate() As String Implements IPlugin.BuildDate
        Get
            ' The build date is taken as the last-write time of the plug-in's own assembly file.
            Return IO.File.GetLastWriteTime(Reflection.Assembly.GetExecutingAssembly.Location).ToString
        End Get
    End Property
    Public ReadOnly Property Version() As String Implements IPlugin.Version
        Get
            Return Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
        End Get
    End Property

    ''' <summary>
    ''' The host is kept in g_mapwin for the dialogs; each menu name added here is a key that
    ''' ItemClicked matches.
    ''' </summary>
    Public Sub Initialize(ByVal MapWin As IMapWin, ByVal ParentHandle As Integer) Implements IPlugin.Initialize
        g_mapwin = MapWin
        g_mapwin.Menus.AddMenu("mwGPS")
        g_mapwin.Menus.AddMenu("mwGPSRoadLayer", "mwGPS", Nothing, "Road layer...")
        g_mapwin.Menus.AddMenu("mwGPSPhotoLayer", "mwGPS", Nothing, "Photo layer and database...")
        g_mapwin.Menus.AddMenu("mwGPSCamera", "mwGPS", Nothing, "Camera...")
        g_mapwin.Menus.AddMenu("mwGPSFieldName", "mwGPS", Nothing, "Road name field...")
        g_mapwin.Menus.AddMenu("mwGPSViewPhoto", "mwGPS", Nothing, "View photo...")
        g_mapwin.Menus.AddMenu("mwGPSStart", "mwGPS", Nothing, "Start GPS")
        g_mapwin.Menus.AddMenu("mwGPSStop", "mwGPS", Nothing, "Stop GPS")
    End Sub

    Public Sub ItemClicked(ByVal ItemName As String, ByRef Handled As Boolean) Implements IPlugin.ItemClicked
        Select Case ItemName
            Case "mwGPSRoadLayer"
                Dim f As New frmRouteConn
                ' The photo dialog also writes g_roadsfName. Only a change made during this dialog
                ' is copied into m_RoadsFName, so a cancelled road dialog leaves the photo layer's
                ' file out.
                Dim before As String = g_roadsfName
                f.ShowDialog()
                If g_roadsfName <> before Then m_RoadsFName = g_roadsfName
            Case "mwGPSPhotoLayer"
                Dim f As New frmPhotoConn
                f.ShowDialog()
            Case "mwGPSCamera"
                Dim f As New frmSelectCamera
                ' The dialog adds the chosen driver's name to ret. An empty list after closing
                ' means nothing was chosen, and the previous camera is kept.
                f.ret = New ArrayList
                f.ShowDialog()
                If f.ret.Count > 0 Then m_Camera = f.ret(0)
            Case "mwGPSFieldName"
                ' Uses m_RoadsFName rather than g_roadsfName, so the fields offered stay those of
                ' the road layer even after a photo layer is chosen.
                Dim f As New frmSelectFieldName(m_RoadsFName)
                f.lblFieldDescription.Text = "Which field of the road layer holds the road name?"
                f.RetBox = m_FieldBox
                f.ShowDialog()
            Case "mwGPSViewPhoto"
                Dim ofd As New OpenFileDialog
                ofd.Filter = "Photos|*.jpg;*.JPG;*.jpeg;*.png;*.bmp;*.gif"
                If ofd.ShowDialog() = DialogResult.OK Then
                    Dim f As New frmPhotoViewer
                    ' Zoom fits the whole photo into the box and keeps its aspect ratio.
                    f.PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
                    f.PictureBox1.Image = Image.FromFile(ofd.FileName)
                    f.Show()
                End If
            Case "mwGPSStart"
                ' A second Start while running does nothing, so no second receiver search or
                ' compass window is started.
                If m_GPS Is Nothing Then StartGPS()
            Case "mwGPSStop"
                StopGPS()
            ' Items from other plug-ins return with Handled left as it came.
            Case Else
                Return
        End Select
        Handled = True
    End Sub

    ''' <summary>
    ''' Acquiring comes first so that a failure leaves no compass window, draw layer or timer
    ''' behind. It also leaves m_GPS as Nothing, so Start can be tried again.
    ''' </summary>
    Private Sub StartGPS()
        m_GPS = New GPSinfo.GPSinfo
        Try
            m_GPS.AquireGPS()
        Catch ex As Exception
            ' No port gave a sentence: the GPS stays off.
            m_GPS = Nothing
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "mwGPS")
            Return
        End Try
        m_Draw = New DrawLayer
        m_Compass = New CompassControl
        m_Compass.Dock = DockStyle.Fill
        m_CompassForm = New Form
        m_CompassForm.Text = "GPS"
        m_CompassForm.FormBorderStyle = FormBorderStyle.SizableToolWindow
        m_CompassForm.ClientSize = New Size(150, 150)
        m_CompassForm.Controls.Add(m_Compass)
        m_CompassForm.Show()
        ' The timer is started last because its Tick uses m_Compass, m_Draw and m_GPS, which all
        ' exist by then.
        m_Timer = New Timer
        m_Timer.Interval = 1000
        m_Timer.Start()
    End Sub

    ''' <summary>
    ''' Returns at once when the GPS is off, so Stop and Terminate may call it at any time.
    ''' </summary>
    Private Sub StopGPS()
        If m_GPS Is Nothing Then Return
        ' Stopping the timer first means no further Tick runs while the receiver is being stopped.
        m_Timer.Stop()
        m_GPS.StopGPS()
        m_GPS = Nothing
        ' clear removes the red marker. Closing the compass form also disposes the compass on it.
        m_Draw.clear()
        m_CompassForm.Close()
    End Sub

    ''' <summary>
    ''' Each second: the needle follows the course, and the position is drawn on the map.
    ''' </summary>
    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        Dim x, y As Double
        Try
            ' A throw here is swallowed, so the position below is still drawn on that tick.
            m_Compass.setCourse(m_GPS.GPSCourse())
        Catch ex As Exception
            ' No course yet (an empty RMC course field).
        End Try
        If GetFix(x, y) Then
            ' Clearing before drawing shows only the current position, not a trail.
            m_Draw.clear()
            m_Draw.DrawCircle(x, y, 6, Color.Red, True)
            m_Draw.draw()
        End If
    End Sub

    ''' <summary>
    ''' The current fix in the map's projection; False when the GPS is not started, has no fix yet
    ''' or the point cannot be projected.
    ''' </summary>
    Private Function GetFix(ByRef x As Double, ByRef y As Double) As Boolean
        If m_GPS Is Nothing Then Return False
        x = m_GPS.Longitude()
        y = m_GPS.Latitude()
        ' Longitude and latitude still read 0 when no fix has been read yet, so 0,0 counts as no
        ' fix; a real fix at exactly 0,0 is reported as no fix too.
        If x = 0 And y = 0 Then Return False
        ' ProjectPoint changes x and y in place from WGS84 degrees to the project's units, and its
        ' success flag is GetFix's result.
        Return MapWinGeoProc.SpatialReference.ProjectPoint(x, y, WGS84, g_mapwin.Project.ProjectProjection)
    End Function

    ''' <summary>
    ''' Answers "GPSRequest:&lt;plugin&gt;:..." with "&lt;plugin&gt;:GPSReply:&lt;x&gt;,&lt;y&gt;" or
    ''' "&lt;plugin&gt;:GPSReply:GPSFail".
    ''' </summary>
    Public Sub Message(ByVal msg As String, ByRef Handled As Boolean) Implements IPlugin.Message
        ' "GPSRequest:MSEPlugin:X,Y" splits into {"GPSRequest", "MSEPlugin", "X,Y"}, and the reply
        ' goes to "MSEPlugin:GPSReply:...". Split always gives at least one element, so
        ' msgstring(0) exists. A message without a colon fails the length test, and the replies
        ' this plug-in broadcasts fail the first test.
        Dim msgstring() As String = Split(msg, ":")
        If msgstring(0) <> "GPSRequest" Or msgstring.Length < 2 Then Return
        Dim x, y As Double
        If GetFix(x, y) Then
            g_mapwin.Plugins.BroadcastMessage(msgstring(1) & ":GPSReply:" & x.ToString & "," & y.ToString)
        Else
            g_mapwin.Plugins.BroadcastMessage(msgstring(1) & ":GPSReply:GPSFail")
        End If
        Handled = True
    End Sub

    ''' <summary>
    ''' StopGPS runs first so that the receiver, timer and compass window are closed before the menu
    ''' goes.
    ''' </summary>
    Public Sub Terminate() Implements IPlugin.Terminate
        StopGPS()
        g_mapwin.Menus.Remove("mwGPS")
    End Sub

    ''' <summary>
    ''' These remaining IPlugin members have empty bodies; the host may call them, but nothing
    ''' happens.
    ''' </summary>
    Public Sub MapMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseUp
    End Sub
    Public Sub ShapesSelected(ByVal Handle As Integer, ByVal SelectInfo As SelectInfo) Implements IPlugin.ShapesSelected
    End Sub
    Public Sub ProjectLoading(ByVal ProjectFile As String, ByVal SettingsString As String) Implements IPlugin.ProjectLoading
    End Sub
    Public Sub ProjectSaving(ByVal ProjectFile As String, ByRef SettingsString As String) Implements IPlugin.ProjectSaving
    End Sub
    Public Sub LayersCleared() Implements IPlugin.LayersCleared
    End Sub
    Public Sub LayerSelected(ByVal Handle As Integer) Implements IPlugin.LayerSelected
    End Sub
    Public Sub LayerRemoved(ByVal Handle As Integer) Implements IPlugin.LayerRemoved
    End Sub
    Public Sub LayersAdded(ByVal Layers() As Layer) Implements IPlugin.LayersAdded
    End Sub
    Public Sub LegendDoubleClick(ByVal Handle As Integer, ByVal Location As ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendDoubleClick
    End Sub
    Public Sub LegendMouseDown(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendMouseDown
    End Sub
    Public Sub LegendMouseUp(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendMouseUp
    End Sub
    Public Sub MapDragFinished(ByVal Bounds As Rectangle, ByRef Handled As Boolean) Implements IPlugin.MapDragFinished
    End Sub
    Public Sub MapExtentsChanged() Implements IPlugin.MapExtentsChanged
    End Sub
    Public Sub MapMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseDown
    End Sub
    Public Sub MapMouseMove(ByVal ScreenX As Integer, ByVal ScreenY As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseMove
    End Sub
End Class
