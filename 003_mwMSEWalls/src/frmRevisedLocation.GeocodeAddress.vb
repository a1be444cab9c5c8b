Option Explicit On


Imports MapWinGIS
Imports MapWinGeoProc
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

#Region "GetFromEnd"
    Private Function GetFromEnd(ByRef _end As ConsolidatedRoute) As Integer
        'Returns the RouteId of the closest end of a connecting route
        'Assumes that the two ends do not coincide
        'If more than one route is found, then the closest one is chosen.

        Dim shapeHandle As Integer() 'The roads it found on the first search
        Dim rte As Integer 'RouteId of consolidatedroute
        Dim point0 As MapWinGIS.Point ' = End point array
        Dim i As Integer     'Counter

        Dim rteDistance As Double 'Distance from end point to other road
        Dim closestRoute As Integer 'Closest road
        Dim minDistance As Double 'Storage variable

        Dim mapUnits As String
        Dim unitsFactor As Double
        Dim ptY1 As Object
        Dim ptY2 As Object
        Dim ptX1 As Object
        Dim ptX2 As Object
        Dim searchExtent As Extents
        Dim notMilesOrKm As Boolean = False
        Dim e As Exception


        rte = _end.RouteID

        Try
            mapUnits = g_MapWin.Project.MapUnits.ToLower
            ' Only projects in miles or kilometers search one unit around the end point. Every
            ' other unit, or a failure to read the units, searches 100.
            notMilesOrKm = (mapUnits <> "miles" _
                    AndAlso mapUnits <> "kilometers")
            If Not notMilesOrKm Then

                unitsFactor = 1

            Else


                unitsFactor = 100

            End If


        Catch e
            unitsFactor = 100
        End Try

        point0 = Roadsf2.Shape(rte).Point(_end.endPoint)


        ' With unitsFactor 100 and an end point at (500, 200), the box spans x 400 to 600 and y
        ' 100 to 300.
        ptY1 = point0.y + unitsFactor
        ptY2 = ptY1 - 2 * (unitsFactor)
        ptX1 = point0.x - unitsFactor
        ptX2 = ptX1 + 2 * (unitsFactor)

        searchExtent = New Extents
        searchExtent.SetBounds(ptX1, ptY2, 0, ptX2, ptY1, 0)

        'Counts for smallest distance
        minDistance = 2 * (10 ^ 200)
        closestRoute = -1
        ' point0 was read from Roadsf2 before this reload from the road layer.
        Roadsf2 = g_MapWin.Layers(g_roadsLH).GetObject
        'The search box reaches unitsFactor from the end point in both directions on both axes.
        Roadsf2.SelectShapes(searchExtent, 0.0, SelectMode.INTERSECTION, shapeHandle)
        'Starts looking at roads if "Does not contain Rte.
        For i = 0 To shapeHandle.Length - 1
            If Not _end.Contains(shapeHandle(i)) Then
                ' Names match ignoring case, or when one of them equals the other plus " st", "
                ' rd" or " ave".
                If ( _
                CType(Roadsf2.CellValue(NameField, shapeHandle(i)), String).ToLower =
                CType(Roadsf2.CellValue(NameField, rte), String).ToLower _
                Or CType(Roadsf2.CellValue(NameField, shapeHandle(i)), String).ToLower &
                " st" =
                CType(Roadsf2.CellValue(NameField, rte), String).ToLower _
                Or CType(Roadsf2.CellValue(NameField, shapeHandle(i)), String).ToLower =
                CType(Roadsf2.CellValue(NameField, rte), String).ToLower & " st" _
                Or CType(Roadsf2.CellValue(NameField, shapeHandle(i)), String).ToLower &
                " rd" =
                CType(Roadsf2.CellValue(NameField, rte), String).ToLower _
                Or CType(Roadsf2.CellValue(NameField, shapeHandle(i)), String).ToLower =
                CType(Roadsf2.CellValue(NameField, rte), String).ToLower & " rd" _
                Or CType(Roadsf2.CellValue(NameField, shapeHandle(i)), String).ToLower &
                " ave" =
                CType(Roadsf2.CellValue(NameField, rte), String).ToLower _
                Or CType(Roadsf2.CellValue(NameField, shapeHandle(i)), String).ToLower =
                CType(Roadsf2.CellValue(NameField, rte), String).ToLower & " ave") Then 'Same road name, allowing for a missing suffix

                    ' Distance is measured to the nearer of the candidate's first and last
                    ' vertices, not to its nearest vertex.
                    rteDistance = Min(PointToPointDistance(point0, _
                                     Roadsf2.Shape(shapeHandle(i)).Point(0)), _
                                     PointToPointDistance(point0, _
                                     Roadsf2.Shape(shapeHandle(i)).Point( _
                                     Roadsf2.Shape(shapeHandle(i)).numPoints - 1)))

                    If rteDistance < minDistance Then

                        minDistance = rteDistance
                        closestRoute = shapeHandle(i)


                    End If
                End If
            End If
        Next

        ' Stays -1 when no other same-named road lies in the box.
        Return closestRoute

    End Function

    Private Function Min(ByVal d1 As Double, ByVal d2 As Double) As Double

        ' On a tie, d2 is returned. Either value is the same.
        If d1 < d2 Then
            Return d1
        End If
        Return d2
    End Function
