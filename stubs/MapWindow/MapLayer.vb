' Stands in for a layer of the MapWindow 4 host (part of the host stand-in, see frmMain.vb): one
' shapefile on the map with its display settings, its point-image list and per-shape settings.
Public Class MapLayer
    Implements Layer, Shapes

    Private Shared ReadOnly Palette As Color() = {Color.Blue, Color.Red, Color.DarkGreen, Color.DarkOrange, Color.Purple, Color.Brown}

    Private ReadOnly m_host As frmMain
    Private ReadOnly m_handle As Integer
    Private ReadOnly m_fileName As String
    Private ReadOnly m_shapefile As MapWinGIS.Shapefile
    Private ReadOnly m_images As New List(Of Image)
    Private ReadOnly m_shapes As New Dictionary(Of Integer, ShapeSettings)

    Public Sub New(ByVal host As frmMain, ByVal handle As Integer, ByVal fileName As String, ByVal sf As MapWinGIS.Shapefile)
        m_host = host
        m_handle = handle
        m_fileName = fileName
        m_shapefile = sf
        Color = Palette(handle Mod Palette.Length)
        LineOrPointSize = If(sf.ShapefileType.ToString().Contains("POINT"), 5, 1)
    End Sub

    Public ReadOnly Property Shapefile As MapWinGIS.Shapefile
        Get
            Return m_shapefile
        End Get
    End Property

    Public ReadOnly Property FileName As String Implements Layer.FileName
        Get
            Return m_fileName
        End Get
    End Property

    Public ReadOnly Property Handle As Integer Implements Layer.Handle
        Get
            Return m_handle
        End Get
    End Property

    Public Function GetObject() As Object Implements Layer.GetObject
        Return m_shapefile
    End Function

    ' A copy of the picture, drawn with the OLE transparency colour see-through.
    Public Function UserPointImageListAdd(ByVal Image As MapWinGIS.Image) As Integer Implements Layer.UserPointImageListAdd
        Dim pic As Image = TryCast(Image.Picture, Image)
        Dim copy As Bitmap = Nothing
        If pic IsNot Nothing Then
            copy = New Bitmap(pic)
            copy.MakeTransparent(ColorTranslator.FromOle(CInt(Image.TransparencyColor)))
        End If
        m_images.Add(copy)
        Return m_images.Count - 1
    End Function

    Public ReadOnly Property Shapes As Shapes Implements Layer.Shapes
        Get
            Return Me
        End Get
    End Property

    Public Property Tag As String Implements Layer.Tag

    Public Sub ZoomTo() Implements Layer.ZoomTo
        Dim x1, y1 As Double, x2, y2 As Double
        x1 = Double.MaxValue : y1 = Double.MaxValue : x2 = Double.MinValue : y2 = Double.MinValue
        For i As Integer = 0 To m_shapefile.NumShapes - 1
            Dim ext As MapWinGIS.Extents = m_shapefile.Shape(i).Extents
            x1 = Math.Min(x1, ext.xMin) : y1 = Math.Min(y1, ext.yMin)
            x2 = Math.Max(x2, ext.xMax) : y2 = Math.Max(y2, ext.yMax)
        Next
        If x1 > x2 Then Return
        ' A margin of 5% so symbols at the edge show whole.
        Dim mx As Double = (x2 - x1) * 0.05, my As Double = (y2 - y1) * 0.05
        Dim box As New MapWinGIS.Extents
        box.SetBounds(x1 - mx, y1 - my, 0, x2 + mx, y2 + my, 0)
        CType(m_host, MapView).Extents = box
    End Sub

    Public Property PointType As MapWinGIS.tkPointType Implements Layer.PointType
    Public Property Color As Color Implements Layer.Color
    Public Property LineOrPointSize As Single Implements Layer.LineOrPointSize

    Public ReadOnly Property NumShapes As Integer Implements Shapes.NumShapes
        Get
            Return m_shapefile.NumShapes
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As ShapeDisplay Implements Shapes.Item
        Get
            If Not m_shapes.ContainsKey(Index) Then m_shapes(Index) = New ShapeSettings(Me)
            Return m_shapes(Index)
        End Get
    End Property

    ''' <summary>Symbol size or line width of shape i.</summary>
    Public Function ShapeSize(ByVal i As Integer) As Single
        If m_shapes.ContainsKey(i) Then Return m_shapes(i).LineOrPointSize
        Return LineOrPointSize
    End Function

    ''' <summary>The image-list picture of shape i, or Nothing for a square.</summary>
    Public Function ShapeImage(ByVal i As Integer) As Image
        Dim s As ShapeSettings = Nothing
        If Not m_shapes.TryGetValue(i, s) OrElse s.PointType <> MapWinGIS.tkPointType.ptImageList Then Return Nothing
        If s.ShapePointImageListID < 0 OrElse s.ShapePointImageListID >= m_images.Count Then Return Nothing
        Return m_images(s.ShapePointImageListID)
    End Function

    ''' <summary>Display settings of one shape; they start as the layer's.</summary>
    Private Class ShapeSettings
        Implements ShapeDisplay

        Public Sub New(ByVal layer As MapLayer)
            PointType = layer.PointType
            LineOrPointSize = layer.LineOrPointSize
        End Sub

        Public Property PointType As MapWinGIS.tkPointType Implements ShapeDisplay.PointType
        Public Property LineOrPointSize As Single Implements ShapeDisplay.LineOrPointSize
        Public Property ShapePointImageListID As Integer Implements ShapeDisplay.ShapePointImageListID
    End Class
End Class
