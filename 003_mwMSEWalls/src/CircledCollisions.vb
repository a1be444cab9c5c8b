' A form lists collision shapes and analyses the collisions that fall within a circle around a
' chosen one. Picking a list entry moves the map to that shape through NameShape, and the button
' then finds the layer whose file is g_sfName, selects shapes in a square around the chosen point,
' and keeps only those that are strictly inside the circle and have a value in field 1. When
' SelectingAddress is set, the form instead returns the chosen shape index into RetID and closes,
' and on closing it brings LocationForm forward.
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports MapWinGIS
Public Class CircledCollisions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public CollisionSF As Shapefile
    Public CircleRadius As Integer
    Public EXT As Extents = New Extents
    Public RetID As TextBox
    Public StartEXT As Extents = New Extents
    Public LocationForm As frmRevisedLocation
    Public SelectingAddress As Boolean = False
    ''' <summary>
    ''' Holds the shape indices that passed both the square selection and the circle test of the
    ''' last analysis; it is replaced with a new list on each run.
    ''' </summary>
    Private ReportIncludedCollisions As ArrayList = New ArrayList
    Private ReportTitle As String
    ''' <summary>
    ''' Straight-line distance in map units, used as the exact circle test after the coarse square
    ''' selection.
    ''' </summary>
    Private Function distance2(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        'get a pyth distance
        distance2 = ((x1 - x2) * (x1 - x2) + (y1 - y2) * (y1 - y2)) ^ (1 / 2)
    End Function

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If SelectingAddress = False Then

            ' StartEXT and CircleRadius are passed along so NameShape can position the map for
            ' this shape.
            CType(ListBox1.SelectedItem, NameShape).GoToMe(CollisionSF, StartEXT, CircleRadius)
            ' The "Start" entry is not a collision, so the analysis button stays off for it.
            If ListBox1.SelectedItem.ToString <> "Start" Then
                Button1.Enabled = True
            Else
                Button1.Enabled = False
            End If
        Else
            'There aren't more collisions, just find the address and make reports
            CType(ListBox1.SelectedItem, NameShape).GoToMeAddress(CollisionSF)
            Button1.Enabled = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Button1.Text <> "View Collision Data" Then
            If SelectingAddress = False Then
                Dim SelectShapes As Boolean
                Dim Results() As Integer
                Dim Indx As Integer
                Dim ShapeX As Double
                Dim ShapeY As Double
                Dim i As Integer
                Dim Selindx As Integer
                Dim LayerHandlecnt As Integer
                Dim wherestring As String
                Selindx = CType(ListBox1.SelectedItem, NameShape).Shape
                wherestring = "WHERE "
                ' The loop skips invalid handles until it reaches the layer whose file is
                ' g_sfName, and stores that handle in g_shapeLH as a string.
                For LayerHandlecnt = 0 To g_MapWin.Layers.NumLayers - 1
                    While Not g_MapWin.Layers.IsValidHandle(i)
                        i = i + 1
                    End While
                    If g_MapWin.Layers(i).FileName = g_sfName Then
                        g_shapeLH = CStr(i)
                        Exit For
                    End If
                    i = i + 1
                Next LayerHandlecnt
                CollisionSF = CType(g_MapWin.Layers(CType(g_shapeLH, Integer)).GetObject, Shapefile)

                'put the bounds in the extents
                Dim BoundMaxY As Integer
                Dim BoundMinY As Integer
                Dim BoundMinX As Integer
                Dim BoundMaxX As Integer
                Dim EXT As Extents
                ' The square is the point plus or minus CircleRadius on each axis, rounded to
                ' whole numbers by CInt; for example, point (1000, 2000) with radius 50 gives x
                ' 950 to 1050 and y 1950 to 2050.
                BoundMinY = CInt(CType(CollisionSF.Shape(Selindx), IShape).Point(0).y - CircleRadius)
                BoundMaxY = CInt(CType(CollisionSF.Shape(Selindx), IShape).Point(0).y + CircleRadius)
                BoundMinX = CInt(CType(CollisionSF.Shape(Selindx), IShape).Point(0).x - CircleRadius)
                BoundMaxX = CInt(CType(CollisionSF.Shape(Selindx), IShape).Point(0).x + CircleRadius)
                EXT = New Extents
                EXT.SetBounds(BoundMinX, BoundMaxY, 0, BoundMaxX, BoundMinY, 0)
                'Select all the shapes in the extent layer
                SelectShapes = CollisionSF.SelectShapes(EXT, 0, SelectMode.INCLUSION, Results)
                ReportIncludedCollisions = New ArrayList
                If SelectShapes = True Then
                    SelectShapes = False
                    For Indx = 0 To Results.Length - 1
                        ShapeX = CType(CollisionSF.Shape(Results(Indx)), IShape).Point(0).x
                        ShapeY = CType(CollisionSF.Shape(Results(Indx)), IShape).Point(0).y

                        ' Shapes with no value in field 1 are left out of the report.
                        If CStr(CollisionSF.CellValue(1, Results(Indx))) <> Nothing Then
                            ' This gives the circle its exact edge: with centre (1000, 2000) and
                            ' radius 50, a shape at (1030, 2040) is inside the square, but its
                            ' distance is exactly 50, which is not less than the radius, so it is
                            ' excluded.
                            If distance2(CType(CollisionSF.Shape(Selindx), IShape).Point(0).x, CType(CollisionSF.Shape(Selindx), IShape).Point(0).y, ShapeX, ShapeY) < CircleRadius Then
                                SelectShapes = True
                                ReportIncludedCollisions.Add(Results(Indx))
                            End If
                        End If

                    Next
                End If

                ' SelectShapes is reset before the loop, so it ends up true only when at least one
                ' shape passed the circle test.
                If SelectShapes = False Then
                    MsgBox("No Collisions lie within the given bounds", MsgBoxStyle.Information, g_pluginName)
                Else
                    ReportTitle = "Spot analysis of (" & CInt(CType(CollisionSF.Shape(Selindx), IShape).Point(0).x).ToString & "," & CInt(CType(CollisionSF.Shape(Selindx), IShape).Point(0).y).ToString & ") radius " & CircleRadius.ToString & " " & g_MapWin.Project.MapUnits

                End If
            Else
                If RetID Is Nothing = False Then

                    ' In address mode the chosen shape index is written into the caller's text
                    ' box.
                    RetID.Text = ListBox1.SelectedItem.shape.ToString
                    Me.Close()
                End If
            End If

        Else
            ' The handle search restarts from zero and is done on the string g_shapeLH, which is
            ' converted with CInt on each check.
            g_shapeLH = CStr(0)
            Dim LayerHandlecnt As Integer
            Dim ColumnOFindx As Integer
            For LayerHandlecnt = 0 To g_MapWin.Layers.NumLayers - 1
                While Not g_MapWin.Layers.IsValidHandle(CInt(g_shapeLH))
                    g_shapeLH = g_shapeLH + 1
                End While
                If g_MapWin.Layers.Item(CInt(g_shapeLH)).FileName = g_sfName Then
                    g_shapeLH = g_shapeLH
                    Exit For
                Else
                    g_shapeLH = g_shapeLH + 1
                End If
            Next LayerHandlecnt
            CollisionSF = CType(g_MapWin.Layers.Item(CInt(g_shapeLH)).GetObject, Shapefile)

            ' The loop ends the handler early once it finds a field named "COLLISION_".
            For ColumnOFindx = 0 To CollisionSF.NumFields - 1
                If CType(CollisionSF.Field(ColumnOFindx), IField).Name = "COLLISION_" Then
                    Exit Sub
                End If
            Next ColumnOFindx
        End If
    End Sub

    Private Sub CircledCollisions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OleConn.ConnectionString = g_connString
        ' The button stays off until a list entry other than "Start" is chosen.
        Button1.Enabled = False
    End Sub

    Private Sub CircledCollisions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only in address mode is the calling location form brought back to the front.
        If SelectingAddress = False Then
        Else
            If LocationForm Is Nothing = False Then
                LocationForm.BringToFront()
            End If
        End If


    End Sub

End Class
