' Shared test helpers for the MSE Walls plug-in: the host stand-in with the plug-in, a roads shapefile,
' a new project made through the plug-in's own dialog, walls and database look-ups (answering the
' modal dialogs is in Dialogs.vb).

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Support
    ''' <summary>A host window with the plug-in loaded, as the host loads it (AddPlugin → Initialize),
    ''' and the plug-in's globals as at a fresh start of the program.</summary>
    Public Function NewHost() As MapWindow.frmMain
        g_connString = Nothing : g_dbName = Nothing : g_sfName = Nothing : g_roadSFname = Nothing
        g_shapeLH = Nothing : g_roadsLH = Nothing : g_ProjectPath = "" : FirstTimeSetIcons = True
        g_RoadNameField = "Alias" : g_FromLeftField = "FROMLEFT" : g_ToLeftField = "TOLEFT" : g_FromRightField = "FROMRIGHT"
        g_ToRightField = "TORIGHT" : g_PrefixDirField = "PREFIX_DIR" : g_CityField = "City" : g_StartMileField = "StartMileP" : g_EndMileField = "EndMile"
        ' Under the test runner Application.StartupPath is the runner's folder, not the host's; the
        ' build puts the template below this test's folder as it does below the host's.
        g_NewDBPath = Path.Combine(Path.GetDirectoryName(New Uri(GetType(Support).Assembly.CodeBase).LocalPath), "Plugins", "mwMSEWalls", "newMSEWallsDB.mdb")
        Dim host As New MapWindow.frmMain
        host.Show()
        host.AddPlugin(CType(Activator.CreateInstance(GetType(mwMSEWallsMain)), IPlugin))
        ' A message box nobody answers is closed after 20 s (its text recorded as "Unanswered: …"),
        ' so a test fails instead of hanging the run.
        Dim seen As New Dictionary(Of Form, Date)
        Dim guard As New Timer With {.Interval = 1000}
        AddHandler guard.Tick, Sub()
                                   If host.IsDisposed Then guard.Stop() : guard.Dispose() : Return
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToArray()
                                       If Not seen.ContainsKey(f) Then seen(f) = Date.Now
                                       If (Date.Now - seen(f)).TotalSeconds > 20 Then
                                           Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           MsgBoxTexts.Add("Unanswered: " & If(fld Is Nothing, f.Text, CStr(fld.GetValue(f))))
                                           f.DialogResult = DialogResult.Cancel
                                       End If
                                   Next
                               End Sub
        guard.Start()
        Application.DoEvents()
        Return host
    End Function

    Public Function MapWin(ByVal host As MapWindow.frmMain) As IMapWin
        Return CType(host, IMapWin)
    End Function

    Public Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "mse" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Public Const UtmPrj As String = "PROJCS[""NAD_1983_UTM_Zone_12N"",GEOGCS[""GCS_North_American_1983"",DATUM[""D_North_American_1983"",SPHEROID[""GRS_1980"",6378137.0,298.257222101]],PRIMEM[""Greenwich"",0.0],UNIT[""Degree"",0.0174532925199433]],PROJECTION[""Transverse_Mercator""],PARAMETER[""False_Easting"",500000.0],PARAMETER[""False_Northing"",0.0],PARAMETER[""Central_Meridian"",-111.0],PARAMETER[""Scale_Factor"",0.9996],PARAMETER[""Latitude_Of_Origin"",0.0],UNIT[""Meter"",1.0]]"
    Public ReadOnly RoadFields As String() = {"Alias", "FROMLEFT", "TOLEFT", "FROMRIGHT", "TORIGHT", "PREFIX_DIR", "City", "StartMileP", "EndMile"}

    ''' <summary>A roads line shapefile in NAD83 UTM zone 12N: route "SR-201" east-west and "I-15"
    ''' north-south, two segments each, crossing at (424000, 4506000). Returns the .shp path.</summary>
    Public Function MakeRoads(ByVal folder As String) As String
        Dim file As String = Path.Combine(folder, "SampleRoads.shp")
        Dim sf As New MapWinGIS.Shapefile
        sf.CreateNew(file, MapWinGIS.ShpfileType.SHP_POLYLINE)
        sf.StartEditingShapes(True)
        For i As Integer = 0 To RoadFields.Length - 1
            Dim t As MapWinGIS.FieldType = If(i = 0 Or i = 5 Or i = 6, MapWinGIS.FieldType.STRING_FIELD, If(i > 6, MapWinGIS.FieldType.DOUBLE_FIELD, MapWinGIS.FieldType.INTEGER_FIELD))
            sf.EditInsertField(New MapWinGIS.Field With {.Name = RoadFields(i), .Type = t, .Width = 20}, i)
        Next
        ' Alias, FROMLEFT, TOLEFT, FROMRIGHT, TORIGHT, PREFIX_DIR, City, StartMileP, EndMile; x1, y1, x2, y2
        Dim rows As Object()() = {
            New Object() {"SR-201", 101, 199, 100, 198, "W", "Salt Lake", 10.0, 10.62, 423000.0, 4506000.0, 424000.0, 4506000.0},
            New Object() {"SR-201", 201, 299, 200, 298, "E", "Salt Lake", 10.62, 11.24, 424000.0, 4506000.0, 425000.0, 4506000.0},
            New Object() {"I-15", 1, 99, 2, 98, "S", "Salt Lake", 300.0, 300.62, 424000.0, 4505000.0, 424000.0, 4506000.0},
            New Object() {"I-15", 101, 199, 102, 198, "N", "Salt Lake", 300.62, 301.24, 424000.0, 4506000.0, 424000.0, 4507000.0}}
        For s As Integer = 0 To rows.Length - 1
            Dim shp As New MapWinGIS.Shape
            shp.Create(MapWinGIS.ShpfileType.SHP_POLYLINE)
            shp.InsertPoint(New MapWinGIS.Point With {.x = rows(s)(9), .y = rows(s)(10)}, 0)
            shp.InsertPoint(New MapWinGIS.Point With {.x = rows(s)(11), .y = rows(s)(12)}, 1)
            sf.EditInsertShape(shp, s)
            For f As Integer = 0 To RoadFields.Length - 1
                sf.EditCellValue(f, s, rows(s)(f))
            Next
        Next
        sf.StopEditingShapes(True, True)
        sf.Close()
        System.IO.File.WriteAllText(Path.ChangeExtension(file, ".prj"), UtmPrj)
        Return file
    End Function

    ''' <summary>Makes a project as a user does: menu NewProject, "new" database and wall layer, the
    ''' roads typed in, folder and name, OK; the field-name dialog is answered by fieldNames (if
    ''' given) and its Ok. Returns the project folder (ending in a separator).</summary>
    Public Function NewProject(ByVal host As MapWindow.frmMain, ByVal roads As String, ByVal parent As String, ByVal name As String,
                               Optional ByVal fieldNames As Action(Of Form) = Nothing) As String
        AnswerForm("frmSelectFieldNames", Sub(f)
                                               If fieldNames IsNot Nothing Then fieldNames(f)
                                               Click(f, "Button1")
                                           End Sub)
        AnswerForm("frmDBConnection", Sub(f) FillNewProject(f, roads, parent, name))
        host.ClickMenu("NewProject")
        Return Path.Combine(parent, name) & Path.DirectorySeparatorChar
    End Function

    ''' <summary>Fills frmDBConnection for a new project and presses OK. With roads Nothing the roads
    ''' are picked with the Select Layer dialog (its first line layer on the map).</summary>
    Public Sub FillNewProject(ByVal f As Form, ByVal roads As String, ByVal parent As String, ByVal name As String)
        Click(f, "NewDBButton")
        Click(f, "NewSFButton")
        If roads Is Nothing Then
            AnswerForm("frmSelectLayer", Sub(s) Click(s, "btnOK"))
            Click(f, "btnOpenRoadShapefile")
        Else
            Ctl(Of TextBox)(f, "tboxRoadShapefilePath").Text = roads
        End If
        Ctl(Of TextBox)(f, "tboxProjectPath").Text = parent
        Ctl(Of TextBox)(f, "tboxProjectName").Text = name
        Click(f, "btnOK")
    End Sub

    ''' <summary>Adds a wall to a project: a MSEWallGeneral row and a point in "MSE Walls.shp".</summary>
    Public Sub AddWall(ByVal projectDir As String, ByVal id As Integer, ByVal wallNumber As String, ByVal wallType As Integer, ByVal x As Double, ByVal y As Double)
        Execute(Path.Combine(projectDir, "MSEDB.mdb"), "insert into MSEWallGeneral (ID, WallNumber, WallType, GPSCoordinatesWest, GPSCoordinatesNorth) values (@p0, @p1, @p2, @p3, @p4)",
                id, wallNumber, wallType, x.ToString(), y.ToString())
        Dim sf As New MapWinGIS.Shapefile
        sf.Open(Path.Combine(projectDir, "MSE Walls.shp"))
        sf.StartEditingShapes(True)
        Dim shp As New MapWinGIS.Shape
        shp.Create(MapWinGIS.ShpfileType.SHP_POINT)
        shp.InsertPoint(New MapWinGIS.Point With {.x = x, .y = y}, 0)
        Dim n As Integer = sf.NumShapes
        sf.EditInsertShape(shp, n)
        sf.EditCellValue(0, n, id)
        sf.StopEditingShapes(True, True)
        sf.Close()
    End Sub

    ''' <summary>Rows of a query on a project database (SQLite, read directly).</summary>
    Public Function Query(ByVal db As String, ByVal sql As String, ParamArray values As Object()) As DataTable
        Using cn As New SqliteConnection("Data Source=" & db), cmd As New SqliteCommand(sql, cn)
            cn.Open()
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim dt As New DataTable
            dt.Load(cmd.ExecuteReader())
            Return dt
        End Using
    End Function

    Public Sub Execute(ByVal db As String, ByVal sql As String, ParamArray values As Object())
        Using cn As New SqliteConnection("Data Source=" & db), cmd As New SqliteCommand(sql, cn)
            cn.Open()
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
