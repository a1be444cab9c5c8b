' Jobs of issue 5: new project, load project, a database asked for when none is set.
Public Class ProjectTests
    ''' <summary>
    ''' The field-name dialog callback runs when the plug-in shows that dialog. It records the roads
    ''' fields offered in ComboBox1 and types "Alias" into ComboBox7, and the test expects that
    ''' value back as the City entry of the settings file.
    ''' </summary>
    <Fact> Sub NewProjectMakesFolderLayersAndFieldNames()
        Dim host = NewHost()
        Dim dir = TempDir()
        Dim roads = MakeRoads(dir)
        Dim shown As New List(Of String)
        Dim proj = NewProject(host, roads, dir, "Job1", Sub(f)
                                                           shown.AddRange(Ctl(Of ComboBox)(f, "ComboBox1").Items.Cast(Of String)())
                                                           Ctl(Of ComboBox)(f, "ComboBox7").Text = "Alias"
                                                       End Sub)
        ' The offered names must be exactly RoadFields, in the same order, which is the field
        ' order MakeRoads gave the roads shapefile.
        Assert.Equal(RoadFields, shown.ToArray())
        ' NewProject returns the project folder ending in a separator, so file names are simply
        ' appended. The roads shapefile is expected to be copied in as Roads, together with its
        ' .prj.
        For Each f In {"MSEDB.mdb", "MSE Walls.shp", "MSE Walls.shx", "MSE Walls.dbf", "Roads.shp", "Roads.shx", "Roads.dbf", "Roads.prj", "Job1.mwprj", "Job1.plinf"}
            Assert.True(File.Exists(proj & f), f)
        Next
        Assert.True(Directory.Exists(proj & "Wall Data") And Directory.Exists(proj & "Large Project Data"))
        ' The expected value is written 3L because SQLite's max() comes back boxed as a Long.
        ' Assert.Equal against an Object also compares the boxed types, so a plain 3 would fail.
        Assert.Equal(3L, Query(proj & "MSEDB.mdb", "select max(Version) from tblVersion").Rows(0)(0))
        Dim walls As New MapWinGIS.Shapefile
        walls.Open(proj & "MSE Walls.shp")
        ' These are the walls layer's fields in order; AddWall writes the wall ID into the first
        ' one.
        Assert.Equal({"MSEWALLID", "RNUMBER", "ROUTE", "MILEPOINT"}, Enumerable.Range(0, walls.NumFields).Select(Function(i) walls.Field(i).Name).ToArray())
        Dim info As New Xml.XmlDocument
        info.Load(proj & "Job1.plinf")
        Dim db = info.SelectSingleNode("//DBInfo")
        Assert.Equal("MSEDB.mdb", db("DatabaseName").InnerText)
        Assert.Equal("Roads.shp", db("RoadShapeFile").InnerText)
        Assert.Equal("Alias", db("City").InnerText)
        Dim m = MapWin(host)
        ' Exactly two layers are expected: the wall points under g_shapeLH and the roads under
        ' g_roadsLH.
        Assert.Equal(2, m.Layers.NumLayers)
        Assert.Equal(Color.Green, m.Layers(g_shapeLH).Color)
        Assert.Equal(MapWinGIS.tkPointType.ptSquare, m.Layers(g_shapeLH).PointType)
        Assert.Equal(Color.Black, m.Layers(g_roadsLH).Color)
        host.Close()
    End Sub

    ''' <summary>
    ''' Tests the connection twice: first against the database template at g_NewDBPath, which must
    ''' succeed, then against a text file named .mdb, which must fail.
    ''' </summary>
    <Fact> Sub TestConnectionTellsGoodFromBad()
        Dim host = NewHost()
        Dim bad = Path.Combine(TempDir(), "notadb.mdb")
        File.WriteAllText(bad, "not a database")
        MsgBoxTexts.Clear()
        AnswerForm("frmDBConnection", Sub(f)
                                          Dim cs = Ctl(Of TextBox)(f, "tboxConnectionString")
                                          cs.Text = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & g_NewDBPath & ";Mode=ReadWrite|Share Deny None;Persist Security Info=False"
                                          ' Message-box answers are queued before the click that
                                          ' raises the box; the bad file gets two queued answers.
                                          AnswerMsgBox()
                                          Click(f, "btnTestConnection")
                                          cs.Text = cs.Text.Replace(g_NewDBPath, bad)
                                          AnswerMsgBox()
                                          AnswerMsgBox()
                                          Click(f, "btnTestConnection")
                                          ' Cancel closes the dialog, so no project is made and
                                          ' MsgBoxTexts holds only the connection messages, in the
                                          ' order shown.
                                          Click(f, "btnCancel")
                                      End Sub)
        host.ClickMenu("NewProject")
        Assert.Equal("Connection successful", MsgBoxTexts(0))
        Assert.StartsWith("Invalid Connection", MsgBoxTexts(1))
        host.Close()
    End Sub

    ''' <summary>
    ''' Closing the host and making a new one resets every plug-in global in NewHost, so whatever
    ''' the assertions find after LoadProject can only have come from the project files.
    ''' </summary>
    <Fact> Sub LoadProjectRestoresSettingsAndWallIcons()
        Dim host = NewHost()
        Dim dir = TempDir()
        Dim proj = NewProject(host, MakeRoads(dir), dir, "Job2", Sub(f) Ctl(Of ComboBox)(f, "ComboBox1").Text = "City")
        ' A wall of type 3 is written straight into the database and the walls shapefile, without
        ' going through the wall form.
        AddWall(proj, 1, "W-1", 3, 424100, 4506050)
        host.Close()
        host = NewHost()
        AnswerFileDialog(proj & "Job2.mwprj")
        host.ClickMenu("LoadProject")
        Assert.Equal(proj & "MSEDB.mdb", g_dbName)
        Assert.Contains(proj & "MSEDB.mdb", g_connString)
        Assert.Equal("City", g_RoadNameField)
        Dim m = MapWin(host)
        Assert.Equal(2, m.Layers.NumLayers)
        ' Wall type 3 is expected to show as image-list icon 3 on that wall's point.
        Assert.Equal(MapWinGIS.tkPointType.ptImageList, m.Layers(g_shapeLH).Shapes(0).PointType)
        Assert.Equal(3, m.Layers(g_shapeLH).Shapes(0).ShapePointImageListID)
        ' Once loaded, nothing holds the database file open.
        Assert.DoesNotContain(proj & "MSEDB.mdb", Directory.GetFiles("/proc/self/fd").Select(Function(f) Mono.Unix.UnixPath.TryReadLink(f)))
        ' The host's own File > Open does the same through ProjectLoading.
        g_connString = Nothing
        ' g_connString was cleared just before, so finding the database path in it again shows
        ' that this second open set it.
        AnswerFileDialog(proj & "Job2.mwprj")
        host.ClickMenu("mnuOpen")
        Assert.Contains(proj & "MSEDB.mdb", g_connString)
        ' Loaded again in the same session, the new walls layer gets the icons too.
        Assert.NotNull(CType(m.Layers(g_shapeLH), MapWindow.MapLayer).ShapeImage(0))
        host.Close()
    End Sub

    ''' <summary>
    ''' The project file is saved outside the project folder, first in the folder above it and then
    ''' in a sibling folder. After each reload, the database, walls and roads paths must still lead
    ''' to existing files.
    ''' </summary>
    <Fact> Sub AProjectSavedAboveOrBesideItsFolderReloads()
        Dim host = NewHost()
        Dim dir = TempDir()
        NewProject(host, MakeRoads(dir), dir, "Job4")
        Directory.CreateDirectory(Path.Combine(dir, "Job"))
        For Each f In {Path.Combine(dir, "Job4.mwprj"), Path.Combine(dir, "Job", "Job4.mwprj")}
            MapWin(host).Project.Save(f)
            MapWin(host).Project.Load(f)
            Assert.True(File.Exists(g_dbName) And File.Exists(g_sfName) And File.Exists(g_roadSFname), f)
        Next
        host.Close()
    End Sub

    ''' <summary>
    ''' The road shapefile entry is blanked in the settings file before reloading, so each save must
    ''' write the database name without it.
    ''' </summary>
    <Fact> Sub SavingWithoutRoadShapefileOrOverABadSettingsFileKeepsTheDatabase()
        Dim host = NewHost()
        Dim dir = TempDir()
        Dim proj = NewProject(host, MakeRoads(dir), dir, "Job5")
        Dim info As New Xml.XmlDocument
        info.Load(proj & "Job5.plinf")
        info.SelectSingleNode("//RoadShapeFile").InnerText = ""
        info.Save(proj & "Job5.plinf")
        MapWin(host).Project.Load(proj & "Job5.mwprj")
        ' Saved under another name, then again over that settings file made unreadable.
        For Each unreadable In {False, True}
            ' Both statements after Then belong to the single-line If. On the second pass,
            ' Copy.plinf is replaced by XML that cannot be parsed and one message-box answer is
            ' queued; the save must still leave a readable file that holds the database name.
            If unreadable Then File.WriteAllText(proj & "Copy.plinf", "<PluginInfo>") : AnswerMsgBox()
            MapWin(host).Project.Save(proj & "Copy.mwprj")
            info.Load(proj & "Copy.plinf")
            Assert.Equal("MSEDB.mdb", info.SelectSingleNode("//DatabaseName").InnerText)
        Next
        host.Close()
    End Sub

    ''' <summary>
    ''' The database is swapped for a SQLite file that holds only an unrelated table. Loading must
    ''' be refused, with no layers added and the connection string left empty.
    ''' </summary>
    <Fact> Sub LoadingAProjectWithoutWallTablesIsRefused()
        Dim host = NewHost()
        Dim dir = TempDir()
        Dim proj = NewProject(host, MakeRoads(dir), dir, "Job2b")
        host.Close()
        File.Delete(proj & "MSEDB.mdb")
        ' Execute opens a connection to the deleted path, and Microsoft.Data.Sqlite creates a new
        ' database file on open before the table is made.
        Execute(proj & "MSEDB.mdb", "create table Other (ID int)")
        host = NewHost()
        MsgBoxTexts.Clear()
        AnswerFileDialog(proj & "Job2b.mwprj")
        ' Two message-box answers are queued before the load, and the refusal text must be among
        ' the recorded texts.
        AnswerMsgBox()
        AnswerMsgBox()
        host.ClickMenu("LoadProject")
        Assert.Contains("Invalid MSE Wall Project", MsgBoxTexts)
        Assert.Equal(0, MapWin(host).Layers.NumLayers)
        Assert.Equal("", g_connString)
        host.Close()
    End Sub

    ''' <summary>
    ''' No project is open, only a roads layer added by hand, so SelectWalls must first ask for a
    ''' database through frmDBConnection.
    ''' </summary>
    <Fact> Sub AMenuItemNeedingADatabaseAsksForOne()
        Dim host = NewHost()
        Dim dir = TempDir()
        MapWin(host).Layers.Add(MakeRoads(dir))
        AnswerForm("frmSelectFieldNames", Sub(f) Click(f, "Button1"))
        ' With roads Nothing, FillNewProject picks the roads through the Select Layer dialog,
        ' which takes the first line layer on the map: the one added above.
        AnswerForm("frmDBConnection", Sub(f) FillNewProject(f, Nothing, dir, "Job3"))
        host.ClickMenu("SelectWalls")
        Assert.Contains("Job3", g_connString)
        ' The picked roads must have been copied into the new Job3 folder, and SelectWalls must
        ' then have gone on to switch the map to selection mode.
        Assert.True(File.Exists(Path.Combine(dir, "Job3", "Roads.dbf")))
        Assert.Equal(MapWinGIS.tkCursorMode.cmSelection, MapWin(host).View.CursorMode)
        host.Close()
    End Sub
End Class
