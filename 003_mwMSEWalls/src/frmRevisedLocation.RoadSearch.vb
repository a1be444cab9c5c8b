' Finds road shapes in the roads shapefile near a map location and derives an intersection point
' or an address from them. Both FindRoad overloads and FindRoadAbstract build a square search box
' around a point, select the road shapes that intersect it, and choose one by distance.
' FindRoadAbstract reads its point from the form's text boxes and then fills the route, address
' and mile-post fields. The roads layer handle is shared through g_roadsLH: the function overload
' of FindRoad and FindRoadAbstract look it up by file name when it is Nothing, while the Sub
' overload expects it to be set already.
Imports MapWinGIS
Imports System.Math
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

#Region "Declarations"



#End Region

#Region "Functions"

#Region "Find Intersection of Two Roads"

    ''' <summary>
    ''' Returns a point where two of the listed road shapes meet. An endpoint shared exactly by two
    ''' different roads, as judged by SamePoint, is returned at once. Otherwise the result is the
    ''' road endpoint with the smallest Distance_PointToLine to another listed road. If Roads holds
    ''' fewer than two distinct indexes, neither pass matches and a new empty PointClass is
    ''' returned.
    ''' </summary>
    Private Function FindIntersection(ByRef P As Point, ByRef roadSF As Shapefile, _
    ByRef Roads As ArrayList) As Point

        For Each road1 As Integer In Roads
            For Each road2 As Integer In Roads
                If (road1 <> road2) Then
                    ' Each ordered pair is visited in both directions, so these four tests cover
                    ' every start/end pairing. The first match in list order is returned, and it
                    ' is always taken from road1.
                    If (SamePoint(roadSF.Shape(road1).Point(0), roadSF.Shape(road2).Point(0))) Then Return roadSF.Shape(road1).Point(0)
                    If (SamePoint(roadSF.Shape(road1).Point(0), roadSF.Shape(road2).Point(roadSF.Shape(road2).numPoints - 1))) Then Return roadSF.Shape(road1).Point(0)
                    If (SamePoint(roadSF.Shape(road1).Point(roadSF.Shape(road1).numPoints - 1), roadSF.Shape(road2).Point(0))) Then Return roadSF.Shape(road1).Point(roadSF.Shape(road1).numPoints - 1)
                    If (SamePoint(roadSF.Shape(road1).Point(roadSF.Shape(road1).numPoints - 1), roadSF.Shape(road2).Point(roadSF.Shape(road2).numPoints - 1))) Then Return roadSF.Shape(road1).Point(roadSF.Shape(road1).numPoints - 1)
                End If
            Next
        Next

        ' Starting at 2.0E+200 means the first measured distance always replaces it.
        Dim d As Double = 2.0E+200
        Dim ipt As New PointClass
        Dim lineDist As Double
        For Each road1 As Integer In Roads
            For Each road2 As Integer In Roads
                If (road1 <> road2) Then
                    lineDist = Distance_PointToLine(road2, roadSF, roadSF.Shape(road1).Point(0))
                    If (lineDist < d) Then
                        d = lineDist
                        ipt = (roadSF.Shape(road1).Point(0))
                    End If
                    lineDist = Distance_PointToLine(road2, roadSF, roadSF.Shape(road1).Point(roadSF.Shape(road1).numPoints - 1))
                    If (lineDist < d) Then
                        d = lineDist
                        ipt = (roadSF.Shape(road1).Point(roadSF.Shape(road1).numPoints - 1))
                    End If
                End If
            Next
        Next
        Return ipt
    End Function

#End Region

#Region "Find Road "

    ''' <summary>
    ''' Adds to exclude the index of one road near (X, Y) that is not already listed, so repeated
    ''' calls with the same list collect different roads. This overload requires g_roadsLH to be set
    ''' already, because it never searches for it. Any error is rethrown with a "FindRoad2" prefix.
    ''' </summary>
    Public Sub FindRoad(ByVal X As Double, ByVal Y As Double, ByRef exclude As ArrayList)
        Try
            ' Build the box that determines where the road can be selected from

            Dim d As Double = g_MapWin.View.Extents.xMax - g_MapWin.View.Extents.xMin
            If d < g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin Then
                d = g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin
            End If
            ' The half-width is one twenty-fifth of the larger view dimension. For example, a 5000
            ' by 3000 view gives d = 200, which yields a 400 by 400 box centred on (X, Y).
            d = d / 25
            Dim t As Object = Y + d
            Dim b As Object = t - 2 * d
            Dim l As Object = X - d
            Dim r As Object = l + 2 * d

            Dim RectExt As New Extents
            RectExt.SetBounds(l, b, 0, r, t, 0)

            Roadsf2 = g_MapWin.Layers(g_roadsLH).GetObject
            Dim use() As Integer
            ' use receives the indexes of all shapes that intersect the box, in the order the
            ' shapefile reports them.
            Roadsf2.SelectShapes(RectExt, 0, SelectMode.INTERSECTION, use)

            If (use.Length = 0) Then
                MsgBox("There are no roads close to this location", , g_pluginName)
                Exit Sub
            End If

            'Find a road that hasn't been included yet
            Dim found As Boolean = False
            Dim r1 As Integer = -1
            Dim cd As Double
            found = False
            For Each excluded As Integer In exclude
                If use(0) = excluded Then
                    found = True
                    Exit For
                End If
            Next
            ' If the first candidate is not excluded, it is taken without comparing its distance
            ' to the other candidates.
            If Not found Then
                cd1 = 2.0E+200
                cd = DistanceTo(use(0), Roadsf2, X, Y)
                r1 = 0
                exclude.Add(use(r1))
                Exit Sub
            End If

            cd = 2.0E+200
            ' cd starts at 2.0E+200 and the loop exits on the first distance below it, so the
            ' first non-excluded candidate from position 1 onward is the one chosen. If every
            ' candidate is excluded, r1 stays -1 and exclude is left unchanged.
            For ii = 1 To use.Length - 1
                found = False
                For Each excluded As Integer In exclude
                    If use(ii) = excluded Then
                        found = True
                        Exit For
                    End If
                Next
                If Not found Then
                    cd1 = 2.0E+200
                    Dim d2 As Double = DistanceTo(use(ii), Roadsf2, X, Y)
                    If (d2 < cd) Then
                        cd = d2
                        r1 = ii
                        Exit For
                    End If
                End If
            Next
            If r1 <> -1 Then exclude.Add(use(r1))
        Catch ex As Exception
            Throw New Exception("FindRoad2: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the shape index of the road in the box with the smallest DistanceTo result. When the
    ''' box holds no roads, it shows a message and returns -1.
    ''' </summary>
    Public Function FindRoad(ByVal X As Double, ByVal Y As Double) As Integer
        Try
            ' Build the box that determines where the road can be selected from

            Dim d As Double = g_MapWin.View.Extents.xMax - g_MapWin.View.Extents.xMin
            If d < g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin Then
                d = g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin
            End If
            d = d / 25
            Dim t As Object = Y + d
            Dim b As Object = t - 2 * d
            Dim l As Object = X - d
            Dim r As Object = l + 2 * d

            Dim RectExt As New Extents
            RectExt.SetBounds(l, b, 0, r, t, 0)

            Dim rc As Integer = 0
            ' Layer handles may have gaps. The While loop skips invalid handles before each
            ' file-name comparison, and rc += 1 moves past the handle just checked.
            If g_roadsLH Is Nothing Then
                For ii = 0 To g_MapWin.Layers.NumLayers - 1
                    While g_MapWin.Layers.IsValidHandle(rc) <> True : rc += 1 : End While
                    If (g_MapWin.Layers(rc).FileName = g_roadSFname) Then
                        g_roadsLH = rc
                        Exit For
                    End If
                    rc += 1
                Next
            End If
            Roadsf2 = g_MapWin.Layers(g_roadsLH).GetObject
            Dim use() As Integer
            Roadsf2.SelectShapes(RectExt, 0, SelectMode.INTERSECTION, use)

            If (use.Length = 0) Then
                MsgBox("There are no roads close to this location", , g_pluginName)
                Return -1
            End If

            'Find closest road
            Dim r1 As Integer = 0
            Dim cd As Double = DistanceTo(use(0), Roadsf2, X, Y)
            ' The strict < comparison keeps the earliest candidate when two distances are equal.
            For ii = 1 To use.Length - 1
                Dim d2 As Double = DistanceTo(use(ii), Roadsf2, X, Y)
                If (d2 < cd) Then
                    cd = d2
                    r1 = ii
                End If
            Next
            Return use(r1)
        Catch ex As Exception
            Throw New Exception("FindRoad3: " & ex.Message)
        End Try
    End Function

#End Region

#Region "Find Road based on abstract location"

    ''' <summary>
    ''' Selects the road nearest the coordinates typed into xText and yText and writes its index to
    ''' routeIDText. It then fills the address and mile-post fields for whichever lookups are
    ''' available. The map shows a wait cursor during the search, and the default cursor is restored
    ''' on both normal exits. Text that cannot be converted to Double throws, and the error is
    ''' rethrown with a "FindRoad" prefix.
    ''' </summary>
    Public Sub FindRoadAbstract()
        Try
            g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrWait
            frmGettingPoint = Nothing

            ' A fixed half-width of 400 map units gives an 800 by 800 box that does not depend on
            ' the current zoom, unlike the box in FindRoad.
            Dim d As Double = 400
            Dim t As Object = CType(yText.Text, Double) + d
            Dim b As Object = t - 2 * d
            Dim l As Object = CType(xText.Text, Double) - d
            Dim r As Object = l + 2 * d

            Dim RectExt As New Extents
            RectExt.SetBounds(l, b, 0, r, t, 0)

            ' Layer handles need not be contiguous; invalid ones are skipped as in FindRoad(X, Y).
            Dim rc As Integer = 0
            If g_roadsLH Is Nothing Then
                For i = 0 To g_MapWin.Layers.NumLayers - 1
                    While g_MapWin.Layers.IsValidHandle(rc) <> True : rc += 1 : End While
                    If g_MapWin.Layers(rc).FileName = g_roadSFname Then
                        g_roadsLH = rc
                        Exit For
                    End If
                    rc += 1
                Next
            End If
            Dim roadSF As MapWinGIS.Shapefile = g_MapWin.Layers(g_roadsLH).GetObject
            Dim use() As Integer
            roadSF.SelectShapes(RectExt, 0, SelectMode.INTERSECTION, use)

            If (use.Length = 0) Then
                MsgBox("There are no roads close to this location.", , g_pluginName)
                g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrMapDefault
                Exit Sub
            End If

            'Find closest road
            Dim r1 As Integer = 0
            Dim cd As Double = DistanceToAbstract(use(0), roadSF)

            For ii = 1 To use.Length - 1
                Dim e As Double = DistanceToAbstract(use(ii), roadSF)
                If (e < cd) Then
                    cd = e
                    r1 = ii
                End If
            Next
            If (routeIDText IsNot Nothing) Then routeIDText.Text = use(r1)

            ' now find address and mile point

            If AddressingAvailable Then
                ' These fields are reset before each lookup so that values from a previously
                ' chosen road do not remain.
                addressText.Text = ""
                FindAddressFromXYAbstract(use(r1), roadSF)
            End If

            If MilePointAvailable Then
                milepostText.Text = "0"
                FindMilePostAbstract(use(r1), roadSF)
            End If
        Catch ex As Exception
            Throw New Exception("FindRoad: " & ex.Message)
        End Try

        g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrMapDefault
    End Sub

#End Region

#Region "CODE FROM REFERENCING PLUGIN"

#Region "Find Address from X,Y"

    ''' <summary>
    ''' Estimates an address from how far along the road the vertex nearest the typed point lies.
    ''' index selects both the row in RoadLocation1.Segment and the shape in sf, so the table rows
    ''' must follow shape order.
    ''' </summary>
    Private Sub FindAddressFromXYAbstract(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile)
        Dim seg As RoadLocation.SegmentRow = RoadLocation1.Segment.Rows(index)
        Dim pt1 As New PointClass
        Dim pt2 As New PointClass
        pt1.x = xText.Text
        pt1.y = yText.Text
        Dim d2 As Double = PointToPointDistance(pt1, sf.Shape(index).Point(0))
        Dim closestPoint As Integer = 0
        pt2 = sf.Shape(index).Point(0)
        Dim d1Total As Double
        Dim d2Total As Double
        ' d2Total becomes the full polyline length. d1Total is the length up to the vertex closest
        ' to the typed point.
        For a As Integer = 1 To sf.Shape(index).numPoints - 1
            Dim d1 As Double = PointToPointDistance(pt1, sf.Shape(index).Point(a))
            d2Total += PointToPointDistance(pt2, sf.Shape(index).Point(a))
            ' The strict < comparison keeps the earliest of equally close vertices. If vertex 0 is
            ' nearest, d1Total stays 0, prc becomes 0 and the start address is used.
            If (d1 < d2) Then
                d1Total = d2Total
                d2 = d1
                closestPoint = a
            End If
            pt2 = sf.Shape(index).Point(a)
        Next

        If AddressingAvailable Then
            ' see if we are on left or right
            If (seg.LFromAddress = seg.LToAddress) Then
                '  this is obviously a one address segment and we are done
                WhichOneDidWeDo = "None"
                routeNameText.Text = seg.Name
            Else
                ' prc is the fraction of the road's length before the nearest vertex. For example,
                ' 250 out of a total of 1000 gives 0.25.
                Dim prc As Double = d1Total / d2Total
                Dim address As Integer
                Dim addressDist As Integer
                ' Whichever side has the lower from-address sets the base, and the opposite side's
                ' to-address sets the end. For example, LFromAddress 100, RFromAddress 101 and
                ' RToAddress 200 with prc 0.25 give addressDist 100 and an address of 100 + 25 =
                ' 125.
                If (seg.LFromAddress < seg.RFromAddress) Then
                    addressDist = seg.RToAddress - seg.LFromAddress
                    address = seg.LFromAddress + CInt(addressDist * prc)
                Else
                    addressDist = seg.LToAddress - seg.RFromAddress
                    address = seg.RFromAddress + CInt(addressDist * prc)
                End If
                routeNameText.Text = seg.Name
                addressText.Text = address.ToString
                ' The prefix direction is written after the number, separated by a space, and both
                ' abbreviations and full names map to one spelling, as in "125 North". A value
                ' outside these eight cases leaves only the trailing space.
                If (seg.PrefixDir <> "") Then
                    addressText.Text = addressText.Text & " "
                    Select Case seg.PrefixDir.ToLower
                        Case "n", "north"
                            addressText.Text = addressText.Text & "North"
                        Case "s", "south"
                            addressText.Text = addressText.Text & "South"
                        Case "e", "east"
                            addressText.Text = addressText.Text & "East"
                        Case "w", "west"
                            addressText.Text = addressText.Text & "West"
                        Case "nw", "northwest"
                            addressText.Text = addressText.Text & "NorthWest"
                        Case "ne", "northeast"
                            addressText.Text = addressText.Text & "NorthEast"
                        Case "sw", "southwest"
                            addressText.Text = addressText.Text & "SouthWest"
                        Case "se", "southeast"
                            addressText.Text = addressText.Text & "SouthEast"
                    End Select
                End If
                ' WhichOneDidWeDo records which kind of location was produced: "Address" here, or
                ' "None" on the other paths.
                WhichOneDidWeDo = "Address"
            End If
        Else
            ' Without addressing, only the route name is filled, and the mile-post field is set to
            ' "-1".
            WhichOneDidWeDo = "None"
            routeNameText.Text = seg.Name
            milepostText.Text = "-1"
        End If

    End Sub

#End Region

#End Region

#End Region

End Class
