' Collects lines and circles in memory and renders them at once as one spatially referenced
' drawing on the shared g_mapwin view. Callers queue shapes with DrawLine, DrawCircle and
' DrawFixedCircle, then call draw, which removes the drawing it made last time before making a new
' one, so repeated draws replace rather than stack. Queued shapes stay queued across draws; only
' clear empties the lists and removes the drawing.
Option Explicit On
Imports System.Collections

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
        Public fill As Boolean
    End Class

    ''' <summary>
    ''' Keeps a point on the circle's edge instead of the radius so draw can measure the radius in
    ''' pixels at the current view.
    ''' </summary>
    Private Class fixedRadiusCircle
        Public x As Single
        Public y As Single
        Public x_edge As Single
        Public color As System.Drawing.Color
        Public fill As Boolean
    End Class

    ''' <summary>
    ''' Handle of the drawing currently on the map, or -1 when none exists; draw and clear check it
    ''' before clearing.
    ''' </summary>
    Private LayerNumber As Short = -1
    Private circles As ArrayList
    Private lines As ArrayList
    Private fixedCircles As ArrayList

    Public Sub DrawCircle(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal color As System.Drawing.Color, ByVal Fill As Boolean)
        Dim circ As New circle
        circ.x = centerX
        circ.y = centerY
        circ.radius = radius
        circ.color = color
        circ.fill = Fill
        circles.Add(circ)
    End Sub
    Public Sub DrawFixedCircle(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal color As System.Drawing.Color, ByVal Fill As Boolean)
        Dim circ As New fixedRadiusCircle
        circ.x = centerX
        circ.y = centerY
        ' The edge lies radius map units east of the center on the same y, so only the x offset is
        ' needed later.
        circ.x_edge = circ.x + radius
        circ.color = color
        circ.fill = Fill
        fixedCircles.Add(circ)
    End Sub
    Public Sub DrawLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal color As System.Drawing.Color)
        Dim l As New line
        l.x1 = x1
        l.x2 = x2
        l.y1 = y1
        l.y2 = y2
        ' The shorter overload always queues a one-pixel-wide line.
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
    'draw() draws the collected lines and circles to the map
    Public Sub draw()
        ' Any exception is caught and discarded, so a failure partway leaves whatever was drawn so
        ' far and the handle as last set.
        Try
            If LayerNumber <> -1 Then
                g_mapwin.View.Draw.ClearDrawing(LayerNumber)
            End If
            ' A fresh drawing is made on every call, and its handle is kept so the next draw or
            ' clear can remove it.
            LayerNumber = CShort(g_mapwin.View.Draw.NewDrawing(MapWinGIS.tkDrawReferenceList.dlSpatiallyReferencedList))

            Dim myx, myy, myx2, myy2 As Single
            Dim PixelRadius As Single
            For Each l As line In lines
                g_mapwin.View.Draw.DrawLine(l.x1, l.y1, l.x2, l.y2, l.width, l.color)
            Next
            For Each c As circle In circles
                g_mapwin.View.ProjToPixel(c.x, c.y, myx, myy)
                g_mapwin.View.ProjToPixel(c.x + c.radius, c.y, myx2, myy2)
                PixelRadius = myx2 - myx
                g_mapwin.View.Draw.DrawCircle(c.x, c.y, c.radius, c.color, c.fill)
            Next
            For Each c As fixedRadiusCircle In fixedCircles
                g_mapwin.View.ProjToPixel(c.x, c.y, myx, myy)
                g_mapwin.View.ProjToPixel(c.x_edge, c.y, myx2, myy2)
                ' Pixel distance between the projected center and edge at the current zoom; e.g. a
                ' center at pixel 100 and an edge at 130 gives 30, which is passed as the radius.
                PixelRadius = myx2 - myx
                g_mapwin.View.Draw.DrawCircle(c.x, c.y, PixelRadius, c.color, c.fill)
            Next
        Catch ex As Exception
        End Try
    End Sub
    'clear() clears everything the layer has drawn and resets the layer
    'to the initial value of -1
    Public Sub clear()
        If LayerNumber <> -1 Then
            g_mapwin.View.Draw.ClearDrawing(LayerNumber)
        End If
        ' Reset to -1 so the next draw does not try to clear a drawing that no longer exists.
        LayerNumber = -1
        lines = New ArrayList
        circles = New ArrayList
        fixedCircles = New ArrayList
    End Sub

    ''' <summary>
    ''' The lists are created here so shapes can be queued before any call to clear.
    ''' </summary>
    Public Sub New()
        lines = New ArrayList
        circles = New ArrayList
        fixedCircles = New ArrayList
    End Sub

End Class
