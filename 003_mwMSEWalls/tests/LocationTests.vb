' Jobs of issue 8: the location picker (frmRevisedLocation) opened from the wall form, and the batch
' location update. Support.MakeRoads (UTM 12N, metres): SR-201 runs east along y 4506000 from x 423000
' (milepost 10) to 425000 (11.24), I-15 north along x 424000 from y 4505000 (300) to 4507000 (301.24),
' each cut in two at their crossing (424000, 4506000). A metre is 1/1609 mile. Expected values are
' worked by hand from the code's rules: nearest road, then milepost and address by its nearest vertex.
Public Class LocationTests
    Private Host As MapWindow.frmMain
    Private Wall As Form
    Private Loc As frmRevisedLocation

    ''' <summary>A new project (roads changed first by edit, if given), the wall form (menu AddWall)
    ''' and its location picker (cmdLocation), loaded unless loads is False.</summary>
    Private Sub OpenPicker(Optional ByVal edit As Action(Of MapWinGIS.Shapefile) = Nothing, Optional ByVal loads As Boolean = True)
        gettingPoint = False : frmRLGettingPoint = Nothing : g_FrmGettingGPSInfo = Nothing : g_FrmCheckingForGPS = Nothing
        Host = NewHost()
        Dim dir = TempDir()
        NewProject(Host, EditedRoads(dir, edit), dir, "Loc")
        Host.ClickMenu("AddWall")
        Wall = Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Name = "frmMSEWall")
        Click(Wall, "cmdLocation")
        Loc = g_MainLocation
        If loads Then WaitLoaded(Loc)
    End Sub

    ''' <summary>Support.MakeRoads in dir, then changed by edit, if given.</summary>
    Private Shared Function EditedRoads(ByVal dir As String, ByVal edit As Action(Of MapWinGIS.Shapefile)) As String
        Dim roads = MakeRoads(dir)
        If edit IsNot Nothing Then
            Dim sf As New MapWinGIS.Shapefile
            sf.Open(roads)
            sf.StartEditingShapes(True)
            edit(sf)
            sf.StopEditingShapes(True, True)
            sf.Close()
        End If
        Return roads
    End Function

    ''' <summary>Waits until the picker's loader thread has read the roads and enabled the form.</summary>
    Private Shared Sub WaitLoaded(ByVal l As frmRevisedLocation)
        RunUntil(Function() Not l.Loader.IsAlive AndAlso l.GroupBox2.Enabled, 30)
        Assert.True(l.GroupBox2.Enabled, "picker loaded")
    End Sub

    Private Sub TypeXY(ByVal x As Double, ByVal y As Double)
        Loc.txtX.Text = x.ToString()
        Loc.txtY.Text = y.ToString()
    End Sub

    ''' <summary>The picker's X and Y, to 5 mm.</summary>
    Private Sub AssertXY(ByVal x As Double, ByVal y As Double)
        Assert.InRange(CDbl(Loc.txtX.Text), x - 0.005, x + 0.005)
        Assert.InRange(CDbl(Loc.txtY.Text), y - 0.005, y + 0.005)
    End Sub

    ''' <summary>Route, milepost and address the picker shows.</summary>
    Private Sub AssertRoad(ByVal route As String, ByVal milepost As Double, ByVal address As String)
        Assert.Equal(route, Loc.cboxRoadName.Text)
        Assert.Equal(milepost, CDbl(Loc.txtMileMarker.Text), 9)
        Assert.Equal(address, Loc.TxtAddress.Text)
    End Sub

    <Fact> Sub FromMapFillsPickerAndWallForm()
        OpenPicker()
        Loc.Button1.PerformClick()
        Dim px, py, x, y As Double
        MapWin(Host).View.ProjToPixel(423300, 4506040, px, py)
        Host.MapClick(CInt(px), CInt(py))
        MapWin(Host).View.PixelToProj(CInt(px), CInt(py), x, y)
        AssertXY(x, y)
        ' Only SR-201's west half lies within 400 m; its vertex 0 is nearest: milepost 10, and the
        ' address at the start of the range, right side first (100, prefix W).
        AssertRoad("SR-201", 10, "100 West")
        Loc.cmdOK.PerformClick()
        Assert.Equal(x, CDbl(Ctl(Of TextBox)(Wall, "txtX").Text), 6)
        Assert.Equal(y, CDbl(Ctl(Of TextBox)(Wall, "txtY").Text), 6)
        Assert.Equal("SR-201", Ctl(Of TextBox)(Wall, "txtStateRoute").Text)
        Assert.Equal("10", Ctl(Of TextBox)(Wall, "txtMilePost").Text)
        Assert.Equal("100 West", Ctl(Of TextBox)(Wall, "txtAddress").Text)
        Host.Close()
    End Sub

    <Fact> Sub PickerReusedForNextWallShowsSameRoad()
        OpenPicker()
        TypeXY(424020, 4506700)
        Loc.Button2.PerformClick()
        Loc.cmdOK.PerformClick()
        ' The wall form's next Choose Location shows the same picker blanked (ShowNew).
        MsgBoxTexts.Clear()
        Click(Wall, "cmdLocation")
        Assert.Same(Loc, g_MainLocation)
        Assert.Equal("", Loc.cboxRoadName.Text)
        ' The same road chosen again from the list is shown and located.
        Loc.cboxRoadName.SelectedItem = "I-15"
        Loc.txtMileMarker.Text = "301"
        Loc.cmdLocate.PerformClick()
        Assert.Equal("I-15", Loc.cboxRoadName.Text)
        AssertXY(424000, 4506000 + (301 - CDbl(CSng(300.62))) * 1609)
        Assert.Empty(MsgBoxTexts)
        Loc.cmdOK.PerformClick()
        Assert.Equal("I-15", Ctl(Of TextBox)(Wall, "txtStateRoute").Text)
        Host.Close()
    End Sub

    <Fact> Sub TypedXYFindsNearestRoad()
        OpenPicker()
        ' 200 m east of I-15 and 300 m north of SR-201: every segment's nearest vertex is the
        ' crossing, 360.6 m away; measured square to the road, I-15's north half is nearest.
        TypeXY(423800, 4506300)
        Loc.Button2.PerformClick()
        AssertRoad("I-15", CSng(300.62), "101 North")
        ' No road within 400 m: the user is told so.
        MsgBoxTexts.Clear()
        AnswerMsgBox()
        TypeXY(430000, 4506000)
        Loc.Button2.PerformClick()
        Assert.Equal("There are no roads close to this location.", MsgBoxTexts.Single())
        Host.Close()
    End Sub

    <Fact> Sub RouteAndMilepostLocatePutsPointOnRoad()
        OpenPicker()
        Loc.cboxRoadName.SelectedItem = "I-15"
        Loc.RadioButton3.Checked = True
        Loc.txtMileMarker.Text = "300.31"
        Loc.cmdLocate.PerformClick()
        ' 0.31 mile = 498.79 m north of I-15's start (424000, 4505000).
        AssertXY(424000, 4505498.79)
        Loc.cmdOK.PerformClick()
        Assert.Equal("I-15", Ctl(Of TextBox)(Wall, "txtStateRoute").Text)
        Assert.Equal("300.31", Ctl(Of TextBox)(Wall, "txtMilePost").Text)
        Assert.Equal(4505498.79, CDbl(Ctl(Of TextBox)(Wall, "txtY").Text), 3)
        Host.Close()
    End Sub

    <Fact> Sub DecreasingMilepostsCountFromTheStart()
        ' I-15's north half numbered the other way: 301.24 at the crossing, 300.62 at its north end.
        OpenPicker(Sub(sf)
                       sf.EditCellValue(7, 3, 301.24)
                       sf.EditCellValue(8, 3, 300.62)
                   End Sub)
        Loc.cboxRoadName.SelectedItem = "I-15"
        Loc.txtMileMarker.Text = "301"
        Loc.cmdLocate.PerformClick()
        ' 301 - 300.62 mile south of the north end.
        AssertXY(424000, 4507000 - (301 - CDbl(CSng(300.62))) * 1609)
        ' Near the north end: the start milepost less the segment's 1000 m.
        TypeXY(424020, 4506900)
        Loc.Button2.PerformClick()
        Assert.Equal(CSng(301.24) - 1000 / 1609, CDbl(Loc.txtMileMarker.Text), 9)
        Host.Close()
    End Sub

    <Fact> Sub AddressOnSeveralSegmentsAsksWhichOne()
        ' SR-201's east half also numbered from 100/101, in another city: 150 lies on both halves.
        OpenPicker(Sub(sf)
                       sf.EditCellValue(1, 1, 101)
                       sf.EditCellValue(3, 1, 100)
                       sf.EditCellValue(6, 1, "Magna")
                   End Sub)
        Loc.cboxRoadName.SelectedItem = "SR-201"
        Loc.RadioButton4.Checked = True
        Loc.TxtAddress.Text = "150"
        Dim listed As String() = Nothing
        AnswerForm("CircledCollisions", Sub(f)
                                             Dim list = Ctl(Of ListBox)(f, "ListBox1")
                                             listed = list.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
                                             list.SelectedIndex = 1
                                             Click(f, "Button1")
                                         End Sub)
        Loc.cmdLocate.PerformClick()
        Assert.Equal({"150 W SR-201 Salt Lake", "150 E SR-201 Magna"}, listed)
        ' East half, right side 100..298 over 1000 m: (150 - 100) / 198 of the way from (424000, 4506000).
        AssertXY(424000 + 50000 / 198, 4506000)
        ' With a direction the address is unique: "east" is written as E and picks the east half.
        Loc.TxtAddress.Text = "175 east"
        Loc.cmdLocate.PerformClick()
        Assert.Equal("175 E", Loc.TxtAddress.Text)
        AssertXY(424000 + 75000 / 198, 4506000)
        Host.Close()
    End Sub

    ''' <summary>No end milepost field for the project (g_EndMileField names none of the roads');
    ''' SR-201's west half bent through (423200, 4506000),
    ''' (423300, 4505800), (423400, 4506000), and I-15's north half, without mileposts, through
    ''' (424000, 4506300), (423800, 4506400), (424000, 4506500). Going along either, the distance to
    ''' the point 40 m off its third added vertex falls, rises, then falls to its least there, after
    ''' 200 or 300 m plus twice 223.61 m of the road's 1247.21 m.</summary>
    Private Shared Sub BendRoads(ByVal sf As MapWinGIS.Shapefile)
        Dim xy As Double()() = {New Double() {423200, 4506000, 423300, 4505800, 423400, 4506000},
                                New Double() {424000, 4506300, 423800, 4506400, 424000, 4506500}}
        For s As Integer = 0 To 1
            For i As Integer = 0 To 2
                sf.Shape(3 * s).InsertPoint(New MapWinGIS.Point With {.x = xy(s)(2 * i), .y = xy(s)(2 * i + 1)}, i + 1)
            Next
        Next
        sf.EditCellValue(7, 3, 0)
        sf.EditCellValue(8, 3, 0)
        g_EndMileField = "EndMP"
    End Sub

    <Fact> Sub AddressFromPointOnBentRoad()
        OpenPicker(AddressOf BendRoads)
        TypeXY(424040, 4506500)
        Loc.Button2.PerformClick()
        ' 101 + CInt(97 * 747.21 / 1247.21): by the address search (the wall form has its result)
        ' and again by the milepost search, as the road has no mileposts.
        Assert.Equal("159 North", Ctl(Of TextBox)(Wall, "txtAddress").Text)
        AssertRoad("I-15", 0, "159 North")
        Host.Close()
    End Sub

    <Fact> Sub BatchUpdateAddressOnBentRoads()
        Dim proj = UpdateAllWalls(AddressOf BendRoads, {423400, 4506040}, {424040, 4506500})
        ' SR-201 (milepost 10 on): 100 + CInt(99 * 647.21 / 1247.21) by the address search; I-15
        ' (no mileposts): 101 + CInt(97 * 747.21 / 1247.21) by the milepost search.
        Dim rows = Query(proj & "MSEDB.mdb", "select StateRoute, Address from MSEWallGeneral order by ID")
        Assert.Equal({"SR-201", "151 West"}, rows.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        Assert.Equal({"I-15", "159 North"}, rows.Rows(1).ItemArray.Select(Function(v) v.ToString()).ToArray())
        Host.Close()
    End Sub

    <Fact> Sub DistanceAlongRouteFromPointPastRoadEnds()
        OpenPicker()
        ' Past SR-201's east end the road's nearest point is that end: 700 m west of (425000, 4506000);
        ' before its west end, 700 m east of (423000, 4506000).
        For Each c In {("West", 425030.0, 424300.0), ("East", 422970.0, 423700.0)}
            Loc.Direction.Text = c.Item1
            Loc.Distance.Text = "700"
            Loc.SelectPoint.PerformClick()
            TypeXY(c.Item2, 4506020)
            Loc.SelectPoint.PerformClick()
            AssertXY(c.Item3, 4506000)
        Next
        Host.Close()
    End Sub

    <Fact> Sub CrossStreetInAddressBoxLocatesCrossing()
        ' The east half of SR-201 and the north half of I-15 get their far end as a first vertex
        ' too, so the crossing is the odd-indexed vertex 1 of every piece.
        OpenPicker(Sub(sf)
                       sf.Shape(1).InsertPoint(New MapWinGIS.Point With {.x = 425000, .y = 4506000}, 0)
                       sf.Shape(3).InsertPoint(New MapWinGIS.Point With {.x = 424000, .y = 4507000}, 0)
                   End Sub)
        ' A road name in the address box is read as the cross street: the vertex both roads share.
        Loc.cboxRoadName.SelectedItem = "SR-201"
        Loc.RadioButton4.Checked = True
        Loc.TxtAddress.Text = "I-15"
        Loc.cmdLocate.PerformClick()
        AssertXY(424000, 4506000)
        Host.Close()
    End Sub

    <Fact> Sub DistanceAlongRouteFromPoint()
        OpenPicker()
        Loc.Direction.Text = "East"
        Loc.Distance.Text = "700"
        Loc.SelectPoint.PerformClick()
        Assert.Equal("Go!", Loc.SelectPoint.Text)
        TypeXY(423500, 4506030)
        Loc.SelectPoint.PerformClick()
        ' From the foot (423500, 4506000): 500 m to the crossing, then 200 m along the east half.
        AssertXY(424200, 4506000)
        Assert.Equal("700", Loc.Distance.Text)
        AssertRoad("SR-201", CSng(10.62), "200 East")
        Host.Close()
    End Sub

    <Fact> Sub DistanceFromIntersectionAndSnaps()
        OpenPicker()
        Loc.RadioButton2.Checked = True
        Loc.Direction.Text = "North"
        Loc.Distance.Text = "300"
        Loc.SelectPoint.PerformClick()
        TypeXY(424010, 4506010)
        Loc.SelectPoint.PerformClick()
        ' North of the crossing is I-15's north half: 300 m up it.
        AssertXY(424000, 4506300)
        AssertRoad("I-15", CSng(300.62), "101 North")
        TypeXY(424010, 4506010)
        Loc.cmdSnapToIntersection.PerformClick()
        AssertXY(424000, 4506000)
        ' Snap to road: the milepost found for the point (10, by the nearest vertex) located on the road.
        TypeXY(423300, 4506040)
        Loc.Button2.PerformClick()
        Loc.cmdSnapToRoad.PerformClick()
        AssertXY(423000, 4506000)
        Host.Close()
    End Sub

    <Fact> Sub LatLongProjectedOntoMap()
        OpenPicker()
        Dim dec As String() = Nothing
        AnswerForm("frmGetLatLong", Sub(f)
                                         Ctl(Of TextBox)(f, "Latitude").Text = "40.707"
                                         Ctl(Of TextBox)(f, "Longitude").Text = "-111.9"
                                         Click(f, "cmdCalc")
                                         dec = {Loc.txtX.Text, Loc.txtY.Text}
                                         Ctl(Of TextBox)(f, "LatDeg").Text = "40"
                                         Ctl(Of TextBox)(f, "LatMin").Text = "42.54"
                                         Ctl(Of TextBox)(f, "LongDeg").Text = "-111"
                                         Ctl(Of TextBox)(f, "LongMin").Text = "53.988"
                                         Click(f, "Button3")
                                         Click(f, "cmdOK")
                                     End Sub)
        Loc.cmdLatLong.PerformClick()
        ' 40.707 N 111.9 W on GRS80, UTM zone 12: (423973.955, 4506621.556) by the Krueger series.
        Assert.InRange(CDbl(dec(0)), 423973.950, 423973.960)
        Assert.InRange(CDbl(dec(1)), 4506621.551, 4506621.561)
        ' 40 42.54' N 111 53.988' W = 40.709 N 111.8998 W, then the road found for it.
        AssertXY(423993.1238, 4506843.3952)
        AssertRoad("I-15", 301.241499156964, "198 North")
        Host.Close()
    End Sub

    <Fact> Sub LatLongRefusedForOtherDatums()
        OpenPicker()
        File.WriteAllText(Path.ChangeExtension(g_roadSFname, ".prj"), UtmPrj.Replace("NAD_1983", "WGS_1984"))
        AnswerMsgBox()
        Loc.cmdLatLong.PerformClick()
        Assert.Contains("Your shapefile must be reprojected into NAD 1983 UTM before this tool will work.", MsgBoxTexts)
        Assert.False(Loc.cmdLatLong.Enabled)
        Host.Close()
    End Sub

    <Fact> Sub GpsReplyFillsPoint()
        OpenPicker()
        ' The GPS plug-in's answer to the picker's first request enables From GPS.
        MapWin(Host).Plugins.BroadcastMessage("mseplugin:GPSReply:0,0")
        Loc.cmdFromGPS.PerformClick()
        MapWin(Host).Plugins.BroadcastMessage("mseplugin:GPSReply:424020,4506700")
        AssertXY(424020, 4506700)
        ' I-15's north half, nearest its end vertex: 300.62 + 1000 m, address at the end of the range.
        AssertRoad("I-15", 301.241499156964, "198 North")
        MsgBoxTexts.Clear()
        AnswerMsgBox()
        Loc.cmdFromGPS.PerformClick()
        MapWin(Host).Plugins.BroadcastMessage("mseplugin:GPSReply:GPSFail")
        Assert.Equal("No Info From GPS Device", MsgBoxTexts.Single())
        Host.Close()
    End Sub

    ''' <summary>The GPS plug-in with a fix: answers "GPSRequest:&lt;plugin&gt;:..." with
    ''' "&lt;plugin&gt;:GPSReply:x,y".</summary>
    Private Class GpsWithFix
        Inherits TestPlugin
        Private MapWin As IMapWin
        Public Overrides Sub Initialize(MapWin As IMapWin, ParentHandle As Integer)
            Me.MapWin = MapWin
        End Sub
        Public Overrides Sub Message(msg As String, ByRef Handled As Boolean)
            If msg.StartsWith("GPSRequest:") Then MapWin.Plugins.BroadcastMessage(msg.Split(":"c)(1) & ":GPSReply:424020,4506700")
        End Sub
    End Class

    <Fact> Sub ReusedPickerAsksTheGpsAgain()
        OpenPicker()
        Assert.False(Loc.cmdFromGPS.Enabled)
        Loc.cmdOK.PerformClick()
        ' The GPS is started now; the wall form's next Choose Location asks it again.
        Host.AddPlugin(New GpsWithFix)
        Click(Wall, "cmdLocation")
        Assert.True(Loc.cmdFromGPS.Enabled)
        Host.Close()
    End Sub

    ''' <summary>A project (roads changed by edit, if given) with walls W-1, W-2 ... at the given
    ''' (x, y), opened again in a new host as a user opens it. Returns the project folder.</summary>
    Private Function BatchProject(ByVal edit As Action(Of MapWinGIS.Shapefile), ParamArray walls As Double()()) As String
        gettingPoint = False : frmRLGettingPoint = Nothing : g_FrmCheckingForGPS = Nothing
        Host = NewHost()
        Dim dir = TempDir()
        Dim proj = NewProject(Host, EditedRoads(dir, edit), dir, "Batch")
        For i As Integer = 1 To walls.Length
            AddWall(proj, i, "W-" & i, 3, walls(i - 1)(0), walls(i - 1)(1))
        Next
        Host.Close()
        Host = NewHost()
        AnswerFileDialog(proj & "Batch.mwprj")
        Host.ClickMenu("LoadProject")
        Return proj
    End Function

    ''' <summary>Runs the batch update (menu UpdateLocations) until it ends, or until a message box
    ''' (answered when fails) comes up. Returns the progress text it shows then.</summary>
    Private Function RunBatchUpdate(Optional ByVal fails As Boolean = False) As String
        Dim progress As String = Nothing, seen = MsgBoxTexts.Count
        AnswerForm("frmLocationBatchUpdate", Sub(f)
                                                  WaitLoaded(g_MainLocation)
                                                  If fails Then AnswerMsgBox()
                                                  Click(f, "cmdUpdate")
                                                  RunUntil(Function() MsgBoxTexts.Count > seen OrElse Ctl(Of Label)(f, "lblProgress").Text = "100% Updated", 30)
                                                  progress = Ctl(Of Label)(f, "lblProgress").Text
                                                  f.Close()
                                              End Sub)
        Host.ClickMenu("UpdateLocations")
        Return progress
    End Function

    <Fact> Sub BatchUpdateWithoutTheDatabaseSaysSo()
        Dim proj = BatchProject(Nothing, {424020, 4506700})
        ' The database is gone once the project is open.
        File.Move(proj & "MSEDB.mdb", proj & "Moved.mdb")
        MsgBoxTexts.Clear()
        Assert.NotEqual("100% Updated", RunBatchUpdate(True))
        Assert.StartsWith("The location update did not complete: Could not find file", MsgBoxTexts.Single())
        Host.Close()
    End Sub

    ''' <summary>BatchProject, run through the batch update to the end.</summary>
    Private Function UpdateAllWalls(ByVal edit As Action(Of MapWinGIS.Shapefile), ParamArray walls As Double()()) As String
        Dim proj = BatchProject(edit, walls)
        Assert.Equal("100% Updated", RunBatchUpdate())
        Return proj
    End Function

    <Fact> Sub BatchUpdateRewritesEveryWall()
        Dim proj = UpdateAllWalls(Nothing, {424020, 4506700}, {423300, 4506040})
        Dim rows = Query(proj & "MSEDB.mdb", "select StateRoute, Address, GPSCoordinatesWest, GPSCoordinatesNorth, MilePost from MSEWallGeneral order by ID")
        Assert.Equal({"I-15", "198 North", "424020", "4506700"}, rows.Rows(0).ItemArray.Take(4).Select(Function(v) v.ToString()).ToArray())
        Assert.Equal(301.241499156964, CDbl(rows.Rows(0)("MilePost")), 9)
        Assert.Equal({"SR-201", "100 West", "423300", "4506040", "10"}, rows.Rows(1).ItemArray.Select(Function(v) v.ToString()).ToArray())
        Dim walls As New MapWinGIS.Shapefile
        walls.Open(proj & "MSE Walls.shp")
        Assert.Equal("I-15", walls.CellValue(2, 0))
        Assert.Equal(301.241499156964, CDbl(walls.CellValue(3, 0)), 9)
        Assert.Equal("SR-201", walls.CellValue(2, 1))
        Assert.Equal("10", walls.CellValue(3, 1))
        walls.Close()
        Host.Close()
    End Sub

    <Fact> Sub MilepostOffTheRoadIsReported()
        OpenPicker()
        TypeXY(423300, 4506040)
        Loc.cboxRoadName.SelectedItem = "I-15"
        Loc.RadioButton3.Checked = True
        Loc.txtMileMarker.Text = "500"
        MsgBoxTexts.Clear()
        AnswerMsgBox()
        Loc.cmdLocate.PerformClick()
        Assert.Equal("No segment of this road holds mile post 500.", MsgBoxTexts.Single())
        AssertXY(423300, 4506040)
        Host.Close()
    End Sub

    <Fact> Sub EmptyAddressCellsAreSetToZero()
        OpenPicker(Sub(sf) sf.EditCellValue(1, 0, Nothing))
        Dim roads As New MapWinGIS.Shapefile
        roads.Open(g_roadSFname)
        Assert.Equal("0", CStr(roads.CellValue(1, 0)))
        roads.Close()
        Host.Close()
    End Sub

    <Fact> Sub RoadTableThatFailsToLoadKeepsItsNameAndIsReported()
        ' The start mile post field holds the city names, so both reads of the road table fail.
        MsgBoxTexts.Clear()
        AnswerMsgBox()
        OpenPicker(Sub(sf)
                       sf.Field(7).Name = "OldMileP"
                       sf.Field(6).Name = "StartMileP"
                   End Sub)
        Assert.True(File.Exists(Path.ChangeExtension(g_roadSFname, ".dbf")))
        Assert.StartsWith("FillList: ", MsgBoxTexts.Single())
        Host.Close()
    End Sub

    <Fact> Sub SegmentWithoutStartMilepostShowsTheError()
        OpenPicker(Sub(sf) sf.EditCellValue(7, 0, Nothing))
        MsgBoxTexts.Clear()
        AnswerMsgBox(DialogResult.No)
        TypeXY(423300, 4506040)
        Loc.Button2.PerformClick()
        Assert.Equal("FindMilePost: The value for column 'StartMilePost' in table 'Segment' is DBNull.", MsgBoxTexts.Single())
        Host.Close()
    End Sub

    <Fact> Sub RoadsWithoutTheRoadNameFieldClosePicker()
        MsgBoxTexts.Clear()
        AnswerMsgBox()
        OpenPicker(Sub(sf) sf.Field(0).Name = "Street", False)
        RunUntil(Function() Not Loc.Loader.IsAlive, 30)
        Assert.Equal({"Invalid Road Shapefile"}, MsgBoxTexts)
        Assert.False(Loc.Visible)
        Host.Close()
    End Sub
End Class
