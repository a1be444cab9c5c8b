' Traces a chosen distance along the road network from a road intersection near the point in txtX
' and txtY, and marks where that distance runs out. DrawDistanceFromIntersection gathers up to
' four nearby road shapes with FindRoad and lets FindClosestRoad choose one. It chains connected
' shapes with FormConsolidatedRoute, then walks vertex by vertex, forward or backward along the
' chain as GetGoingUpDirection decides from the compass text. Both methods share form-level state:
' the road shapefile Roadsf2 and the vertex indices p1A and p1B, which must be set for the chosen
' road before GetGoingUpDirection is called. Results go to the mydlayer drawing layer and back
' into the form's text boxes.
Option Strict Off
Option Explicit On

Imports MapWinGIS
Partial Public Class frmRevisedLocation
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the start point from txtX and txtY and the wanted length from Distance.Text. On
    ''' success it puts the end point into txtX and txtY and the length actually covered into
    ''' Distance.Text, so a later call measures on from where this one stopped. Errors are rethrown
    ''' with the method name in front.
    ''' </summary>
    Private Sub DrawDistanceFromIntersection()

        'This subroutine draws out from the intersection chosen by the user
        'to the distance the user selected.
        Dim Intersection As MapWinGIS.Point
        Dim D11 As MapWinGIS.Point
        Dim Intersection2 As MapWinGIS.Point
        Dim D21 As MapWinGIS.Point
        Dim Intersection3 As MapWinGIS.Point
        Dim D31 As MapWinGIS.Point
        Dim Intersection4 As MapWinGIS.Point
        Dim D41 As MapWinGIS.Point
        Dim LoopNumber As Integer
        Dim Distance2 As Double
        Dim WeHaveReachedDistance As Boolean
        Dim startIndex As Integer
        Dim intExtent As MapWinGIS.Extents
        Dim lid As Integer
        Dim shps() As Integer
        Dim i As Integer
        Dim yMin As Object
        Dim yMax As Object
        Dim xMin As Object
        Dim xMax As Object

        Dim ip1 As Integer
        Dim ip2 As Integer
        Dim ip3 As Integer
        Dim ip4 As Integer
        Dim ip5 As Integer
        Dim ip6 As Integer
        Dim ip7 As Integer
        Dim ip8 As Integer
        Dim ConsolidateRoadHead As ConsolidatedRoute
        Dim ConsolidateRoadTail As ConsolidatedRoute
        Dim CurrentRoute As ConsolidatedRoute
        Dim TotalConsolidatedRoadPoints As Integer
        ' Local flag where True means walk forward along finish links. It hides the form's
        ' Direction control inside this method, which is why the compass text is read in
        ' GetGoingUpDirection.
        Dim Direction As Boolean
        Dim bPanel As StatusBarPanel
        Dim k As Integer

        Try
            ' Without both coordinates there is nothing to measure from; no status panel exists
            ' yet, so a plain exit is enough.
            If txtX.Text = "" Or txtY.Text = "" Then
                Exit Sub
            End If

            i = 0

            Dim endpoint As Integer

            Dim ComparedPoints As ArrayList

            Dim bestshapeHandle As Integer

            ComparedPoints = New ArrayList()


            Dim pplocA As MapWinGIS.Point = New MapWinGIS.PointClass
            Dim closestroads(4) As Integer
            Dim closestAPoint As MapWinGIS.Point = New MapWinGIS.PointClass
            Dim tPoint1 As MapWinGIS.Point = New MapWinGIS.PointClass
            Dim tPoint2 As MapWinGIS.Point = New MapWinGIS.PointClass
            Dim tPoint3 As MapWinGIS.Point = New MapWinGIS.PointClass
            Dim tPoint4 As MapWinGIS.Point = New MapWinGIS.PointClass

            ' With Option Strict Off the text converts to Double implicitly; text that is not a
            ' number throws and ends in the Catch below.
            closestAPoint.x = txtX.Text
            closestAPoint.y = txtY.Text

            Dim xd As Double

            ' The search box is a square of side 2*xd centred on the point, where xd is the larger
            ' view dimension divided by 25. E.g. a view 5000 wide and 3000 tall gives xd 200, so
            ' the box is 400 by 400.
            xd = g_MapWin.View.Extents.xMax - g_MapWin.View.Extents.xMin
            If xd < g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin Then xd = g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin

            xd = xd / 25

            yMax = closestAPoint.y + xd
            yMin = yMax - 2 * xd
            xMin = closestAPoint.x - xd
            xMax = xMin + 2 * xd
            intExtent = New MapWinGIS.Extents
            intExtent.SetBounds(xMin, yMin, 0, xMax, yMax, 0)

            lid = 0

            ' Looks up the road layer handle only when none is cached yet in g_roadsLH. Handles
            ' need not be consecutive, so invalid ones are skipped before each file name
            ' comparison.
            If (g_roadsLH Is Nothing) Then
                For i = 0 To g_MapWin.Layers.NumLayers - 1
                    While (Not g_MapWin.Layers.IsValidHandle(lid))
                        lid = lid + 1
                    End While
                    If (g_MapWin.Layers.Item(lid).FileName = g_roadSFname) Then
                        g_roadsLH = lid
                        Exit For
                    End If
                    lid = lid + 1
                Next
            End If
            ' Roadsf2 is form-level; it is passed to ConsolidatedRoute and FindIntersection below
            ' and read again by GetGoingUpDirection.
            Roadsf2 = g_MapWin.Layers(g_roadsLH).GetObject

            Roadsf2.SelectShapes(intExtent, 0, MapWinGIS.SelectMode.INTERSECTION, shps)

            'find what field 'road name' is in
            i = 0
            ' Leaves NameField at the index of the road-name field, or at NumFields when no field
            ' matches.
            For NameField = 0 To Roadsf2.NumFields - 1
                If (Roadsf2.Field(NameField).Name = g_RoadNameField) Then Exit For
            Next

            LoopNumber = 0


            ' Each phase replaces the status panel. Every early exit below removes the current
            ' panel itself because it skips the clean-up at the end.
            bPanel = g_MapWin.StatusBar.AddPanel("Finding Closest Roads", g_MapWin.StatusBar.NumPanels - 1, 10, StatusBarPanelAutoSize.Contents)

            g_MapWin.StatusBar.ResizeProgressBar()
            g_MapWin.StatusBar.ProgressBarValue = 1

            ' FindRoad is called four times with the same ComparedPoints list, and cd1 is set back
            ' to a huge value before each call. The p1A, p1B and Point1Perp values left by each
            ' call are copied out at once, since the next call runs before they are used.
            cd1 = 2.0E+200

            FindRoad(txtX.Text, txtY.Text, ComparedPoints)

            g_MapWin.StatusBar.ProgressBarValue = 25
            ip1 = p1A
            ip3 = p1B

            tPoint1 = Point1Perp

            cd1 = 2.0E+200

            FindRoad(txtX.Text, txtY.Text, ComparedPoints)
            g_MapWin.StatusBar.ProgressBarValue = 50
            ip2 = p1A
            ip4 = p1B

            tPoint2 = Point1Perp


            cd1 = 2.0E+200

            FindRoad(txtX.Text, txtY.Text, ComparedPoints)
            g_MapWin.StatusBar.ProgressBarValue = 75

            ip5 = p1A
            ip6 = p1B
            tPoint3 = Point1Perp

            cd1 = 2.0E+200

            FindRoad(txtX.Text, txtY.Text, ComparedPoints)
            g_MapWin.StatusBar.ProgressBarValue = 100

            ip7 = p1A
            ip8 = p1B
            tPoint4 = Point1Perp

            closestroads(0) = -1
            closestroads(1) = -1
            closestroads(2) = -1
            closestroads(3) = -1
            ' Copies the shape indices gathered in ComparedPoints into closestroads in order;
            ' slots with no entry stay -1. i is 0 here from the reset before the field search.
            For Each k In ComparedPoints
                closestroads(i) = k
                i = i + 1
            Next

            ' At least two roads are needed to count as an intersection; the third and fourth
            ' candidates are used only when present.
            If (closestroads(0) <> -1 And closestroads(1) <> -1) Then
                Intersection = Roadsf2.Shape(closestroads(0)).Point(ip1)
                D11 = Roadsf2.Shape(closestroads(0)).Point(ip3)
                Intersection2 = Roadsf2.Shape(closestroads(1)).Point(ip2)
                D21 = Roadsf2.Shape(closestroads(1)).Point(ip4)
            Else
                MsgBox("That was not a valid Intersection!")
                g_MapWin.StatusBar.RemovePanel(bPanel)
                Exit Sub
            End If
            If Not closestroads(2) = -1 Then
                Intersection3 = Roadsf2.Shape(closestroads(2)).Point(ip5)
                D31 = Roadsf2.Shape(closestroads(2)).Point(ip6)
                PAtGreatestDistance(Intersection3, D31, closestAPoint)
            End If
            If Not closestroads(3) = -1 Then
                Intersection4 = Roadsf2.Shape(closestroads(3)).Point(ip7)
                D41 = Roadsf2.Shape(closestroads(3)).Point(ip8)
                PAtGreatestDistance(Intersection4, D41, closestAPoint)
            End If

            PAtGreatestDistance(Intersection, D11, closestAPoint)
            PAtGreatestDistance(Intersection2, D21, closestAPoint)


            ' FindClosestRoad picks the shape to follow. The Select Case maps its handle back to
            ' the vertex pair and perpendicular point recorded for that candidate, restoring p1A,
            ' p1B and Point1Perp. If two slots hold the same value, the earliest slot wins.
            bestshapeHandle = FindClosestRoad(Intersection, Intersection2, Intersection3, Intersection4, closestroads, ip1, ip3, ip2, ip4, ip5, ip6, ip7, ip8, tPoint1, tPoint2, tPoint3, tPoint4)

            Select Case bestshapeHandle
                Case Is = closestroads(0)
                    p1A = ip1
                    p1B = ip3
                    Point1Perp = tPoint1
                Case Is = closestroads(1)
                    p1A = ip2
                    p1B = ip4
                    Point1Perp = tPoint2
                Case Is = closestroads(2)
                    p1A = ip5
                    p1B = ip6
                    Point1Perp = tPoint3
                Case Is = closestroads(3)
                    p1A = ip7
                    p1B = ip8
                    Point1Perp = tPoint4
                ' A handle matching no candidate ends the run with a message.
                Case Else
                    MsgBox("Invalid intersection or Direction")
                    g_MapWin.StatusBar.RemovePanel(bPanel)
                    Exit Sub
            End Select

            'Start by finding route of closest road.  It should be the one
            'defined by p1A-p1B.

            Distance2 = 0

            Direction = False

            ' Clears earlier drawings; the layer is cleared again just before the walk, so only
            ' this run's lines remain.
            mydlayer.clear()

            LoopNumber = 0

            g_MapWin.StatusBar.RemovePanel(bPanel)
            bPanel = g_MapWin.StatusBar.AddPanel("Consolidating route segments", g_MapWin.StatusBar.NumPanels - 1, 10, StatusBarPanelAutoSize.Contents)
            g_MapWin.StatusBar.ResizeProgressBar()
            g_MapWin.StatusBar.ProgressBarValue = 33

            ' Head and tail start as the same node; FormConsolidatedRoute extends the chain of
            ' connected shapes, which are linked through start and finish.
            ConsolidateRoadHead = New ConsolidatedRoute(bestshapeHandle, Roadsf2)
            ConsolidateRoadTail = ConsolidateRoadHead
            FormConsolidatedRoute(ConsolidateRoadHead, ConsolidateRoadTail)

            g_MapWin.StatusBar.ProgressBarValue = 66

            CurrentRoute = ConsolidateRoadHead
            TotalConsolidatedRoadPoints = ConsolidateRoadHead.Points

            g_MapWin.StatusBar.ProgressBarValue = 100

            ' Finds the node for the chosen shape by following finish links from the head. This
            ' relies on that shape being reachable this way; otherwise CurrentRoute becomes
            ' Nothing and reading RouteID throws.
            Do While Not CurrentRoute.RouteID = bestshapeHandle
                CurrentRoute = CurrentRoute.finish
            Loop

            Dim pplocB As MapWinGIS.Point
            Dim TempPoint1 As MapWinGIS.Point
            Dim BestPoint As MapWinGIS.Point
            Dim OtherBestPoint As MapWinGIS.Point


            ' Must run after the Select Case above, because GetGoingUpDirection reads the p1A and
            ' p1B vertices of the chosen shape.
            Direction = GetGoingUpDirection(CurrentRoute)

            pplocB = New MapWinGIS.PointClass
            BestPoint = New MapWinGIS.PointClass()

            WeHaveReachedDistance = False

            OtherBestPoint = New MapWinGIS.PointClass
            TempPoint1 = New MapWinGIS.PointClass
            ' The walk starts at the point FindIntersection returns. Point1Perp and pplocB both
            ' refer to it from here, and pplocB then tracks the last vertex reached.
            pplocA = FindIntersection(Point1Perp, Roadsf2, ComparedPoints)
            pplocB = pplocA

            Point1Perp = pplocA
            mydlayer.clear()
            LoopNumber = 0

            g_MapWin.StatusBar.RemovePanel(bPanel)
            bPanel = g_MapWin.StatusBar.AddPanel("Drawing Distance along Route", g_MapWin.StatusBar.NumPanels - 1, 10, StatusBarPanelAutoSize.Contents)
            g_MapWin.StatusBar.ResizeProgressBar()

            ' Exit For is the only way to leave both nested While loops at once when the distance
            ' is reached. If the route runs out first, the second pass finds CurrentRoute already
            ' Nothing and ends at once.
            For i = 0 To 1

                While (Not CurrentRoute Is Nothing)
                 

                    ' True walks from the start point toward p1B and then onward through finish
                    ' links; False walks toward p1A and back through start links.
                    If (Direction = True) Then
                        If CurrentRoute.RouteID = bestshapeHandle Then
                            OtherBestPoint = Roadsf2.Shape(CurrentRoute.RouteID).Point(p1A)
                            TempPoint1 = Roadsf2.Shape(CurrentRoute.RouteID).Point(p1B)
                            ' On the chosen shape the first leg runs from the start point to the
                            ' p1B vertex. If that leg alone covers the wanted length, the end
                            ' point lies on it and the walk stops.
                            If PointToPointDistance(Point1Perp, TempPoint1) >= CDbl(Distance.Text) Then
                                BestPoint = FindPointAtDistance(Point1Perp, TempPoint1, Distance.Text)
                                Distance2 += PointToPointDistance(pplocB, BestPoint)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, BestPoint.x, BestPoint.y, Color.Red)
                                Exit For
                            Else
                                Distance2 += PointToPointDistance(Point1Perp, TempPoint1)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, TempPoint1.x, TempPoint1.y, Color.Red)
                                startIndex = p1B
                                pplocB = TempPoint1
                                ' The stop index is one step beyond endPoint, so endPoint itself
                                ' is visited. It is endPoint+1, or -1 when endPoint is 0, which
                                ' only a descending walk can reach. E.g. endPoint 7 stops the loop
                                ' when startIndex becomes 8.
                                endpoint = CurrentRoute.endPoint
                                If Not endpoint = 0 Then
                                    endpoint = endpoint + 1
                                Else
                                    endpoint = endpoint - 1
                                End If
                                While Not startIndex = endpoint
                                    ' Each leg is compared with what remains of the wanted length.
                                    ' E.g. wanted 500, covered 120, next leg 400: since 400 > 380,
                                    ' the end point goes 380 along this leg and Distance2 becomes
                                    ' about 500. A leg exactly equal to the remainder is taken
                                    ' whole and the walk goes on.
                                    If PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)) > CDbl(Distance.Text) - Distance2 Then
                                        BestPoint = FindPointAtDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex), CDbl(Distance.Text) - Distance2)
                                        Distance2 += PointToPointDistance(pplocB, BestPoint)
                                        mydlayer.DrawLine(pplocB.x, pplocB.y, BestPoint.x, BestPoint.y, Color.Red)
                                        Exit For
                                    Else
                                        Distance2 += PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex))
                                        mydlayer.DrawLine(pplocB.x, pplocB.y, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).x, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).y, Color.Red)
                                        pplocB = Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)

                                        ' reversed flips the step direction through this shape's
                                        ' vertex indices.
                                        If Not CurrentRoute.reversed Then
                                            startIndex = startIndex + 1
                                        Else
                                            startIndex = startIndex - 1
                                        End If
                                        LoopNumber = LoopNumber + 1
                                        ' Progress is the percentage of the wanted length covered
                                        ' so far.
                                        g_MapWin.StatusBar.ProgressBarValue = CInt(Distance2 * 100 / CDbl(Distance.Text))
                                        g_MapWin.Refresh()
                                    End If
                                End While
                               
                            End If
                        Else
                            ' Any other shape in the chain is walked from its startPoint through
                            ' its endPoint, continuing from pplocB.
                            startIndex = CurrentRoute.startPoint
                            endpoint = CurrentRoute.endPoint
                            If Not endpoint = 0 Then
                                endpoint = endpoint + 1
                            Else
                                endpoint = endpoint - 1
                            End If
                            While Not startIndex = endpoint
                                If PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)) > CDbl(Distance.Text) - Distance2 Then
                                    BestPoint = FindPointAtDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex), CDbl(Distance.Text) - Distance2)
                                    Distance2 += PointToPointDistance(pplocB, BestPoint)
                                    mydlayer.DrawLine(pplocB.x, pplocB.y, BestPoint.x, BestPoint.y, Color.Red)
                                    Exit For
                                Else
                                    Distance2 += PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex))
                                    mydlayer.DrawLine(pplocB.x, pplocB.y, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).x, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).y, Color.Red)
                                    pplocB = Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)

                                    If Not CurrentRoute.reversed Then
                                        startIndex = startIndex + 1
                                    Else
                                        startIndex = startIndex - 1
                                    End If
                                    LoopNumber = LoopNumber + 1
                                    g_MapWin.StatusBar.ProgressBarValue = CInt(Distance2 * 100 / CDbl(Distance.Text))
                                    g_MapWin.Refresh()
                                End If
                            End While
                        End If
                        ' Moves to the next node. Nothing here means the chain ran out before the
                        ' length was reached, which also makes the second outer pass end at once.
                        CurrentRoute = CurrentRoute.finish
                    Else
                        ' Mirrors the forward case: the first leg runs to the p1A vertex, and the
                        ' walk then steps toward the shape's startPoint with the step signs
                        ' swapped.
                        If CurrentRoute.RouteID = bestshapeHandle Then
                            OtherBestPoint = Roadsf2.Shape(CurrentRoute.RouteID).Point(p1A)
                            TempPoint1 = Roadsf2.Shape(CurrentRoute.RouteID).Point(p1B)
                            If PointToPointDistance(Point1Perp, OtherBestPoint) >= CDbl(Distance.Text) Then
                                BestPoint = FindPointAtDistance(Point1Perp, OtherBestPoint, CDbl(Distance.Text))
                                Distance2 += PointToPointDistance(pplocB, BestPoint)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, BestPoint.x, BestPoint.y, Color.Red)
                                Exit For
                            Else
                                Distance2 += PointToPointDistance(Point1Perp, OtherBestPoint)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, OtherBestPoint.x, OtherBestPoint.y, Color.Red)
                                startIndex = p1A
                                pplocB = OtherBestPoint
                                ' The stop index is one beyond startPoint, found by the same rule
                                ' as in the forward case.
                                endpoint = CurrentRoute.startPoint
                                If Not endpoint = 0 Then
                                    endpoint = endpoint + 1
                                Else
                                    endpoint = endpoint - 1
                                End If
                                While Not endpoint = startIndex
                                    If PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)) > CDbl(Distance.Text) - Distance2 Then
                                        BestPoint = FindPointAtDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex), CDbl(Distance.Text) - Distance2)
                                        Distance2 += PointToPointDistance(pplocB, BestPoint)

                                        mydlayer.DrawLine(pplocB.x, pplocB.y, BestPoint.x, BestPoint.y, Color.Red)
                                        Exit For
                                    Else
                                        Distance2 += PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex))
                                        mydlayer.DrawLine(pplocB.x, pplocB.y, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).x, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).y, Color.Red)
                                        pplocB = Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)
                                        If Not CurrentRoute.reversed Then
                                            startIndex = startIndex - 1
                                        Else
                                            startIndex = startIndex + 1
                                        End If
                                        LoopNumber = LoopNumber + 1
                                        g_MapWin.StatusBar.ProgressBarValue = CInt(Distance2 * 100 / CDbl(Distance.Text))
                                        g_MapWin.Refresh()
                                    End If
                                End While
                                
                            End If
                        Else
                            ' Other shapes are walked from endPoint back to startPoint when going
                            ' backward.
                            startIndex = CurrentRoute.endPoint
                            endpoint = CurrentRoute.startPoint
                            If Not endpoint = 0 Then
                                endpoint = endpoint + 1
                            Else
                                endpoint = endpoint - 1
                            End If
                            While Not startIndex = endpoint
                                If PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)) > CDbl(Distance.Text) - Distance2 Then
                                    BestPoint = FindPointAtDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex), CDbl(Distance.Text) - Distance2)
                                    Distance2 += PointToPointDistance(pplocB, BestPoint)

                                    mydlayer.DrawLine(pplocB.x, pplocB.y, BestPoint.x, BestPoint.y, Color.Red)
                                    Exit For
                                Else
                                    Distance2 += PointToPointDistance(pplocB, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex))
                                    mydlayer.DrawLine(pplocB.x, pplocB.y, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).x, Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex).y, Color.Red)
                                    pplocB = Roadsf2.Shape(CurrentRoute.RouteID).Point(startIndex)
                                    If Not CurrentRoute.reversed Then
                                        startIndex = startIndex - 1
                                    Else
                                        startIndex = startIndex + 1
                                    End If
                                    LoopNumber = LoopNumber + 1
                                    g_MapWin.StatusBar.ProgressBarValue = CInt(Distance2 * 100 / CDbl(Distance.Text))
                                    g_MapWin.Refresh()
                                End If
                            End While


                        End If
                        ' Follows start links when walking backward.
                        CurrentRoute = CurrentRoute.start
                    End If

                End While

            Next

            ' Once the walk is done, its panel is removed and the progress bar is set to full.
            If Not bPanel Is Nothing Then
                g_MapWin.StatusBar.RemovePanel(bPanel)
                g_MapWin.StatusBar.ProgressBarValue = 100
            End If

            ' When the chain ran out, the end mark goes on the last vertex reached instead of on
            ' an interpolated point.
            If CurrentRoute Is Nothing Then
                BestPoint = pplocB
            End If
            ' Marks the end point with a circle and a cross whose radius grows with the distance
            ' covered: a Distance2 of 1000 gives 20.
            mydlayer.DrawCircle(BestPoint.x, BestPoint.y, CInt(Distance2 / 50), Color.Black, False)
            mydlayer.DrawLine(BestPoint.x, BestPoint.y - CInt(Distance2 / 50), BestPoint.x, BestPoint.y + CInt(Distance2 / 50), Color.Black)
            mydlayer.DrawLine(BestPoint.x - CInt(Distance2 / 50), BestPoint.y, BestPoint.x + CInt(Distance2 / 50), BestPoint.y, Color.Black)

            ' Shows the distance actually covered, rounded to a whole number; it is less than the
            ' wanted length when the route ran out.
            Distance.Text = CStr(CInt(Distance2))

            mydlayer.draw()
            ' The end point becomes the new start, so running again continues from here.
            txtX.Text = BestPoint.x.ToString()
            txtY.Text = BestPoint.y.ToString()
            If ZoomToPoint.Checked = True Then
                Dim tExtent As MapWinGIS.Extents = New MapWinGIS.ExtentsClass
                ' Zooms to a square of half-width Distance2/25 around the end point and keeps the
                ' current z range. E.g. 500 covered gives plus or minus 20 on each axis.
                tExtent.SetBounds(BestPoint.x - Distance2 / 25, BestPoint.y - Distance2 / 25, g_MapWin.View.Extents.zMin, BestPoint.x + Distance2 / 25, BestPoint.y + Distance2 / 25, g_MapWin.View.Extents.zMax)
                g_MapWin.View.Extents = tExtent
                g_MapWin.Refresh()
            End If

            ' Puts the button caption back ready for the next intersection pick.
            SelectPoint.Text = "Select Intersection"
        Catch ex As Exception
            ' The panel is removed before rethrowing so a failure leaves no stale status text.
            ' Only the message is carried into the new exception.
            If Not bPanel Is Nothing Then g_MapWin.StatusBar.RemovePanel(bPanel)
            Throw New Exception("DrawDIstanceFromIntersection: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Tells whether moving from vertex p1A to vertex p1B of the current shape heads in the compass
    ''' direction in the Direction control. It compares y for north and south and x for east and
    ''' west. E.g. p1A at y 200 and p1B at y 350 with "North" gives True, while equal coordinates
    ''' give False. The text is lowercased first, so case does not matter; any other text falls
    ''' through the Select Case and the function returns False.
    ''' </summary>
    Private Function GetGoingUpDirection(ByRef current As ConsolidatedRoute) As Boolean

        Dim earlyPoint As MapWinGIS.Point
        Dim laterPoint As MapWinGIS.Point

        Try
            earlyPoint = Roadsf2.Shape(current.RouteID).Point(p1A)
            laterPoint = Roadsf2.Shape(current.RouteID).Point(p1B)

            Select Case Direction.Text.ToLower
                Case Is = "north"
                    If (laterPoint.y > earlyPoint.y) Then
                        Return True
                    Else
                        Return False
                    End If
                Case Is = "south"
                    If (laterPoint.y < earlyPoint.y) Then
                        Return True
                    Else
                        Return False
                    End If
                Case Is = "east"
                    If (laterPoint.x > earlyPoint.x) Then
                        Return True
                    Else
                        Return False
                    End If
                Case Is = "west"
                    If (laterPoint.x < earlyPoint.x) Then
                        Return True
                    Else
                        Return False
                    End If

            End Select
        Catch ex As Exception
            ' Rethrows with the function name in front; the caller's Catch then adds its own name.
            Throw New Exception("GetGoingUpDirection: " & ex.Message)
        End Try

    End Function
End Class
