' Stands in for the MapWindow 4 GIS host program: one plain window that loads the plug-ins (every
' IPlugin class in the DLLs below its Plugins folder), hands them the IMapWin object model, shows
' their menus, draws the shapefile layers and their drawings with System.Drawing, selects shapes,
' passes map clicks on, and loads and saves .mwprj projects. The form itself is the IMapWin and
' the objects reached through it (Layers, View, Draw, Menus, Project, StatusBar, ...).
'
' Start: MONO_IOMAP=all mono MapWindow.exe [project.mwprj]
'
' Project file (.mwprj), XML of this stand-in's own:
'   <MapWindowProject MapUnits="Meters" Projection="+proj=utm +zone=15 +datum=NAD83 +units=m +no_defs">
'     <Layer File="roads.shp" />        absolute, or relative to the project's folder; in load order
'     <Plugin Key="mwMSEWalls.mwMSEWallsMain" Settings="..." />   a plug-in's settings string
'   </MapWindowProject>
' MapUnits and Projection may be left out; the first layer's .prj then gives them.
'
' Driving the host from a test, as a user would:
'   New frmMain()                     the window, no plug-in scan
'   AddPlugin(p As IPlugin)           registers p and calls p.Initialize(Me, handle)
'   LoadPlugins(folder As String)     AddPlugin for every IPlugin class in the DLLs below folder
'   ClickMenu(name As String)         a click on that menu item: ItemClicked until one handles it
'   MapClick(pixelX, pixelY)          a left click on the map in the current CursorMode
'   SelectBox(r As Rectangle)         a box (pixels) dragged on the map: selects shapes of the
'                                     current layer, then ShapesSelected on every plug-in
'   UnloadPlugins()                   Terminate on every plug-in (also done when the window closes)
' The object model: CType(form, IMapWin).

Public Class frmMain
    Inherits Form
    Implements IMapWin, Layers, MapView, Draw, SelectedShapes, Menus, Project, MapStatusBar, PreviewMap, Plugins

    Private ReadOnly m_plugins As New List(Of IPlugin)
    Private ReadOnly m_menuItems As New Dictionary(Of String, ToolStripMenuItem)
    Private ReadOnly m_layers As New List(Of MapLayer)
    Private m_currentLayer As Integer = -1

    ' View: centre and map units per pixel.
    Private m_cx, m_cy As Double
    Private m_scale As Double = 1
    Private m_cursor As MapWinGIS.tkCursor = MapWinGIS.tkCursor.crsrMapDefault
    Private m_cursorMode As MapWinGIS.tkCursorMode = MapWinGIS.tkCursorMode.cmNone
    Private m_dragStart As System.Drawing.Point
    Private m_dragRect As Rectangle = Rectangle.Empty

    ' Drawings (map coordinates) and the selection on one layer.
    Private ReadOnly m_drawings As New Dictionary(Of Integer, List(Of DrawItem))
    Private m_nextDrawing As Integer
    Private m_currentDrawing As Integer = -1
    Private ReadOnly m_selected As New List(Of KeyValuePair(Of Integer, Color))
    Private m_selectedLayer As Integer = -1

    ' Project.
    Private m_projectFile As String = ""
    Private m_modified As Boolean
    Private m_mapUnits As String
    Private m_projection As String

    Private WithEvents mnuMain As New MenuStrip
    Private WithEvents picMap As New PictureBox
    Private ReadOnly sbrMain As New StatusBar
    Private ReadOnly prgMain As New ProgressBar

    <STAThread>
    Public Shared Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Dim f As New frmMain
        f.LoadPlugins(Path.Combine(Application.StartupPath, "Plugins"))
        If args.Length > 0 Then f.ProjectLoad(Path.GetFullPath(args(0)))
        Application.Run(f)
    End Sub

    Public Sub New()
        Text = "MapWindow"
        ClientSize = New Size(900, 600)
        picMap.Dock = DockStyle.Fill
        picMap.BackColor = Color.White
        sbrMain.ShowPanels = True
        sbrMain.Panels.Add(New StatusBarPanel With {.AutoSize = StatusBarPanelAutoSize.Spring})
        prgMain.Dock = DockStyle.Right
        prgMain.Width = 150
        sbrMain.Controls.Add(prgMain)
        Controls.Add(picMap)
        Controls.Add(sbrMain)
        Controls.Add(mnuMain)
        MainMenuStrip = mnuMain
        AddMenu("mnuFile", Nothing, Nothing, "&File")
        AddMenu("mnuOpen", "mnuFile", Nothing, "&Open project...")
        AddMenu("mnuSave", "mnuFile", Nothing, "&Save project")
        AddMenu("mnuAddLayer", "mnuFile", Nothing, "&Add layer...")
        AddMenu("mnuExit", "mnuFile", Nothing, "E&xit")
    End Sub

