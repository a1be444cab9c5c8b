' Handles the buttons, loading, closing and text edits of a form that places a point on a road
' network and records it. cmdLocate_Click turns a mile post into X and Y by walking the vertices
' of the matching road shape, or geocodes an address, and records which method ran in
' WhichOneDidWeDo. cmdOK_Click then, depending on the inputs, moves a named road's point to its
' middle vertex or snaps an unnamed point to the nearest road. It writes a Shape row with road,
' mile point and coordinates to the database and to dset, can zoom the map, and raises Clicked_OK
' and ImClosed before hiding the form. cboxRoadName_SelectedIndexChanged filters DataView1 to the
' chosen road's segments sorted by start mile post, and both button handlers read that view; the
' road layer handle is cached in g_roadsLH.
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

    Public Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer
        Dim layerHandle As Integer
        Try
            Dim addedRoadMiles As Boolean = False
            ' The road lookup runs only when X and Y are both exactly "0" and a road name is
            ' given. It places the point on the middle vertex of the first shape whose name
            ' matches, ignoring case.
            If Not (txtX.Text <> "0" OrElse txtY.Text <> "0" OrElse cboxRoadName.Text = "") Then
                g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrWait
                For i = 0 To g_MapWin.Layers.NumLayers - 1
                    ' Layer handles need not be consecutive, so invalid handles are skipped before
                    ' each layer's file name is compared.
                    Do Until (g_MapWin.Layers.IsValidHandle(layerHandle))
                        layerHandle = (layerHandle + 1)
                    Loop
                    If (g_MapWin.Layers.Item(layerHandle).FileName = g_roadSFname) Then
                        Exit For
                    End If
                    layerHandle = (layerHandle + 1)
                Next i
                Dim roadSF As MapWinGIS.Shapefile = g_MapWin.Layers.Item(layerHandle).GetObject
                For i = 0 To (roadSF.NumShapes - 1)
                    If roadSF.CellValue(NameField, i).toupper = (cboxRoadName.Text.toupper) Then
                        ' numPoints / 2 is a Double and CType rounds half to even. So 5 points
                        ' give 2.5, rounded to 2, the third vertex, and 7 points give 3.5, rounded
                        ' to 4.
                        txtX.Text = roadSF.Shape(i).Point((CType((roadSF.Shape(i).numPoints / 2), Integer))).x
                        txtY.Text = roadSF.Shape(i).Point((CType((roadSF.Shape(i).numPoints / 2), Integer))).y
                        If (Not routeIDText Is Nothing) Then
                            routeIDText.Text = CType(i, String)
                        End If
                        ' If no name matches, the loop ends and control reaches Found anyway,
                        ' leaving X and Y at 0.
                        GoTo Found
                    End If
                Next
