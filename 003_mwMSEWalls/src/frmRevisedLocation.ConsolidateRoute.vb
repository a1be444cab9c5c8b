' Handles the relocation form's inputs and grows a road route outward along segments that share a
' street name. The buttons fill in the location from a lat/long dialog, from a GPS request
' broadcast to plugins (a global holds this form so the reply can find it), or by snapping to a
' road or an intersection. ResetLinks and ShowNew clear the form's state before it is reused.
' FormConsolidatedRoute keeps asking MoreAtBegin and MoreAtEnd whether an unlinked segment with a
' matching name lies in a box around the chain's current start or end vertex, and when one does it
' links the segment that GetFromBegin or GetFromEnd picks. These helpers share NameField and
' Roadsf2, so FormConsolidatedRoute must set NameField before the search helpers run.
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

    Public Sub cmdLatLong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLatLong.Click
        Try
            ' Passes this form to frmGetLatLong through its frm field and shows it modally; the
            ' dialog is disposed only after ShowDialog returns, and any error is reported in a
            ' message box.
            Dim mfrmgetlatlong As New frmGetLatLong()

            mfrmgetlatlong.frm = Me
            mfrmgetlatlong.ShowDialog()
            mfrmgetlatlong.Dispose()
        Catch oErr As Exception
            MsgBox("Button1.click: " & oErr.Message)
        End Try

        Try
            ' Sits in its own Try so the progress bar is still zeroed when the dialog failed; a
            ' failure here is ignored.
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdFromGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFromGPS.Click
        g_FrmGettingGPSInfo = Me 'the gps form has to know (when it gets gpsdata) which form to dump the data in

        ' The global is set before the broadcast so that whatever answers the request can find
        ' this form.
        g_MapWin.Plugins.BroadcastMessage("GPSRequest:MSEPlugin:X,Y")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Button2 only reruns FindRoad.
        FindRoad()

    End Sub

    Public Sub ResetLinks()

        'use this when launching the check address dialogs ,this resets the hooklinks to the original form so that if an address is relocated, we know what form to pick the address from

        Try

            ' Every hook reference from an earlier use is set to Nothing, so the next caller has
            ' to set them again before the form can use them.
            Me.Parent = Nothing
            myParent = Nothing
            routeIDText = Nothing
            routeNameText = Nothing
            xText = Nothing
            yText = Nothing
            gobox = Nothing

            ' Radio button 3 follows MilePointAvailable and radio button 4 follows
            ' AddressingAvailable, the same rule ShowForm applies; an exception anywhere in this
            ' sub is swallowed and skips the steps after it.
            If MilePointAvailable Then
                RadioButton3.Enabled = True
            Else
                RadioButton3.Enabled = False
            End If


            If AddressingAvailable Then
                RadioButton4.Enabled = True
            Else
                RadioButton4.Enabled = False
            End If

            cmdOK.Enabled = True

        Catch ex As Exception

        End Try



    End Sub

    Public Sub ShowNew()
        Try
            TxtAddress.Text = ""
            txtX.Text = ""
            txtY.Text = ""
            txtMileMarker.Text = ""
            Distance.Text = ""
            Try
                ' The handler is detached while the selection is cleared, so setting SelectedIndex
                ' to -1 does not run cboxRoadName_SelectedIndexChanged; if clearing throws, the
                ' Catch skips the AddHandler and the handler stays detached.
                RemoveHandler cboxRoadName.SelectedIndexChanged, AddressOf cboxRoadName_SelectedIndexChanged
                cboxRoadName.SelectedIndex = -1
                AddHandler cboxRoadName.SelectedIndexChanged, AddressOf cboxRoadName_SelectedIndexChanged
                cboxRoadName.Text = ""
            Catch ex As Exception

            End Try

            Me.Visible = True
            cmdOK.Enabled = True


            g_FrmCheckingForGPS = Me 'RSA plugin needs to know which form to send its XY coords to
            ' This request sets g_FrmCheckingForGPS and sends the XY message, while
            ' cmdFromGPS_Click sets g_FrmGettingGPSInfo and sends X,Y.
            g_MapWin.Plugins.BroadcastMessage("GPSRequest:MSEPlugin:XY")

        Catch ex As Exception

        End Try


    End Sub

    Private Sub cmdSnapToIntersection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSnapToIntersection.Click


        Distance.Text = "0" 'intersections should be at exactly distance zero
        DrawDistanceFromIntersection()

        FindRoad()

    End Sub

    Private Sub cmdSnapToRoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSnapToRoad.Click


        ' Hands off to the Locate button's handler, passing Nothing for both sender and e.
        cmdLocate_Click(Nothing, Nothing)


    End Sub

    Private Function RoadListAdd(ByRef Road As String) As Boolean
        'add a road street/street combination to the list
        'that allows for zooming to an intersection
        cboxRoadName.Items.Add(Road)

        ' Always returns True and does not reject duplicates, so callers check RoadListContains
        ' first.
        Return True

    End Function
    Private Function roadlistAddRange() As Boolean

        ' Adds every entry of RangeArray in one call and always returns True.
        cboxRoadName.Items.AddRange(RangeArray.ToArray)

        Return True

    End Function


    Private Function RoadListContains(ByRef Road As String) As Boolean
        'this is used to prevent adding a street/street combination twice to the list
        Return cboxRoadName.Items.Contains(Road)

    End Function

    Private Sub MapWinNewProgressValue(ByVal Value As Integer)
        'here so that I can break in on the progress
        g_MapWin.StatusBar.ProgressBarValue = Value
    End Sub

    Private Sub ShowForm()
        'this enables the ctrls
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True

        If AddressingAvailable Then
            RadioButton4.Enabled = True
        Else
            RadioButton4.Enabled = False
        End If

        If MilePointAvailable Then
            RadioButton3.Enabled = True
        Else
            RadioButton3.Enabled = False
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Arrow

    End Sub

    ''' <summary>
    ''' begin and _end are ByRef, so on return they refer to the outermost links, with start/finish
    ''' references chaining every added segment in between; errors are rethrown with a
    ''' ConsolidateRouteFunction prefix, and the layer is redrawn only when no exception occurred.
    ''' </summary>
    Private Sub FormConsolidatedRoute(ByRef begin As ConsolidatedRoute, ByRef _end As ConsolidatedRoute)

        'takes a segment from the road to complete the route

        Dim addingToBegin As Boolean = False
        Dim addingToEnd As Boolean = False
        Try

            'find the name column
            For NameField = 0 To Roadsf2.NumFields - 1
                ' Sets the shared NameField index that the search helpers read; if no field
                ' matches g_RoadNameField, the loop ends with NameField equal to NumFields.
                If Roadsf2.Field(NameField).Name = g_RoadNameField Then
                    Exit For
                End If

            Next
            ' Each pass builds a segment at the current head's startPoint, links it in front both
            ' ways and makes it the new begin; the loop ends only when MoreAtBegin returns False
            ' for the new head.
            While MoreAtBegin(begin)

                addingToBegin = True
                Dim tmpbegin As New ConsolidatedRoute(GetFromBegin(begin), Roadsf2, begin, begin.startPoint)
                begin.start = tmpbegin
                tmpbegin.finish = begin
                begin = tmpbegin
            End While

            ' Same at the far end: each segment from GetFromEnd is linked after _end both ways,
            ' and _end moves on to the newest one.
            While MoreAtEnd(_end)
                addingToEnd = True
                Dim tmpend As New ConsolidatedRoute(GetFromEnd(_end), Roadsf2, _end, _end.endPoint)
                _end.finish = tmpend
                tmpend.start = _end
                _end = tmpend
            End While

        Catch er As Exception

            Throw New Exception("ConsolidateRouteFunction: " & er.Message.ToString)
        End Try

        g_dlayer.Draw()
    End Sub

    Private Function MoreAtBegin(ByRef begin As ConsolidatedRoute) As Boolean


        Dim selected As Object
        Dim searchExtents As MapWinGIS.Extents
        Dim result As Boolean = False
        Dim i As Integer
        Dim refShape As Integer = begin.RouteID
        Dim halfWidth As Double

        Dim extTop As Object
        Dim extBottom As Object
        Dim extLeft As Object
        Dim extRight As Object
        Try

            ' The search half-width is 1 map unit when the project is in miles or kilometers and
            ' 100 otherwise; it is also 100 when reading MapUnits throws.
            Dim unit As String = g_MapWin.Project.MapUnits.ToLower
            If unit = "miles" OrElse unit = "kilometers" Then
                halfWidth = 1 'for miles
            Else
                halfWidth = 100
            End If
        Catch er As Exception
            halfWidth = 100
        End Try

        ' The box is a square centred on the start vertex: a start point at (500, 200) with
        ' halfWidth 100 gives left 400, right 600, bottom 100 and top 300. The vertex is read from
        ' Roadsf2 before Roadsf2 is fetched again from the road layer below.
        extTop = Roadsf2.Shape(refShape).Point(begin.startPoint).y + halfWidth
        extBottom = extTop - (2 * halfWidth)
        extLeft = Roadsf2.Shape(refShape).Point(begin.startPoint).x - halfWidth
        extRight = extLeft + (2 * halfWidth)

        searchExtents = New MapWinGIS.Extents()
        searchExtents.SetBounds(extLeft, extBottom, 0.0, extRight, extTop, 0.0)

        Roadsf2 = g_MapWin.Layers(g_roadsLH).GetObject()
        ' INTERSECTION with zero tolerance returns every road shape touching the box, including
        ' shapes already in the chain; the Contains test drops those.
        Roadsf2.SelectShapes(searchExtents, 0.0, MapWinGIS.SelectMode.INTERSECTION, selected)
        Dim selection As Integer() = CType(selected, Integer())

        For i = 0 To selection.Length - 1
            If Not begin.Contains(selection(i)) Then

                ' Names match without regard to case when they are equal or when one is the other
                ' plus " st", " rd" or " ave"; for example "Main" matches "main st", but "Main St"
                ' does not match "Main Ave".
                If CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                    Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " st" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                        Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " st" _
                        Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " rd" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                        Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " rd" _
                        Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " ave" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                        Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " ave" Then


                    ' Stops at the first match, because only a yes or no is needed; which segment
                    ' to add is left to GetFromBegin.
                    result = True
                    Exit For

                End If

            End If

        Next

        Return result
    End Function

    ''' <summary>
    ''' Mirrors MoreAtBegin around the vertex at _end.endPoint, but excludes shapes with
    ''' ContainsLeft rather than Contains.
    ''' </summary>
    Private Function MoreAtEnd(ByRef _end As ConsolidatedRoute) As Boolean


        Dim selected As Object
        Dim searchExtents As MapWinGIS.Extents
        Dim result As Boolean = False
        Dim i As Integer
        Dim refShape As Integer = _end.RouteID
        Dim halfWidth As Double

        Dim extTop As Object
        Dim extBottom As Object
        Dim extLeft As Object
        Dim extRight As Object
        Try

            Dim unit As String = g_MapWin.Project.MapUnits.ToLower
            If unit = "miles" OrElse unit = "kilometers" Then
                halfWidth = 1 'for miles
            Else
                halfWidth = 100
            End If
        Catch er As Exception
            halfWidth = 100
        End Try

        extTop = Roadsf2.Shape(refShape).Point(_end.endPoint).y + halfWidth
        extBottom = extTop - (2 * halfWidth)
        extLeft = Roadsf2.Shape(refShape).Point(_end.endPoint).x - halfWidth
        extRight = extLeft + (2 * halfWidth)

        searchExtents = New MapWinGIS.Extents()
        searchExtents.SetBounds(extLeft, extBottom, 0.0, extRight, extTop, 0.0)

        Roadsf2 = g_MapWin.Layers(g_roadsLH).GetObject()
        Roadsf2.SelectShapes(searchExtents, 0.0, MapWinGIS.SelectMode.INTERSECTION, selected)
        Dim selection As Integer() = CType(selected, Integer())

        For i = 0 To selection.Length - 1
            If Not _end.ContainsLeft(selection(i)) Then


                If CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                   Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " st" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                       Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " st" _
                       Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " rd" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                       Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " rd" _
                       Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " ave" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                       Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " ave" Then


                    result = True
                    Exit For

                End If

            End If

        Next

        Return result


    End Function


    ''' <summary>
    ''' Uses the same box and name test as MoreAtBegin, so any candidate that made MoreAtBegin
    ''' return True also qualifies here; returns that matching segment's shape index, nearest the
    ''' chain's start, or -1 when none qualifies.
    ''' </summary>
    Private Function GetFromBegin(ByRef begin As ConsolidatedRoute) As Integer

        Dim selected As Object
        Dim searchExtents As MapWinGIS.Extents
        Dim result As Boolean = False
        Dim i As Integer
        Dim refShape As Integer = begin.RouteID
        Dim minDistance As Double
        Dim halfWidth As Double
        Dim extTop As Object
        Dim extBottom As Object
        Dim extLeft As Object
        Dim extRight As Object
        Dim ptBegin As MapWinGIS.Point
        Try

            Dim unit As String = g_MapWin.Project.MapUnits.ToLower
            If unit = "miles" OrElse unit = "kilometers" Then
                halfWidth = 1 'for miles
            Else
                halfWidth = 100
            End If
        Catch er As Exception
            halfWidth = 100
        End Try

        ptBegin = Roadsf2.Shape(refShape).Point(begin.startPoint)

        extTop = ptBegin.y + halfWidth
        extBottom = extTop - (2 * halfWidth)
        extLeft = ptBegin.x - halfWidth
        extRight = extLeft + (2 * halfWidth)

        searchExtents = New MapWinGIS.Extents()
        searchExtents.SetBounds(extLeft, extBottom, 0.0, extRight, extTop, 0.0)

        ' Starts far above any real distance, so the first qualifying candidate always replaces
        ' it.
        Dim shortestDistance As Double = 2.0 * 10 ^ 200
        Dim Index1 = -1
        Roadsf2 = g_MapWin.Layers(g_roadsLH).GetObject()
        Roadsf2.SelectShapes(searchExtents, 0.0, MapWinGIS.SelectMode.INTERSECTION, selected)
        Dim selection As Integer() = CType(selected, Integer())

        For i = 0 To selection.Length - 1
            If Not begin.Contains(selection(i)) Then
                If CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                  Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " st" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                      Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " st" _
                      Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " rd" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                      Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " rd" _
                      Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower & " ave" = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower _
                      Or CStr(Roadsf2.CellValue(NameField, selection(i))).ToLower = CStr(Roadsf2.CellValue(NameField, refShape)).ToLower & " ave" Then

                    ' A candidate's distance is the smaller of its first-vertex and last-vertex
                    ' distances from ptBegin; endpoints at 30 and 80 give 30, and a rival with
                    ' endpoints at 50 and 10 gives 10, so the rival wins.
                    minDistance = Min(PointToPointDistance(ptBegin, Roadsf2.Shape(selection(i)).Point(0)), _
                    PointToPointDistance(ptBegin, Roadsf2.Shape(selection(i)).Point(Roadsf2.Shape(selection(i)).numPoints - 1)))

                    ' The strict comparison means that on a tie the earlier candidate in selection
                    ' order is kept.
                    If minDistance < shortestDistance Then
                        shortestDistance = minDistance
                        Index1 = selection(i)
                    End If

                End If
            End If
        Next

        Return index1

    End Function


End Class