#Region "Plug-ins and test driving"
    Public Sub AddPlugin(ByVal p As IPlugin)
        m_plugins.Add(p)
        p.Initialize(Me, Handle.ToInt32())
    End Sub

    Public Sub LoadPlugins(ByVal folder As String)
        If Not Directory.Exists(folder) Then Return
        For Each dll As String In Directory.GetFiles(folder, "*.dll", SearchOption.AllDirectories)
            Try
                ' Assemblies the host already holds (the interfaces, MapWinGIS ...) are skipped, so
                ' IPlugin stays one type.
                Dim name As String = AssemblyName.GetAssemblyName(dll).Name
                If AppDomain.CurrentDomain.GetAssemblies().Any(Function(a) a.GetName().Name = name) Then Continue For
                Dim types As Type()
                Try
                    types = Assembly.LoadFrom(dll).GetTypes()
                Catch ex As ReflectionTypeLoadException
                    types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
                End Try
                For Each t As Type In types
                    If t.IsClass AndAlso Not t.IsAbstract AndAlso GetType(IPlugin).IsAssignableFrom(t) Then
                        AddPlugin(CType(Activator.CreateInstance(t), IPlugin))
                    End If
                Next
            Catch ex As Exception
                Console.Error.WriteLine("Plug-in " & dll & ": " & ex.Message)
            End Try
        Next
    End Sub

    Public Sub UnloadPlugins()
        For Each p As IPlugin In m_plugins.ToArray()
            p.Terminate()
        Next
        m_plugins.Clear()
    End Sub

    Public Sub ClickMenu(ByVal name As String)
        Select Case name
            Case "mnuOpen"
                Using dlg As New OpenFileDialog With {.Filter = "MapWindow Project|*.mwprj"}
                    If dlg.ShowDialog() = DialogResult.OK Then ProjectLoad(dlg.FileName)
                End Using
            Case "mnuSave"
                If m_projectFile = "" Then
                    Using dlg As New SaveFileDialog With {.Filter = "MapWindow Project|*.mwprj"}
                        If dlg.ShowDialog() = DialogResult.OK Then ProjectSave(dlg.FileName)
                    End Using
                Else
                    ProjectSave(m_projectFile)
                End If
            Case "mnuAddLayer"
                Using dlg As New OpenFileDialog With {.Filter = "Shapefile|*.shp"}
                    If dlg.ShowDialog() = DialogResult.OK Then AddLayer(dlg.FileName)
                End Using
            Case "mnuExit"
                Close()
            Case Else
                For Each p As IPlugin In m_plugins.ToArray()
                    Dim handled As Boolean = False
                    p.ItemClicked(name, handled)
                    If handled Then Exit For
                Next
        End Select
    End Sub

    Public Sub MapClick(ByVal pixelX As Integer, ByVal pixelY As Integer)
        If m_cursorMode = MapWinGIS.tkCursorMode.cmSelection Then
            SelectBox(New Rectangle(pixelX - 4, pixelY - 4, 8, 8))
        Else
            For Each p As IPlugin In m_plugins.ToArray()
                p.MapMouseUp(1, 0, pixelX, pixelY, False)
            Next
        End If
    End Sub

    Public Sub SelectBox(ByVal r As Rectangle)
        If Not IsValidHandle(m_currentLayer) Then Return
        Dim x1, y1, x2, y2 As Double
        PixelToProj(r.Left, r.Bottom, x1, y1)
        PixelToProj(r.Right, r.Top, x2, y2)
        Dim box As New MapWinGIS.Extents
        box.SetBounds(x1, y1, 0, x2, y2, 0)
        Dim result As Object = Nothing
        m_layers(m_currentLayer).Shapefile.SelectShapes(box, 0, MapWinGIS.SelectMode.INTERSECTION, result)
        Dim found As Integer() = If(TryCast(result, Integer()), New Integer() {})
        ClearSelectedShapes()
        For Each i As Integer In found
            AddByIndex(i, Color.Yellow)
        Next
        Dim info As New SelectionInfo(found)
        For Each p As IPlugin In m_plugins.ToArray()
            p.ShapesSelected(m_currentLayer, info)
        Next
    End Sub

    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If item.DropDownItems.Count = 0 Then ClickMenu(item.Name)
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        UnloadPlugins()
        MyBase.OnFormClosed(e)
    End Sub
