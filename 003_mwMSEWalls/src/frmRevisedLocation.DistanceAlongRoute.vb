' Traces a user-given distance along a road network from a picked point and draws it on a map
' drawing layer. DrawDistanceAlongRoute reads the picked coordinates and the target distance from
' the form, finds the nearest route with FindRoad, and builds a ConsolidatedRoute chain of linked
' entries. It then walks vertex by vertex from Point1Perp in the direction chosen by
' GetGoingUpDirection, drawing red segments until the accumulated length reaches the target or the
' chain runs out. Finally it marks the end with a circle and cross, writes the end point and the
' distance actually covered back into the form, and may zoom the map to it.
#Region " Imports "
Option Strict Off
Imports System.io
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports MapWinGIS
#End Region

Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Reads txtX, txtY and Distance.Text, and relies on the form fields Point1Perp, p1A and p1B
    ''' when the walk begins: Point1Perp is the start point, and p1A and p1B are vertex indices into
    ''' shape RouteID used as the first vertex going down and going up. Any failure is rethrown as a
    ''' new Exception whose message is prefixed with the method name.
    ''' </summary>
    Private Sub DrawDistanceAlongRoute()

        Dim p As System.Windows.Forms.StatusBarPanel
        Try
            'Find Route ID from point selected
            If txtX.Text = "" Or txtY.Text = "" Then
                Exit Sub
            End If

            Point1.x = CDbl(txtX.Text)
            Point1.y = CDbl(txtY.Text)
            Dim dTotDistance As Double = 0
            Dim bGoingUp As Boolean = False
            cd1 = 2.0E+200
            Dim RouteID As Integer = FindRoad(Point1.x, Point1.y)
            ' A result of -1 from FindRoad means no road was found for the point, so the method
            ' returns without drawing.
            If RouteID = -1 Then
                Exit Sub
            End If

            Dim v As Integer = 0


            'make consolidated route
            If Not p Is Nothing Then g_MapWin.StatusBar.RemovePanel(p)
            ' The panel is inserted just before the last status bar panel; p starts as Nothing, so
            ' the earlier RemovePanel check does nothing on this first pass.
            p = g_MapWin.StatusBar.AddPanel("Consolidating Route Segments.", g_MapWin.StatusBar.NumPanels - 1, 10, StatusBarPanelAutoSize.Contents)
            g_MapWin.StatusBar.ResizeProgressBar()
            g_MapWin.StatusBar.ProgressBarValue = 33
            mydlayer.clear()
            ' FormConsolidatedRoute receives cr twice (as cr and fh) and builds the chain whose
            ' start and finish links are walked below.
            Dim cr As ConsolidatedRoute = New ConsolidatedRoute(RouteID, Roadsf2)

            Dim fh As ConsolidatedRoute = cr
            FormConsolidatedRoute(cr, fh)
            g_MapWin.StatusBar.ProgressBarValue = 66

            Dim fi As ConsolidatedRoute = cr
            Dim pl As Integer = cr.Points
            g_MapWin.StatusBar.ProgressBarValue = 100
            ' Follows finish links from cr until the entry for the found route is reached, so the
            ' walk begins at the route holding the picked point.
            While fi.RouteID <> RouteID
                fi = fi.finish
            End While

            ' bGoingUp decides the whole walk. True follows finish links and runs each shape from
            ' startPoint to endPoint; False follows start links and runs each shape from endPoint
            ' back to startPoint.
            bGoingUp = GetGoingUpDirection(fi)

            Dim ptStart As MapWinGIS.Point
            Dim ptEnd As New MapWinGIS.Point
            Dim found As Boolean = False
            ' The walk starts at Point1Perp, not at the typed coordinates held in Point1.
            ptStart = Point1Perp


            mydlayer.clear()
            v = 0
            If Not p Is Nothing Then g_MapWin.StatusBar.RemovePanel(p)
            p = g_MapWin.StatusBar.AddPanel("Drawing Distance Along Route", g_MapWin.StatusBar.NumPanels - 1, 10, StatusBarPanelAutoSize.Contents)
            g_MapWin.StatusBar.ResizeProgressBar()
            Dim nn As Integer
            ' An Exit For inside any of the inner loops leaves this For, which ends the whole walk
            ' as soon as the target distance is reached.
            For nn = 0 To 1
                While Not fi Is Nothing

                    If bGoingUp Then
                        ' On the found route the walk starts mid-shape, first along the piece from
                        ' Point1Perp to vertex p1B and then through the remaining vertices from
                        ' p1B on. If that first piece already covers the target, the end point is
                        ' interpolated on it. A target of 0 also stops here.
                        If fi.RouteID = RouteID Then
                            Dim ptb As MapWinGIS.Point = Roadsf2.Shape(fi.RouteID).Point(p1A)
                            Dim pte As MapWinGIS.Point = Roadsf2.Shape(fi.RouteID).Point(p1B)
                            If PointToPointDistance(Point1Perp, pte) >= CDbl(Distance.Text) Then
                                ptEnd = FindPointAtDistance(Point1Perp, pte, CDbl(Distance.Text))
                                dTotDistance += PointToPointDistance(ptStart, ptEnd)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, ptEnd.x, ptEnd.y, Color.Red)
                                Exit For
                            Else
                                dTotDistance += PointToPointDistance(Point1Perp, pte)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, pte.x, pte.y, Color.Red)
                            End If
                            ' v1 starts at p1B and ptStart is set to that same vertex, so the
                            ' first pass of the loop adds a zero-length piece.
                            Dim v1 As Integer = p1B
                            ptStart = pte
                            ' The stop index is one beyond the last vertex to visit: index 0
                            ' becomes -1 and any other index n becomes n+1. For example, endPoint
                            ' 7 stops the loop once v1 reaches 8.
                            Dim v2 As Integer = fi.endPoint
                            If v2 <> 0 Then
                                v2 += 1
                            Else
                                v2 -= 1
                            End If
                            While v1 <> v2
                                ' Each step compares the distance to the next vertex with what
                                ' remains of the target. Example: with a target of 100 and 80
                                ' covered, 20 remains; a 30-unit piece is cut 20 along and the
                                ' walk ends, while a 15-unit piece is added whole and the walk
                                ' continues.
                                If PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1)) > CDbl(Distance.Text) - dTotDistance Then
                                    ptEnd = FindPointAtDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1), CDbl(Distance.Text) - dTotDistance)
                                    dTotDistance += PointToPointDistance(ptStart, ptEnd)
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, ptEnd.x, ptEnd.y, Color.Red)
                                    Exit For
                                Else
                                    dTotDistance += PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1))
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, Roadsf2.Shape(fi.RouteID).Point(v1).x, Roadsf2.Shape(fi.RouteID).Point(v1).y, Color.Red)
                                End If
                                ptStart = Roadsf2.Shape(fi.RouteID).Point(v1)
                                ' reversed flips the vertex step for this shape, so its stored
                                ' point order can run against the direction of travel.
                                If fi.reversed = False Then v1 += 1 Else v1 -= 1
                                v += 1
                                ' Progress is the percentage of the target covered so far; for
                                ' example, 40 of 200 gives 20.
                                g_MapWin.StatusBar.ProgressBarValue = dTotDistance * 100 / CDbl(Distance.Text)
                                g_MapWin.Refresh()
                            End While

                        Else
                            ' Each other route in the chain is walked in full from startPoint to
                            ' endPoint, continuing from the last point reached on the previous
                            ' shape.
                            Dim v1 As Integer = fi.startPoint
                            Dim v2 As Integer = fi.endPoint
                            If v2 <> 0 Then
                                v2 += 1
                            Else
                                v2 -= 1
                            End If
                            While v1 <> v2
                                If PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1)) > CDbl(Distance.Text) - dTotDistance Then
                                    ptEnd = FindPointAtDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1), CDbl(Distance.Text) - dTotDistance)
                                    dTotDistance += PointToPointDistance(ptStart, ptEnd)
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, ptEnd.x, ptEnd.y, Color.Red)
                                    Exit For
                                Else
                                    dTotDistance += PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1))
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, Roadsf2.Shape(fi.RouteID).Point(v1).x, Roadsf2.Shape(fi.RouteID).Point(v1).y, Color.Red)
                                End If
                                ptStart = Roadsf2.Shape(fi.RouteID).Point(v1)
                                If fi.reversed = False Then v1 += 1 Else v1 -= 1
                                v += 1
                                g_MapWin.StatusBar.ProgressBarValue = dTotDistance * 100 / CDbl(Distance.Text)
                                g_MapWin.Refresh()
                            End While
                        End If
                        ' Going up follows finish links, and Nothing ends the inner While when the
                        ' chain has no further entry.
                        fi = fi.finish
                    Else
                        ' Mirror of the going-up branch: the first piece runs from Point1Perp to
                        ' vertex p1A, and vertices are then walked toward fi.startPoint, counting
                        ' down unless the shape is reversed.
                        If fi.RouteID = RouteID Then
                            Dim ptb As MapWinGIS.Point = Roadsf2.Shape(fi.RouteID).Point(p1A)
                            Dim pte As MapWinGIS.Point = Roadsf2.Shape(fi.RouteID).Point(p1B)
                            If PointToPointDistance(Point1Perp, ptb) >= CDbl(Distance.Text) Then
                                ptEnd = FindPointAtDistance(Point1Perp, ptb, CDbl(Distance.Text))
                                dTotDistance += PointToPointDistance(ptStart, ptEnd)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, ptEnd.x, ptEnd.y, Color.Red)
                                Exit For
                            Else
                                dTotDistance += PointToPointDistance(Point1Perp, ptb)
                                mydlayer.DrawLine(Point1Perp.x, Point1Perp.y, ptb.x, ptb.y, Color.Red)
                            End If
                            Dim v1 As Integer = p1A
                            ptStart = ptb
                            Dim v2 As Integer = fi.startPoint
                            If v2 <> 0 Then
                                v2 += 1
                            Else
                                v2 -= 1
                            End If
                            While v1 <> v2
                                If PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1)) > CDbl(Distance.Text) - dTotDistance Then
                                    ptEnd = FindPointAtDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1), CDbl(Distance.Text) - dTotDistance)
                                    dTotDistance += PointToPointDistance(ptStart, ptEnd)
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, ptEnd.x, ptEnd.y, Color.Red)
                                    Exit For
                                Else
                                    dTotDistance += PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1))
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, Roadsf2.Shape(fi.RouteID).Point(v1).x, Roadsf2.Shape(fi.RouteID).Point(v1).y, Color.Red)
                                End If
                                ptStart = Roadsf2.Shape(fi.RouteID).Point(v1)
                                If fi.reversed = False Then v1 -= 1 Else v1 += 1
                                v += 1
                                g_MapWin.StatusBar.ProgressBarValue = dTotDistance * 100 / CDbl(Distance.Text)
                                g_MapWin.Refresh()
                            End While

                        Else
                            ' Whole shapes are walked backwards from endPoint to startPoint, after
                            ' which the walk follows the start link.
                            Dim v1 As Integer = fi.endPoint

                            Dim v2 As Integer = fi.startPoint
                            If v2 <> 0 Then
                                v2 += 1
                            Else
                                v2 -= 1
                            End If
                            While v1 <> v2
                                If PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1)) > CDbl(Distance.Text) - dTotDistance Then
                                    ptEnd = FindPointAtDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1), CDbl(Distance.Text) - dTotDistance)
                                    dTotDistance += PointToPointDistance(ptStart, ptEnd)
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, ptEnd.x, ptEnd.y, Color.Red)
                                    Exit For
                                Else
                                    dTotDistance += PointToPointDistance(ptStart, Roadsf2.Shape(fi.RouteID).Point(v1))
                                    mydlayer.DrawLine(ptStart.x, ptStart.y, Roadsf2.Shape(fi.RouteID).Point(v1).x, Roadsf2.Shape(fi.RouteID).Point(v1).y, Color.Red)
                                End If
                                ptStart = Roadsf2.Shape(fi.RouteID).Point(v1)
                                If fi.reversed = False Then v1 -= 1 Else v1 += 1
                                v += 1
                                g_MapWin.StatusBar.ProgressBarValue = dTotDistance * 100 / CDbl(Distance.Text)
                                g_MapWin.Refresh()
                            End While
                        End If
                        fi = fi.start
                    End If

                End While
            Next

            ' If the chain ends before the target is covered, fi is left as Nothing. The last
            ' vertex reached then becomes the end point, and dTotDistance stays below the target.
            If fi Is Nothing Then ptEnd = ptStart

            If Not p Is Nothing Then
                g_MapWin.StatusBar.RemovePanel(p)
                g_MapWin.StatusBar.ProgressBarValue = 100
            End If

            ' Marker size scales with the distance covered: for 500 units the circle radius and
            ' each crosshair arm are 10.
            mydlayer.DrawFixedCircle(ptEnd.x, ptEnd.y, dTotDistance / 50, Color.Black, False)
            mydlayer.DrawLine(ptEnd.x, ptEnd.y - CInt(dTotDistance / 50), ptEnd.x, ptEnd.y + CInt(dTotDistance / 50), Color.Black)
            mydlayer.DrawLine(ptEnd.x - CInt(dTotDistance / 50), ptEnd.y, ptEnd.x + CInt(dTotDistance / 50), ptEnd.y, Color.Black)
            ' Distance is overwritten with the distance actually covered, rounded to an integer,
            ' which is shorter than requested when the chain ran out. Option Strict Off allows the
            ' Integer to be assigned to Text.
            Distance.Text = CInt(dTotDistance)
            mydlayer.draw()
            ' Writing the end point into txtX and txtY means a following call measures onward from
            ' where this one stopped.
            txtX.Text = ptEnd.x.ToString
            txtY.Text = ptEnd.y.ToString
            If ZoomToPoint.Checked = True Then
                Dim exts As New MapWinGIS.Extents
                ' The view is centred on the end point with a half-width of dTotDistance/25 (20
                ' units for 500), keeping the current z range.
                exts.SetBounds(ptEnd.x - dTotDistance / 25, ptEnd.y - dTotDistance / 25, g_MapWin.View.Extents.zMin, ptEnd.x + dTotDistance / 25, ptEnd.y + dTotDistance / 25, g_MapWin.View.Extents.zMax)
                g_MapWin.View.Extents = exts
                g_MapWin.Refresh()
            End If
            Me.SelectPoint.Text = "Select Point"
        Catch ex As Exception
            ' Only the message is carried into the new exception; the original is not attached as
            ' its inner exception.
            Throw New Exception("DrawAlongRoute: " & ex.Message)
        End Try

    End Sub

End Class
