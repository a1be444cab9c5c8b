' Collects lines, circles and fixed-radius circles in memory, and draw replays them all onto one
' spatially referenced MapWindow drawing. Nothing appears on the map until draw is called, and
' each call to draw removes the drawing made by the previous call before building a new one from
' everything queued so far. clear removes the drawing and empties all three queues. Fixed-radius
' circles keep a second point on their edge in map units, so their pixel radius is worked out
' again from the current view on every draw.
Option Explicit On
Imports MapWindow.Interfaces


Public Class DrawLayer

    Private Class line
        Public x1 As Single
        Public y1 As Single
        Public x2 As Single
        Public y2 As Single
        Public width As Integer
        Public color As System.Drawing.Color
    End Class

    Private Class circle
        Public x As Single
        Public y As Single
        Public radius As Single
        Public color As System.Drawing.Color
        Public fill As Boolean 'specifies if circle is filled with color
    End Class

    Private Class fixedRadiusCircle
        Public x As Single 'center x
        Public y As Single 'center y
        Public x_edge As Single
        Public radius As Single
        Public color As System.Drawing.Color
        Public fill As Boolean
    End Class

    ''' <summary>
    ''' A value of -1 means no drawing has been created yet. Both draw and clear check it before
    ''' calling ClearDrawing, so they never clear a drawing this object does not own.
    ''' </summary>
    Private LayerNumber As Short = -1
    Private circles As New ArrayList()
    Private lines As New ArrayList()
    Private fixedCircles As New ArrayList()

    Public Sub DrawCircle(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal color As System.Drawing.Color, ByVal Fill As Boolean)
        Dim c As New circle
        c.x = centerX
        c.y = centerY
        c.radius = radius
        c.color = color
        c.fill = Fill
        circles.Add(c)
    End Sub

    Public Sub DrawFixedCircle(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal color As System.Drawing.Color, ByVal Fill As Boolean)
        Dim c As New fixedRadiusCircle
        c.x = centerX
        c.y = centerY
        ' The edge point shares the center's y, so after projection to pixels the radius is just
        ' the horizontal pixel distance between the two points.
        c.x_edge = c.x + radius
        c.radius = radius
        c.color = color
        c.fill = Fill
        fixedCircles.Add(c)
    End Sub

    Public Sub DrawLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal color As System.Drawing.Color)
        Dim l As New line
        l.x1 = x1
        l.x2 = x2
        l.y1 = y1
        l.y2 = y2
        ' This overload always uses a width of 1.
        l.width = 1
        l.color = color
        lines.Add(l)
    End Sub

    Public Sub DrawLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal width As Integer, ByVal color As System.Drawing.Color)
        Dim l As New line
        l.x1 = x1
        l.x2 = x2
        l.y1 = y1
        l.y2 = y2
        l.width = width
        l.color = color
        lines.Add(l)

    End Sub

    Public Sub draw()
        Dim centerx_pix As Single
        Dim centery_pix As Single
        Dim radius_pix As Single
        Dim x_edge_pix As Single
        Dim y_edge_pix As Single

        ' Any exception stops drawing without notice, and shapes already sent to the map stay on
        ' it.
        Try

            ' Clearing the old drawing first keeps repeated calls to draw from stacking duplicate
            ' drawings.
            If LayerNumber <> -1 Then
                g_MapWin.View.Draw.ClearDrawing(LayerNumber)
            End If

            LayerNumber = CShort(g_MapWin.View.Draw.NewDrawing(MapWinGIS.tkDrawReferenceList.dlSpatiallyReferencedList))

            For Each l As line In lines
                g_MapWin.View.Draw.DrawLine(l.x1, l.y1, l.x2, l.y2, l.width, l.color)
            Next

            For Each c As circle In circles
                g_MapWin.View.Draw.DrawCircle(c.x, c.y, c.radius, c.color, c.fill)
            Next

            For Each c As fixedRadiusCircle In fixedCircles
                g_MapWin.View.ProjToPixel(c.x, c.y, centerx_pix, centery_pix)
                g_MapWin.View.ProjToPixel(c.x_edge, c.y, x_edge_pix, y_edge_pix)

                ' For a center at x 100 with radius 50, the edge point is at x 150. If these
                ' project to pixels 200 and 300, the circle is drawn with a radius of 100 pixels
                ' at the current zoom.
                radius_pix = x_edge_pix - centerx_pix
                g_MapWin.View.Draw.DrawCircle(c.x, c.y, radius_pix, c.color, c.fill)

            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets LayerNumber to -1 so the next draw does not clear a handle that is already gone.
    ''' </summary>
    Public Sub clear()
        If LayerNumber <> -1 Then
            g_MapWin.View.Draw.ClearDrawing(LayerNumber)
        End If
        LayerNumber = -1
        lines = New ArrayList
        circles = New ArrayList()
        fixedCircles = New ArrayList()

    End Sub

End Class