#End Region

#Region "IMapWin"
    Private ReadOnly Property IMapWin_Layers As Layers Implements IMapWin.Layers
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property IMapWin_View As MapView Implements IMapWin.View
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property IMapWin_Menus As Menus Implements IMapWin.Menus
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property IMapWin_Project As Project Implements IMapWin.Project
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property IMapWin_StatusBar As MapStatusBar Implements IMapWin.StatusBar
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property IMapWin_PreviewMap As PreviewMap Implements IMapWin.PreviewMap
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property IMapWin_Plugins As Plugins Implements IMapWin.Plugins
        Get
            Return Me
        End Get
    End Property

    Private Sub RefreshMap() Implements IMapWin.Refresh
        picMap.Invalidate()
    End Sub

    ''' <summary>
    ''' An empty body in this stub, so the preview map never gets a picture; in MapWindow 4 this
    ''' call copies the main map's current view into the preview map.
    ''' </summary>
    Private Sub GetPictureFromMap() Implements PreviewMap.GetPictureFromMap
    End Sub

    Private Sub BroadcastMessage(ByVal Message As String) Implements Plugins.BroadcastMessage
        For Each p As IPlugin In m_plugins.ToArray()
            p.Message(Message, False)
        Next
    End Sub
#End Region

#Region "Layers"
    Private ReadOnly Property NumLayers As Integer Implements Layers.NumLayers
        Get
            Return m_layers.Count
        End Get
    End Property

    Private Function IsValidHandle(ByVal LayerHandle As Integer) As Boolean Implements Layers.IsValidHandle
        Return LayerHandle >= 0 AndAlso LayerHandle < m_layers.Count
    End Function

    Private ReadOnly Property LayerItem(ByVal LayerHandle As Integer) As Layer Implements Layers.Item
        Get
            If IsValidHandle(LayerHandle) Then Return m_layers(LayerHandle)
            Return Nothing
        End Get
    End Property

    ' Handles are 0..n-1 in load order.
    Private Function AddLayer(ByVal Filename As String) As Layer Implements Layers.Add
        Dim sf As New MapWinGIS.Shapefile
        If Not sf.Open(Filename) Then Return Nothing
        Dim lyr As New MapLayer(Me, m_layers.Count, Filename, sf)
        m_layers.Add(lyr)
        If m_layers.Count = 1 Then lyr.ZoomTo()
        m_modified = True
        picMap.Invalidate()
        Return lyr
    End Function

    Private Sub ClearLayers() Implements Layers.Clear
        m_layers.Clear()
        m_selected.Clear()
        m_currentLayer = -1
        picMap.Invalidate()
    End Sub

    Private Property CurrentLayer As Integer Implements Layers.CurrentLayer
        Get
            Return m_currentLayer
        End Get
        Set(ByVal value As Integer)
            m_currentLayer = value
        End Set
    End Property
#End Region

