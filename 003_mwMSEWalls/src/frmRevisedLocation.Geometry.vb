' Geometry helpers for the revised-location form: segment intersection, bounding-box tests,
' nearest-point searches along a road shape, picking extremes among four values, stepping a set
' distance along a line, and ranking segment slopes. DistanceTo reads vertices through a
' LineSFStream and writes the form-level fields cd1, Point1Perp, p1A and p1B, so a caller resets
' cd1 and can then run it over several shapes to keep the overall closest segment.
' TwoGreatestSlopes and TwoLeastSlopes read vertices from Roadsf2 and return positions 1 to 4 in a
' TwoSlopes. ConsolidatedRoute chains road shapes through start and finish links and records which
' way each is walked.
Imports MapWinGIS
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the point where segment A1-A2 crosses segment B1-B2. It throws when the lines have
    ''' equal slopes or the crossing lies off either segment. It builds slope-intercept forms,
    ''' solves them together, then replaces the result when a segment is vertical.
    ''' </summary>
    Private Function doesIntersect(ByVal A1 As MapWinGIS.Point, ByVal A2 As MapWinGIS.Point, ByVal B1 As MapWinGIS.Point, ByVal B2 As MapWinGIS.Point) As MapWinGIS.Point
        Dim m1 As Double
        Dim m2 As Double
        Dim intercept1 As Double
        Dim intercept2 As Double
        Dim crossing As New MapWinGIS.Point
        Dim greaty As Double
        Dim lessy As Double
        Dim greatx As Double
        Dim lessx As Double
        Try
            m1 = (A2.y - A1.y) / (A2.x - A1.x)
        Catch ex As Exception
        End Try

        ' Dividing Doubles by zero gives Infinity or NaN rather than an exception, so a vertical
        ' segment is marked by slope 0 here and by the x-equality tests further down.
        If A2.x = A1.x Then m1 = 0

        Try
            m2 = (B2.y - B1.y) / (B2.x - B1.x)
        Catch ex As Exception
        End Try

        If B2.x = B1.x Then m2 = 0

        ' For a vertical segment this intercept is just its first y. Its result is overwritten
        ' further down, so it never decides the crossing.
        intercept1 = A1.y - (m1 * A1.x)
        intercept2 = B1.y - (m2 * B1.x)

        ' Equal slopes (parallel or identical lines, two vertical ones too) have no single crossing,
        ' so the call throws.
        If m1 = m2 AndAlso (A2.x = A1.x) = (B2.x = B1.x) Then Throw New Exception("nope1")

        ' Example: A (0,0)-(2,2) and B (0,2)-(2,0) give m1=1, m2=-1, intercepts 0 and 2, so x =
        ' -(2-0)/(-1-1) = 1 and y = 1. A vertical segment against a horizontal one divides by zero
        ' here, and the overrides that follow replace that value.
        crossing.x = -(intercept2 - intercept1) / (-m1 + m2)
        crossing.y = (m1 * crossing.x) + intercept1
        ' A vertical segment meets the other segment's line at its own x.
        If A2.x = A1.x Then crossing.x = A1.x : crossing.y = (m2 * crossing.x) + intercept2
        If B2.x = B1.x Then crossing.x = B1.x : crossing.y = (m1 * crossing.x) + intercept1

        ' greaty is the lower of the two segments' top y values and lessy the higher of their
        ' bottom ones; the x pair works the same way. For the example above the shared box is 0..2
        ' on both axes, which holds (1,1).
        greaty = A1.y
        If A2.y > greaty Then greaty = A2.y
        If Math.Max(B1.y, B2.y) < greaty Then greaty = Math.Max(B1.y, B2.y)

        lessy = A1.y
        If A2.y < lessy Then lessy = A2.y
        If Math.Min(B1.y, B2.y) > lessy Then lessy = Math.Min(B1.y, B2.y)

        greatx = A1.x
        If A2.x > greatx Then greatx = A2.x
        If Math.Max(B1.x, B2.x) < greatx Then greatx = Math.Max(B1.x, B2.x)

        lessx = A1.x
        If A2.x < lessx Then lessx = A2.x
        If Math.Min(B1.x, B2.x) > lessx Then lessx = Math.Min(B1.x, B2.x)

        ' The crossing has to fall inside the box both segments' boxes share, with edges
        ' included, so on both segments. Otherwise the call throws.
        If crossing.x <= greatx AndAlso crossing.x >= lessx AndAlso crossing.y >= lessy AndAlso crossing.y <= greaty Then Return crossing Else Throw New Exception("nope2")

    End Function

    Private Function RectHolds(ByVal A As MapWinGIS.Point, ByVal B As MapWinGIS.Point, ByVal p1 As MapWinGIS.Point) As Boolean 'will check whether a point is within the rectangle formed by the two other points

        Dim greaty As Double
        Dim lessy As Double
        Dim greatx As Double
        Dim lessx As Double

        greaty = A.y
        If B.y > greaty Then greaty = B.y

        lessy = A.y
        If B.y < lessy Then lessy = B.y

        lessx = A.x
        If B.x < lessx Then lessx = B.x

        greatx = A.x
        If B.x > greatx Then greatx = B.x

        ' Edges count as inside. A vertical or horizontal pair makes a zero-width box, so p1 must
        ' match that coordinate exactly to pass.
        If p1.x >= lessx AndAlso p1.x <= greatx AndAlso p1.y >= lessy AndAlso p1.y <= greaty Then Return True Else Return False

    End Function

    ''' <summary>
    ''' Returns the shortest distance from (X,Y) to shape index. It takes vertex 0 first, then for
    ''' each segment ending at an on-screen vertex it uses the perpendicular foot when that lies in
    ''' the segment's box, or else the end vertex.
    ''' </summary>
    Private Function DistanceTo(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile, ByVal X As Double, ByVal Y As Double) As Double
        Dim d As Double
        Dim d2 As Double
        Dim point2 As Integer
        Dim jj As Integer = 0
        Dim target As New MapWinGIS.Point
        Dim priorPoint As New MapWinGIS.Point
        Dim pp As New MapWinGIS.Point
        Dim pp2 As New MapWinGIS.Point

        target.x = X
        target.y = Y

        ' Vertices are read from a LineSFStream over g_roadSFname, positioned on shape index and
        ' closed before returning.
        Dim s1 As New LineSFStream(g_roadSFname)
        s1.setShapeNumber(index)

        d = PointToPointDistance(target, s1.point(0))      'starting distance x-to-point1

        ' cd1 is shared across calls and only ever lowered, so it must be reset before a new
        ' search. The first segment is always checked for the perpendicular, even off screen,
        ' which needs a shape with at least two vertices; a foot off the segment gives vertex 0.
        If d < cd1 Then
            cd1 = d
            Point1Perp = makePerpPoint(s1.point(1), s1.point(0), target)
            If Not RectHolds(s1.point(0), s1.point(1), Point1Perp) Then Point1Perp = s1.point(0)
            p1A = 0
            p1B = 1
        End If

        ' jj trails point2 by one, so each pass looks at the segment from vertex jj to vertex
        ' point2.
        For point2 = 1 To s1.NumPoints - 1 'over every segment in the shape...
            pp = s1.point(point2)
            priorPoint = s1.point(jj)

            'keep track of closest point at each point shown on screen
            If Not (pp.x < g_MapWin.View.Extents.xMin Or pp.x > g_MapWin.View.Extents.xMax Or pp.y < g_MapWin.View.Extents.yMin Or pp.y > g_MapWin.View.Extents.yMax) Then
                'on screen
                pp2 = makePerpPoint(pp, priorPoint, target)
                ' The foot of the perpendicular counts only if it lies within the segment's
                ' bounding box. Otherwise the vertex pp is used.
                If RectHolds(priorPoint, pp, pp2) Then
                    d2 = PointToPointDistance(target, pp2)
                Else
                    pp2 = pp
                    d2 = PointToPointDistance(target, pp)
                End If

                ' The shared fields move only when this candidate beats both this shape's best so
                ' far and cd1. Point1Perp then holds the chosen point, and p1A and p1B hold the
                ' segment's vertex indexes.
                If d2 < d Then
                    d = d2
                    If d < cd1 Then
                        cd1 = d
                        Point1Perp = pp2
                        p1A = jj
                        p1B = point2
                    End If
                End If
            End If

            ' jj advances even when the segment was skipped as off screen, so the next pair stays
            ' consecutive.
            jj = point2

        Next point2

        s1.close()
        ' The result is this shape's own minimum. It can be larger than cd1 when an earlier search
        ' already found something closer.
        Return d

    End Function
    ''' <summary>
    ''' Returns 1 to 4 for whichever argument has the smallest absolute value. For example, (-3, 2,
    ''' 5, -1) gives 4, because |-1| is smallest.
    ''' </summary>
    Private Function least(ByVal d1 As Double, ByVal d2 As Double, ByVal d3 As Double, ByVal d4 As Double) As Integer


        Dim leastIndex As Integer

        d1 = Math.Abs(d1)
        d2 = Math.Abs(d2)
        d3 = Math.Abs(d3)
        d4 = Math.Abs(d4)
        ' Ties go to the lowest position, since each branch is tried in order with <=. If any
        ' argument is NaN, every branch fails and the default 0 is returned.
        If d1 <= d2 AndAlso d1 <= d3 AndAlso d1 <= d4 Then
            leastIndex = 1
        ElseIf d2 <= d1 AndAlso d2 <= d3 AndAlso d2 <= d4 Then
            leastIndex = 2
        ElseIf d3 <= d2 AndAlso d3 <= d1 AndAlso d3 <= d4 Then
            leastIndex = 3
        ElseIf d4 <= d2 AndAlso d4 <= d3 AndAlso d4 <= d1 Then
            leastIndex = 4
        Else : End If


        Return leastIndex


    End Function
    ''' <summary>
    ''' Returns 1 to 4 for the largest argument, using signed values, not absolute ones. Ties go to
    ''' the lowest position.
    ''' </summary>
    Private Function greatest(ByVal d1 As Double, ByVal d2 As Double, ByVal d3 As Double, ByVal d4 As Double) As Integer

        ' A NaN argument makes every branch fail, so the function ends without a Return and yields
        ' 0.
        If d1 >= d2 AndAlso d1 >= d3 AndAlso d1 >= d4 Then
            Return 1
        ElseIf d2 >= d1 AndAlso d2 >= d3 AndAlso d2 >= d4 Then
            Return 2
        ElseIf d3 >= d2 AndAlso d3 >= d1 AndAlso d3 >= d4 Then
            Return 3
        ElseIf d4 >= d2 AndAlso d4 >= d3 AndAlso d4 >= d1 Then
            Return 4
        Else : End If


    End Function
    ''' <summary>
    ''' Two-argument overload that returns the larger value itself rather than a position. On a tie,
    ''' or when d2 is NaN, d1 comes back.
    ''' </summary>
    Private Function greatest(ByVal d1 As Double, ByVal d2 As Double) As Double
        Dim toReturn As Double

        toReturn = d1
        If d2 > d1 Then toReturn = d2
        Return toReturn

    End Function
    ''' <summary>
    ''' Swaps the caller's A and B so that A ends up farther from p. Example: A (0,0), B (3,4), p
    ''' (0,0) gives distances 0 and 5, so they swap. On equal distances greatest returns a value
    ''' equal to B's, so they also swap.
    ''' </summary>
    Private Sub PAtGreatestDistance(ByRef A As MapWinGIS.Point, ByRef B As MapWinGIS.Point, ByVal p As MapWinGIS.Point)

        Dim oldA As MapWinGIS.Point

        oldA = A
        If greatest(PointToPointDistance(A, p), PointToPointDistance(B, p)) = PointToPointDistance(B, p) Then
            A = B
            B = oldA

        End If

    End Sub
    ''' <summary>
    ''' Returns the point at distance d from p1 along the line toward p2. The result is not limited
    ''' to the segment's length.
    ''' </summary>
    Private Function FindPointAtDistance(ByVal p1 As MapWinGIS.Point, ByVal p2 As MapWinGIS.Point, ByVal d As Double) As MapWinGIS.Point

        Dim m As Double
        Dim toReturn As New MapWinGIS.Point

        ' Returns the p1 object itself, not a new point.
        If d = 0 Then Return p1

        ' When the x values match this gives Infinity or NaN without throwing, and the vertical
        ' branch that follows never uses m.
        m = (p2.y - p1.y) / (p2.x - p1.x)


        If p2.x = p1.x Then
            toReturn.x = p1.x
            If p1.y < p2.y Then
                toReturn.y = p1.y + d
            Else
                toReturn.y = p1.y - d
            End If

            Return toReturn
        ElseIf p2.y = p1.y Then
            toReturn.y = p1.y
            If p1.x < p2.x Then
                toReturn.x = p1.x + d
            Else
                toReturn.x = p1.x - d
            End If

            Return toReturn

        End If

        ' The x step is d/sqrt(m^2+1) and the y step is the rest of d by Pythagoras, each signed
        ' by p2's direction. Example: p1 (0,0), p2 (3,4), d=10: m=4/3, the x step is
        ' sqrt(100/(25/9))=6 and the y step is sqrt(100-36)=8, giving (6,8).
        toReturn.x = p1.x

        If p2.x > p1.x Then
            toReturn.x += Math.Sqrt(Math.Pow(d, 2) / (Math.Pow(m, 2) + 1))
        Else
            toReturn.x -= Math.Sqrt(Math.Pow(d, 2) / (Math.Pow(m, 2) + 1))
        End If

        toReturn.y = p1.y

        If p2.y > p1.y Then
            toReturn.y += Math.Sqrt(Math.Pow(d, 2) - Math.Pow(Math.Sqrt(Math.Pow(d, 2) / (Math.Pow(m, 2) + 1)), 2))
        Else
            toReturn.y -= Math.Sqrt(Math.Pow(d, 2) - Math.Pow(Math.Sqrt(Math.Pow(d, 2) / (Math.Pow(m, 2) + 1)), 2))
        End If

        Return toReturn


    End Function
    ''' <summary>
    ''' Ranks the absolute slopes of up to four segments, each given as a vertex pair a,b on Roadsf2
    ''' shape R, and returns in first and second the positions 1 to 4 of the steepest two. A
    ''' vertical segment counts as +Infinity.
    ''' </summary>
    Private Function TwoGreatestSlopes(ByVal a1 As Integer, ByVal b1 As Integer, ByVal R1 As Integer, _
                                       ByVal a2 As Integer, ByVal b2 As Integer, ByVal R2 As Integer, _
                                       ByVal a3 As Integer, ByVal b3 As Integer, ByVal R3 As Integer, _
                                       ByVal a4 As Integer, ByVal b4 As Integer, ByVal R4 As Integer) As TwoSlopes

        Dim i As Integer
        Dim toReturn As New TwoSlopes
        Dim slopes(4) As Double

        Dim point1, point2, point3, point4, point5, point6, point7, point8 As MapWinGIS.Point

        point1 = Roadsf2.Shape(R1).Point(a1)
        point2 = Roadsf2.Shape(R1).Point(b1)
        point3 = Roadsf2.Shape(R2).Point(a2)
        point4 = Roadsf2.Shape(R2).Point(b2)

        slopes(1) = Math.Abs(slopes(1))
        If point1.x = point2.x Then slopes(1) = Double.PositiveInfinity Else slopes(1) = (point2.y - point1.y) / (point2.x - point1.x)
        slopes(1) = Math.Abs(slopes(1))
        If point3.x = point4.x Then slopes(2) = Double.PositiveInfinity Else slopes(2) = (point4.y - point3.y) / (point4.x - point3.x)
        slopes(2) = Math.Abs(slopes(2))

        If Not R3 = -1 Then
            point5 = Roadsf2.Shape(R3).Point(a3)
            point6 = Roadsf2.Shape(R3).Point(b3)
            If point5.x = point6.x Then slopes(3) = Double.PositiveInfinity Else slopes(3) = (point6.y - point5.y) / (point6.x - point5.x)
            slopes(3) = Math.Abs(slopes(3))
        Else
            ' A missing segment (R = -1) gets -Infinity, so it ranks below every real one.
            slopes(3) = Double.NegativeInfinity
        End If

        If Not R4 = -1 Then
            point7 = Roadsf2.Shape(R4).Point(a4)
            point8 = Roadsf2.Shape(R4).Point(b4)
            If point7.x = point8.x Then slopes(4) = Double.PositiveInfinity Else slopes(4) = (point8.y - point7.y) / (point8.x - point7.x)
            slopes(4) = Math.Abs(slopes(4))

        Else

            slopes(4) = Double.NegativeInfinity
        End If

        ' first starts at 1 and moves only on a strictly larger slope, so ties keep the earlier
        ' position. second is then the largest of the remaining positions, also keeping the
        ' earlier one on ties.
        toReturn.first = 1
        If slopes(2) > slopes(toReturn.first) Then toReturn.first = 2
        If slopes(3) > slopes(toReturn.first) Then toReturn.first = 3
        If slopes(4) > slopes(toReturn.first) Then toReturn.first = 4
        toReturn.second = 0

        ' slopes(4) has five elements, so this loops over 1 to 4. Index 0 is never used.
        For i = 1 To slopes.Length - 1
            If Not i = toReturn.first Then
                If toReturn.second = 0 Then
                    toReturn.second = i
                ElseIf slopes(i) > slopes(toReturn.second) Then
                    toReturn.second = i
                End If
            End If
        Next i

        ' With a segment missing, a runner-up whose slope differs from the steepest by more than 1
        ' is dropped, and second repeats first. Example: slopes 0.5 and 2, with 3 and 4 missing,
        ' give first=2 and second=1. The difference 1.5 is more than 1, so second becomes 2. Two
        ' vertical slopes give Infinity-Infinity = NaN, which does not collapse.
        If ((R4 = -1) Or (R3 = -1)) AndAlso (Math.Abs(slopes(toReturn.first) - slopes(toReturn.second)) > 1) Then toReturn.second = toReturn.first
        Return toReturn
    End Function
    ''' <summary>
    ''' Mirror of TwoGreatestSlopes. It returns the positions of the two flattest absolute slopes
    ''' among the same up-to-four Roadsf2 segments.
    ''' </summary>
    Private Function TwoLeastSlopes(ByVal a1 As Integer, ByVal b1 As Integer, ByVal R1 As Integer, _
                                    ByVal a2 As Integer, ByVal b2 As Integer, ByVal R2 As Integer, _
                                    ByVal a3 As Integer, ByVal b3 As Integer, ByVal R3 As Integer, _
                                    ByVal a4 As Integer, ByVal b4 As Integer, ByVal R4 As Integer) As TwoSlopes

        Dim i As Integer
        Dim slopes(4) As Double
        Dim point1 As MapWinGIS.Point = Roadsf2.Shape(R1).Point(a1)
        Dim point2 As MapWinGIS.Point = Roadsf2.Shape(R1).Point(b1)
        Dim point3 As MapWinGIS.Point = Roadsf2.Shape(R2).Point(a2)
        Dim point4 As MapWinGIS.Point = Roadsf2.Shape(R2).Point(b2)
        Dim point5 As MapWinGIS.Point
        Dim point6 As MapWinGIS.Point
        Dim point7 As MapWinGIS.Point
        Dim point8 As MapWinGIS.Point
        Dim toReturn As TwoSlopes

        slopes(1) = Math.Abs(slopes(1))
        If point1.x = point2.x Then slopes(1) = Double.PositiveInfinity Else slopes(1) = (point2.y - point1.y) / (point2.x - point1.x)
        slopes(1) = Math.Abs(slopes(1))
        If point3.x = point4.x Then slopes(2) = Double.PositiveInfinity Else slopes(2) = (point4.y - point3.y) / (point4.x - point3.x)
        slopes(2) = Math.Abs(slopes(2))

        If Not R3 = -1 Then
            point5 = Roadsf2.Shape(R3).Point(a3)
            point6 = Roadsf2.Shape(R3).Point(b3)
            If point5.x = point6.x Then slopes(3) = Double.PositiveInfinity Else slopes(3) = (point6.y - point5.y) / (point6.x - point5.x)
            slopes(3) = Math.Abs(slopes(3))
        Else
            ' A missing segment gets +Infinity here so it is never preferred. A present vertical
            ' segment ties with it, and the earlier position wins.
            slopes(3) = Double.PositiveInfinity
        End If

        If Not R4 = -1 Then
            point7 = Roadsf2.Shape(R4).Point(a4)
            point8 = Roadsf2.Shape(R4).Point(b4)
            If point7.x = point8.x Then slopes(4) = Double.PositiveInfinity Else slopes(4) = (point8.y - point7.y) / (point8.x - point7.x)
            slopes(4) = Math.Abs(slopes(4))

        Else

            slopes(4) = Double.PositiveInfinity
        End If

        toReturn = New TwoSlopes
        toReturn.first = 1
        If slopes(2) < slopes(toReturn.first) Then toReturn.first = 2
        If slopes(3) < slopes(toReturn.first) Then toReturn.first = 3
        If slopes(4) < slopes(toReturn.first) Then toReturn.first = 4
        toReturn.second = 0

        For i = 1 To slopes.Length - 1
            If Not i = toReturn.first Then
                If toReturn.second = 0 Then
                    toReturn.second = i
                ElseIf slopes(i) < slopes(toReturn.second) Then
                    toReturn.second = i
                End If
            End If
        Next i

        ' Same collapse rule as the steepest case. Example: slopes 0.2 and 3, with 3 and 4
        ' missing, give first=1 and second=2. The difference 2.8 is more than 1, so second becomes
        ' 1.
        If ((R4 = -1) Or (R3 = -1)) AndAlso (Math.Abs(slopes(toReturn.first) - slopes(toReturn.second)) > 1) Then toReturn.second = toReturn.first
        Return toReturn
    End Function
    ''' <summary>
    ''' Like DistanceTo, but it measures only to vertices, never to perpendicular feet. It takes the
    ''' target from the form's x and y text boxes and writes no shared fields. Vertex 0 always
    ''' counts; later vertices count only when on screen.
    ''' </summary>
    Private Function DistanceToAbstract(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile) As Double
        Dim d As Double
        Dim d2 As Double
        Dim point2 As Integer
        Dim target As New MapWinGIS.Point
        Dim pp As New MapWinGIS.Point
        ' CDbl throws an InvalidCastException when the text is not numeric, so the call fails
        ' before any shape is read.
        target.x = CDbl(xText.Text)
        target.y = CDbl(yText.Text)

        Dim s1 As New LineSFStream(g_roadSFname)
        s1.setShapeNumber(index)

        d = PointToPointDistance(target, s1.point(0))      'starting distance x-to-point1
        For point2 = 1 To s1.NumPoints - 1 'over every segment in the shape...
            pp = s1.point(point2)

            'keep track of closest point at each point shown on screen
            If Not (pp.x < g_MapWin.View.Extents.xMin Or pp.x > g_MapWin.View.Extents.xMax Or pp.y < g_MapWin.View.Extents.yMin Or pp.y > g_MapWin.View.Extents.yMax) Then
                'on screen
                d2 = PointToPointDistance(target, pp)
                If d2 < d Then
                    d = d2

                End If
            End If
        Next point2

        s1.close()
        Return d

    End Function
    ''' <summary>
    ''' One road shape in a chain of shapes. finish links to the next node and start to the previous
    ''' one. reversed says whether the shape is walked from its last vertex to its first, which is
    ''' what startPoint and endPoint hold. The constructors leave both links Nothing for the caller
    ''' to set.
    ''' </summary>
    Public Class ConsolidatedRoute
        Public RouteID As Integer
        Public reversed As Boolean
        Public startPoint As Integer
        Public endPoint As Integer
        Public start As ConsolidatedRoute
        Public finish As ConsolidatedRoute
        Public numPoints As Integer

        ''' <summary>
        ''' Recursively checks this node and every node reached through finish for the route ID. It
        ''' never looks back through start.
        ''' </summary>
        Public Function Contains(ByVal r1 As Integer) As Boolean
            Try
                If RouteID = r1 Then Return True
                If Not finish Is Nothing Then Return finish.Contains(r1)
                Return False
            Catch ex As Exception
                Throw New Exception("consolidatedroute.contaions: " & ex.Message)
            End Try
        End Function


        ''' <summary>
        ''' Backward counterpart of Contains. It follows start links from this node.
        ''' </summary>
        Public Function ContainsLeft(ByVal r1 As Integer) As Boolean
            Try
                If RouteID = r1 Then Return True
                If Not start Is Nothing Then Return start.ContainsLeft(r1)
                Return False
            Catch ex As Exception
                Throw New Exception("ConsolidatedRoute.Containsleft" & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Node walked in stored order: vertex 0 to the last vertex.
        ''' </summary>
        Public Sub New(ByVal r1 As Integer, ByRef roadsf As MapWinGIS.Shapefile)
            Try
                RouteID = r1
                reversed = False
                startPoint = 0
                endPoint = roadsf.Shape(r1).numPoints - 1
                numPoints = roadsf.Shape(r1).numPoints
                start = Nothing
                finish = Nothing
            Catch ex As Exception
                Throw New Exception("consolidatedRoute.new1: " & ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Node walked backwards. The Boolean is not read and only selects this overload.
        ''' </summary>
        Public Sub New(ByVal r1 As Integer, ByRef roadsf As MapWinGIS.Shapefile, ByVal b As Boolean)
            Try
                RouteID = r1
                reversed = True
                startPoint = roadsf.Shape(r1).numPoints - 1
                endPoint = 0
                numPoints = roadsf.Shape(r1).numPoints
                start = Nothing
                finish = Nothing
            Catch ex As Exception
                Throw New Exception("ConsolidatedRoute.New2: " & ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Node that continues from last, where lp is the vertex index on last's shape at which the
        ''' join is measured. Its direction is set relative to last.reversed.
        ''' </summary>
        Public Sub New(ByVal r1 As Integer, ByRef roadsf As MapWinGIS.Shapefile, ByRef last As ConsolidatedRoute, ByVal lp As Integer)
            Try
                RouteID = r1
                ' For lp other than 0, r1 keeps last's direction if its vertex 0 is nearer the
                ' join point. For lp = 0 the test is inverted, so r1 keeps last's direction if its
                ' last vertex is nearer; otherwise its direction is flipped.
                If lp <> 0 Then
                    If PointToPointDistance(roadsf.Shape(last.RouteID).Point(lp), roadsf.Shape(r1).Point(0)) < _
                            PointToPointDistance(roadsf.Shape(last.RouteID).Point(lp), roadsf.Shape(r1).Point(roadsf.Shape(r1).numPoints - 1)) Then
                        reversed = last.reversed
                    Else
                        reversed = Not last.reversed
                    End If
                Else
                    If PointToPointDistance(roadsf.Shape(last.RouteID).Point(lp), roadsf.Shape(r1).Point(0)) > _
                            PointToPointDistance(roadsf.Shape(last.RouteID).Point(lp), roadsf.Shape(r1).Point(roadsf.Shape(r1).numPoints - 1)) Then
                        reversed = last.reversed
                    Else
                        reversed = Not last.reversed

                    End If
                End If
                ' startPoint and endPoint follow reversed, as in the first two constructors.
                If reversed Then
                    endPoint = 0
                    startPoint = roadsf.Shape(r1).numPoints - 1
                Else
                    startPoint = 0
                    endPoint = roadsf.Shape(r1).numPoints - 1
                End If
                numPoints = roadsf.Shape(r1).numPoints
                start = Nothing
                finish = Nothing

            Catch ex As Exception
                Throw New Exception("consolidatedroute.new3: " & ex.Message)
            End Try


        End Sub

        Private Function PointToPointDistance(ByVal p1 As MapWinGIS.Point, ByVal p2 As MapWinGIS.Point) As Double
            Try
                Return Math.Sqrt(((p1.x - p2.x) * (p1.x - p2.x)) + ((p1.y - p2.y) * (p1.y - p2.y)))
            Catch ex As Exception
                Throw New Exception("ConsolidatedRoute.pointtopointdistance: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Sum of numPoints over this node and every node after it through finish.
        ''' </summary>
        Public Function Points() As Integer
            Try
                If Not finish Is Nothing Then Return numPoints + finish.Points Else Return numPoints
            Catch ex As Exception
                Throw New Exception("consolidatedroute.points: " & ex.Message)
            End Try


        End Function
        ''' <summary>
        ''' Count of nodes from this one to the end of the finish chain, counting itself as 1.
        ''' </summary>
        Public Function NumSegments() As Integer
            Try
                If Not finish Is Nothing Then Return 1 + finish.NumSegments Else Return 1
            Catch ex As Exception
                Throw New Exception("ConsolidatedRoute.numsegments: " & ex.Message)
            End Try
        End Function
    End Class
    ''' <summary>
    ''' Holds two positions from 1 to 4 picked by TwoGreatestSlopes or TwoLeastSlopes, stored as
    ''' Doubles. first and second are equal when the pick collapses to one segment.
    ''' </summary>
    Public Class TwoSlopes
        Public first As Double
        Public second As Double
    End Class

    Private Delegate Function AllRoadNames() As Boolean
    Public Delegate Sub Clicked_OKEventHandler()
    Public Delegate Sub ImClosedEventHandler()
    Private Delegate Sub ProgressDelegate(ByVal Value As Integer)
    Private Delegate Function RoadDelegate(ByRef Road As String) As Boolean
    Private Delegate Sub ShowFormDelegate()

End Class
