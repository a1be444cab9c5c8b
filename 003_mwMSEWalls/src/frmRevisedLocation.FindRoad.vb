' Finds the road nearest the X/Y typed into the form and fills in its route, address and
' mile-marker fields. FindRoad waits for the Loader thread, copies any extra road names from
' TempList into the road-name combo box, then selects road shapes within a 400-unit square around
' the point and keeps the one with the smallest DistanceTo value. That shape index is passed to
' FindAddressFromXY and FindMilePost. FindRoad resets TxtAddress and txtMileMarker before those
' calls and copies them, along with the combo text, into the optional routeIDText, addressText,
' milepostText and routeNameText controls when they exist. FindAddressFromXY interpolates a house
' number along the chosen polyline and records the outcome in WhichOneDidWeDo.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns quietly when either coordinate box is empty or the combo box is disabled. Any other
    ''' error is rethrown with a "FindRoad: " prefix, and Finally restores the default map cursor
    ''' once the wait cursor is set.
    ''' </summary>
    Public Sub FindRoad()
        Dim i As Integer
        Dim nearestIndex As Integer
        Dim nearestDist As Double
        Dim dist As Double
        Dim shpIndex(), I1 As Integer
        Dim ExtentRect, ExtentRectMin, ExtentRectMax As MapWinGIS.Extents
        Dim boxBottom, boxLeft, boxTop, boxRight, cX, cY As Double
        Dim n As Integer
        Dim sf As MapWinGIS.Shapefile
        ' Find the closest shape

        If txtX.Text = "" Or txtY.Text = "" Then
            Exit Sub
        End If

        Try
            If Loader.IsAlive Then
                Loader.Join()
            End If
            ' The items are replaced only when the background list has grown past the combo box,
            ' so a finished load is not added again on each call. Errors here are ignored so the
            ' search can still run.
            If TempList.Count > cboxRoadName.Items.Count Then
                cboxRoadName.Items.Clear()
                cboxRoadName.Items.AddRange(TempList.ToArray())
            End If
        Catch ex As Exception
            'nothing to do here
        End Try

        Try
            g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrWait
            If Loader.IsAlive Then
                Loader.Join()

            End If


            frmGettingPoint = Nothing

            If cboxRoadName.Enabled = False Then
                Exit Sub
            End If
            cY = CDbl(txtY.Text)

            ' The search box is a square 800 units wide centred on the point; for example, X=1000
            ' and Y=2000 give left 600, right 1400, bottom 1600 and top 2400.
            boxTop = cY + 400

            boxBottom = boxTop - 2 * 400

            cX = CDbl(txtX.Text)

            boxLeft = cX - 400

            boxRight = boxLeft + 2 * 400

            ExtentRect = New MapWinGIS.Extents
            ExtentRect.SetBounds(boxLeft, boxBottom, 0, boxRight, boxTop, 0)

            'shapefile in scope
            ' Layer handles need not be contiguous, so invalid ones are skipped.
            If g_roadsLH Is Nothing Then
                ' The road layer is found once by matching its file name against g_roadSFname, and
                ' its handle is cached as a string in g_roadsLH for later calls.
                For i = 0 To g_MapWin.Layers.NumLayers - 1
                    While Not g_MapWin.Layers.IsValidHandle(n)
                        n += 1
                    End While
                    If g_MapWin.Layers(n).FileName = g_roadSFname Then
                        g_roadsLH = CStr(n)
                        Exit For
                    End If
                    n += 1
                Next i
            End If
            sf = g_MapWin.Layers(g_roadsLH).GetObject

            'Perform the selection 
            sf.SelectShapes(ExtentRect, 0, MapWinGIS.SelectMode.INTERSECTION, shpIndex)

            ' When no road is found, the Finally block still resets the cursor after this early
            ' exit.
            If shpIndex.Length = 0 Then
                MsgBox("There are no roads close to this location.", , g_pluginName)
                Exit Sub
            End If

            ' Only a strictly smaller distance replaces the best one, so on a tie the earliest
            ' shape returned by the selection wins.
            nearestIndex = 0
            nearestDist = DistanceTo(shpIndex(0), sf)
            For I1 = 1 To shpIndex.Length - 1
                dist = DistanceTo(shpIndex(I1), sf)
                If dist < nearestDist Then
                    nearestDist = dist
                    nearestIndex = I1
                End If
            Next

            If Not routeIDText Is Nothing Then
                ' This is the shapefile's shape index, not the position within shpIndex.
                routeIDText.Text = shpIndex(nearestIndex)

            End If

            If AddressingAvailable = True Then
                ' Cleared first because FindAddressFromXY can return without writing an address,
                ' and the old text would otherwise be copied.
                TxtAddress.Text = ""
                FindAddressFromXY(shpIndex(nearestIndex), sf)
                If Not addressText Is Nothing Then
                    addressText.Text = TxtAddress.Text
                End If

            End If

            If MilePointAvailable = True Then
                txtMileMarker.Text = "0"

                FindMilePost(shpIndex(nearestIndex), sf)
                If Not milepostText Is Nothing Then
                    milepostText.Text = txtMileMarker.Text
                End If
            End If
            If Not routeNameText Is Nothing Then
                routeNameText.Text = cboxRoadName.Text
            End If
        Catch ex As Exception
            Throw New Exception("FindRoad: " + ex.Message)
        Finally
            g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrMapDefault
        End Try
    End Sub
    Private Sub FindAddressFromXY(ByVal index As Integer, ByVal sf As MapWinGIS.Shapefile)
        Dim P1, P2 As MapWinGIS.Point
        Dim i, minIndex As Integer
        Dim nearestDist, pointDist As Double
        Dim distSum, distSofar, fraction As Double

        Dim rr As RoadLocation.SegmentRow
        Dim AddressNumByZone As Integer
        Dim ZoneRange As Integer

        ' The shape index is used directly as the Segment row number, so row order must follow the
        ' shapefile's shape order.
        rr = RoadLocation1.Segment.Rows(index)

        If txtX.Text = "" Or txtY.Text = "" Then
            Exit Sub
        End If

        P2 = New MapWinGIS.Point
        P1 = New MapWinGIS.Point
        P2.x = CDbl(txtX.Text)
        P2.y = CDbl(txtY.Text)


        ' Vertices are read again from the road shapefile through LineSFStream rather than from
        ' sf.
        Dim roadLSS As New LineSFStream(g_roadSFname)
        roadLSS.setShapeNumber(index)

        ' Vertex 0 is the first candidate, so distSofar stays 0 when the start of the line is
        ' nearest.
        nearestDist = PointToPointDistance(P2, roadLSS.point(0))

        minIndex = 0
        P1 = roadLSS.point(0)
        ' distSum becomes the total length of the polyline. distSofar is the length up to the
        ' vertex nearest the point.
        For i = 1 To roadLSS.NumPoints - 1
            pointDist = PointToPointDistance(P2, roadLSS.point(i))
            distSum = distSum + PointToPointDistance(P1, roadLSS.point(i))
            If pointDist < nearestDist Then
                distSofar = distSum
                nearestDist = pointDist
                minIndex = i
            End If
            P1 = roadLSS.point(i)
        Next
        roadLSS.close()

        If AddressingAvailable = True Then
            ' When the left from and to addresses are equal, nothing is written and
            ' WhichOneDidWeDo is left unchanged.
            If rr.LFromAddress <> rr.LToAddress Then
                ' The fraction of the line's length up to the nearest vertex scales the address
                ' range. With LFrom=100, RFrom=101, RTo=199 and fraction 0.25, ZoneRange is 99 and
                ' CInt(24.75) gives 25, so the result is 125.
                fraction = distSofar / distSum
                ' Whichever side starts lower sets the base number, and the range runs to the end
                ' of the opposite side.
                If rr.LFromAddress < rr.RFromAddress Then
                    ZoneRange = rr.RToAddress - rr.LFromAddress
                    AddressNumByZone = rr.LFromAddress + CInt(ZoneRange * fraction)
                Else
                    ZoneRange = rr.LToAddress - rr.RFromAddress
                    AddressNumByZone = rr.RFromAddress + CInt(ZoneRange * fraction)
                End If
                ' Text, not SelectedItem: it selects the road and also shows its name again when the
                ' same road is still selected after ShowNew blanked the box.
                cboxRoadName.Text = rr.Name

                TxtAddress.Text = AddressNumByZone.ToString
                If rr.PrefixDir <> "" Then
                    TxtAddress.Text += " "
                    ' Both abbreviations and full words map to one spelled-out direction, compared
                    ' without regard to case.
                    Select Case rr.PrefixDir.ToLower
                        Case "n", "north"
                            TxtAddress.Text += "North"
                        Case "s", "south"
                            TxtAddress.Text += "South"
                        Case "e", "east"
                            TxtAddress.Text += "East"
                        Case "w", "west"
                            TxtAddress.Text += "West"
                        Case "nw", "northwest"
                            TxtAddress.Text += "NorthWest"
                        Case "ne", "northeast"
                            TxtAddress.Text += "NorthEast"
                        Case "sw", "southwest"
                            TxtAddress.Text += "SouthWest"
                        Case "se", "southeast"
                            TxtAddress.Text += "SouthEast"
                    End Select
                End If
                WhichOneDidWeDo = "Address"
            End If


        Else
            ' Reached only when AddressingAvailable is False. It still shows the segment's name,
            ' then sets the mile marker to -1 as a flag.
            WhichOneDidWeDo = "None"
            cboxRoadName.Text = rr.Name
            MsgBox("No Milepoint or Addressing information for nearest road segment")
            txtMileMarker.Text = "-1"   'This is used as a flag since milepoint cannot be negative in MSEWalls.


        End If

    End Sub
End Class