#End Region

#Region "Section 3: Intersecting Roads to find Point"


#Region " GeoCodeAddress"


    'This simply calls MakePoint, and then fills the x,y coordinate boxes
    Private Sub GeoCodeAddress()
        ' Find the coordinates of the point along the roadway segment shape-file

        ' Enter this sub if the MakePoint function is successful
        ' at generating the coordinates of the point.  

        Dim W As Point
        ' Exceptions from MakePoint propagate here, and the X and Y boxes keep their old values.
        W = MakePoint()

        'Fill the X,Y Boxes
        txtX.Text = W.x.ToString
        txtY.Text = W.y.ToString

    End Sub
#End Region

#Region "MakePoint"

    Private Function MakePoint() As Point
        'Top level function, calls other supporting functions as necessary.
        Dim MyPoint As Point 'This is one we will return
        If TxtAddress.Text = "" Then
            Throw New Exception("Please enter an address")
        End If
        If cboxRoadName.Text = "" Then
            Throw New Exception("Please select a road")
        End If
        ' A failed address parse is not an error. The address box is then read as a cross street
        ' name.
        If isGoodAddress() = False Then 'If not a valid address, works out the point from the streets and returns it in intersectingroads
            MyPoint = IntersectingRoads()
        Else 'If it is a good address, figures out the point based off the address, and returns it from InterpolateAddressPoint
            MyPoint = InterpolateAddressPoint()
        End If

        Return MyPoint
    End Function
    Private Function isGoodAddress() As Boolean
        'Looks at the address box, and sees if there is a given address.
        Dim InputSplit() As String
        Try
            InputSplit = AddressSplit()
        Catch e As Exception
            Throw New Exception("The Address Was Somehow Invalid.")
        End Try
        ' A lone number is accepted without rewriting the text. A lone word is treated as a
        ' cross-street name.
        If InputSplit.Length = 1 Then 'Just an address number
            Dim houseNumber As Integer
            Try 'See if there is a road name
                houseNumber = CInt(InputSplit(0))
                isGoodAddress = True 'if it is just a number, true. Either way just the number shows up.
            Catch e As Exception 'Not just a number. No direction.
                isGoodAddress = False
            End Try
        Else 'Has number, and possibly a direction
            Dim junk As Integer
            Try
                junk = CInt(InputSplit(0))
            Catch e As Exception

                Return False
            End Try
            Select Case InputSplit(1).ToLower
                Case "s", "s.", "south"
                    ' After N or S, a third word must be east or west. Anything else makes the
                    ' input count as a road name for the cross-street search.
                    If InputSplit.Length > 2 Then
                        If InputSplit(2).ToLower = "east" Then
                            InputSplit(1) = "SE"
                        ElseIf InputSplit(2).ToLower = "west" Then
                            InputSplit(1) = "SW"
                        Else
                            Return False
                        End If
                    Else
                        InputSplit(1) = "S"
                    End If

                Case "n", "n.", "north"
                    If InputSplit.Length > 2 Then
                        If InputSplit(2).ToLower = "east" Then
                            InputSplit(1) = "NE"
                        ElseIf InputSplit(2).ToLower = "west" Then
                            InputSplit(1) = "NW"
                        Else
                            Return False
                        End If
                    Else
                        InputSplit(1) = "N"
                    End If
                Case "e", "e.", "east"

                    InputSplit(1) = "E"
                Case "w", "w.", "west"

                    InputSplit(1) = "W"
                Case "sw", "sw.", "southwest"

                    InputSplit(1) = "SW"

                Case "se", "se.", "southeast"

                    InputSplit(1) = "SE"
                Case "nw", "nw.", "northwest"

                    InputSplit(1) = "NW"

                Case "ne", "ne.", "northeast"

                    InputSplit(1) = "NE"
                Case Else
                    Return False

            End Select
            ' Rewrites the address box to "number DIR", for example "123 south east" becomes "123
            ' SE". InterpolateAddressPoint splits this text again and puts the direction into the
            ' row filter as it stands, so the direction must be one of these fixed codes. Words
            ' after an E, W or diagonal direction are dropped.
            TxtAddress.Text = InputSplit(0) & " " & InputSplit(1)
            Return True
        End If

    End Function
    Private Function InterpolateAddressPoint() As Point
        ' This function is called only if the address that had been selected is determined to be a valid address.
        Dim SplitAddress() As String 'Splits at the space
        SplitAddress = Split(TxtAddress.Text, " ")
        Dim roadpart As Double
        Dim targetLength As Double
        Dim houseno As Integer
        Dim prefixdir As String = ""
        Dim _R As RoadLocation.SegmentRow
        Dim RoadsSF As Shapefile
        houseno = CInt(SplitAddress(0))
        If SplitAddress.Length > 1 Then 'If there is a direction
            prefixdir = SplitAddress(1)
        End If
        If prefixdir <> "" Then
            ' A segment matches when the house number is at least either side's from-address and
            ' at most either side's to-address. Single quotes in the road name are doubled for
            ' DataView filter syntax.
            DataView1.RowFilter = "Name = '" & Replace(CStr(cboxRoadName.SelectedItem), "'", "''") & "' AND PrefixDir = '" & _
                prefixdir & "' AND (LFromAddress <= " & houseno.ToString & " OR RFromAddress <= " _
                & houseno.ToString & ") AND(LToAddress >=" & houseno.ToString & " OR RToAddress >= " & _
                houseno.ToString & ")"
        Else
            DataView1.RowFilter = "Name = '" & Replace(CStr(cboxRoadName.SelectedItem), "'", "''") & "' AND (LFromAddress <= " & houseno.ToString & _
            " OR RFromAddress <= " & houseno.ToString & ") AND(LToAddress >= " & houseno.ToString & " OR RToAddress >= " & houseno.ToString & ")"
        End If 'so this takes the address, splits it into number and direction, and converts the number to an integer. Of the most use for later.

        'Restricting the data view to those with the road name + address.
        If DataView1.Count = 0 Then
            Throw New Exception("Unable to find " & TxtAddress.Text & " on " & cboxRoadName.SelectedItem)
        End If

        RoadsSF = g_MapWin.Layers(g_roadsLH).GetObject
        If DataView1.Count > 1 Then

            'If its zero, then this address isn't covered by those roads at all.  If its 2 or more, then the address point is confusing.   We present the options to the user for disambiguation.

            'before throwing the ambiguous address point at the collisons form, we are going to check the City field.   (A city field should be called city)
            Dim FieldNum As Integer 'Stores the Field number
            ' Every failure in this block is rethrown with the "Shape File Problem:" prefix,
            ' including the user declining to choose.
            Try

                'Checks for the field "City", which is important, and gets number
                For FieldNum = 0 To RoadsSF.NumFields - 1
                    ' FieldNum is left at the CITY column so each choice shows its city.
                    If RoadsSF.Field(FieldNum).Name.ToUpper = "CITY" Then
                        Exit For
                    End If
                Next

                'Sets up the "Which do you want form for the matching items"
                Dim myColls As New CircledCollisions
                Dim RetID As New TextBox
                myColls.SelectingAddress = True
                myColls.Text = "Which one?"
                myColls.Button1.Text = "Select"
                myColls.RetID = RetID
                myColls.LocationForm = Me
                myColls.CollisionSF = RoadsSF
                Dim temprec As RoadLocation.SegmentRow
                Dim tempname As NameShape

                'Fills each item
                For i As Integer = 0 To DataView1.Count - 1
                    temprec = DataView1(i).Row
                    tempname = New NameShape(houseno & " " & temprec.PrefixDir & " " & cboxRoadName.SelectedItem & " " _
                        & RoadsSF.CellValue(FieldNum, temprec.ID), temprec.ID)
                    myColls.ListBox1.Items.Add(tempname)
                Next i

                'If we get it, then use the ID of the desired item to locate it in the main Datageoview to restrict it.
                If myColls.ShowDialog = Windows.Forms.DialogResult.OK Then 'This funciton shows the dialog box by default!!
                    ' The dialog writes the chosen segment ID into RetID, which narrows the view
                    ' to that one row.
                    DataView1.RowFilter = "ID = " & RetID.Text
                    _R = DataView1(0).Row
                Else
                    Throw New Exception("Couldn't Decide which Road")

                End If

            Catch e As Exception
                Throw New Exception("Shape File Problem: " & e.Message)

            End Try
        Else 'If there is only one matching entry in the datagrid
            _R = DataView1(0).Row
        End If


        ' Equal right-side ends would make numSteps zero and divide by it below.
        If _R.RToAddress = _R.RFromAddress Then
            'Bad Addresses.  Should've been caught earlier.
            Throw New Exception("No Valid addressing for that road")
        End If

        ' Find length of road-map
        roadpart = 0
        Dim AddedLength As Double
        Dim numSteps As Double
        ' Only the right-side range drives the interpolation, spaced evenly. For example, RFrom
        ' 100, RTo 200, house 150 and a road 400 units long give targetLength = (150 - 100) * 400
        ' / 100 = 200.
        numSteps = _R.RToAddress - _R.RFromAddress
        Dim tempPoint As Point
        tempPoint = RoadsSF.Shape(_R.ID).Point(0)
        For i As Integer = 1 To RoadsSF.Shape(_R.ID).numPoints - 1
            roadpart += PointToPointDistance(tempPoint, RoadsSF.Shape(_R.ID).Point(i))
            tempPoint = RoadsSF.Shape(_R.ID).Point(i)
        Next

        'This is to figure out the length from address beginning to the address, given that all addresses are evenly spaced.
        targetLength = ((houseno - _R.RFromAddress) * roadpart) / numSteps
        'This finds where to place the point along the road.
        'Passing it between vertices.
        roadpart = 0
        tempPoint = RoadsSF.Shape(_R.ID).Point(0)
        For i As Integer = 1 To RoadsSF.Shape(_R.ID).numPoints - 1
            AddedLength = PointToPointDistance(tempPoint, RoadsSF.Shape(_R.ID).Point(i))

            ' Walks the vertices, adding segment lengths until the next segment would pass
            ' targetLength, then places the point inside that segment. If targetLength reaches the
            ' full length, the loop never exits early and the last vertex is returned.
            If roadpart + AddedLength > targetLength Then
                tempPoint = FindPointAtDistance(tempPoint, RoadsSF.Shape(_R.ID).Point(i), targetLength - roadpart)
                Exit For
            Else
                roadpart += AddedLength
                tempPoint = RoadsSF.Shape(_R.ID).Point(i)
            End If
        Next

        Return tempPoint

    End Function
    Private Function AddressSplit() As Array
        'Begin Reparse Data-----------------------------------------------------------
        'This section takes user data and re-parses it into house number and street name 
        'This was done because people entered the address data incorrectly 
        'I split address into a string array that separates the spaces with each entry separate id of 0, 1, 2, etc.

        'Transforms user data into appropriate street name and house number
        Dim reparsed As String
        Dim startIndex As Integer
        Dim charIndex As Integer

        startIndex = 0 'Skips the leading whitespace
        ' Text made only of whitespace runs past the end and throws. isGoodAddress turns that into
        ' "The Address Was Somehow Invalid."
        Do Until System.Char.IsWhiteSpace(TxtAddress.Text(startIndex)) = False
            startIndex = startIndex + 1
        Loop
        reparsed = CType(TxtAddress.Text(startIndex), String)
        'Makes reparsed become the first character in the address line
        startIndex = startIndex + 1
        ' Inserts a space between a digit and a following letter or symbol, so "123N" splits as
        ' "123 N". Repeated spaces still yield empty entries after Split.
        For charIndex = startIndex To TxtAddress.Text.Length - 1 Step 1
            If System.Char.IsDigit(TxtAddress.Text(charIndex - 1)) = True Then
                If (System.Char.IsDigit(TxtAddress.Text(charIndex)) = False And System.Char.IsWhiteSpace(TxtAddress.Text(charIndex)) = False) Then
                    'If a digit is followed by something that is neither
                    'a digit nor a whitespace, add a space
                    'between them for later address processing

                    reparsed = reparsed + " "
                End If
            End If
            reparsed = reparsed + TxtAddress.Text(charIndex)
        Next
        AddressSplit = Split(reparsed, " ")
    End Function
    Private Function IntersectingRoads() As Point


        'This code extracts the xy point that is at the intersection
        'where both roadways intersect.

        Dim _R1 As RoadLocation.SegmentRow
        Dim _R2 As RoadLocation.SegmentRow
        ' The cross street must equal a dropdown entry exactly, including case and spacing,
        ' because it is used as an exact Name filter below.
        If cboxRoadName.Items.Contains(TxtAddress.Text) Then


            Dim shapeHandles1() As RoadLocation.SegmentRow
            Dim shapeHandles2() As RoadLocation.SegmentRow


            Dim newExtents As Extents 'the first road
            Dim newExtents2 As Extents

            Dim minDistance As Double
            Dim zorderHandle1 As Integer
            Dim zorderHandle2 As Integer
            Dim closestPoint As Integer
            Dim firstPoint As Integer
            Dim secondPoint As Integer

            'selects records based on user input
            shapeHandles1 = RoadLocation1.Segment.Select("Name = '" & Replace(CStr(cboxRoadName.SelectedItem), "'", "''") & "'")

            shapeHandles2 = RoadLocation1.Segment.Select("Name = '" & Replace(TxtAddress.Text, "'", "''") & "'")

            Dim distance As Double

            'Minimum distance set super high, so it triggers on any new location.
            minDistance = 2 * 10 ^ 200

            For Each _R1 In shapeHandles1
                For Each _R2 In shapeHandles2

                    newExtents = LocateSF.Shape(_R1.ID).Extents
                    newExtents2 = LocateSF.Shape(_R2.ID).Extents

                    newExtents.SetBounds(newExtents.xMin - 80, newExtents.yMin - 80, 0, newExtents.xMax + 80, newExtents.yMax + 80, 0)

                    newExtents2.SetBounds(newExtents2.xMin - 80, newExtents2.yMin - 80, 0, newExtents2.xMax + 80, newExtents2.yMax + 80, 0)


                    ' Both boxes were padded by 80 map units, so roads whose own extents stop just
                    ' short of each other can still pass.
                    If Intersects(newExtents, newExtents2) Then
                        For firstPoint = 0 To LocateSF.Shape(_R1.ID).numPoints - 1
                            For secondPoint = 0 To LocateSF.Shape(_R2.ID).numPoints - 1
                                distance = PointToPointDistance(LocateSF.Shape(_R1.ID).Point(firstPoint), LocateSF.Shape(_R2.ID).Point(secondPoint))
                                ' The first vertex pair closer than 50 units ends the whole
                                ' search. Otherwise the closest pair found is kept and checked
                                ' against 50 afterwards.
                                If distance < 50 Then
                                    zorderHandle1 = _R1.ID
                                    zorderHandle2 = _R2.ID
                                    closestPoint = firstPoint
                                    minDistance = distance
                                    GoTo FoundZorder 'Initial Nondiscriminatory jump into the pool.

                                ElseIf distance < minDistance Then
                                    minDistance = distance
                                    zorderHandle1 = _R1.ID
                                    zorderHandle2 = _R2.ID
                                    closestPoint = firstPoint
                                End If

                            Next secondPoint
                        Next firstPoint 'And a MinDistance for that pair of points
                    End If
                Next _R2
            Next _R1
FoundZorder:

            If minDistance > 50 Then
                Throw New Exception("Those Roads Do Not Intersect. Perhaps There Is A Problem With The Shape File.")
            End If

            ' Make the intersection point
            Return LocateSF.Shape(zorderHandle1).Point(closestPoint)


        Else
            Throw New System.Exception("Unfound Road in address box. If it is a road from the dropdown, please enter it in exactly as it appears there.")
        End If

    End Function

    ''' <summary>
    ''' Returns True when the two boxes overlap or touch.
    ''' </summary>
    Private Function Intersects(ByRef ext1 As Extents, ByRef ext2 As Extents) As Boolean
        Return ext1.xMin <= ext2.xMax And ext1.xMax >= ext2.xMin And ext1.yMin <= ext2.yMax And ext1.yMax >= ext2.yMin
    End Function

#End Region
#End Region
End Class
