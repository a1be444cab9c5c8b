' Chooses one of four candidate roads for the compass direction typed into the form and shows a
' point of that road in the X and Y text boxes. The direction text decides both the ranking helper
' and the coordinate used: north and south call TwoGreatestSlopes and compare y, while east and
' west call TwoLeastSlopes and compare x. The helper receives the four A, B and road identifier
' triples in position order and names two positions, first and second. If they are the same
' position, that road is taken at once. Otherwise the two roads' begin points decide between them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports MapWinGIS
Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one of four candidate roads for the direction in Direction and writes the chosen
    ''' road's p point into txtX and txtY. Position k (1 to 4) ties together roadIDs(k - 1), Ak,
    ''' Bk, begink and pk, so all five must describe the same road, and roadIDs needs at least four
    ''' elements. Returns roadIDs(k - 1) for the chosen k, or -1 for an unrecognised direction, so
    ''' a road identifier of -1 in roadIDs cannot be told apart from that case. Returns 0, the
    ''' Integer default, when the ranking helper gives a first or second outside 1 to 4.
    ''' </summary>
    Private Function FindClosestRoad(ByVal begin1 As MapWinGIS.Point, ByVal begin2 As MapWinGIS.Point, ByVal begin3 As MapWinGIS.Point, ByVal begin4 As MapWinGIS.Point, ByVal roadIDs() As Integer, ByVal A1 As Integer, ByVal B1 As Integer, ByVal A2 As Integer, ByVal B2 As Integer, ByVal A3 As Integer, ByVal B3 As Integer, ByVal A4 As Integer, ByVal B4 As Integer, ByVal p1 As MapWinGIS.Point, ByVal p2 As MapWinGIS.Point, ByVal p3 As MapWinGIS.Point, ByVal p4 As MapWinGIS.Point) As Integer
        ' The Try covers the direction lookup, the helper call and every text box write. Any
        ' exception raised in that span leaves through the Catch below, so on failure the caller
        ' gets an exception, never a return value.
        Try
            ' dirText is read once and then drives the whole If/ElseIf chain, so the four
            ' direction words are matched against the same lowered string.
            Dim dirText As String
            ' ranking is assigned inside each recognised direction branch before it is read. The
            ' branch for an unrecognised direction returns without calling either helper, so
            ' ranking is never used there.
            Dim ranking As TwoSlopes
            ' ToLower makes "North", "NORTH" and "north" match the same branch. The text is not
            ' trimmed, so " north" with a leading space matches none of the four words and falls
            ' through to the -1 return.
            dirText = Direction.Text.ToLower

            ' first and second are compared with exact equality against the literals 1 to 4. A
            ' ranking value of 2.0 selects position 2, while a fractional value such as 2.5
            ' matches no branch and leaves the text boxes unchanged.
            Dim first As Double
            Dim second As Double
            ' For north, the road whose begin point has the larger y wins a two-way choice. The
            ' same greatest-slopes ranking is used for south, where the comparison is reversed.
            If dirText = "north" Then 'if direction is north
                ' Triples are passed in position order, so a 3 in ranking means roadIDs(2), A3,
                ' B3, begin3 and p3. Reading roadIDs(3) here raises an index error when the array
                ' has fewer than four elements, and the Catch wraps that error.
                ranking = Me.TwoGreatestSlopes(A1, B1, roadIDs(0), A2, B2, roadIDs(1), A3, B3, roadIDs(2), A4, B4, roadIDs(3))
                ' first selects which road is the candidate under test. Each of the four first
                ' branches below then checks all four values of second.
                first = ranking.first
                ' With first = 1, road 1 is compared against whichever road second names, and road
                ' 1 wins only on a strictly larger begin y.
                If first = 1 Then 'a=b
                    ' second is read only after a first branch has matched. A first outside 1 to 4
                    ' therefore skips every branch without touching the text boxes.
                    second = ranking.second
                    ' When the helper names the same position for first and second, no coordinate
                    ' comparison is made and that road is returned directly.
                    If second = 1 Then 'if a=b
                        ' Assigning to the function name sets the return value but does not leave
                        ' the function. Control continues through the text box writes, out of the
                        ' If blocks and to End Function.
                        FindClosestRoad = roadIDs(0)
                        ' ToString formats the Double with the current culture, so the decimal
                        ' separator shown in txtX and txtY follows the user's regional settings.
                        ' Code that parses these boxes back must use the same culture.
                        txtX.Text = p1.x.ToString
                        txtY.Text = p1.y.ToString
                    ElseIf second = 2 Then 'if a=c
                        ' Tie rule used in every branch: the comparisons are strict, so when both
                        ' begin coordinates are equal the Else branch runs and the road named by
                        ' second is chosen. For example, with first = 1, second = 2, begin1.y =
                        ' 120.5 and begin2.y = 98.0, the result is roadIDs(0) and p1 is shown.
                        ' With both y values at 50.0, the result is roadIDs(1) and p2 is shown.
                        ' With first and second swapped, that tie gives roadIDs(0). The trailing
                        ' = True does not change the result: VB evaluates > and = at the same
                        ' precedence from left to right, so it only compares the Boolean result of
                        ' the > test with True.
                        If begin1.y > begin2.y = True Then
                            ' Road 1 wins here, so its identifier and its p point are written
                            ' together. The road number in roadIDs, the p point and the begin
                            ' point must all come from the same position.
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then 'if a=d
                        ' Example: begin1.y = 12.0 and begin3.y = 30.0 gives False, so roadIDs(2)
                        ' is returned and p3 is shown.
                        If begin1.y > begin3.y = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then 'if a=e
                        ' Example: begin1.y = 500.0 and begin4.y = 499.9 gives True, so roadIDs(0)
                        ' is returned and p1 is shown.
                        If begin1.y > begin4.y = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If

                ElseIf first = 2 Then
                    ' With first = 2, road 2 is the candidate and keeps the win only when its
                    ' begin y is strictly larger than that of the road named by second.
                    second = ranking.second
                    If second = 2 Then 'b=c
                        FindClosestRoad = roadIDs(1)
                        txtX.Text = p2.x.ToString
                        txtY.Text = p2.y.ToString
                    ElseIf second = 1 Then
                        ' Example: begin2.y = 200.0 and begin1.y = 150.0 gives True, so roadIDs(1)
                        ' and p2 are chosen. If begin2.y were 150.0 as well, roadIDs(0) and p1
                        ' would be chosen.
                        If begin2.y > begin1.y = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If

                    ElseIf second = 3 Then 'c=d
                        ' Here road 2 faces road 3. A strictly larger begin2.y keeps road 2;
                        ' otherwise road 3 wins.
                        If begin2.y > begin3.y = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then 'c=e
                        If begin2.y > begin4.y = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 3 Then 'c=d
                    ' With first = 3, road 3 is the candidate against the road named by second.
                    second = ranking.second
                    If second = 3 Then 'c=d
                        FindClosestRoad = roadIDs(2)
                        txtX.Text = p3.x.ToString
                        txtY.Text = p3.y.ToString
                    ElseIf second = 2 Then 'd=b
                        If begin3.y > begin2.y = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 1 Then 'd=a
                        ' Example: begin3.y = 80.0 and begin1.y = 95.0 gives False, so roadIDs(0)
                        ' is returned and p1 is shown.
                        If begin3.y > begin1.y = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    ElseIf second = 4 Then 'd= e
                        ' Example: begin3.y = 40.0 and begin4.y = 60.0 gives False, so roadIDs(3)
                        ' is returned and p4 is shown.
                        If begin3.y > begin4.y = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 4 Then
                    ' With first = 4, road 4 is the candidate, and second is checked in the order
                    ' 4, 2, 3, 1. The order does not affect the result because the values are
                    ' exclusive.
                    second = ranking.second
                    If second = 4 Then
                        FindClosestRoad = roadIDs(3)
                        txtX.Text = p4.x.ToString
                        txtY.Text = p4.y.ToString
                    ElseIf second = 2 Then
                        If begin4.y > begin2.y = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then
                        If begin4.y > begin3.y = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 1 Then
                        ' Example: begin4.y = 10.0 and begin1.y = 10.0 is a tie, so the strict
                        ' test fails and roadIDs(0) with p1 is chosen.
                        If begin4.y > begin1.y = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    End If
                End If
            ElseIf dirText = "south" Then
                ' The arguments are identical to the north call, so for the same inputs north and
                ' south start from the same first and second. They differ only in which of the two
                ' roads the coordinate test favours.
                ranking = Me.TwoGreatestSlopes(A1, B1, roadIDs(0), A2, B2, roadIDs(1), A3, B3, roadIDs(2), A4, B4, roadIDs(3))
                first = ranking.first
                ' With first = 1, road 1 wins only on a strictly smaller begin y.
                If first = 1 Then 'a=b
                    second = ranking.second
                    If second = 1 Then
                        FindClosestRoad = roadIDs(0)
                        txtX.Text = p1.x.ToString
                        txtY.Text = p1.y.ToString
                    ElseIf second = 2 Then 'a=b
                        ' Example: begin1.y = 10.0 and begin2.y = 30.0 gives True, so roadIDs(0)
                        ' and p1 are chosen. With begin1.y = 30.0 the result would be roadIDs(1)
                        ' and p2.
                        If begin1.y < begin2.y = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then 'a=c
                        If begin1.y < begin3.y = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then 'a=d
                        If begin1.y < begin4.y = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 2 Then
                    ' With first = 2, road 2 is the candidate, and a strictly smaller begin2.y is
                    ' needed to keep it.
                    second = ranking.second
                    If second = 2 Then 'b=c
                        FindClosestRoad = roadIDs(1)
                        txtX.Text = p2.x.ToString
                        txtY.Text = p2.y.ToString
                    ElseIf second = 1 Then
                        ' Example: begin2.y = 5.5 and begin1.y = 7.25 gives True, so roadIDs(1) is
                        ' returned and p2 is shown.
                        If begin2.y < begin1.y = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    ElseIf second = 3 Then
                        If begin2.y < begin3.y = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then
                        If begin2.y < begin4.y = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 3 Then
                    ' With first = 3, road 3 stays the choice only when its begin y is below that
                    ' of the road named by second.
                    second = ranking.second
                    If second = 3 Then 'c=d
                        FindClosestRoad = roadIDs(2)
                        txtX.Text = p3.x.ToString
                        txtY.Text = p3.y.ToString
                    ElseIf second = 2 Then 'c=b
                        If begin3.y < begin2.y = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 1 Then 'c=a
                        ' Example: begin3.y = 90.0 and begin1.y = 60.0 gives False, so roadIDs(0)
                        ' is returned and p1 is shown.
                        If begin3.y < begin1.y = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    ElseIf second = 4 Then 'c=d
                        If begin3.y < begin4.y = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 4 Then 'd
                    ' With first = 4, road 4 is compared in the same way, with smaller y winning
                    ' and a tie going to second.
                    second = ranking.second
                    If second = 4 Then 'second is d
                        FindClosestRoad = roadIDs(3)
                        txtX.Text = p4.x.ToString
                        txtY.Text = p4.y.ToString
                    ElseIf second = 2 Then 'if d=b
                        If begin4.y < begin2.y = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then
                        If begin4.y < begin3.y = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 1 Then
                        ' Example: begin4.y = 3.0 and begin1.y = 3.0 is a tie. The strict < is
                        ' False, so roadIDs(0) and p1 are chosen.
                        If begin4.y < begin1.y = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    End If
                End If
            ElseIf dirText = "east" Then
                ' TwoLeastSlopes receives the same triples in the same position order as the
                ' greatest-slopes call, so positions 1 to 4 still map to roadIDs(0) to roadIDs(3).
                ranking = Me.TwoLeastSlopes(A1, B1, roadIDs(0), A2, B2, roadIDs(1), A3, B3, roadIDs(2), A4, B4, roadIDs(3))
                first = ranking.first
                ' With first = 1, road 1 wins only on a strictly larger begin x.
                If first = 1 Then 'a=b
                    second = ranking.second
                    If second = 1 Then
                        FindClosestRoad = roadIDs(0)
                        txtX.Text = p1.x.ToString
                        txtY.Text = p1.y.ToString
                    ElseIf second = 2 Then
                        ' Example: begin1.x = 1020.0 and begin2.x = 1015.0 gives True, so
                        ' roadIDs(0) and p1 are chosen. Both txtX and txtY come from p1, not from
                        ' begin1.
                        If begin1.x > begin2.x = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then
                        If begin1.x > begin3.x = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then
                        If begin1.x > begin4.x = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 2 Then
                    ' With first = 2, road 2 is the candidate against the road named by second,
                    ' using begin x.
                    second = ranking.second
                    If second = 2 Then 'b=c
                        FindClosestRoad = roadIDs(1)
                        txtX.Text = p2.x.ToString
                        txtY.Text = p2.y.ToString
                    ElseIf second = 1 Then 'b=a
                        If begin2.x > begin1.x = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    ElseIf second = 3 Then 'b=c
                        ' Example: begin2.x = 40.0 and begin3.x = 41.0 gives False, so roadIDs(2)
                        ' is returned and p3 is shown.
                        If begin2.x > begin3.x = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then 'b=d
                        If begin2.x > begin4.x = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 3 Then
                    ' With first = 3, road 3 needs a strictly larger begin x to beat the road
                    ' named by second.
                    second = ranking.second
                    If second = 3 Then 'c=d
                        FindClosestRoad = roadIDs(2)
                        txtX.Text = p3.x.ToString
                        txtY.Text = p3.y.ToString
                    ElseIf second = 2 Then
                        If begin3.x > begin2.x = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 1 Then
                        If begin3.x > begin1.x = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    ElseIf second = 4 Then
                        ' Example: begin3.x = 250.0 and begin4.x = 250.0 is a tie. The strict > is
                        ' False, so roadIDs(3) and p4 are chosen.
                        If begin3.x > begin4.x = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 4 Then 'd
                    ' With first = 4, road 4 is tested against second, again using begin x.
                    second = ranking.second
                    If second = 4 Then 'd
                        FindClosestRoad = roadIDs(3)
                        txtX.Text = p4.x.ToString
                        txtY.Text = p4.y.ToString
                    ElseIf second = 2 Then
                        If begin4.x > begin2.x = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then
                        ' Example: begin4.x = 300.0 and begin3.x = 120.0 gives True, so roadIDs(3)
                        ' is returned and p4 is shown.
                        If begin4.x > begin3.x = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 1 Then
                        If begin4.x > begin1.x = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    End If
                End If
            ElseIf dirText = "west" Then
                ' Because the arguments match the east call, east and west differ only in the
                ' direction of the x comparison.
                ranking = Me.TwoLeastSlopes(A1, B1, roadIDs(0), A2, B2, roadIDs(1), A3, B3, roadIDs(2), A4, B4, roadIDs(3))
                first = ranking.first
                ' With first = 1, road 1 wins only on a strictly smaller begin x.
                If first = 1 Then 'a=b
                    second = ranking.second
                    If second = 1 Then 'a=a
                        FindClosestRoad = roadIDs(0)
                        txtX.Text = p1.x.ToString
                        txtY.Text = p1.y.ToString
                    ElseIf second = 2 Then
                        ' Example: begin1.x = -12.0 and begin2.x = 8.0 gives True, so roadIDs(0)
                        ' and p1 are chosen. Negative coordinates compare by sign as ordinary
                        ' Doubles.
                        If begin1.x < begin2.x = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then 'a=c
                        If begin1.x < begin3.x = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then 'a=d
                        If begin1.x < begin4.x = True Then
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 2 Then
                    ' With first = 2, road 2 is the candidate, and it needs the smaller begin x.
                    second = ranking.second
                    If second = 2 Then 'b
                        FindClosestRoad = roadIDs(1)
                        txtX.Text = p2.x.ToString
                        txtY.Text = p2.y.ToString
                    ElseIf second = 1 Then 'b=a
                        If begin2.x < begin1.x = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    ElseIf second = 3 Then 'b=c
                        ' Example: begin2.x = 60.0 and begin3.x = 45.0 gives False, so roadIDs(2)
                        ' is returned and p3 is shown.
                        If begin2.x < begin3.x = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 4 Then 'b=d
                        If begin2.x < begin4.x = True Then
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 3 Then
                    ' With first = 3, road 3 keeps the win only on a strictly smaller begin x.
                    second = ranking.second
                    If second = 3 Then 'c=d
                        FindClosestRoad = roadIDs(2)
                        txtX.Text = p3.x.ToString
                        txtY.Text = p3.y.ToString
                    ElseIf second = 2 Then
                        If begin3.x < begin2.x = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 1 Then
                        If begin3.x < begin1.x = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    ElseIf second = 4 Then
                        ' Example: begin3.x = 7.0 and begin4.x = 9.0 gives True, so roadIDs(2) is
                        ' returned and p3 is shown.
                        If begin3.x < begin4.x = True Then
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        Else
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        End If
                    End If
                ElseIf first = 4 Then 'd
                    ' With first = 4, road 4 is compared against the road named by second, and
                    ' smaller x wins.
                    second = ranking.second
                    If second = 4 Then 'd
                        FindClosestRoad = roadIDs(3)
                        txtX.Text = p4.x.ToString
                        txtY.Text = p4.y.ToString
                    ElseIf second = 2 Then
                        If begin4.x < begin2.x = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(1)
                            txtX.Text = p2.x.ToString
                            txtY.Text = p2.y.ToString
                        End If
                    ElseIf second = 3 Then
                        If begin4.x < begin3.x = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(2)
                            txtX.Text = p3.x.ToString
                            txtY.Text = p3.y.ToString
                        End If
                    ElseIf second = 1 Then
                        ' Example: begin4.x = 15.0 and begin1.x = 15.0 is a tie. The strict < is
                        ' False, so roadIDs(0) and p1 are chosen.
                        If begin4.x < begin1.x = True Then
                            FindClosestRoad = roadIDs(3)
                            txtX.Text = p4.x.ToString
                            txtY.Text = p4.y.ToString
                        Else
                            FindClosestRoad = roadIDs(0)
                            txtX.Text = p1.x.ToString
                            txtY.Text = p1.y.ToString
                        End If
                    End If
                End If
            Else
                ' Return exits at once, before any helper call or text box write, so txtX and txtY
                ' keep whatever they held before this call.
                Return -1
            End If
        Catch ex As Exception
            ' Any failure inside reaches the caller as a plain Exception with this prefix. This
            ' includes a null point, a roadIDs array that is null or shorter than four elements,
            ' and an error from the ranking helper. Only the message text is kept: the original
            ' exception type and stack trace are not attached as InnerException.
            Throw New Exception("FindClosestRoadFunction: " & ex.Message)
        End Try
    End Function

End Class
