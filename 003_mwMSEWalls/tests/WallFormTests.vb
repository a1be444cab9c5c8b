' Jobs of the wall form (issue 6): add a wall from the menu, open and edit one from the map, new
' inspection then open it, files by category and large-project links; saving without a number.
Public Class WallFormTests
    ''' <summary>
    ''' Both fields are set by NewWallForm and read by Db, WallsLayer and the closing Host.Close, so
    ''' each test begins with NewWallForm.
    ''' </summary>
    Private Host As MapWindow.frmMain
    Private Proj As String

    Private Function Db() As String
        Return Proj & "MSEDB.mdb"
    End Function

    ''' <summary>A host with a new project; then menu AddWall and the new wall form.</summary>
    Private Function NewWallForm() As frmMSEWall
        Host = NewHost()
        Dim dir = TempDir()
        Proj = NewProject(Host, MakeRoads(dir), dir, "Walls")
        Host.ClickMenu("AddWall")
        Return Application.OpenForms.OfType(Of frmMSEWall)().Last()
    End Function

    ''' <summary>
    ''' Fills the wall form and presses Save. The type is an index into the wall-type list, and the
    ''' route and milepost are fixed. The same form is returned so a test can go on with it or close
    ''' it.
    ''' </summary>
    Private Function SaveWall(ByVal f As frmMSEWall, ByVal number As String, ByVal type As Integer, ByVal x As String, ByVal y As String) As frmMSEWall
        f.txtWallNumber.Text = number
        f.cboWallType.SelectedIndex = type
        f.txtX.Text = x
        f.txtY.Text = y
        f.txtStateRoute.Text = "SR-201"
        f.txtMilePost.Text = "10.7"
        f.cmdSave.PerformClick()
        Return f
    End Function

    ''' <summary>
    ''' Reads the walls layer through the map rather than from the file, so it shows what the
    ''' plug-in holds in memory. ResetLayerHandle runs before g_shapeLH is read.
    ''' </summary>
    Private Function WallsLayer() As MapWinGIS.Shapefile
        ResetLayerHandle()
        Return MapWin(Host).Layers(g_shapeLH).GetObject()
    End Function

    <Fact> Sub AddWallMakesRowFoldersAndPointWithIcon()
        SaveWall(NewWallForm(), "W-7", 3, "424100", "4506050")
        ' Single() also checks that exactly one row was written.
        Dim row = Query(Db, "select * from MSEWallGeneral").Rows.Cast(Of DataRow).Single()
        ' WallType is compared as text through ToString, but the other columns are compared as
        ' stored, so the coordinates and milepost must be kept as strings.
        Assert.Equal({"W-7", "3", "424100", "4506050", "SR-201", "10.7"},
                     {row("WallNumber"), row("WallType").ToString, row("GPSCoordinatesWest"), row("GPSCoordinatesNorth"), row("StateRoute"), row("MilePost")})
        ' Each saved wall gets these nine category folders inside a folder named after its wall
        ' number under Wall Data.
        For Each folder In {"Inspection Files", "Inspection Photos", "Situation and Layout", "Specifications", "Shop Drawings", "Calculations", "General Photos", "Miscellaneous", "Construction Photos"}
            Assert.True(Directory.Exists(Proj & "Wall Data/W-7/" & folder), folder)
        Next
        Dim sf As New MapWinGIS.Shapefile
        sf.Open(Proj & "MSE Walls.shp")
        Assert.Equal(1, sf.NumShapes)
        ' Field 0 holds the database ID, field 2 the route and field 3 the milepoint, following
        ' the field order the new project created.
        Assert.Equal({row("ID").ToString, "SR-201", "10.7"}, {sf.CellValue(0, 0).ToString, sf.CellValue(2, 0), sf.CellValue(3, 0)})
        Assert.Equal(424100.0, sf.Shape(0).Point(0).x)
        Assert.Equal(3, MapWin(Host).Layers(g_shapeLH).Shapes(0).ShapePointImageListID)
        Host.Close()
    End Sub

    ''' <summary>
    ''' With a blank number, exactly one message box is shown and answered, and nothing reaches the
    ''' database, the walls layer or the Wall Data folder.
    ''' </summary>
    <Fact> Sub SavingWithoutWallNumberWritesNothing()
        Dim f = NewWallForm()
        MsgBoxTexts.Clear()
        AnswerMsgBox()
        SaveWall(f, "", 1, "424100", "4506050")
        Assert.Single(MsgBoxTexts)
        Assert.Equal(0, Query(Db, "select * from MSEWallGeneral").Rows.Count)
        Assert.Equal(0, WallsLayer().NumShapes)
        Assert.Empty(Directory.GetDirectories(Proj & "Wall Data"))
        Host.Close()
    End Sub

    <Fact> Sub WallSelectedOnMapOpensAndSavesAChange()
        ' The first form is closed so that the wall form found after the map click is the one the
        ' click opened.
        SaveWall(NewWallForm(), "W-1", 2, "424100", "4506050").Close()
        Dim id As Integer = Query(Db, "select ID from MSEWallGeneral").Rows(0)(0)
        ' The host selects on the current layer and calls ShapesSelected with what it found.
        MapWin(Host).Layers.CurrentLayer = g_shapeLH
        MapWin(Host).View.CursorMode = MapWinGIS.tkCursorMode.cmSelection
        Dim px, py As Double
        ' Turns the wall's map coordinates into screen pixels so that the click lands on its
        ' point.
        MapWin(Host).View.ProjToPixel(424100, 4506050, px, py)
        Host.MapClick(CInt(px), CInt(py))
        Dim f = Application.OpenForms.OfType(Of frmMSEWall)().Last()
        Assert.Equal(id, f.WallID)
        Assert.Equal({"W-1", "2", "SR-201"}, {f.txtWallNumber.Text, f.cboWallType.SelectedIndex.ToString, f.txtStateRoute.Text})
        f.txtAddress.Text = "150 W SR-201"
        ' Changes the type to 5 and moves X. The save must update the same row and move the
        ' existing point rather than add a second one, and the icon must follow the new type.
        f.cboWallType.SelectedIndex = 5
        f.txtX.Text = "424300"
        f.cmdSave.PerformClick()
        Dim row = Query(Db, "select * from MSEWallGeneral where ID=@p0", id).Rows(0)
        Assert.Equal({"150 W SR-201", "5", "424300"}, {row("Address"), row("WallType").ToString, row("GPSCoordinatesWest")})
        Assert.Equal(1, WallsLayer().NumShapes)
        Assert.Equal(424300.0, WallsLayer().Shape(0).Point(0).x)
        Assert.Equal(5, MapWin(Host).Layers(g_shapeLH).Shapes(0).ShapePointImageListID)
        Host.Close()
    End Sub

    <Fact> Sub NewInspectionMakesNineRowsThenOpens()
        Dim f = SaveWall(NewWallForm(), "W-2", 0, "424100", "4506050")
        Dim opened As New List(Of Integer)
        ' The inspection form is counted only if its first drop-down has items, which shows it
        ' loaded fully. Closing it lets the click that opened it return.
        Dim seen As Action(Of Form) = Sub(i)
                                          Dim insp As frmMSEWallInspection = i
                                          ' Loaded: the drop-downs are filled from the lookups.
                                          If insp.ComboBox1.Items.Count > 0 Then opened.Add(insp.InspectionID)
                                          insp.Close()
                                      End Sub
        ' An answer is queued before each of the two clicks, because each click shows the
        ' inspection form once.
        AnswerForm("frmMSEWallInspection", seen)
        f.cmdNewInspection.PerformClick()
        Dim id As Integer = Query(Db, "select ID from GeneralInspection where WallID=@p0", f.WallID).Rows(0)(0)
        ' Each of the eight detail tables gets one row for the inspection, besides its
        ' GeneralInspection row, for nine rows in all.
        For Each table In {"DrainageInspection", "MSEWallJointsInspection", "WallFacingInspection", "MSETopOfWallInspection",
                           "FoundationConditionsAndStabilityInspection", "MetalCorrosionInspection", "ImpactandCollisionInspection", "MiscInspection"}
            Assert.Equal(1, Query(Db, "select * from " & table & " where InspectionID=@p0 and WallID=@p1", id, f.WallID).Rows.Count)
        Next
        Assert.Equal(1, f.lstInspections.Items.Count)
        AnswerForm("frmMSEWallInspection", seen)
        f.lstInspections.SelectedIndex = 0
        f.cmdOpenInspection.PerformClick()
        ' Both the new inspection and the reopened one loaded with the same ID.
        Assert.Equal({id, id}, opened)
        Host.Close()
    End Sub

    <Fact> Sub AddFileAndLinkLargeProjectFile()
        Dim f = SaveWall(NewWallForm(), "W-3", 0, "424100", "4506050")
        Dim src = Path.Combine(TempDir(), "plan.txt")
        File.WriteAllText(src, "plan")
        f.cboFileCategory.SelectedIndex = 1   ' Specifications
        AnswerFileDialog(src)
        ' The description contains a slash. The expected stored name replaces it with an
        ' underscore, adds a (1) prefix and keeps the source extension, and the database keeps the
        ' path relative to the wall folder with a backslash.
        AnswerInputBox("Plan A/B")
        f.cmdAddFile.PerformClick()
        Dim row = Query(Db, "select * from MSEWallSpecificationsFiles").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"Plan A/B", "Specifications\(1)Plan A_B.txt", f.WallID.ToString}, {row("Description"), row("FileName"), row("WallID").ToString})
        Assert.Equal("plan", File.ReadAllText(Proj & "Wall Data/W-3/Specifications/(1)Plan A_B.txt"))
        Assert.Equal(1, f.lstFiles.Items.Count)

        ' A large-project file is inserted directly with ID 4. The link made for it is named with
        ' (1) and the description, while its content names the target file (4)Soils.pdf.
        Execute(Db, "insert into LargeProjectFiles (ID, Description, FileName) values (4, 'Soils', '(4)Soils.pdf')")
        f.cboFileCategory.SelectedIndex = 5   ' Miscellaneous
        AnswerForm("frmLargeProjectData", Sub(l)
                                               Ctl(Of ListBox)(l, "ListBox1").SelectedIndex = 0
                                               Click(l, "cmdOk")
                                           End Sub)
        f.cmdAddLargeProjectFile.PerformClick()
        row = Query(Db, "select * from MSEWallMiscFiles").Rows.Cast(Of DataRow).Single()
        ' isLargeProject goes through CBool so the check holds whatever type the column reads back
        ' as.
        Assert.Equal({"Soils", "True", "4"}, {row("Description"), CBool(row("isLargeProject")).ToString, row("LargeProjectID").ToString})
        Assert.True(File.Exists(Proj & "Wall Data/W-3/Miscellaneous/(1)Soils.lnk"))
        Assert.Contains("(4)Soils.pdf", File.ReadAllText(Proj & "Wall Data/W-3/Miscellaneous/(1)Soils.lnk"))
        Host.Close()
    End Sub
End Class
