''' <summary>
''' Another plug-in in the host, for the tests: every member of IPlugin, empty; a test's own class
''' overrides what it needs.
''' </summary>
Public Class TestPlugin
    Implements IPlugin
    ''' <summary>
    ''' Overridable, so a test class can see each message; this empty body leaves Handled as the
    ''' caller passed it.
    ''' </summary>
    Public Overridable Sub Message(msg As String, ByRef Handled As Boolean) Implements IPlugin.Message
    End Sub
    ''' <summary>
    ''' All six metadata properties start as "" rather than Nothing, and being ReadOnly with no
    ''' override they stay empty.
    ''' </summary>
    Public ReadOnly Property Name As String = "" Implements IPlugin.Name
    Public ReadOnly Property Author As String = "" Implements IPlugin.Author
    Public ReadOnly Property SerialNumber As String = "" Implements IPlugin.SerialNumber
    Public ReadOnly Property Description As String = "" Implements IPlugin.Description
    Public ReadOnly Property BuildDate As String = "" Implements IPlugin.BuildDate
    Public ReadOnly Property Version As String = "" Implements IPlugin.Version
    ''' <summary>
    ''' Besides Message, this is the only Overridable member, so a test class that needs the host
    ''' keeps MapWin here.
    ''' </summary>
    Public Overridable Sub Initialize(MapWin As IMapWin, ParentHandle As Integer) Implements IPlugin.Initialize
    End Sub
    ''' <summary>
    ''' From here on nothing is Overridable, so these empty handlers are fixed for every test class;
    ''' each ByRef Handled comes back unchanged.
    ''' </summary>
    Public Sub ItemClicked(ItemName As String, ByRef Handled As Boolean) Implements IPlugin.ItemClicked
    End Sub
    Public Sub MapMouseUp(Button As Integer, Shift As Integer, x As Integer, y As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseUp
    End Sub
    Public Sub ShapesSelected(Handle As Integer, SelectInfo As SelectInfo) Implements IPlugin.ShapesSelected
    End Sub
    Public Sub Terminate() Implements IPlugin.Terminate
    End Sub
    Public Sub ProjectLoading(ProjectFile As String, SettingsString As String) Implements IPlugin.ProjectLoading
    End Sub
    ''' <summary>
    ''' SettingsString is returned untouched, so this plug-in adds nothing when the project is
    ''' saved.
    ''' </summary>
    Public Sub ProjectSaving(ProjectFile As String, ByRef SettingsString As String) Implements IPlugin.ProjectSaving
    End Sub
    Public Sub LayersCleared() Implements IPlugin.LayersCleared
    End Sub
    Public Sub LayerSelected(Handle As Integer) Implements IPlugin.LayerSelected
    End Sub
    Public Sub LayerRemoved(Handle As Integer) Implements IPlugin.LayerRemoved
    End Sub
    ''' <summary>
    ''' The Layers array is never read, so an empty array or Nothing makes no difference here.
    ''' </summary>
    Public Sub LayersAdded(Layers() As Layer) Implements IPlugin.LayersAdded
    End Sub
    Public Sub LegendDoubleClick(Handle As Integer, Location As ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendDoubleClick
    End Sub
    Public Sub LegendMouseDown(Handle As Integer, Button As Integer, Location As ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendMouseDown
    End Sub
    Public Sub LegendMouseUp(Handle As Integer, Button As Integer, Location As ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendMouseUp
    End Sub
    ''' <summary>
    ''' Bounds is ignored and Handled is left as given, like the other map and legend handlers.
    ''' </summary>
    Public Sub MapDragFinished(Bounds As Rectangle, ByRef Handled As Boolean) Implements IPlugin.MapDragFinished
    End Sub
    Public Sub MapExtentsChanged() Implements IPlugin.MapExtentsChanged
    End Sub
    Public Sub MapMouseDown(Button As Integer, Shift As Integer, x As Integer, y As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseDown
    End Sub
    ''' <summary>
    ''' Screen coordinates are ignored; the handler returns at once.
    ''' </summary>
    Public Sub MapMouseMove(ScreenX As Integer, ScreenY As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseMove
    End Sub
End Class
