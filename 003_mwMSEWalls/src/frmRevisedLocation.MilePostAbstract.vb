' Locates a clicked map point along one road polyline and fills the form with a route name plus
' either a milepost or an interpolated street address. FindMilePostAbstract reads the point from
' the form's coordinate boxes, walks the shape's vertices to find the nearest one and the path
' length up to it, then either turns that length into a milepost through the project's map units
' (MilesToMapUnits, FromMile, ToMile) or scales it across the segment's address range. DistanceTo
' and Distance_PointToLine measure how far a point lies from a road shape read through
' LineSFStream, skipping vertices after the first that fall outside the current view. DistanceTo
' then refines its answer with makePerpPoint. Every conversion depends on
' g_MapWin.Project.MapUnits being Feet, Miles, Meters or Kilometers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic


Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form
    




    ''' <summary>
    ''' index selects both the shape in sf and the row in RoadLocation1.Segment, so the two must be
    ''' in the same order. EndFieldFound picks between two near-identical paths, which differ in how
    ''' the start distance is gathered, how milepost direction is handled and whether RadioButton4
    ''' is checked. WhichOneDidWeDo ends as "Address" only when an address was written and "None"
    ''' when neither milepost nor address applied; the milepost routes leave it unchanged.
    ''' </summary>
    Private Sub FindMilePostAbstract(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile)
        'This sub is very complex and makes many complicated calculations to find mile/m-kilo posts and addresses.
        'I will try to give as many comments as I can though some parts are 
        'self-explanotary from the variable names
        Try
            
            If EndFieldFound = True Then
                Dim pcl As New MapWinGIS.Point

                Dim seg As RoadLocation.SegmentRow
                seg = RoadLocation1.Segment.Rows(index)


                ' xText and yText are converted implicitly because Option Strict is Off;
                ' non-numeric text throws, and the Catch below rewraps it.
                pcl.x = Me.xText.Text
                pcl.y = Me.yText.Text
                ' dMin starts at vertex 0, and the strict < keeps the earliest vertex on ties. The
                ' same loop sums dEnd, the full polyline length, one piece at a time from pCurr to
                ' the next vertex.
                Dim dMin As Double = PointToPointDistance(pcl, sf.Shape(index).Point(0))
                Dim dMinIndex As Integer = 0
                Dim d As Double
                Dim pCurr As MapWinGIS.Point
                pCurr = sf.Shape(index).Point(0)

                Dim dStart As Double = 0
                Dim dEnd As Double
                Dim i As Integer
                For i = 1 To sf.Shape(index).numPoints - 1
                    d = PointToPointDistance(pcl, sf.Shape(index).Point(i))
                    dEnd += PointToPointDistance(pCurr, sf.Shape(index).Point(i))
                    If d < dMin Then
                        dMin = d
                        dMinIndex = i
                    End If
                    pCurr = sf.Shape(index).Point(i)
                Next

                ' A second pass re-walks from vertex 0 to the nearest vertex to get dStart, the
                ' length along the line to that vertex; it stays 0 when vertex 0 is nearest. The
                ' clicked point is snapped to a vertex, not projected onto a piece.
                pCurr = sf.Shape(index).Point(0)
                For i = 1 To dMinIndex
                    dStart += PointToPointDistance(pCurr, sf.Shape(index).Point(i))
                    pCurr = sf.Shape(index).Point(i)
                Next

                If seg.EndMilePost <> seg.StartMilePost Then
                    Dim Lyr As MapWinGIS.Shapefile
                    Lyr = g_MapWin.Layers(g_roadsLH).GetObject


                    Dim StartMilePost As Double
                    Dim EndMilePost As Double
                    Dim MilePost As Double
                    ' Mileposts are converted to map units so dStart can be added to them; with
                    ' unknown units MilesToMapUnits shows a message and returns 0.
                    StartMilePost = MilesToMapUnits(seg.StartMilePost)
                    EndMilePost = MilesToMapUnits(seg.EndMilePost)


                    ' Direction follows the milepost order: ascending segments add the distance,
                    ' descending ones subtract it. With Feet, start 10, end 12 and dStart 2640
                    ' gives ToMile(52800 + 2640) = 10.5; start 12, end 10 gives 11.5.
                    If seg.StartMilePost < seg.EndMilePost Then
                        MilePost = ToMile(StartMilePost + dStart)

                    ElseIf seg.StartMilePost > seg.EndMilePost Then
                        MilePost = ToMile(StartMilePost - dStart)

                    End If
                    routeNameText.Text = seg.Name
                    milepostText.Text = CStr(MilePost)

                ElseIf AddressingAvailable = True Then
                    If seg.LFromAddress <> seg.LToAddress Then

                        Dim ratio As Double
                        ' ratio is the share of the line length lying before the nearest vertex; a
                        ' zero-length line gives 0/0, a NaN ratio, and the CInt below then throws.
                        ratio = dStart / dEnd
                        Dim DistanceBetween As Integer
                        Dim StartAddress As Integer
                        ' The range runs from the lower From address on one side to the To address
                        ' on the other. With LFromAddress 100, RFromAddress 101, RToAddress 199
                        ' and ratio 0.25, DistanceBetween is 99 and CInt(24.75) = 25, giving 125.
                        ' CInt rounds exact halves to the even number.
                        If seg.LFromAddress < seg.RFromAddress Then
                            DistanceBetween = seg.RToAddress - seg.LFromAddress
                            StartAddress = seg.LFromAddress + CInt(DistanceBetween * ratio)
                        Else
                            DistanceBetween = seg.LToAddress - seg.RFromAddress
                            StartAddress = seg.RFromAddress + CInt(DistanceBetween * ratio)
                        End If

                        routeNameText.Text = seg.Name
                        Me.addressText.Text = StartAddress.ToString


                        ' Only this path checks RadioButton4 after writing an address.
                        RadioButton4.Checked = True


                        ' vbNullString and "" compare equal under VB string rules, so both skip
                        ' the block. Recognized abbreviations or full names, in any case, append a
                        ' spelled-out direction; any other value leaves just the trailing space.
                        If seg.PrefixDir = vbNullString OrElse seg.PrefixDir = "" Then
                        Else

                            addressText.Text += " "
                            Select Case seg.PrefixDir.ToLower
                                Case "n", "north"
                                    addressText.Text += "North"
                                Case "s", "south"
                                    addressText.Text += "South"
                                Case "e", "east"
                                    addressText.Text += "East"
                                Case "w", "west"
                                    addressText.Text += "West"
                                Case "nw", "northwest"
                                    addressText.Text += "NorthWest"
                                Case "ne", "northeast"
                                    addressText.Text += "NorthEast"
                                Case "sw", "southwest"
                                    addressText.Text += "SouthWest"
                                Case "se", "southeast"
                                    addressText.Text += "SouthEast"


                            End Select
                        End If
                        Me.WhichOneDidWeDo = "Address"

                    Else
                        Me.WhichOneDidWeDo = "None"
                        routeNameText.Text = seg.Name
                    End If
                Else
                    Me.WhichOneDidWeDo = "None"
                    routeNameText.Text = seg.Name
                End If


            Else
                Dim seg As RoadLocation.SegmentRow
                seg = RoadLocation1.Segment.Rows(index)


                'run this method if we are using mileposts
                'I. Request user default mapunits (in case that user forgot)
                If g_MapWin.Project.MapUnits Is Nothing Or g_MapWin.Project.MapUnits = "" Then
                    ' Exit Sub leaves the form fields and WhichOneDidWeDo untouched, and no
                    ' geometry is read.
                    MsgBox("You must first have the Map Units assigned in the Project Settings window.")
                    Exit Sub

                End If
                Dim pcl As New MapWinGIS.Point
                Dim pclClosest As New MapWinGIS.Point

                pcl.x = Me.xText.Text
                pcl.y = Me.yText.Text
                ' Same nearest-vertex search as the first path, but pclClosest doubles as the
                ' previous vertex while walking.
                Dim dMin As Double = PointToPointDistance(pcl, sf.Shape(index).Point(0))
                pclClosest = sf.Shape(index).Point(0)
                Dim dMinIndex As Integer = 0
                Dim d As Double

                Dim dStart2 As Double
                Dim dEnd As Double
                Dim i As Integer
                ' dStart2 is the line length up to the nearest vertex. dEnd is the full line
                ' length.
                For i = 1 To sf.Shape(index).numPoints - 1
                    d = PointToPointDistance(pcl, sf.Shape(index).Point(i))
                    dEnd += PointToPointDistance(pclClosest, sf.Shape(index).Point(i))
                    If d < dMin Then
                        dStart2 = dEnd
                        dMin = d
                        dMinIndex = i
                    End If
                    pclClosest = sf.Shape(index).Point(i)
                Next



                'calculation done here
                If seg.StartMilePost <> seg.EndMilePost Then

                    Dim milepointMapUnits As Double
                    ' FromMile returns 0 for unknown units; the check above has already ruled out
                    ' an empty setting.
                    milepointMapUnits = FromMile(seg.StartMilePost)
                    pclClosest = sf.Shape(index).Point(0)
                    ' Starting at i = 0 adds a zero-length step, so milepointMapUnits is the start
                    ' milepost plus the path length to the nearest vertex. This sum is always
                    ' added, whatever the milepost order.
                    For i = 0 To dMinIndex
                        milepointMapUnits += PointToPointDistance(pclClosest, sf.Shape(index).Point(i))

                        pclClosest = sf.Shape(index).Point(i)
                    Next

                    routeNameText.Text = seg.Name
                    ' With Meters, start milepost 3 and 1609 units to the nearest vertex,
                    ' milepointMapUnits is 4827 + 1609 = 6436, shown as 4.
                    milepostText.Text = CStr(ToMile(milepointMapUnits))
                ElseIf AddressingAvailable = True Then
                    If seg.LFromAddress <> seg.LToAddress Then

                        Dim ratio As Double
                        ' When vertex 0 is nearest, dStart2 keeps its default 0, so the first
                        ' address of the range is used.
                        ratio = dStart2 / dEnd
                        Dim DistanceBetween As Integer
                        Dim StartAddress As Integer
                        If seg.LFromAddress < seg.RFromAddress Then
                            DistanceBetween = seg.RToAddress - seg.LFromAddress
                            StartAddress = seg.LFromAddress + CInt(DistanceBetween * ratio)
                        Else
                            DistanceBetween = seg.LToAddress - seg.RFromAddress
                            StartAddress = seg.RFromAddress + CInt(DistanceBetween * ratio)
                        End If
                        routeNameText.Text = seg.Name
                        Me.addressText.Text = StartAddress.ToString
                        ' Nothing also compares equal to "" here, so a missing prefix skips the
                        ' block as in the first path.
                        If seg.PrefixDir <> "" Then


                            addressText.Text += " "
                            Select Case seg.PrefixDir.ToLower
                                Case "n", "north"
                                    addressText.Text += "North"
                                Case "s", "south"
                                    addressText.Text += "South"
                                Case "e", "east"
                                    addressText.Text += "East"
                                Case "w", "west"
                                    addressText.Text += "West"
                                Case "nw", "northwest"
                                    addressText.Text += "NorthWest"
                                Case "ne", "northeast"
                                    addressText.Text += "NorthEast"
                                Case "sw", "southwest"
                                    addressText.Text += "SouthWest"
                                Case "se", "southeast"
                                    addressText.Text += "SouthEast"

                            End Select


                        End If
                        Me.WhichOneDidWeDo = "Address"
                    Else
                        Me.WhichOneDidWeDo = "None"
                        routeNameText.Text = seg.Name
                    End If
                Else
                    Me.WhichOneDidWeDo = "None"
                    routeNameText.Text = seg.Name
                End If

            End If

        Catch ex As System.Exception
            ' Every failure above comes back as a new plain Exception carrying only the prefixed
            ' message; the original exception type and stack are not attached.
            Throw New System.Exception("FindMilePost: " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Exact coordinate equality with no tolerance; both comparisons run because And does not
    ''' short-circuit.
    ''' </summary>
    Private Function SamePoint(ByRef P1 As MapWinGIS.Point, ByRef P2 As MapWinGIS.Point) As Boolean

        If P1.x = P2.x And P1.y = P2.y Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Converts miles to map units. Case Is = Nothing also matches an empty string, since VB treats
    ''' Nothing as "" in string comparison; those cases and any unrecognized unit fall out of the
    ''' Select and return the Double default 0. Example: 2 miles in Feet is 10560.
    ''' </summary>
    Private Function FromMile(ByVal d As Double) As Double
        Select Case g_MapWin.Project.MapUnits
            Case Is = Nothing

            Case Is = ""


            Case "Feet"
                Return 5280.0# * d
            Case "Miles"
                Return d
            Case "Meters"
                Return 1609.0# * d
            Case "Kilometers"
                Return 1.609 * d
        End Select
    End Function

    ''' <summary>
    ''' Inverse of FromMile with the same factors, so a round trip returns the input; 3218 in Meters
    ''' gives 2. Unset or unknown units also return 0.
    ''' </summary>
    Private Function ToMile(ByVal d As Double) As Double
        Select Case g_MapWin.Project.MapUnits
            Case Is = Nothing

            Case Is = ""


            Case "Feet"
                Return d / 5280.0#
            Case "Miles"
                Return d
            Case "Meters"
                Return d / 1609.0#
            Case "Kilometers"
                Return d / 1.609
        End Select
    End Function

    ''' <summary>
    ''' Flat Euclidean distance in map units, treating x and y as plane coordinates. Example: (0,0)
    ''' to (3,4) is 5.
    ''' </summary>
    Private Function PointToPointDistance(ByVal p1 As MapWinGIS.Point, ByVal p2 As MapWinGIS.Point) As Double
        Return Math.Sqrt((p2.x - p1.x) ^ 2 + (p2.y - p1.y) ^ 2)


    End Function

    ''' <summary>
    ''' Returns the distance from the point in txtX/txtY, not the xText/yText boxes used above, to
    ''' road shape index, read afresh from g_roadSFname through LineSFStream rather than from sf.
    ''' The nearest in-view vertex is found first, then the piece toward its closer neighbour is
    ''' used to try a perpendicular distance.
    ''' </summary>
    Private Function DistanceTo(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile) As Double

        'This function gets the least distance to a line using the Distance_PointToLine function.
        Dim i As Integer
        Dim di As Double
        Dim shpcalcPoint As MapWinGIS.Point
        Dim calcLine As LineSFStream

        Dim pcl As New MapWinGIS.Point
        Dim pclClosest As New MapWinGIS.Point
        pcl.x = Me.txtX.Text
        pcl.y = Me.txtY.Text
        calcLine = New LineSFStream(g_roadSFname)

        calcLine.setShapeNumber(index)
        ' Vertex 0 seeds the minimum even when it lies outside the view; later vertices outside
        ' View.Extents are skipped, so the result depends on the current zoom.
        DistanceTo = PointToPointDistance(pcl, calcLine.point(0))
        Dim DistanceToIndex As Integer = 0

        'check all segments inbound to find a shortest distance
        For i = 1 To calcLine.NumPoints - 1
            pclClosest = calcLine.point(i)
            If pclClosest.x < g_MapWin.View.Extents.xMin Or pclClosest.x > g_MapWin.View.Extents.xMax Or pclClosest.y < g_MapWin.View.Extents.yMin Or pclClosest.y > g_MapWin.View.Extents.yMax Then

            Else
                di = PointToPointDistance(pcl, pclClosest)
                If di < DistanceTo Then
                    DistanceTo = di
                    DistanceToIndex = i
                End If
            End If

        Next i

        'line sf is expensive resource, so close it as soon as possible
        Dim Indx As Integer
        Try
            Try
                ' Picks whichever neighbour of the nearest vertex is closer to the point, so the
                ' perpendicular is dropped onto the piece most likely to hold the nearest spot on
                ' the line.
                If PointToPointDistance(pcl, calcLine.point(DistanceToIndex + 1)) < PointToPointDistance(pcl, calcLine.point(DistanceToIndex - 1)) Then
                    Indx = DistanceToIndex + 1
                Else
                    Indx = DistanceToIndex - 1
                End If
            Catch ex As Exception
                'if this is the first point we are going to encounter Indx + 1 might not exist

                If DistanceToIndex = 0 Then
                    Indx = 1
                Else
                    Indx = DistanceToIndex - 1
                End If


            End Try

            Dim shpPerpPoint As MapWinGIS.Point
            shpPerpPoint = makePerpPoint(calcLine.point(DistanceToIndex), calcLine.point(Indx), pcl)
            ' The perpendicular foot replaces the vertex distance only if it lies inside the
            ' bounding box of the two vertices, edges included, so that horizontal and vertical
            ' pieces count too.
            If shpPerpPoint.x >= Math.Min(calcLine.point(DistanceToIndex).x, calcLine.point(Indx).x) Then
                If shpPerpPoint.x <= Math.Max(calcLine.point(DistanceToIndex).x, calcLine.point(Indx).x) Then
                    If shpPerpPoint.y >= Math.Min(calcLine.point(DistanceToIndex).y, calcLine.point(Indx).y) Then
                        If shpPerpPoint.y <= Math.Max(calcLine.point(DistanceToIndex).y, calcLine.point(Indx).y) Then
                            DistanceTo = PointToPointDistance(pcl, shpPerpPoint)
                        End If
                    End If
                End If
            End If
        Catch ex2 As Exception
        End Try
        ' Any failure in the neighbour or perpendicular step is swallowed by the Catch above and
        ' the vertex distance is kept, so close still runs.
        calcLine.close()
    End Function

    ''' <summary>
    ''' Same factors as FromMile, but an unset or unknown unit shows a message box and then returns
    ''' 0, so callers get no error to test for.
    ''' </summary>
    Private Function MilesToMapUnits(ByVal Miles As Double) As Double
        'this funcion takes the Mile parameter and transofrms it to the map units of the project.

        'I. Request user default mapunits (in case that user forgot)
        Select Case g_MapWin.Project.MapUnits
            Case Is = "Feet"
                Return 5280.0# * Miles
            Case Is = "Miles"
                Return Miles
            Case Is = "Meters"
                Return 1609.0# * Miles
            Case Is = "Kilometers"
                Return 1.609 * Miles
            Case Else
                MsgBox("Unable to calculate Mile Post. Please make sure that your map units are set correctly.")
        End Select
    End Function
 

    ''' <summary>
    ''' Nearest-vertex distance only, with the same view filter as DistanceTo and no perpendicular
    ''' refinement, so the result is never less than the true distance to the drawn line. P_IN is
    ''' only read; its coordinates are copied into pcl.
    ''' </summary>
    Private Function Distance_PointToLine(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile, ByRef P_IN As MapWinGIS.Point) As Double
        Dim i As Integer
        Dim di As Double
        Dim calcLine As LineSFStream

        Dim pcl As New MapWinGIS.Point
        Dim pclClosest As New MapWinGIS.Point
        pcl.x = P_IN.x
        pcl.y = P_IN.y
        calcLine = New LineSFStream(g_roadSFname)

        calcLine.setShapeNumber(index)
        Distance_PointToLine = PointToPointDistance(pcl, calcLine.point(0))

        'check all segments inbound to find a shortest distance
        For i = 1 To calcLine.NumPoints - 1
            pclClosest = calcLine.point(i)
            If pclClosest.x < g_MapWin.View.Extents.xMin Or pclClosest.x > g_MapWin.View.Extents.xMax Or pclClosest.y < g_MapWin.View.Extents.yMin Or pclClosest.y > g_MapWin.View.Extents.yMax Then
            Else
                di = PointToPointDistance(pcl, pclClosest)
                If di < Distance_PointToLine Then Distance_PointToLine = di

            End If
        Next i

        'line sf is expensive resource, so close it as soon as possible
        calcLine.close()

    End Function

    ''' <summary>
    ''' Returns the foot of the perpendicular from p1 onto the infinite line through A and B, not
    ''' clipped to the piece. Slope is computed before the vertical test; a Double division by zero
    ''' yields Infinity or NaN instead of an error, and the vertical case then returns (A.x, p1.y).
    ''' Equal A and B take that vertical case too.
    ''' </summary>
    Private Function makePerpPoint(ByVal A As MapWinGIS.Point, ByVal B As MapWinGIS.Point, ByVal p1 As MapWinGIS.Point) As MapWinGIS.Point

        makePerpPoint = New MapWinGIS.Point

        Dim slope As Double
        Dim intercept As Double
        Dim c As Double
        Dim perpSlope As Double

        slope = (B.y - A.y) / (B.x - A.x)
        If A.x = B.x Then
            makePerpPoint.x = A.x
            makePerpPoint.y = p1.y
            Exit Function
        End If

        ' A horizontal line would make perpSlope infinite, so the foot is taken directly as (p1.x,
        ' A.y).
        If slope = 0 Then
            makePerpPoint.x = p1.x
            makePerpPoint.y = A.y
            Exit Function
        End If

        perpSlope = -1 / slope
        intercept = (A.y) - slope * A.x
        c = (p1.y) - perpSlope * p1.x
        ' Solves slope*x + intercept = perpSlope*x + c. With A(0,0), B(2,2), p1(2,0): slope 1,
        ' perpSlope -1, intercept 0, c 2, so x = (0 - 2)/(-1 - 1) = 1 and y = 1.
        makePerpPoint.x = (intercept - c) / (perpSlope - slope)
        makePerpPoint.y = slope * makePerpPoint.x + intercept

    End Function


End Class