Found:          g_MapWin.View.MapCursor = 0
                addedRoadMiles = True
            End If
            Me.xText.Text = Me.txtX.Text
            Me.yText.Text = Me.txtY.Text
            ' This is the first row of DataView1, which cboxRoadName_SelectedIndexChanged filters
            ' to the chosen road and sorts by StartMilePost. With an empty view the index throws
            ' and the outer Catch reports it.
            Dim row As RoadLocation.SegmentRow = Me.DataView1(0).Row
            If (Not row Is Nothing) Then
                If (Not Me.milepostText Is Nothing) Then
                    Me.milepostText.Text = Me.txtMileMarker.Text
                End If
                If (Me.WhichOneDidWeDo = "Address") Then
                    If (Not addressText Is Nothing) Then
                        addressText.Text = TxtAddress.Text
                    End If
                End If
            End If
            If (Not Me.routeNameText Is Nothing) Then
                routeNameText.Text = Me.cboxRoadName.Text
            End If
            If (Not Me.myParent Is Nothing) Then
                myParent.BringToFront()
                myParent.Focus()
            End If
            If (Not dset Is Nothing) Then
                Try
                    ' newRow is built from dset.Shape but is only added to it at the end, after a
                    ' copy has been saved to the database.
                    Dim newRow As Location.ShapeRow = dset.Shape.NewShapeRow()
                    If (Me.cboxRoadName.Text = "") Then
                        frmGettingPoint = Nothing
                        ' Return leaves the whole handler, so the zoom, the events and the hiding
                        ' of the form do not run on this path.
                        If Not cboxRoadName.Enabled Then
                            Return ' They want to use the GPS
                        Else : End If
                        Dim buffer As Double, YU, XM, YM, XU As Object
                        Dim bounds As MapWinGIS.Extents
                        ' The search box half-width is 1/25 of the larger view side. A view 5000
                        ' wide and 3000 tall gives buffer 200 and a 400 by 400 box centred on the
                        ' point.
                        buffer = (g_MapWin.View.Extents.xMax - g_MapWin.View.Extents.xMin)
                        If (buffer < (g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin)) Then
                            buffer = (g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin)
                        End If
                        buffer = (buffer / 25)
                        ' YU and XU form the upper corner and YM and XM the lower one. CDbl throws
                        ' InvalidCastException on non-numeric text, which is caught below.
                        YU = (CDbl(txtY.Text) + buffer)
                        YM = (YU - (2 * buffer))
                        XM = (CDbl(txtX.Text) - buffer)
                        XU = (XM + (2 * buffer))
                        bounds = New MapWinGIS.Extents
                        bounds.SetBounds(CDbl(XM), CDbl(YM), 0, CDbl(XU), CDbl(YU), 0)
                        If (g_roadsLH Is Nothing) Then
                            ' layerHandle is still 0 here: the search above runs only for a named road.
                            For i = 0 To (g_MapWin.Layers.NumLayers - 1)
                                Do Until (g_MapWin.Layers.IsValidHandle(layerHandle))
                                    layerHandle = (layerHandle + 1)
                                Loop
                                If (g_MapWin.Layers.Item(layerHandle).FileName = g_roadSFname) Then
                                    ' The layer handle is cached as a string and reused on later
                                    ' clicks.
                                    g_roadsLH = CType(layerHandle, String)
                                    Exit For
                                End If
                                layerHandle = (layerHandle + 1)
                            Next
                        End If
                        ' g_roadsLH is turned back into an integer handle, whether it was set just
                        ' now or on an earlier click.
                        Dim roadSF As MapWinGIS.Shapefile = g_MapWin.Layers.Item(CType(g_roadsLH, Integer)).GetObject
                        Dim nearRoads() As Integer
                        ' Tolerance is 0. nearRoads receives the indexes of the road shapes that cross
                        ' the box.
                        roadSF.SelectShapes(bounds, 0, MapWinGIS.SelectMode.INTERSECTION, nearRoads)
                        ' Returning here also skips the cleanup at the end of the handler.
                        If (nearRoads Is Nothing OrElse nearRoads.Length = 0) Then
                            MsgBox("There are no roads close to this location.", MsgBoxStyle.OkOnly, g_pluginName)
                            Return
                        Else
                            ' A linear search for the smallest DistanceTo; on a tie the earlier
                            ' shape in nearRoads wins. closest indexes nearRoads and is not itself
                            ' a shape index.
                            Dim closest As Integer = 0
                            Dim closestDist As Double = DistanceTo(nearRoads(0), roadSF)
                            For i = 1 To (nearRoads.Length - 1)
                                Dim dis As Double = DistanceTo(nearRoads(i), roadSF)
                                If (dis < closestDist) Then
                                    closestDist = dis
                                    closest = i
                                End If
                            Next
                            If (Not Me.routeIDText Is Nothing) Then
                                Me.routeIDText.Text = CType(nearRoads(closest), String)
                            End If
                            ' The shape index is used directly as the row index in the Segment
                            ' table, so the two must list roads in the same order.
                            Dim nearRow As RoadLocation.SegmentRow = Me.RoadLocation1.Segment(nearRoads(closest))

                            ' Selecting the name raises SelectedIndexChanged when the selection
                            ' changes, which refilters DataView1. cboxRoadName.Text then supplies
                            ' TrafficwayIdentifier below.
                            Me.cboxRoadName.SelectedItem = nearRow.Name
                        End If 'There are some roads near here.
                    End If
                    newRow.Item("TrafficwayIdentifier") = Me.cboxRoadName.Text
                    ' MilePoint records how the point was found: "-1" for no locate, the address
                    ' prefixed with "@", or the mile post rounded to two places.
                    Select Case Me.WhichOneDidWeDo
                        Case "None", ""
                            newRow.Item("MilePoint") = "-1"
                        Case "Address"
                            newRow.Item("MilePoint") = "@" & TxtAddress.Text
                        Case "MilePoint"
                            ' Multiplying by 100, converting to Int32 and dividing by 100 keeps
                            ' two decimals: 3.14159 gives 314.159, rounded to 314, then 3.14.
                            newRow.Item("MilePoint") = CStr(CType((CDbl(txtMileMarker.Text) * 100), Int32) / 100)
                    End Select
                    ' To keep from needing to retrieve a value from the database we got from the user
                    ' we just copy the value from variable newRow to the screen.
                    If Not Me.milepostText Is Nothing Then
                        Me.milepostText.Text = newRow.Item("MilePoint")
                    End If

                    newRow.Item("X") = CDbl(txtX.Text)
                    newRow.Item("Y") = CDbl(txtY.Text)
                    location1.Clear()
                    ' A DataRow can belong to only one table, so its values are cloned into a row
                    ' of location1 rather than adding newRow to both tables. location1 is cleared
                    ' first so that Update writes only this one row.
                    Dim row2 As Location.ShapeRow = location1.Shape.NewShapeRow
                    row2.ItemArray = CType(newRow.ItemArray.Clone, Object())
                    location1.Shape.AddShapeRow(row2)
                    locationAdapter.Update(location1, "Shape")
                    dset.Shape.AddShapeRow(newRow)
                    ' AcceptChanges marks the rows of dset.Shape as unchanged, so the added row
                    ' does not count as a pending edit.
                    dset.Shape.AcceptChanges()
                Catch ex As System.InvalidCastException
                    ' Reached when CDbl fails on X, Y or the mile marker.
                    MsgBox("Value entered must be a Double", MsgBoxStyle.Exclamation, g_pluginName)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
                End Try
            End If
            If ZoomToPoint.Checked Then
                Dim tempExtent As MapWinGIS.Extents = New MapWinGIS.Extents
                Dim tempPoint As MapWinGIS.Point = New MapWinGIS.Point
                tempPoint.x = CDbl(txtX.Text)
                tempPoint.y = CDbl(txtY.Text)
                ' A 200 by 200 map-unit square centred on the point, keeping the current z range.
                tempExtent.SetBounds(tempPoint.x - 100, tempPoint.y - 100, g_MapWin.View.Extents.zMin, tempPoint.x + 100, tempPoint.y + 100, g_MapWin.View.Extents.zMax)
                g_MapWin.View.Extents = tempExtent
            End If
            ' Set ComboBox Field on main form if needed
            If Not gobox Is Nothing Then
                Me.Visible = False
                ' Hides the form, doesn't destroy it.
                gobox.Text += "go"
                ' Set field to Go to close location box.
            End If
        Catch ex As Exception
            MsgBox("Ok.click: " & ex.Message)
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try

        ' This cleanup runs even when the main block failed. Clicked_OK is raised before the
        ' drawing layer is cleared and the cursor reset, and ImClosed is raised last, just before
        ' the form is hidden.
        gettingPoint = False
        If (Not myParent Is Nothing) Then
            myParent.BringToFront()

        End If
        RaiseEvent Clicked_OK()
        Try
            mydlayer.clear()

        Catch ex As Exception
            MsgBox("Location.Closing: " & ex.Message)
        End Try
        Try
            frmRLGettingPoint = Nothing
            g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrMapDefault
            g_MapWin.View.CursorMode = MapWinGIS.tkCursorMode.cmNone
        Catch ex As Exception
            MsgBox("Location.CLosed: " & ex.Message)
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try
        RaiseEvent ImClosed()
        Me.Hide()
    End Sub

    Public Sub frmRevisedLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any error during load is swallowed by the empty Catch, so the form opens with whatever
        ' setup had finished.
        Try
            If g_MapWin.Project.MapUnits <> Nothing Then
                UnitsLabel.Text = g_MapWin.Project.MapUnits
            End If
            ' get GPS coordinates, if connection exists
            g_MainLocRoad = g_roadSFname
            ' The form is stored as the GPS requester before the request is broadcast.
            g_FrmCheckingForGPS = Me
            g_MapWin.Plugins.BroadcastMessage("GPSRequest:MSEPlugin:XY")
            ' initiate combo boxes
            With Direction.Items
                .Add("North")
                .Add("South")
                .Add("East")
                .Add("West")
            End With
            ' Disable all until cboxRoadName is populated
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            Me.Cursor = Cursors.WaitCursor


            Loader.Start()  ' Make a thread to add all routeIDs.

        Catch ex As Exception
        End Try
    End Sub

    Public Sub cboxRoadName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxRoadName.SelectedIndexChanged
        ' when road name is selected add data to Address text box
        Try
            'determine road selected by name, get possible list of Routes.
            Dim roadName As String = Replace(CStr(cboxRoadName.SelectedItem), "'", "''")
            Dim FoundSegments() As RoadLocation.SegmentRow = CType(RoadLocation1.Segment.Select("Name = '" & roadName & "'"), RoadLocation.SegmentRow())
            ' Only the first matching segment decides the filter. A null or zero RouteID filters
            ' by name; otherwise the filter uses RouteID, which can bring in segments with other
            ' names on the same route. No match leaves FoundSegments empty, so index 0 throws and
            ' the error is reported below.
            If FoundSegments(0).IsRouteIDNull Then
                DataView1.RowFilter = "Name = '" & roadName & "'"
                DataView1.Sort = "StartMilePost ASC"
            ElseIf FoundSegments(0).RouteID = 0 Then
                DataView1.RowFilter = "Name = '" & roadName & "'"
                DataView1.Sort = "StartMilePost ASC"
            Else
                DataView1.RowFilter = "RouteID = " & CStr(FoundSegments(0).RouteID)
                DataView1.Sort = "StartMilePost ASC"
            End If
        Catch ex As Exception
            MsgBox("CboxRoadName.selectionChange: " & ex.Message)
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch

        End Try
    End Sub


    Public Sub cmdLocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocate.Click
        Dim i As Integer
        Dim Segment As RoadLocation.SegmentRow
        Try
            ' RadioButton3 selects mile post mode. The mile marker text is converted implicitly
            ' and throws on non-numeric input, which is caught at the end.
            If RadioButton3.Checked Then
                Dim middlefound As Boolean = False
                Dim MilePoint As Double = txtMileMarker.Text
                For i = 0 To DataView1.Count - 1
                    Segment = DataView1.Item(i).Row
                    ' And binds tighter than Or, so this holds when MilePoint lies between the
                    ' segment's start and end posts in either direction. The first such row in
                    ' start post order is used.
                    If MilePoint >= Segment.StartMilePost And MilePoint <= Segment.EndMilePost Or MilePoint <= Segment.StartMilePost And MilePoint >= Segment.EndMilePost Then
                        'This is the correct segment.
                        Dim roadSF As MapWinGIS.Shapefile = g_MapWin.Layers.Item(CType(g_roadsLH, Integer)).GetObject
                        'Get the len in map units of the road segment.
                        Dim StartMapUnits As Double = MilesToMapUnits(Segment.StartMilePost)
                        Dim EndMapUnits As Double = MilesToMapUnits(Segment.EndMilePost)
                        ' The message is shown, but the walk still runs.
                        If Segment.StartMilePost = Segment.EndMilePost Then
                            MsgBox("No valid Milepost information for this road.")
                        End If
                        If MilePoint >= Segment.StartMilePost And MilePoint <= Segment.EndMilePost Then 'Increasing MilePoints
                            ' The running length starts at the start post converted to map units
                            ' and grows by each edge; once it passes the target, the point is
                            ' interpolated on that edge. Example: with start 1000 units, edges 200
                            ' and 300 and target 1350, edge one gives 1200, not past, so prior
                            ' becomes 1200. Edge two gives 1500, so the point lies 150 along edge
                            ' two.
                            Dim CumulativeLength As Double = StartMapUnits
                            Dim PriorCumulativeLength As Double = CumulativeLength 'Set up a prior value for cum length
                            For j = 0 To roadSF.Shape(Segment.ID).numPoints - 1
                                ' The last vertex has no following point, so the walk stops there.
                                ' A target never strictly passed, such as exactly the end post,
                                ' leaves X and Y unchanged.
                                If j = roadSF.Shape(Segment.ID).numPoints - 1 Then
                                    Exit For
                                End If
                                CumulativeLength += PointToPointDistance(roadSF.Shape(Segment.ID).Point(j), roadSF.Shape(Segment.ID).Point(j + 1))
                                If CumulativeLength > MilesToMapUnits(MilePoint) Then
                                    Dim LocalPoint As MapWinGIS.Point
                                    LocalPoint = FindPointAtDistance(roadSF.Shape(Segment.ID).Point(j), roadSF.Shape(Segment.ID).Point(j + 1), MilesToMapUnits(MilePoint) - PriorCumulativeLength)
                                    txtX.Text = LocalPoint.x
                                    txtY.Text = LocalPoint.y
                                    Exit For
                                Else
                                    PriorCumulativeLength = CumulativeLength
                                End If
                            Next 'Each point within shape
                        ElseIf MilePoint <= Segment.StartMilePost And MilePoint >= Segment.EndMilePost Then 'Decreasing MilePoints
                            ' With decreasing posts the smaller end post lies at the last vertex.
                            ' So the length starts from EndMapUnits and the vertices are walked
                            ' backward from numPoints - 1 down to 1.
                            Dim CumulativeLength As Double = EndMapUnits
                            Dim PriorCumulativeLength As Double = CumulativeLength 'Set up a prior cum length value.
                            For j = 0 To roadSF.Shape(Segment.ID).numPoints - 1
                                Dim ReverseNumber As Integer = roadSF.Shape(Segment.ID).numPoints - 1 - j 'Counting backward
                                If ReverseNumber = 0 Then
                                    Exit For
                                End If
                                CumulativeLength += PointToPointDistance(roadSF.Shape(Segment.ID).Point(ReverseNumber), roadSF.Shape(Segment.ID).Point(ReverseNumber - 1))
                                If CumulativeLength > MilesToMapUnits(MilePoint) Then
                                    Dim LocalPoint As MapWinGIS.Point
                                    LocalPoint = FindPointAtDistance(roadSF.Shape(Segment.ID).Point(ReverseNumber), roadSF.Shape(Segment.ID).Point(ReverseNumber - 1), MilesToMapUnits(MilePoint) - PriorCumulativeLength)
                                    txtX.Text = LocalPoint.x
                                    txtY.Text = LocalPoint.y
                                    Exit For
                                Else
                                    PriorCumulativeLength = CumulativeLength
                                End If

                            Next 'Each point within shape
                        Else
                            'Broken Logic
                        End If
                        ' Set once a segment's range holds the mile post, whether or not a point
                        ' was interpolated.
                        middlefound = True
                        Exit For 'Because we found the segment
                    End If
                Next
                ' A mile post outside every segment is reported and leaves X and Y as they were.
                If middlefound Then
                    WhichOneDidWeDo = "MilePoint"
                Else
                    MsgBox("No segment of this road holds mile post " & txtMileMarker.Text & ".", MsgBoxStyle.Exclamation, g_pluginName)
                End If
            Else    'RadioButton1 for Address is Checked
                ' Address mode; WhichOneDidWeDo is set after GeoCodeAddress returns, unless that
                ' call throws.
                GeoCodeAddress()
                WhichOneDidWeDo = "Address"
            End If
        Catch ex As Exception
            MsgBox("Locate Function Error: " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the cleanup at the end of cmdOK_Click when the form is closed rather than confirmed,
    ''' and raises ImClosed.
    ''' </summary>
    Public Sub frmRevisedLocation_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            frmRLGettingPoint = Nothing
            g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrMapDefault
            g_MapWin.View.CursorMode = MapWinGIS.tkCursorMode.cmNone

        Catch ex As Exception
            MsgBox("Location.CLosed: " & ex.Message)
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try
        RaiseEvent ImClosed()

    End Sub

    Public Sub txtX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtX.TextChanged
        Try
            ' Each CDbl throws unless X, Y and the mile marker all parse, so OK is enabled only
            ' once all three are numbers; nothing here disables it again. XYState counts edits up
            ' to 3.
            Dim attempt As Double = CDbl(txtX.Text)
            attempt = CDbl(txtY.Text)
            attempt = CDbl(txtMileMarker.Text)
            cmdOK.Enabled = True
            If XYState < 3 Then XYState = XYState + 1
        Catch
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same check as txtX_TextChanged.
    ''' </summary>
    Public Sub txtY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtY.TextChanged
        Try
            Dim attempt As Double = CDbl(txtX.Text)
            attempt = CDbl(txtY.Text)
            attempt = CDbl(txtMileMarker.Text)
            cmdOK.Enabled = True
            If XYState < 3 Then XYState = XYState + 1
        Catch
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same check, but mile marker edits do not advance XYState.
    ''' </summary>
    Public Sub txtMileMarker_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMileMarker.TextChanged
        Try
            Dim attempt As Double = CDbl(txtX.Text)
            attempt = CDbl(txtY.Text)
            attempt = CDbl(txtMileMarker.Text)
            cmdOK.Enabled = True
        Catch
        End Try
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try
    End Sub

End Class