#Region "View, Draw, SelectedShapes"
    Private Property Extents As MapWinGIS.Extents Implements MapView.Extents
        Get
            Dim ext As New MapWinGIS.Extents
            Dim hw As Double = picMap.ClientSize.Width / 2 * m_scale
            Dim hh As Double = picMap.ClientSize.Height / 2 * m_scale
            ext.SetBounds(m_cx - hw, m_cy - hh, 0, m_cx + hw, m_cy + hh, 0)
            Return ext
        End Get
        Set(ByVal value As MapWinGIS.Extents)
            If value Is Nothing Then Return
            m_cx = (value.xMin + value.xMax) / 2
            m_cy = (value.yMin + value.yMax) / 2
            ' A box without size only recentres.
            Dim w As Double = Math.Abs(value.xMax - value.xMin), h As Double = Math.Abs(value.yMax - value.yMin)
            If w > 0 OrElse h > 0 Then
                m_scale = Math.Max(w / Math.Max(1, picMap.ClientSize.Width), h / Math.Max(1, picMap.ClientSize.Height))
            End If
            picMap.Invalidate()
        End Set
    End Property

    Private Property MapCursor As MapWinGIS.tkCursor Implements MapView.MapCursor
        Get
            Return m_cursor
        End Get
        Set(ByVal value As MapWinGIS.tkCursor)
            m_cursor = value
            Select Case value
                Case MapWinGIS.tkCursor.crsrCross : picMap.Cursor = Cursors.Cross
                Case MapWinGIS.tkCursor.crsrWait : picMap.Cursor = Cursors.WaitCursor
                Case Else : picMap.Cursor = Cursors.Default
            End Select
        End Set
    End Property

    Private Property CursorMode As MapWinGIS.tkCursorMode Implements MapView.CursorMode
        Get
            Return m_cursorMode
        End Get
        Set(ByVal value As MapWinGIS.tkCursorMode)
            m_cursorMode = value
        End Set
    End Property

    Private Sub PixelToProj(ByVal PixelX As Double, ByVal PixelY As Double, ByRef ProjX As Double, ByRef ProjY As Double) Implements MapView.PixelToProj
        ProjX = m_cx + (PixelX - picMap.ClientSize.Width / 2) * m_scale
        ProjY = m_cy - (PixelY - picMap.ClientSize.Height / 2) * m_scale
    End Sub

    Private Sub ProjToPixel(ByVal ProjX As Double, ByVal ProjY As Double, ByRef PixelX As Double, ByRef PixelY As Double) Implements MapView.ProjToPixel
        PixelX = picMap.ClientSize.Width / 2 + (ProjX - m_cx) / m_scale
        PixelY = picMap.ClientSize.Height / 2 - (ProjY - m_cy) / m_scale
    End Sub

    Private ReadOnly Property ViewDraw As Draw Implements MapView.Draw
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property ViewSelectedShapes As SelectedShapes Implements MapView.SelectedShapes
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The Projection argument is ignored here, and every drawing is stored and painted in map
    ''' coordinates, unlike MapWinGIS, where a dlScreenReferencedList drawing takes its coordinates
    ''' in screen pixels.
    ''' </summary>
    Private Function NewDrawing(ByVal Projection As MapWinGIS.tkDrawReferenceList) As Integer Implements Draw.NewDrawing
        m_currentDrawing = m_nextDrawing
        m_nextDrawing += 1
        m_drawings(m_currentDrawing) = New List(Of DrawItem)
        Return m_currentDrawing
    End Function

    Private Sub ClearDrawing(ByVal DrawHandle As Integer) Implements Draw.ClearDrawing
        m_drawings.Remove(DrawHandle)
        picMap.Invalidate()
    End Sub

    Private Sub DrawLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal PixelWidth As Integer, ByVal Color As Color) Implements Draw.DrawLine
        AddDrawItem(New DrawItem With {.X1 = x1, .Y1 = y1, .X2 = x2, .Y2 = y2, .Size = PixelWidth, .Color = Color})
    End Sub

    Private Sub DrawCircle(ByVal x As Double, ByVal y As Double, ByVal Radius As Double, ByVal Color As Color, ByVal Fill As Boolean) Implements Draw.DrawCircle
        AddDrawItem(New DrawItem With {.IsCircle = True, .X1 = x, .Y1 = y, .Size = Radius, .Color = Color, .Fill = Fill})
    End Sub

    Private Sub AddDrawItem(ByVal item As DrawItem)
        If Not m_drawings.ContainsKey(m_currentDrawing) Then NewDrawing(MapWinGIS.tkDrawReferenceList.dlSpatiallyReferencedList)
        m_drawings(m_currentDrawing).Add(item)
        picMap.Invalidate()
    End Sub

    Private Sub ClearSelectedShapes() Implements SelectedShapes.ClearSelectedShapes
        m_selected.Clear()
        picMap.Invalidate()
    End Sub

    Private Sub AddByIndex(ByVal Index As Integer, ByVal SelectColor As Color) Implements SelectedShapes.AddByIndex
        If m_selectedLayer <> m_currentLayer Then m_selected.Clear()
        m_selectedLayer = m_currentLayer
        m_selected.Add(New KeyValuePair(Of Integer, Color)(Index, SelectColor))
        picMap.Invalidate()
    End Sub
#End Region

#Region "Menus"
    Private Function AddMenu(ByVal Name As String) As Object Implements Menus.AddMenu
        Return AddMenu(Name, Nothing, Nothing, Name)
    End Function

    Private Function AddMenu(ByVal Name As String, ByVal ParentMenu As String, ByVal Picture As Object, ByVal Text As String) As Object Implements Menus.AddMenu
        If m_menuItems.ContainsKey(Name) Then Return m_menuItems(Name)
        Dim item As New ToolStripMenuItem(If(String.IsNullOrEmpty(Text), Name, Text)) With {.Name = Name, .Image = TryCast(Picture, Image)}
        AddHandler item.Click, AddressOf MenuItem_Click
        If ParentMenu IsNot Nothing AndAlso m_menuItems.ContainsKey(ParentMenu) Then
            m_menuItems(ParentMenu).DropDownItems.Add(item)
        Else
            mnuMain.Items.Add(item)
        End If
        m_menuItems(Name) = item
        Return item
    End Function

    Private Function RemoveMenu(ByVal Name As String) As Boolean Implements Menus.Remove
        If Not m_menuItems.ContainsKey(Name) Then Return False
        Dim item As ToolStripMenuItem = m_menuItems(Name)
        If item.OwnerItem IsNot Nothing Then
            CType(item.OwnerItem, ToolStripMenuItem).DropDownItems.Remove(item)
        Else
            mnuMain.Items.Remove(item)
        End If
        ' The item and everything below it.
        For Each key As String In m_menuItems.Keys.ToArray()
            Dim it As ToolStripItem = m_menuItems(key)
            While it IsNot Nothing AndAlso it IsNot item
                it = it.OwnerItem
            End While
            If it Is item Then m_menuItems.Remove(key)
        Next
        Return True
    End Function
#End Region

#Region "Project"
    Private ReadOnly Property ProjectFileName As String Implements Project.FileName
        Get
            Return m_projectFile
        End Get
    End Property

    Private Property Modified As Boolean Implements Project.Modified
        Get
            Return m_modified
        End Get
        Set(ByVal value As Boolean)
            m_modified = value
        End Set
    End Property

    ' From the project, else from the first layer's projection ("+units=").
    Private ReadOnly Property MapUnits As String Implements Project.MapUnits
        Get
            If Not String.IsNullOrEmpty(m_mapUnits) Then Return m_mapUnits
            Dim proj As String = ProjectProjection
            If proj.Contains("+proj=longlat") Then Return "Decimal Degrees"
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(proj, "\+units=(\S+)")
            If Not m.Success Then Return Nothing
            Select Case m.Groups(1).Value
                Case "m" : Return "Meters"
                Case "km" : Return "Kilometers"
                Case "ft", "us-ft" : Return "Feet"
                Case "mi", "us-mi" : Return "Miles"
            End Select
            Return Nothing
        End Get
    End Property

    ' From the project, else the first layer's .prj turned into a proj4 string by PROJ.
    Private ReadOnly Property ProjectProjection As String Implements Project.ProjectProjection
        Get
            If Not String.IsNullOrEmpty(m_projection) Then Return m_projection
            If m_layers.Count = 0 Then Return ""
            Dim prj As String = Path.ChangeExtension(m_layers(0).FileName, ".prj")
            If Not File.Exists(prj) Then Return ""
            Return Proj4.FromWkt(File.ReadAllText(prj).Trim())
        End Get
    End Property

    Private Function ProjectLoad(ByVal Filename As String) As Boolean Implements Project.Load
        Dim doc As New XmlDocument
        Try
            doc.Load(Filename)
        Catch ex As Exception
            MsgBox("Cannot read project " & Filename & ": " & ex.Message)
            Return False
        End Try
        ClearLayers()
        m_projectFile = Filename
        Dim root As XmlElement = doc.DocumentElement
        m_mapUnits = root.GetAttribute("MapUnits")
        m_projection = root.GetAttribute("Projection")
        Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(Filename))
        For Each el As XmlElement In root.SelectNodes("Layer")
            Dim f As String = el.GetAttribute("File")
            AddLayer(If(Path.IsPathRooted(f), f, Path.Combine(folder, f)))
        Next
        For Each p As IPlugin In m_plugins.ToArray()
            Dim el As XmlElement = root.SelectNodes("Plugin").Cast(Of XmlElement)().FirstOrDefault(Function(x) x.GetAttribute("Key") = p.GetType().FullName)
            p.ProjectLoading(Filename, If(el Is Nothing, "", el.GetAttribute("Settings")))
        Next
        m_modified = False
        Text = "MapWindow - " & Path.GetFileName(Filename)
        Return True
    End Function

    Private Function ProjectSave(ByVal Filename As String) As Boolean Implements Project.Save
        m_projectFile = Filename
        Dim doc As New XmlDocument
        Dim root As XmlElement = doc.AppendChild(doc.CreateElement("MapWindowProject"))
        If MapUnits <> "" Then root.SetAttribute("MapUnits", MapUnits)
        If ProjectProjection <> "" Then root.SetAttribute("Projection", ProjectProjection)
        Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(Filename)) & Path.DirectorySeparatorChar
        For Each lyr As MapLayer In m_layers
            Dim f As String = Path.GetFullPath(lyr.FileName)
            If f.StartsWith(folder) Then f = f.Substring(folder.Length)
            root.AppendChild(doc.CreateElement("Layer")).Attributes.Append(doc.CreateAttribute("File")).Value = f
        Next
        For Each p As IPlugin In m_plugins.ToArray()
            Dim settings As String = ""
            p.ProjectSaving(Filename, settings)
            Dim el As XmlElement = root.AppendChild(doc.CreateElement("Plugin"))
            el.SetAttribute("Key", p.GetType().FullName)
            el.SetAttribute("Settings", settings)
        Next
        Try
            doc.Save(Filename)
        Catch ex As Exception
            MsgBox("Cannot write project " & Filename & ": " & ex.Message)
            Return False
        End Try
        m_modified = False
        Text = "MapWindow - " & Path.GetFileName(Filename)
        Return True
    End Function
#End Region

#Region "StatusBar"
    Private Property ProgressBarValue As Integer Implements MapStatusBar.ProgressBarValue
        Get
            Return prgMain.Value
        End Get
        Set(ByVal value As Integer)
            prgMain.Value = Math.Max(0, Math.Min(100, value))
        End Set
    End Property

    Private Function AddPanel(ByVal Text As String, ByVal Position As Integer, ByVal Width As Integer, ByVal AutoSize As StatusBarPanelAutoSize) As StatusBarPanel Implements MapStatusBar.AddPanel
        Dim panel As New StatusBarPanel With {.Text = Text, .Width = Width, .AutoSize = AutoSize}
        sbrMain.Panels.Insert(Math.Max(0, Math.Min(sbrMain.Panels.Count, Position)), panel)
        Return panel
    End Function

    Private Sub RemovePanel(ByRef Panel As StatusBarPanel) Implements MapStatusBar.RemovePanel
        sbrMain.Panels.Remove(Panel)
    End Sub

    Private ReadOnly Property NumPanels As Integer Implements MapStatusBar.NumPanels
        Get
            Return sbrMain.Panels.Count
        End Get
    End Property

    ''' <summary>
    ''' An empty body in this stub, unlike MapWindow 4, which resizes the progress bar to fit the
    ''' status bar.
    ''' </summary>
    Private Sub ResizeProgressBar() Implements MapStatusBar.ResizeProgressBar
    End Sub
#End Region

#Region "Map window: drawing and mouse"
    Private Function ToPixel(ByVal x As Double, ByVal y As Double) As PointF
        Dim px, py As Double
        ProjToPixel(x, y, px, py)
        Return New PointF(CSng(px), CSng(py))
    End Function

    Private Sub picMap_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles picMap.Paint
        Dim g As Graphics = e.Graphics
        For Each lyr As MapLayer In m_layers
            Dim sf As MapWinGIS.Shapefile = lyr.Shapefile
            Dim isPoint As Boolean = sf.ShapefileType.ToString().Contains("POINT")
            For i As Integer = 0 To sf.NumShapes - 1
                Dim sel As Color = Color.Empty
                If m_selectedLayer = lyr.Handle Then
                    For Each s As KeyValuePair(Of Integer, Color) In m_selected
                        If s.Key = i Then sel = s.Value
                    Next
                End If
                Dim shp As MapWinGIS.Shape = sf.Shape(i)
                Dim pts(shp.numPoints - 1) As PointF
                For j As Integer = 0 To pts.Length - 1
                    pts(j) = ToPixel(shp.Point(j).x, shp.Point(j).y)
                Next
                If isPoint Then
                    Dim size As Single = Math.Max(1, lyr.ShapeSize(i))
                    Dim img As Image = lyr.ShapeImage(i)
                    For Each p As PointF In pts
                        If img IsNot Nothing Then
                            g.DrawImage(img, p.X - img.Width \ 2, p.Y - img.Height \ 2, img.Width, img.Height)
                            size = Math.Max(img.Width, img.Height)
                        Else
                            Using b As New SolidBrush(lyr.Color)
                                g.FillRectangle(b, p.X - size / 2, p.Y - size / 2, size, size)
                            End Using
                        End If
                        If Not sel.IsEmpty Then
                            Using pen As New Pen(sel, 2)
                                g.DrawRectangle(pen, p.X - size / 2 - 2, p.Y - size / 2 - 2, size + 4, size + 4)
                            End Using
                        End If
                    Next
                ElseIf pts.Length > 1 Then
                    Using pen As New Pen(If(sel.IsEmpty, lyr.Color, sel), Math.Max(1, lyr.ShapeSize(i)) + If(sel.IsEmpty, 0, 2))
                        g.DrawLines(pen, pts)
                    End Using
                End If
            Next
        Next
        For Each drawing As List(Of DrawItem) In m_drawings.Values
            For Each d As DrawItem In drawing
                Dim p1 As PointF = ToPixel(d.X1, d.Y1)
                If d.IsCircle Then
                    Dim r As Single = CSng(d.Size)
                    If d.Fill Then
                        Using b As New SolidBrush(d.Color)
                            g.FillEllipse(b, p1.X - r, p1.Y - r, 2 * r, 2 * r)
                        End Using
                    Else
                        Using pen As New Pen(d.Color)
                            g.DrawEllipse(pen, p1.X - r, p1.Y - r, 2 * r, 2 * r)
                        End Using
                    End If
                Else
                    Using pen As New Pen(d.Color, CSng(Math.Max(1, d.Size)))
                        g.DrawLine(pen, p1, ToPixel(d.X2, d.Y2))
                    End Using
                End If
            Next
        Next
        If Not m_dragRect.IsEmpty Then
            Using pen As New Pen(Color.Black) With {.DashStyle = Drawing2D.DashStyle.Dash}
                g.DrawRectangle(pen, m_dragRect)
            End Using
        End If
    End Sub

    Private Sub picMap_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles picMap.Resize
        picMap.Invalidate()
    End Sub

    Private Sub picMap_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picMap.MouseDown
        m_dragStart = e.Location
    End Sub

    Private Sub picMap_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picMap.MouseMove
        If e.Button = MouseButtons.Left AndAlso m_cursorMode = MapWinGIS.tkCursorMode.cmSelection Then
            m_dragRect = DragRect(e.Location)
            picMap.Invalidate()
        End If
    End Sub

    Private Sub picMap_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picMap.MouseUp
        Dim r As Rectangle = DragRect(e.Location)
        m_dragRect = Rectangle.Empty
        picMap.Invalidate()
        If m_cursorMode = MapWinGIS.tkCursorMode.cmSelection AndAlso (r.Width > 4 OrElse r.Height > 4) Then
            SelectBox(r)
        ElseIf m_cursorMode = MapWinGIS.tkCursorMode.cmSelection OrElse e.Button = MouseButtons.Left Then
            MapClick(e.X, e.Y)
        Else
            For Each p As IPlugin In m_plugins.ToArray()
                p.MapMouseUp(If(e.Button = MouseButtons.Right, 2, 4), 0, e.X, e.Y, False)
            Next
        End If
    End Sub

    Private Function DragRect(ByVal p As System.Drawing.Point) As Rectangle
        Return Rectangle.FromLTRB(Math.Min(p.X, m_dragStart.X), Math.Min(p.Y, m_dragStart.Y), Math.Max(p.X, m_dragStart.X), Math.Max(p.Y, m_dragStart.Y))
    End Function
#End Region

    ''' <summary>One line or circle of a drawing, in map coordinates (a circle's radius in pixels).</summary>
    Private Class DrawItem
        Public IsCircle, Fill As Boolean
        Public X1, Y1, X2, Y2, Size As Double
        Public Color As Color
    End Class

    ''' <summary>The shapes a selection found.</summary>
    Private Class SelectionInfo
        Implements SelectInfo
        Private ReadOnly m_found As Integer()

        Public Sub New(ByVal found As Integer())
            m_found = found
        End Sub

        Public ReadOnly Property NumSelected As Integer Implements SelectInfo.NumSelected
            Get
                Return m_found.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As SelectedShape Implements SelectInfo.Item
            Get
                Return New Found(m_found(Index))
            End Get
        End Property

        Private Class Found
            Implements SelectedShape
            Private ReadOnly m_index As Integer
            Public Sub New(ByVal index As Integer)
                m_index = index
            End Sub
            Public ReadOnly Property ShapeIndex As Integer Implements SelectedShape.ShapeIndex
                Get
                    Return m_index
                End Get
            End Property
        End Class
    End Class

    ''' <summary>WKT (.prj text) to a proj4 string through Debian's PROJ library.</summary>
    Private NotInheritable Class Proj4
        <DllImport("libproj.so.25")> Private Shared Function proj_context_create() As IntPtr
        End Function
        <DllImport("libproj.so.25")> Private Shared Sub proj_context_destroy(ByVal ctx As IntPtr)
        End Sub
        <DllImport("libproj.so.25", CharSet:=CharSet.Ansi)> Private Shared Function proj_create(ByVal ctx As IntPtr, ByVal definition As String) As IntPtr
        End Function
        <DllImport("libproj.so.25")> Private Shared Function proj_as_proj_string(ByVal ctx As IntPtr, ByVal pj As IntPtr, ByVal type As Integer, ByVal options As IntPtr) As IntPtr
        End Function
        <DllImport("libproj.so.25")> Private Shared Function proj_destroy(ByVal pj As IntPtr) As IntPtr
        End Function

        ''' <summary>The proj4 form, or the WKT itself when PROJ can't convert it.</summary>
        Public Shared Function FromWkt(ByVal wkt As String) As String
            Try
                Dim ctx As IntPtr = proj_context_create()
                Dim pj As IntPtr = proj_create(ctx, wkt)
                Dim result As String = Nothing
                If pj <> IntPtr.Zero Then
                    Dim s As IntPtr = proj_as_proj_string(ctx, pj, 1, IntPtr.Zero)  ' 1 = PJ_PROJ_4
                    If s <> IntPtr.Zero Then result = Marshal.PtrToStringAnsi(s)
                    proj_destroy(pj)
                End If
                proj_context_destroy(ctx)
                If Not String.IsNullOrEmpty(result) Then Return result
            Catch ex As Exception
            End Try
            Return wkt
        End Function
    End Class
End Class
