' Stands in for the plug-in interface assembly of the MapWindow 4 GIS host (MapWindow.Interfaces):
' the IPlugin contract a plug-in implements and the IMapWin object model the host hands it.
' Interfaces only, with just the members the plug-ins call; the host stand-in (stubs/MapWindow)
' implements them.
Namespace Global.MapWindow.Interfaces

    ''' <summary>What a plug-in implements; the host calls these.</summary>
    Public Interface IPlugin
        ReadOnly Property Name() As String
        ReadOnly Property Author() As String
        ReadOnly Property SerialNumber() As String
        ReadOnly Property Description() As String
        ReadOnly Property BuildDate() As String
        ReadOnly Property Version() As String
        Sub Initialize(ByVal MapWin As IMapWin, ByVal ParentHandle As Integer)
        Sub ItemClicked(ByVal ItemName As String, ByRef Handled As Boolean)
        Sub MapMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean)
        Sub Message(ByVal msg As String, ByRef Handled As Boolean)
        Sub ShapesSelected(ByVal Handle As Integer, ByVal SelectInfo As SelectInfo)
        Sub Terminate()
        Sub ProjectLoading(ByVal ProjectFile As String, ByVal SettingsString As String)
        Sub ProjectSaving(ByVal ProjectFile As String, ByRef SettingsString As String)
        Sub LayersCleared()
        Sub LayerSelected(ByVal Handle As Integer)
        Sub LayerRemoved(ByVal Handle As Integer)
        Sub LayersAdded(ByVal Layers() As Layer)
        Sub LegendDoubleClick(ByVal Handle As Integer, ByVal Location As ClickLocation, ByRef Handled As Boolean)
        Sub LegendMouseDown(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As ClickLocation, ByRef Handled As Boolean)
        Sub LegendMouseUp(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As ClickLocation, ByRef Handled As Boolean)
        Sub MapDragFinished(ByVal Bounds As System.Drawing.Rectangle, ByRef Handled As Boolean)
        Sub MapExtentsChanged()
        Sub MapMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean)
        Sub MapMouseMove(ByVal ScreenX As Integer, ByVal ScreenY As Integer, ByRef Handled As Boolean)
    End Interface

    ''' <summary>Where a legend click landed (no values are used).</summary>
    Public Enum ClickLocation
        None = 0
        Layer = 1
        Group = 2
    End Enum

    ''' <summary>The host as a plug-in sees it.</summary>
    Public Interface IMapWin
        ReadOnly Property Layers As Layers
        ReadOnly Property View As MapView
        ReadOnly Property Menus As Menus
        ReadOnly Property Project As Project
        ReadOnly Property StatusBar As MapStatusBar
        ReadOnly Property PreviewMap As PreviewMap
        ReadOnly Property Plugins As Plugins
        Sub Refresh()
    End Interface

    Public Interface Layers
        ReadOnly Property NumLayers As Integer
        Function IsValidHandle(ByVal LayerHandle As Integer) As Boolean
        ' Only the Integer form: callers pass String handles.
        Default ReadOnly Property Item(ByVal LayerHandle As Integer) As Layer
        Function Add(ByVal Filename As String) As Layer
        Sub Clear()
        Property CurrentLayer As Integer
    End Interface

    Public Interface Layer
        ReadOnly Property FileName As String
        ReadOnly Property Handle As Integer
        Function GetObject() As Object
        Function UserPointImageListAdd(ByVal Image As MapWinGIS.Image) As Integer
        ReadOnly Property Shapes As Shapes
        Property Tag As String
        Sub ZoomTo()
        Property PointType As MapWinGIS.tkPointType
        Property Color As System.Drawing.Color
        Property LineOrPointSize As Single
    End Interface

    ''' <summary>Display settings of a layer's shapes.</summary>
    Public Interface Shapes
        ReadOnly Property NumShapes As Integer
        Default ReadOnly Property Item(ByVal Index As Integer) As ShapeDisplay
    End Interface

    Public Interface ShapeDisplay
        Property PointType As MapWinGIS.tkPointType
        Property LineOrPointSize As Single
        Property ShapePointImageListID As Integer
    End Interface

    Public Interface MapView
        Property Extents As MapWinGIS.Extents
        Property MapCursor As MapWinGIS.tkCursor
        Property CursorMode As MapWinGIS.tkCursorMode
        Sub PixelToProj(ByVal PixelX As Double, ByVal PixelY As Double, ByRef ProjX As Double, ByRef ProjY As Double)
        Sub ProjToPixel(ByVal ProjX As Double, ByVal ProjY As Double, ByRef PixelX As Double, ByRef PixelY As Double)
        ReadOnly Property Draw As Draw
        ReadOnly Property SelectedShapes As SelectedShapes
    End Interface

    Public Interface Draw
        Function NewDrawing(ByVal Projection As MapWinGIS.tkDrawReferenceList) As Integer
        Sub ClearDrawing(ByVal DrawHandle As Integer)
        Sub DrawLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal PixelWidth As Integer, ByVal Color As System.Drawing.Color)
        Sub DrawCircle(ByVal x As Double, ByVal y As Double, ByVal Radius As Double, ByVal Color As System.Drawing.Color, ByVal Fill As Boolean)
    End Interface

    Public Interface SelectedShapes
        Sub ClearSelectedShapes()
        Sub AddByIndex(ByVal Index As Integer, ByVal SelectColor As System.Drawing.Color)
    End Interface

    Public Interface Menus
        Function AddMenu(ByVal Name As String) As Object
        ' One 4-parameter form only: callers pass Nothing as Picture.
        Function AddMenu(ByVal Name As String, ByVal ParentMenu As String, ByVal Picture As Object, ByVal Text As String) As Object
        Function Remove(ByVal Name As String) As Boolean
    End Interface

    Public Interface Project
        ReadOnly Property FileName As String
        Function Load(ByVal Filename As String) As Boolean
        Function Save(ByVal Filename As String) As Boolean
        Property Modified As Boolean
        ReadOnly Property MapUnits As String
        ReadOnly Property ProjectProjection As String
    End Interface

    Public Interface MapStatusBar
        Property ProgressBarValue As Integer
        Function AddPanel(ByVal Text As String, ByVal Position As Integer, ByVal Width As Integer, ByVal AutoSize As System.Windows.Forms.StatusBarPanelAutoSize) As System.Windows.Forms.StatusBarPanel
        Sub RemovePanel(ByRef Panel As System.Windows.Forms.StatusBarPanel)
        ReadOnly Property NumPanels As Integer
        Sub ResizeProgressBar()
    End Interface

    Public Interface PreviewMap
        Sub GetPictureFromMap()
    End Interface

    Public Interface Plugins
        Sub BroadcastMessage(ByVal Message As String)
    End Interface

    ''' <summary>The shapes a selection found, passed to IPlugin.ShapesSelected.</summary>
    Public Interface SelectInfo
        ReadOnly Property NumSelected As Integer
        Default ReadOnly Property Item(ByVal Index As Integer) As SelectedShape
    End Interface

    Public Interface SelectedShape
        ReadOnly Property ShapeIndex As Integer
    End Interface

End Namespace
