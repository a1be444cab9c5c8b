Imports MapWindow.Interfaces
Imports MapWinGIS
Imports System.Reflection
Imports System.IO
Imports System.Xml


''' <summary>
''' the plugin class for MW4
''' </summary>
''' <remarks>This class MUST be PUBLIC</remarks>
Public Class mwMSEWallsMain
    Implements IPlugin

    ' Metadata:
    ''' <summary>
    ''' The name of the plugin
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Name() As String Implements MapWindow.Interfaces.IPlugin.Name
        Get
            Return "MSE Walls Plugin"
        End Get
    End Property
    ''' <summary>
    ''' All plugins must have only ONE author
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Author() As String Implements MapWindow.Interfaces.IPlugin.Author
        Get
            Return "Sample Roads Center - Pat Doe"
        End Get
    End Property
    ''' <summary>
    ''' The License number for this plugin
    ''' Will be used in the future to activate additonal functionlity
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property SerialNumber() As String Implements MapWindow.Interfaces.IPlugin.SerialNumber
        Get
            Return "OCGHOFNASNKGD1C"
        End Get
    End Property
    ''' <summary>
    ''' Describes the purpose of this plugin
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Description() As String Implements MapWindow.Interfaces.IPlugin.Description
        Get
            Return "This plug-in accesses data associated with collision reports."
        End Get
    End Property
    ''' <summary>
    ''' The date the plug-in was built
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property BuildDate() As String Implements MapWindow.Interfaces.IPlugin.BuildDate
        Get
            ' This is the last-write time of the plugin assembly file, converted to a string.
            Return File.GetLastWriteTime(Me.GetType.Assembly.Location)
        End Get
    End Property
    ''' <summary>
    ''' Return the CURRENT version number
    ''' </summary>
    ''' <remarks>
    ''' Version should follow #.#.# convention
    ''' Change the AssemblyInfo.vb file to change the version number
    ''' </remarks>
    Public ReadOnly Property Version() As String Implements MapWindow.Interfaces.IPlugin.Version
        Get
            ' The file version of the plugin assembly is used, as set in AssemblyInfo.vb.
            Return FileVersionInfo.GetVersionInfo(Me.GetType.Assembly.Location).FileVersion
        End Get
    End Property


    'Standard Plugin Methods

    Public Sub Initialize(ByVal MapWin As MapWindow.Interfaces.IMapWin, ByVal ParentHandle As Integer) Implements MapWindow.Interfaces.IPlugin.Initialize
        ' The active form is recorded again on each menu click and mouse-up.
        mainForm = Form.ActiveForm
        g_plugin = Me
        g_dlayers = New ArrayList
        g_dlayers.Add(New DrawLayer)
        ' The last draw layer in g_dlayers becomes g_dlayer; with the single layer added
        ' above, that is the new one.
        Dim i As Integer = 1
        For Each d As DrawLayer In g_dlayers
            If i = g_dlayers.Count Then
                g_dlayer = d
            End If
            i += 1
        Next
        ' Failures in menu registration or in the startup project load are swallowed, so
        ' Initialize always returns normally.
        Try
            g_MapWin = MapWin
            g_MapWin.Menus.AddMenu("MSE Walls")
            g_MapWin.Menus.AddMenu("NewProject", "MSE Walls", Nothing, "Create a New MSE Walls Project")
            g_MapWin.Menus.AddMenu("LoadProject", "MSE Walls", Nothing, "Load MSE Walls Project")
            g_MapWin.Menus.AddMenu("AddWall", "MSE Walls", Nothing, "Add New MSE Wall Location")
            g_MapWin.Menus.AddMenu("SelectWalls", "MSE Walls", Nothing, "Select MSE Walls From The Screen")
            g_MapWin.Menus.AddMenu("GotoWall", "MSE Walls", Nothing, "Goto A MSE Wall")
            g_MapWin.Menus.AddMenu("SelectWallByAttribute", "MSE Walls", Nothing, "Select A Wall By Its Attributes")
            g_MapWin.Menus.AddMenu("MergeProjects", "MSE Walls", Nothing, "Merge Another MSE Walls Project Into This One")
            g_MapWin.Menus.AddMenu("UpdateLocations", "MSE Walls", Nothing, "Update the Route and Milepoint/Address Information for all walls")
            'automatically load the project file that is open at startup
            If g_MapWin.Project.FileName <> "" Then
                LoadProjectInfo(g_MapWin.Project.FileName)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ItemClicked(ByVal ItemName As String, ByRef Handled As Boolean) Implements IPlugin.ItemClicked
        'this method is called whenever a user-defined menu is clicked in MapWindow
        'you should process all your menus here
        'especially those that you added in your initialize method
        'set the handled property equal to true
        'to inform MapWindow that there is no need for any additional processing
        '(no need for it to interpret the menu itself)

        'Respond to user interface
        mainForm = Form.ActiveForm
        ' Handled is set up front; Case Else resets it so that menu items not owned by this
        ' plugin are still processed elsewhere.
        Handled = True
        Select Case ItemName
            Case "NewProject" 'a new project is being created
                '1. open db connection
                Dim fdbconn As New frmDBConnection
                fdbconn.ShowDialog()


            Case "LoadProject" 'a project is being loaded
                '1. open shape files if available
                Dim open As New OpenFileDialog
                open.Filter = "MSE Walls Project|*.mwprj"
                If open.ShowDialog() = DialogResult.OK Then
                    ' The validity check below uses g_connString as it stands after this load,
                    ' which fills it through ProjectLoading and LoadProjectInfo.
                    g_MapWin.Project.Load(open.FileName)
                    'Check to see if this is an acceptable project
                    Try
                        Dim myc As New OleDb.OleDbConnection(g_connString)
                        myc.Open()
                        Try
                            Dim testTable As New DataTable
                            ' ID=-1 returns no rows. The query only proves that the
                            ' MSEWallGeneral table exists and can be read, which is the test
                            ' for a valid walls database.
                            Dim da As New OleDb.OleDbDataAdapter("select * from MSEWallGeneral where ID=-1", myc)
                            da.Fill(testTable)
                        Catch ex As Exception
                            MsgBox("Invalid MSE Wall Project")
                            g_MapWin.Layers.Clear()
                            g_connString = ""
                            g_dbName = ""
                        End Try
                        ' This still runs after the inner catch, because that catch consumes
                        ' the query error.
                        myc.Close()
                    Catch ex As Exception
                        MsgBox("Invalid MSE Wall Project")
                        g_MapWin.Layers.Clear()
                        g_connString = ""
                        g_dbName = ""
                    End Try

                End If

            Case "AddWall" 'a new wall is going to be added
                If CheckConnectionString() Then
                    Dim newMSEWall As New frmMSEWall
                    newMSEWall.Show()
                End If

            Case "SelectWalls" 'select walls by clicking or drawing a box
                If CheckConnectionString() Then
                    ' g_shapeLH is refreshed before it is made the current layer for
                    ' selection.
                    ResetLayerHandle()
                    g_MapWin.Layers.CurrentLayer = g_shapeLH
                    g_MapWin.View.CursorMode = MapWinGIS.tkCursorMode.cmSelection
                End If
            Case "GotoWall" 'jump to a wall via ID, road name and milemarker or gps point
                If CheckConnectionString() Then
                    Dim findWall As New frmLocateWall
                    findWall.Show()


                End If
            Case "MergeProjects" 'add walls from another project to this one
                If CheckConnectionString() Then
                    Dim mergeProjects As New frmMergeProjects
                    mergeProjects.ShowDialog()
                End If
            Case "SelectWallByAttribute" 'select a wall by its attributes
                If CheckConnectionString() Then
                    Dim s As String = "SELECT * from MSEWallGeneral"
                    Dim cn As New OleDb.OleDbConnection(g_connString)
                    cn.Open()
                    Dim results As New DataTable
                    Dim da As New OleDb.OleDbDataAdapter(s, cn)
                    Try
                        da.Fill(results)
                    Finally
                        cn.Close()
                    End Try
                    ' An empty wall table skips the dialog entirely.
                    If Not results.Rows.Count = 0 Then
                        Dim wallIDs As New ArrayList
                        Dim sba As New frmSelectByAttribute(wallIDs, results, "Select Walls By Attributes.", "ID")
                        sba.ShowDialog()
                        ' wallIDs is read back after the dialog closes; if it is still
                        ' empty, no wall list is shown.
                        If Not wallIDs.Count = 0 Then
                            Dim wallList As New frmSelectWall
                            wallList.loadWalls(wallIDs)
                            wallList.Show()
                        End If
                    End If
                End If
            Case "UpdateLocations"
                If CheckConnectionString() Then
                    Dim updateFrm As New frmLocationBatchUpdate
                    updateFrm.ShowDialog()
                End If
            Case Else 'the user did not select any item for this plug-in
                Handled = False
        End Select

    End Sub

    Public Sub MapMouseUp(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseUp
        mainForm = Form.ActiveForm
        ' Point-capture mode: one map click is converted from pixels to projected map
        ' coordinates and handed to the waiting form. frmRLGettingPoint takes precedence when
        ' both forms are set.
        If gettingPoint Then 'process form load(point shapefile) in forms
            If Not frmRLGettingPoint Is Nothing Then
                Dim xproj, yproj As Double
                g_MapWin.View.PixelToProj(x, y, xproj, yproj)
                frmRLGettingPoint.txtX.Text = xproj
                frmRLGettingPoint.txtY.Text = yproj
                ' The flag is cleared so that only the first click after a request is
                ' captured.
                gettingPoint = False
                frmRLGettingPoint.BringToFront()
                frmRLGettingPoint.FindRoad()
            ElseIf Not frmGettingPoint Is Nothing Then
                Dim xproj, yproj As Double
                g_MapWin.View.PixelToProj(x, y, xproj, yproj)
                frmGettingPoint.txtX.Text = xproj
                frmGettingPoint.txtY.Text = yproj
                gettingPoint = False
                frmGettingPoint.BringToFront()
                frmGettingPoint.FindRoad()
            End If
        End If
    End Sub


    Public Sub Message(ByVal msg As String, ByRef Handled As Boolean) Implements IPlugin.Message
        '*** handle a message being sent from weblauncher
        ' Handle Parsing of incoming msg string and set 'handled' to true
        Dim msgstring() As String
        ' The expected format is "mseplugin:GPSReply:<payload>", where the payload is
        ' "GPSFail" or "x,y". The first token is compared case-insensitively and the second
        ' case-sensitively.
        msgstring = Split(msg, ":")
        If msgstring(0).ToLower = "mseplugin" Then
            If msgstring(1) = "GPSReply" Then
                If Not g_FrmCheckingForGPS Is Nothing Then
                    If msgstring(2) = "GPSFail" Then
                        g_FrmCheckingForGPS.cmdFromGPS.Enabled = False
                    Else
                        g_FrmCheckingForGPS.cmdFromGPS.Enabled = True
                    End If
                    ' Each waiting form reference is cleared after one reply, so a later reply
                    ' does not update it again.
                    g_FrmCheckingForGPS = Nothing
                End If
                If Not g_FrmGettingGPSInfo Is Nothing Then
                    If Not msgstring(2) = "GPSFail" Then
                        Dim latLong() As String
                        latLong = Split(msgstring(2), ",")
                        ' The first comma-separated value goes to X and the second to Y.
                        g_FrmGettingGPSInfo.txtX.Text = latLong(0)
                        g_FrmGettingGPSInfo.txtY.Text = latLong(1)
                        g_FrmGettingGPSInfo.FindRoad()
                        g_FrmGettingGPSInfo = Nothing
                    Else
                        MsgBox("No Info From GPS Device")
                        g_FrmGettingGPSInfo = Nothing
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub ShapesSelected(ByVal Handle As Integer, ByVal SelectInfo As MapWindow.Interfaces.SelectInfo) Implements IPlugin.ShapesSelected
        'if the plugin itself will select shapes, they should use this 
        'method so that other plug-ins are notified that the shape selection 
        'has changed
        ResetLayerHandle()

        ' Only selections on the walls layer are handled; selections on other layers are
        ' ignored.
        If Not g_MapWin.Layers.CurrentLayer = g_shapeLH Then
            Exit Sub
        End If

        If SelectInfo.NumSelected > 1 Then
            Dim theSF As Shapefile
            theSF = g_MapWin.Layers.Item(g_shapeLH).GetObject
            Dim sList As New ArrayList
            Dim thiswallID As Integer
            For i As Integer = 0 To SelectInfo.NumSelected - 1
                ' Column 0 of the walls shapefile holds the wall ID. Several selected shapes
                ' open the list form, one opens the wall form, and none does nothing.
                thiswallID = theSF.CellValue(0, SelectInfo(i).ShapeIndex)
                sList.Add(thiswallID)
            Next
            Dim wallList As New frmSelectWall
            wallList.loadWalls(sList)
            wallList.Show()
        ElseIf SelectInfo.NumSelected = 1 Then
            Dim theSF As Shapefile
            theSF = g_MapWin.Layers.Item(g_shapeLH).GetObject
            Dim thisWallID As Integer = theSF.CellValue(0, SelectInfo(0).ShapeIndex)
            Dim findWall As New frmMSEWall
            findWall.WallID = thisWallID
            findWall.Show()
        End If

    End Sub

    Public Sub Terminate() Implements IPlugin.Terminate
        'this is called when the plug-in is unloaded
        'from MapWindow. You should not ask the user if they
        'really want to close the plug-in here even if it may
        'have unsaved changes (there should be code in your application
        'to query for this when you close your application)
        'also do not call this directly from your code
        Try
            ' Errors while removing the menu are ignored during unload.
            g_MapWin.Menus.Remove("MSE Walls")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Load the plugin info file and attempt to load in shapefile and database
    ''' </summary>
    ''' <param name="ProjectFile">A mapwindow project file to examine for plugin info</param>
    ''' <remarks></remarks>
    Private Sub LoadProjectInfo(ByVal ProjectFile As String)
        Dim plugInfo As New PluginInfo(ProjectFile)
        ' The PluginInfo object is created before this empty-name check.
        If ProjectFile = "" Then
            Exit Sub
        Else
            ' The process-wide current directory is set to the project's folder so that the
            ' Path.GetFullPath calls below resolve the relative paths stored in the project
            ' file against that folder.
            IO.Directory.SetCurrentDirectory(New IO.FileInfo(ProjectFile).DirectoryName)
        End If

        Try
            ' If there is no project file do nothing.
            If ProjectFile = "" Then
                Return
            End If
            ' Initilize the plugin info variables.
            g_dbName = ""
            g_sfName = ""
            g_connString = ""
            g_roadSFname = ""
            Dim root As XmlElement
            ' If there is no project (*.mwprj) info then return
            Try
                ' When the plugin root cannot be read, the method returns with all four paths
                ' left empty.
                root = plugInfo.RetrieveElement(g_PluginInfoRoot)
            Catch
                Return
            End Try
            ' attempt to get the database file name from the project file.
            If root IsNot Nothing Then
                Dim dbInfo As XmlElement = root.Item("DBInfo")
                Dim pathName As String
                Dim connectionString As String
                Dim shapeFileName As String
                Dim roadFileName As String
                If dbInfo IsNot Nothing Then
                    Dim elem As XmlElement
                    Dim conn As XmlElement
                    Dim shape As XmlElement
                    Dim rdShp As XmlElement
                    elem = dbInfo.Item("DatabaseName")
                    If elem IsNot Nothing Then
                        pathName = elem.InnerText
                        ' A database name without a connection string is treated as no
                        ' database at all, so both are blanked.
                        conn = dbInfo.Item("ConnectionString")
                        If conn IsNot Nothing Then
                            connectionString = conn.InnerText
                        Else
                            pathName = ""
                            connectionString = ""
                        End If
                        shape = dbInfo.Item("ShapeFile")
                        If shape IsNot Nothing Then
                            shapeFileName = shape.InnerText
                        Else
                            shapeFileName = ""
                        End If
                        rdShp = dbInfo.Item("RoadShapeFile")
                        If rdShp IsNot Nothing Then
                            roadFileName = rdShp.InnerText
                        Else
                            roadFileName = ""
                        End If
                        elem = dbInfo.Item("RoadName")
                        If elem IsNot Nothing Then
                            g_RoadNameField = elem.InnerText
                        End If
                        elem = dbInfo.Item("FromLeft")
                        If elem IsNot Nothing Then
                            g_FromLeftField = elem.InnerText
                        End If

                        elem = dbInfo.Item("ToLeft")
                        If elem IsNot Nothing Then
                            g_ToLeftField = elem.InnerText
                        End If
                        elem = dbInfo.Item("FromRight")
                        If elem IsNot Nothing Then
                            g_FromRightField = elem.InnerText
                        End If
                        elem = dbInfo.Item("ToRight")
                        If elem IsNot Nothing Then
                            g_ToRightField = elem.InnerText
                        End If
                        elem = dbInfo.Item("PrefixDir")
                        If elem IsNot Nothing Then
                            g_PrefixDirField = elem.InnerText
                        End If
                        elem = dbInfo.Item("City")
                        If elem IsNot Nothing Then
                            g_CityField = elem.InnerText
                        End If
                        elem = dbInfo.Item("StartMile")
                        If elem IsNot Nothing Then
                            g_StartMileField = elem.InnerText
                        End If
                        elem = dbInfo.Item("EndMile")
                        If elem IsNot Nothing Then
                            g_EndMileField = elem.InnerText
                        End If
                    Else
                        pathName = ""
                        connectionString = ""
                        shapeFileName = ""
                        roadFileName = ""
                    End If
                Else
                    pathName = ""
                    connectionString = ""
                    shapeFileName = ""
                    roadFileName = ""
                End If
                If Not pathName = "" Then
                    g_dbName = Path.GetFullPath(pathName)
                Else
                    g_dbName = ""
                End If
                If Not shapeFileName = "" Then
                    g_sfName = Path.GetFullPath(shapeFileName)
                Else
                    g_sfName = ""
                End If
                If Not roadFileName = "" Then
                    g_roadSFname = Path.GetFullPath(roadFileName)
                Else
                    g_roadSFname = ""
                End If
                ' The stored connection string holds the relative database path, so it is
                ' swapped for the absolute one. For example, "Data Source=walls.mdb" with
                ' DatabaseName "walls.mdb" and a project in C:\proj becomes "Data
                ' Source=C:\proj\walls.mdb".
                g_connString = Replace(connectionString, pathName, g_dbName)
                Try
                    ' The last nine characters of g_dbName are dropped to form g_ProjectPath.
                    ' When g_dbName is shorter than nine characters, for example empty, Remove
                    ' throws and g_ProjectPath keeps its previous value.
                    g_ProjectPath = g_dbName.Remove(g_dbName.Length - 9, 9)
                Catch ex As Exception

                End Try

                ' open database file
                If Not g_connString = "" Then
                    clsDBFunctions.UpdateDatabase()
                    FirstTimeSetIcons = True
                    SetIcons()
                End If
            End If
        Catch emsg As Exception
            'If there is an error report the error.
            MsgBox("Error in LoadProjectInfo()" & vbCr & "Message = " & emsg.Message, MsgBoxStyle.Critical, g_pluginName)
        End Try
    End Sub

    Private Sub SaveProjectInfo(ByVal ProjectFile As String)
        Dim plugInfo As New PluginInfo(ProjectFile)
        Try
            Dim root As XmlElement = plugInfo.CreateElement(g_PluginInfoRoot)
            Dim dBnode As XmlElement
            dBnode = plugInfo.CreateElement("DBInfo")
            Dim element As XmlElement
            Dim connectionstring As String
            Dim pathName As String
            Dim SF As String
            Dim roadSF As String
            If Not g_dbName = "" Then
                ' This is the reverse of the load step: paths are written relative to the
                ' project file so the project folder can be moved as a whole. Field-name
                ' settings are still written when no database is set.
                pathName = GetRelativePath(g_dbName, ProjectFile)
                ' The absolute database path inside the connection string is replaced by the
                ' relative one, which LoadProjectInfo later expands again.
                connectionstring = Replace(g_connString, g_dbName, pathName)
                SF = GetRelativePath(g_sfName, ProjectFile)
                roadSF = GetRelativePath(g_roadSFname, ProjectFile)
            Else
                pathName = ""
                connectionstring = ""
                SF = ""
                roadSF = ""
            End If
            element = plugInfo.CreateElement("DatabaseName")
            element.InnerText = pathName
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("ConnectionString")
            element.InnerText = connectionstring
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("ShapeFile")
            element.InnerText = SF
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("RoadShapeFile")
            element.InnerText = roadSF
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("RoadName")
            element.InnerText = g_RoadNameField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("FromLeft")
            element.InnerText = g_FromLeftField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("ToLeft")
            element.InnerText = g_ToLeftField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("FromRight")
            element.InnerText = g_FromRightField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("ToRight")
            element.InnerText = g_ToRightField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("PrefixDir")
            element.InnerText = g_PrefixDirField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("City")
            element.InnerText = g_CityField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("StartMile")
            element.InnerText = g_StartMileField
            dBnode.AppendChild(element)
            element = plugInfo.CreateElement("EndMile")
            element.InnerText = g_EndMileField
            dBnode.AppendChild(element)
            root.AppendChild(dBnode)
            ' The finished plugin element is added and the project file is saved in one step;
            ' errors are reported by the catch below.
            plugInfo.Add(root)
            plugInfo.Save()
        Catch emsg As Exception
            MsgBox("Error in SaveProjectInfo()" & vbCr & "Message = " & emsg.Message, MsgBoxStyle.Critical, g_pluginName)
        End Try
    End Sub

    'Here are some events you can use in your code

    Public Sub ProjectLoading(ByVal ProjectFile As String, ByVal SettingsString As String) Implements IPlugin.ProjectLoading
        'occurs when a new project has successfully been loaded by mapwindow
        'this event will be raised.
        Try
            LoadProjectInfo(ProjectFile)
        Catch emsg As Exception
            MsgBox("Error in ProjectLoading()" & vbCr & "Message = " & emsg.Message, MsgBoxStyle.Exclamation, "TAMS Signs")
        End Try
    End Sub

    Public Sub ProjectSaving(ByVal ProjectFile As String, ByRef SettingsString As String) Implements IPlugin.ProjectSaving
        'occurs when a new project is saving
        Try
            SaveProjectInfo(ProjectFile)
        Catch emsg As Exception
            MsgBox("Error in ProjectSaving()" & vbCr & "Message = " & emsg.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    Private Function GetRelativePath(ByVal AbsPath As String, ByVal Reference As String) As String
        If AbsPath = "" Then Return ""
        Dim absPathName As String = Path.GetDirectoryName(AbsPath) & Path.DirectorySeparatorChar
        Dim referencePath As String = Path.GetDirectoryName(Reference) & Path.DirectorySeparatorChar
        If absPathName.StartsWith(referencePath) Then
            ' A file in the reference folder or below it keeps the part of its path below that
            ' folder. For example, C:\proj\walls.mdb against C:\proj\a.mwprj gives "walls.mdb"
            ' and C:\proj\db\walls.mdb gives "db\walls.mdb". A folder outside the reference
            ' folder, or one differing only in letter case, falls through to return the
            ' absolute path.
            Return absPathName.Remove(0, referencePath.Length) & Path.GetFileName(AbsPath)
        End If
        Return AbsPath
    End Function

    Private Function CheckConnectionString() As Boolean
        If g_connString = "" Then
            ' Any earlier connection dialog is disposed before a new one is created, so only
            ' one is held in g_fdbconn.
            If Not g_fdbconn Is Nothing Then
                g_fdbconn.Dispose()
                g_fdbconn = Nothing
            End If
            '1. open db connection
            g_fdbconn = New frmDBConnection
            ' The return value depends only on whether g_connString is non-empty after the
            ' dialog, not on the DialogResult. g_havedatabase records whether the user
            ' cancelled.
            Dim response As DialogResult = g_fdbconn.ShowDialog()
            If response = DialogResult.Cancel Then
                g_havedatabase = False
            Else
                g_havedatabase = True
            End If
        End If
        If g_connString = "" Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Sub LayersCleared() Implements IPlugin.LayersCleared

    End Sub
    Public Sub LayerSelected(ByVal Handle As Integer) Implements IPlugin.LayerSelected

    End Sub
    Public Sub LayerRemoved(ByVal Handle As Integer) Implements IPlugin.LayerRemoved

    End Sub

    Public Sub LayersAdded(ByVal Layers() As MapWindow.Interfaces.Layer) Implements IPlugin.LayersAdded

    End Sub

    Public Sub LegendDoubleClick(ByVal Handle As Integer, ByVal Location As MapWindow.Interfaces.ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendDoubleClick

    End Sub

    Public Sub LegendMouseDown(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As MapWindow.Interfaces.ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendMouseDown

    End Sub

    Public Sub LegendMouseUp(ByVal Handle As Integer, ByVal Button As Integer, ByVal Location As MapWindow.Interfaces.ClickLocation, ByRef Handled As Boolean) Implements IPlugin.LegendMouseUp

    End Sub

    Public Sub MapDragFinished(ByVal Bounds As System.Drawing.Rectangle, ByRef Handled As Boolean) Implements IPlugin.MapDragFinished

    End Sub


    Public Sub MapExtentsChanged() Implements IPlugin.MapExtentsChanged

    End Sub

    Public Sub MapMouseDown(ByVal Button As Integer, ByVal Shift As Integer, ByVal x As Integer, ByVal y As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseDown

    End Sub

    Public Sub MapMouseMove(ByVal ScreenX As Integer, ByVal ScreenY As Integer, ByRef Handled As Boolean) Implements IPlugin.MapMouseMove

    End Sub


End Class


Public Class MyListItem
    Public DisplayItem As String
    Public HiddenItem As Object

    Public Sub New(ByVal display As String, ByVal hidden As Object)
        DisplayItem = display
        HiddenItem = hidden
    End Sub
    ''' <summary>
    ''' List controls display ToString, so users see DisplayItem while HiddenItem carries the
    ''' associated value.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayItem
    End Function
End Class

Public Class NameShape
    Public Name As String
    Public Shape As Integer

    Public Sub GoToMe(ByRef CollisionSF As Shapefile, ByRef StartExtents As Extents, ByVal Radius As Integer)
        ' The item named "Start" restores the saved starting view instead of zooming to a
        ' shape.
        If Name = "Start" Then
            g_MapWin.View.Extents = StartExtents
        Else
            Dim newExtents As New Extents
            Dim cPoint As MapWinGIS.Point
            cPoint = CollisionSF.Shape(Shape).Point(0)
            ' This builds a square of 8 × Radius centred on the shape's first point. For
            ' example, Radius 100 at (5000, 2000) gives x 4600–5400 and y 1600–2400.
            newExtents.SetBounds(cPoint.x - 4 * Radius, cPoint.y - 4 * Radius, cPoint.Z, cPoint.x + 4 * Radius, cPoint.y + 4 * Radius, cPoint.Z)
            g_MapWin.View.Extents = newExtents
        End If
    End Sub

    Public Sub GoToMeAddress(ByRef CollisionSF As Shapefile)
        Dim newExtents As New Extents
        Dim cPoint As MapWinGIS.Point
        cPoint = CollisionSF.Shape(Shape).Point(0)
        ' Shape is used both as an index into CollisionSF and as a selection index on the
        ' roads layer, so it must be valid in both.
        g_MapWin.Layers.CurrentLayer = g_roadsLH
        g_MapWin.View.SelectedShapes.ClearSelectedShapes()
        g_MapWin.View.SelectedShapes.AddByIndex(Shape, Color.Violet)
        ' The current view size is kept and only recentred. For example, a view 1000 units
        ' wide gives wdth 500, so the new x range is the point ±500.
        Dim wdth As Double = (g_MapWin.View.Extents.xMax - g_MapWin.View.Extents.xMin) / 2
        Dim hght As Double = (g_MapWin.View.Extents.yMax - g_MapWin.View.Extents.yMin) / 2
        newExtents.SetBounds(cPoint.x - wdth, cPoint.y - hght, cPoint.Z, cPoint.x + wdth, cPoint.y + hght, cPoint.Z)
        g_MapWin.View.Extents = newExtents
    End Sub

    Public Sub New(ByVal n As String, ByVal s As Integer)
        Name = n
        Shape = s
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
