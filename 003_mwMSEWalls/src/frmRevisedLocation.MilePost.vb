Option Strict Off
Option Explicit On
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form


#Region "Maths" 'Finding Milepoints for X and Y and Figuring out nearest point.

    'This sub asks if we know the end fields.  If we do then
    'it figures out where on that line this point is.  It looks
    'at all the points and distance between them until it figures out
    'where on the line it is.
    Private Sub FindMilePost(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile)

        Dim podOnLayer As Double    'point on decimal distance from 0 to 1
        Dim distanceToNext As Double
        Dim distanceToSegment As Double
        Dim distanceSegment As Double
        Dim polyRow As RoadLocation.SegmentRow
        Dim addressNo As Integer
        Dim partialHouse As Integer
        Dim shortest As Double 'Distance from the new location to the roadway
        Dim toPointDistance As Double
        Dim closestNode As Integer
        Dim node, i, shpNode As Integer
        Dim point1 As MapWinGIS.Point
        Dim clickPoint As MapWinGIS.Point
        Dim prevVertex As MapWinGIS.Point
        Dim roadDistance As Double
        Dim partialDistance As Double

        Dim milepoint As Double
        Dim aShapefile As MapWinGIS.Shapefile : Dim LineSF As LineSFStream
        Dim rsMapMile As Double : Dim repMapMile As Double
        Dim partialMp As Double 'partial Milepoint on New Added Line

        'This error control takes the case where the selected item is not a RoadLocation record. So that the Add/Update
        'button can used to change a Road Name for the selected segment.
        Try
            ' Either box blank leaves every field untouched and shows no message.
            If txtX.Text = "" Or txtY.Text = "" Then
                Exit Sub
            End If

            'First It asks which one are we using the "EndField Location" or the shapefile Location?
            'EndLocation Points
            If EndFieldFound = True Then
                'Set up variables some of which are constant throughout the function
                Dim pointNew As New MapWinGIS.Point
                ' The same index picks both the Segment row and the shape, so Segment rows must
                ' stay in the same order as the road shapes. An index past the rows throws and
                ' ends in the road-name prompt in the Catch.
                polyRow = CType(RoadLocation1.Segment.Rows(index), RoadLocation.SegmentRow)
                ' With Option Strict Off the text converts to Double implicitly, and text that
                ' isn't a number throws.
                pointNew.x = txtX.Text
                pointNew.y = txtY.Text
                LineSF = New LineSFStream(g_RoadSFname)
                LineSF.setShapeNumber(index)
                ' Starting from vertex 0 with a strict less-than means a tie keeps the earlier
                ' vertex.
                shortest = PointToPointDistance(pointNew, LineSF.point(0))
                closestNode = 0
                point1 = LineSF.point(0)
                ' One pass gathers both the total segment length and the nearest vertex. A
                ' single-vertex line skips the loop and leaves the length at 0.
                For i = 1 To LineSF.NumPoints - 1
                    distanceToNext = PointToPointDistance(pointNew, LineSF.point(i))
                    distanceSegment = distanceSegment + PointToPointDistance(point1, LineSF.point(i))
                    If distanceToNext < shortest Then
                        shortest = distanceToNext
                        closestNode = i
                    End If
                    point1 = LineSF.point(i)
                Next i
                'Find length from first node to the nearest node on Segment
                point1 = LineSF.point(0)
                ' Length runs vertex to vertex only up to closestNode, so the location snaps to
                ' the nearest vertex rather than to a point projected onto the line. Example:
                ' vertices (0,0), (3,4), (6,8) and a point at (5,7) give closestNode 2, partialMp
                ' 10 and distanceSegment 10.
                For i = 1 To closestNode
                    partialMp = partialMp + PointToPointDistance(point1, LineSF.point(i))
                    point1 = LineSF.point(i)
                Next i
                LineSF.close()
                'Location by nearest vertex
                If polyRow.EndMilePost <> polyRow.StartMilePost Then
                    aShapefile = g_MapWin.Layers.Item(g_roadsLH).GetObject
                    ' Mileposts are turned into map units so that partialMp, which is in map
                    ' units, can be added or subtracted before converting back.
                    rsMapMile = MilesToMapUnits(polyRow.StartMilePost)
                    repMapMile = MilesToMapUnits(polyRow.EndMilePost)
                    ' When mileposts decrease along the drawn direction of the line, the distance
                    ' is counted down from the start milepost.
                    If polyRow.StartMilePost < polyRow.EndMilePost Then
                        milepoint = ToMile(rsMapMile + partialMp)
                    ElseIf polyRow.StartMilePost > polyRow.EndMilePost Then
                        milepoint = ToMile(rsMapMile - partialMp)
                    End If
                    cboxRoadName.Text = polyRow.Name
                    txtMileMarker.Text = milepoint
                Else
                    'Location by Address
                    If AddressingAvailable = True Then
                        ' Equal left from and to addresses are taken as no address range.
                        If polyRow.LFromAddress <> polyRow.LToAddress Then
                            ' Fraction of the segment length reached at the nearest vertex, from 0
                            ' to 1. If all vertices coincide, both distances are 0, the result is
                            ' NaN and CInt below throws OverflowException.
                            roadDistance = partialMp / distanceSegment
                            'Which direction we go from the low address vs. the high address
                            If polyRow.LFromAddress < polyRow.RFromAddress Then
                                partialHouse = polyRow.RToAddress - polyRow.LFromAddress
                                addressNo = polyRow.LFromAddress + CInt(partialHouse * roadDistance)
                            Else
                                partialHouse = polyRow.LToAddress - polyRow.RFromAddress
                                addressNo = polyRow.RFromAddress + CInt(partialHouse * roadDistance)
                            End If
                            cboxRoadName.Text = polyRow.Name
                            TxtAddress.Text = addressNo.ToString

                            ' Only this branch sets the radio button; the shapefile branch leaves
                            ' it as it was.
                            RadioButton4.Checked = True
                            If Not polyRow.PrefixDir = Nothing Then
                                If polyRow.PrefixDir = "" Then
                                Else
                                    TxtAddress.Text = TxtAddress.Text + " "
                                    ' An unrecognized prefix falls to Case Else and leaves the
                                    ' trailing space added above.
                                    Select Case polyRow.PrefixDir.ToLower
                                        Case "n", "north"
                                            TxtAddress.Text = TxtAddress.Text + "North"
                                        Case "s", "south"
                                            TxtAddress.Text = TxtAddress.Text + "South"
                                        Case "e", "east"
                                            TxtAddress.Text = TxtAddress.Text + "East"
                                        Case "w", "west"
                                            TxtAddress.Text = TxtAddress.Text + "West"
                                        Case "nw", "northwest"
                                            TxtAddress.Text = TxtAddress.Text + "NorthWest"
                                        Case "ne", "northeast"
                                            TxtAddress.Text = TxtAddress.Text + "NorthEast"
                                        Case "sw", "southwest"
                                            TxtAddress.Text = TxtAddress.Text + "SouthWest"
                                        Case "se", "southeast"
                                            TxtAddress.Text = TxtAddress.Text + "SouthEast"
                                        Case Else
                                    End Select
                                End If
                            End If
                            WhichOneDidWeDo = "Address"
                        Else
                            WhichOneDidWeDo = "None"
                            cboxRoadName.Text = polyRow.Name
                            MsgBox("No Milepoint or Addressing information for nearest road segment")
                        End If
                    Else
                        WhichOneDidWeDo = "None"
                        cboxRoadName.Text = polyRow.Name
                        MsgBox("No Milepoint or Addressing information for nearest road segment")
                    End If
                End If

                'Shapefile Location Points
            Else
                polyRow = CType(RoadLocation1.Segment.Rows(index), RoadLocation.SegmentRow)
                'check for map units. we need those.
                If g_MapWin.Project.MapUnits Is Nothing Or g_MapWin.Project.MapUnits = "" Then
                    MsgBox("You must first have the Map Units assigned in the Project Settings window.")
                    Exit Sub
                End If
                'find distance from new point to first node of the SF
                clickPoint = New MapWinGIS.Point
                prevVertex = New MapWinGIS.Point
                clickPoint.x = txtX.Text
                clickPoint.y = txtY.Text
                distanceToSegment = PointToPointDistance(clickPoint, sf.Shape(index).Point(0))
                prevVertex = sf.Shape(index).Point(0)
                closestNode = 0
                'finds distance from the first node to the nearest node on the 
                'RoadSF to the new point. 
                For shpNode = 1 To (sf.Shape(index).numPoints - 1)
                    toPointDistance = PointToPointDistance(clickPoint, sf.Shape(index).Point(shpNode))
                    distanceSegment = distanceSegment + (PointToPointDistance(prevVertex, sf.Shape(index).Point(shpNode)))
                    If toPointDistance < distanceToSegment Then
                        'found new closer node
                        partialDistance = distanceSegment
                        distanceToSegment = toPointDistance
                        closestNode = shpNode
                    End If
                    prevVertex = sf.Shape(index).Point(shpNode)
                Next shpNode
                'Vertex distance location by nearest vertex
                If polyRow.StartMilePost <> polyRow.EndMilePost Then
                    'Distance by vertex

                    'find Milepost Distance between the first node to the nearest node on the 
                    'RoadSF

                    milepoint = FromMile(polyRow.StartMilePost)
                    prevVertex = sf.Shape(index).Point(0)
                    ' Starting at vertex 0 adds a zero-length first step, so the sum is the path
                    ' length from vertex 0 to closestNode.
                    For shpNode = 0 To closestNode
                        milepoint = milepoint + (PointToPointDistance(prevVertex, sf.Shape(index).Point(shpNode)))
                        prevVertex = sf.Shape(index).Point(shpNode)
                    Next shpNode
                    cboxRoadName.Text = polyRow.Name
                    txtMileMarker.Text = ToMile(milepoint)
                Else
                    'Vertex distance location by Address
                    If AddressingAvailable = True Then
                        If polyRow.LFromAddress <> polyRow.LToAddress Then
                            roadDistance = partialDistance / distanceSegment
                            'Which direction we go from the low address vs. the high address
                            If polyRow.LFromAddress < polyRow.RFromAddress Then
                                partialHouse = polyRow.RToAddress - polyRow.LFromAddress
                                addressNo = polyRow.LFromAddress + CInt(partialHouse * roadDistance)
                            Else
                                partialHouse = polyRow.LToAddress - polyRow.RFromAddress
                                addressNo = polyRow.RFromAddress + CInt(partialHouse * roadDistance)
                            End If
                            cboxRoadName.Text = polyRow.Name
                            TxtAddress.Text = addressNo.ToString
                            'NOTE: Might be Usefull, but Probably AutoRadio

                            If Not polyRow.PrefixDir = "" Then
                                TxtAddress.Text = TxtAddress.Text + " "
                                Select Case polyRow.PrefixDir.ToLower
                                    Case "n", "north"
                                        TxtAddress.Text = TxtAddress.Text + "North"
                                    Case "s", "south"
                                        TxtAddress.Text = TxtAddress.Text + "South"
                                    Case "e", "east"
                                        TxtAddress.Text = TxtAddress.Text + "East"
                                    Case "w", "west"
                                        TxtAddress.Text = TxtAddress.Text + "West"
                                    Case "nw", "northwest"
                                        TxtAddress.Text = TxtAddress.Text + "NorthWest"
                                    Case "ne", "northeast"
                                        TxtAddress.Text = TxtAddress.Text + "NorthEast"
                                    Case "sw", "southwest"
                                        TxtAddress.Text = TxtAddress.Text + "SouthWest"
                                    Case "se", "southeast"
                                        TxtAddress.Text = TxtAddress.Text + "SouthEast"
                                    Case Else
                                End Select
                            End If
                            WhichOneDidWeDo = "Address"
                        Else
                            WhichOneDidWeDo = "None"
                            cboxRoadName.Text = polyRow.Name
                            MsgBox("No Milepoint or Addressing information for nearest road segment")
                        End If
                    Else
                        WhichOneDidWeDo = "None"
                        cboxRoadName.Text = polyRow.Name
                        MsgBox("No Milepoint or Addressing information for nearest road segment")
                    End If
                End If
            End If

            'This sets the road name for the segment.
        Catch ExceptionObject As Exception
            ' Only a segment without a row or a road name gets the road-name prompt; any other
            ' error is shown as it is. Failures while editing are swallowed by the inner Try.
            If Not (polyRow Is Nothing OrElse polyRow.IsNameNull) Then
                MsgBox("FindMilePost: " & ExceptionObject.Message)
                Exit Sub
            End If
            Try
                If MsgBox("This Segment has no Road Name. Would you like to set it now?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim RoadName As String
                    ' InputBox returns "" on Cancel, so cancelling changes nothing.
                    RoadName = InputBox("Enter the new Road Name for this Segment", , )
                    If RoadName <> "" Then
                        ' Only the first field named g_RoadNameField is edited. If none matches,
                        ' nothing changes and no message shows.
                        For i = 0 To sf.NumFields - 1
                            If sf.Field(i).Name = g_RoadNameField Then
                                sf.StartEditingShapes()
                                sf.StartEditingTable()
                                ' The arguments are the field index, then the shape index.
                                sf.EditCellValue(i, index, RoadName)
                                sf.StartEditingTable()
                                sf.StopEditingShapes()
                                g_MainLocRoad = ""
                                MsgBox("Road Name Address Update Complete.This Winodw Must Close.", , )
                                ' Exit For stops the loop once the form is closed.
                                Me.Visible = False
                                Me.Close()
                                Exit For
                            End If
                        Next
                    End If
                End If
            Catch bug As Exception
            End Try

        End Try


    End Sub


#End Region

End Class
