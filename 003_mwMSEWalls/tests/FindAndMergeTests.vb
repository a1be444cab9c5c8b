' Jobs of finding walls and merging projects (issue 9): select walls on the map, go to a wall by
' number, select walls by attribute, merge another project into this one; and their error paths.
Public Class FindAndMergeTests
    Private Host As MapWindow.frmMain

    ''' <summary>A host with a new project (forms left open by earlier tests closed first); walls
    ''' are then added with AddWall.</summary>
    Private Function NewWallsProject(ByVal name As String) As String
        ' Forms left open by an earlier test are closed first, so that later lookups in this test
        ' that use Single() or Last() on OpenForms see only this test's forms. ToArray takes a
        ' copy because closing a form changes the OpenForms collection while the loop walks it.
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Close()
        Next
        Host = NewHost()
        Dim dir = TempDir()
        ' Callers append file names such as "MSEDB.mdb" or "MSE Walls.prj" straight onto the
        ' returned string, so it serves as the project folder prefix.
        Return NewProject(Host, MakeRoads(dir), dir, name)
    End Function

    ''' <summary>Menu AddWall, the fields typed, Save; the wall form is left open.</summary>
    Private Function AddWall(ByVal number As String, ByVal x As Double, ByVal y As Double, ByVal route As String, ByVal milePost As String) As frmMSEWall
        ' The newest wall form is taken with Last() because forms from earlier AddWall calls may
        ' still be open. AddWall leaves its form open so that callers can either keep using it, as
        ' AddInspectionAndFiles does, or Close it.
        Host.ClickMenu("AddWall")
        Dim f = Application.OpenForms.OfType(Of frmMSEWall)().Last()
        f.txtWallNumber.Text = number
        f.txtX.Text = x.ToString
        f.txtY.Text = y.ToString
        f.txtStateRoute.Text = route
        f.txtMilePost.Text = milePost
        f.cmdSave.PerformClick()
        Return f
    End Function

    Private Sub ThreeWalls()
        ' W1 and W2 lie 30 map units apart in x and 10 in y, so one box can hold both of them. W3
        ' lies 850 units north of W1, so a click on it picks W3 alone.
        AddWall("W1", 424100, 4506050, "SR-201", "10.7").Close()
        AddWall("W2", 424130, 4506060, "SR-201", "10.73").Close()
        AddWall("W3", 424000, 4506900, "I-15", "301.1").Close()
    End Sub

    Private Function WallID(ByVal number As String) As Integer
        ' The query is parameterised, with @p0 standing for number. Rows(0) throws when no wall
        ' has that number, and that exception fails the test.
        Return CInt(Query(g_dbName, "select ID from MSEWallGeneral where WallNumber=@p0", number).Rows(0)(0))
    End Function

    Private Function OpenWallForms() As frmMSEWall()
        Return Application.OpenForms.OfType(Of frmMSEWall)().ToArray()
    End Function

    ''' <summary>The pixel box around the given map points, grown by 5 pixels.</summary>
    Private Function Box(ParamArray xy As Double()) As Rectangle
        ' r starts as an empty rectangle. The first point therefore assigns its square to r
        ' directly, because a union with the empty rectangle at the origin would stretch the box
        ' out to pixel (0,0).
        Dim r As Rectangle = Nothing
        For i = 0 To xy.Length - 1 Step 2
            Dim px, py As Double
            MapWin(Host).View.ProjToPixel(xy(i), xy(i + 1), px, py)
            ' Each point becomes a 10×10 square centred on its pixel. For example, pixels
            ' (100,200) and (130,190) give squares that union to X 95, Y 185, width 40, height 20.
            Dim p As New Rectangle(CInt(px) - 5, CInt(py) - 5, 10, 10)
            r = If(i = 0, p, Rectangle.Union(r, p))
        Next
        Return r
    End Function

    ''' <summary>Blue pixels of the host window, raised, on the (Xvfb) screen: the wall circle.</summary>
    Private Function CirclePixels() As Integer
        ' The window is raised, repainted and given a DoEvents pass so that its paint messages are
        ' handled first. CopyFromScreen reads the screen itself, not the form, so a covered or
        ' stale window would be captured as it is.
        Host.BringToFront()
        Host.Refresh()
        Application.DoEvents()
        Dim b As New Bitmap(Host.Width, Host.Height)
        Using g = Graphics.FromImage(b)
            g.CopyFromScreen(Host.Location, Point.Empty, Host.Size)
        End Using
        Dim n = 0
        For i = 0 To b.Width - 1
            For j = 0 To b.Height - 1
                ' Only pixels exactly equal to Color.Blue's ARGB value count. The result is
                ' therefore nonzero whenever any pure blue pixel shows on the screen.
                If b.GetPixel(i, j).ToArgb = Color.Blue.ToArgb Then n += 1
            Next
        Next
        Return n
    End Function

    Private Sub AssertCentredOn(ByVal x As Double, ByVal y As Double)
        Dim ex = MapWin(Host).View.Extents
        ' The centre is the mean of the extents. For example, xMin 424080 and xMax 424180 give
        ' 424130. The 3 asks for equality to three decimal places.
        Assert.Equal(x, (ex.xMin + ex.xMax) / 2, 3)
        Assert.Equal(y, (ex.yMin + ex.yMax) / 2, 3)
    End Sub

    <Fact> Sub SelectWallsOnTheMap()
        NewWallsProject("Find")
        ThreeWalls()
        Host.ClickMenu("SelectWalls")
        Assert.Equal(CInt(g_shapeLH), MapWin(Host).Layers.CurrentLayer)
        Assert.Equal(MapWinGIS.tkCursorMode.cmSelection, MapWin(Host).View.CursorMode)

        Dim c = Box(424000, 4506900)
        ' Box puts X at the point's pixel minus 5, so X+5 and Y+5 hit W3's own pixel.
        Host.MapClick(c.X + 5, c.Y + 5)
        ' A single selected wall opens its wall form directly, while two selected walls open the
        ' frmSelectWall list instead.
        Assert.Equal({WallID("W3")}, OpenWallForms().Select(Function(f) f.WallID))
        OpenWallForms().Single().Close()

        Host.SelectBox(Box(424100, 4506050, 424130, 4506060))
        Dim list = Application.OpenForms.OfType(Of frmSelectWall)().Single()
        ' Each list item reads "[number] route milepost", in the order the walls were added.
        Assert.Equal({"[W1] SR-201 10.7", "[W2] SR-201 10.73"}, list.ListBox1.Items.Cast(Of Object).Select(Function(i) i.ToString))
        ' Index 1 is W2. The checks that follow show that Goto centres the map on it and draws the
        ' circle, and that View opens its form, closes the list and clears the circle.
        list.ListBox1.SelectedIndex = 1
        list.cmdGotoWall.PerformClick()
        AssertCentredOn(424130, 4506060)
        Assert.NotEqual(0, CirclePixels())
        list.cmdView.PerformClick()
        Assert.Equal({WallID("W2")}, OpenWallForms().Select(Function(f) f.WallID))
        Assert.Empty(Application.OpenForms.OfType(Of frmSelectWall)())
        Assert.Equal(0, CirclePixels())
        Host.Close()
    End Sub

    <Fact> Sub SelectionOnAnotherLayerOpensNothing()
        NewWallsProject("Find")
        ThreeWalls()
        Host.ClickMenu("SelectWalls")
        ' The roads layer is made current after SelectWalls has already picked the wall layer. A
        ' box over W1 must then open neither a wall form nor the list.
        MapWin(Host).Layers.CurrentLayer = CInt(g_roadsLH)
        Host.SelectBox(Box(424100, 4506050, 424130, 4506000))
        Assert.Empty(OpenWallForms())
        Assert.Empty(Application.OpenForms.OfType(Of frmSelectWall)())
        Host.Close()
    End Sub

    <Fact> Sub GotoWallByNumber()
        NewWallsProject("Find")
        ThreeWalls()
        Host.ClickMenu("GotoWall")
        Dim f = Application.OpenForms.OfType(Of frmLocateWall)().Single()
        f.txtWallNumber.Text = "W3"
        f.cmdLocate.PerformClick()
        AssertCentredOn(424000, 4506900)
        Assert.NotEqual(0, CirclePixels())
        ' Load opens W3's form and hides the locate form without closing it, which the Visible
        ' check confirms.
        f.cmdLoad.PerformClick()
        Assert.Equal({WallID("W3")}, OpenWallForms().Select(Function(w) w.WallID))
        Assert.False(f.Visible)
        Host.Close()
    End Sub

    <Fact> Sub GotoUnknownWallNumberSaysSo()
        NewWallsProject("Find")
        ThreeWalls()
        Host.ClickMenu("GotoWall")
        Dim f = Application.OpenForms.OfType(Of frmLocateWall)().Single()
        f.txtWallNumber.Text = "W9"
        MsgBoxTexts.Clear()
        ' The answer is queued before the click because the message box is modal and PerformClick
        ' returns only after the timer has answered it.
        AnswerMsgBox()
        f.cmdLocate.PerformClick()
        Assert.Equal({"There were no walls with the wall number: W9"}, MsgBoxTexts)
        ' After a failed locate the Load button stays disabled.
        Assert.False(f.cmdLoad.Enabled)
        Host.Close()
    End Sub

    ''' <summary>Adds the condition "property = value" (or Not =) in the attribute dialog.</summary>
    Private Sub AddCondition(ByVal f As frmSelectByAttribute, ByVal prop As String, ByVal value As String, ByVal notEqual As Boolean)
        f.PropertyBox.SelectedItem = prop
        f.ValueBox.Text = value
        ' Both radio buttons are set explicitly, so the condition does not depend on the state the
        ' dialog was left in.
        f.NotEqualButton.Checked = notEqual
        f.EqualButton.Checked = Not notEqual
        f.cmdAddCondition.PerformClick()
    End Sub

    Private Sub SelectAllConditions(ByVal f As frmSelectByAttribute)
        ' Every condition is selected so that the following cmdAnd or cmdOR joins all of them into
        ' one.
        For i = 0 To f.ConditionsList.Items.Count - 1
            f.ConditionsList.SetSelected(i, True)
        Next
    End Sub

    <Fact> Sub SelectWallsByAttribute()
        NewWallsProject("Find")
        ThreeWalls()
        Dim counts As New List(Of String)
        ' The dialog is answered from the timer, because ClickMenu below waits inside this modal
        ' dialog until cmdDone closes it.
        AnswerForm("frmSelectByAttribute",
                   Sub(form)
                       Dim f = CType(form, frmSelectByAttribute)
                       ' (StateRoute = SR-201 and WallNumber Not = W1) or WallNumber = W3: W2, W3
                       AddCondition(f, " State Route", "SR-201", False)
                       AddCondition(f, " Wall Number", "W1", True)
                       SelectAllConditions(f)
                       ' After the AND only the combined condition remains. Selecting everything
                       ' again then ORs it with the W3 condition, which leaves W2 and W3.
                       f.cmdAnd.PerformClick()
                       AddCondition(f, " Wall Number", "W3", False)
                       SelectAllConditions(f)
                       f.cmdOR.PerformClick()
                       f.cmdSelect.PerformClick()
                       counts.Add(f.lblSelected.Text)
                       ' not ( … ): W1
                       f.ConditionsList.SelectedIndex = 0
                       f.cmdNOT.PerformClick()
                       f.cmdSelect.PerformClick()
                       counts.Add(f.lblSelected.Text)
                       f.cmdDone.PerformClick()
                   End Sub)
        Host.ClickMenu("SelectWallByAttribute")
        Assert.Equal({"Ramps that meet attribute Criteria: 2", "Ramps that meet attribute Criteria: 1"}, counts)
        Dim list = Application.OpenForms.OfType(Of frmSelectWall)().Single()
        ' After Done the list shows the walls from the last Select, which is W1 alone.
        Assert.Equal({"[W1] SR-201 10.7"}, list.ListBox1.Items.Cast(Of Object).Select(Function(i) i.ToString))
        Host.Close()
    End Sub

    <Fact> Sub SelectWallsByAttributeOfAColumnWithAnEmptyCell()
        NewWallsProject("Find")
        ThreeWalls()
        ' W1 gets NULL and W2 gets '12', so matching "= 12" has to pass over the empty cell and
        ' select W2 alone.
        Execute(g_dbName, "update MSEWallGeneral set MaxHeightFt = NULL where WallNumber = 'W1'")
        Execute(g_dbName, "update MSEWallGeneral set MaxHeightFt = '12' where WallNumber = 'W2'")
        Dim count As String = Nothing
        AnswerForm("frmSelectByAttribute",
                   Sub(form)
                       Dim f = CType(form, frmSelectByAttribute)
                       AddCondition(f, " Max Height Ft", "12", False)
                       f.cmdSelect.PerformClick()
                       count = f.lblSelected.Text
                       f.cmdDone.PerformClick()
                   End Sub)
        Host.ClickMenu("SelectWallByAttribute")
        Assert.Equal("Ramps that meet attribute Criteria: 1", count)
        Dim list = Application.OpenForms.OfType(Of frmSelectWall)().Single()
        Assert.Equal({"[W2] SR-201 10.73"}, list.ListBox1.Items.Cast(Of Object).Select(Function(i) i.ToString))
        Host.Close()
    End Sub

    <Fact> Sub SelectByAttributeWithoutWallsOpensNothing()
        NewWallsProject("Find")
        ' Should the dialog open, it is closed and noted; the answer is dropped after the click.
        Dim opened, clicked As Boolean
        Answer(Function(f) Not clicked AndAlso f.Name = "frmSelectByAttribute", Sub(f)
                                                                                     opened = True
                                                                                     f.Close()
                                                                                 End Sub)
        Host.ClickMenu("SelectWallByAttribute")
        ' The flag is set only after ClickMenu returns. A modal dialog would have been answered
        ' before that point, so opened would then be True.
        clicked = True
        Assert.False(opened)
        Assert.Empty(Application.OpenForms.OfType(Of frmSelectWall)())
        Host.Close()
    End Sub
    ''' <summary>An inspection with a file, a Specifications file and a large-project file, added in the wall form.</summary>
    Private Sub AddInspectionAndFiles(ByVal w As frmMSEWall, ByVal file As String)
        ' Each answer queues its own file and InputBox answers before pressing cmdAdd, because
        ' that button opens those dialogs modally. Answers are served in the order they were
        ' given.
        AnswerForm("frmMSEWallInspection", Sub(f)
                                                AnswerFileDialog(file)
                                                AnswerInputBox("Report")
                                                Click(f, "cmdAdd")
                                                f.Close()
                                            End Sub)
        w.cmdNewInspection.PerformClick()
        ' Index 1 is the category whose files land under Specifications, as MergeAnotherProject
        ' checks with the "(1)Plan.txt" path.
        w.cboFileCategory.SelectedIndex = 1
        AnswerFileDialog(file)
        AnswerInputBox("Plan")
        w.cmdAddFile.PerformClick()
        AnswerForm("frmLargeProjectData", Sub(f)
                                              AnswerFileDialog(file)
                                              AnswerInputBox("Soil")
                                              Click(f, "cmdAdd")
                                              ' The entry just added is selected before OK, so the
                                              ' wall gets a link to that large project file.
                                              Ctl(Of ListBox)(f, "ListBox1").SelectedIndex = 0
                                              Click(f, "cmdOk")
                                          End Sub)
        w.cmdAddLargeProjectFile.PerformClick()
        w.Close()
    End Sub

    ''' <summary>Each row the query gives, its values joined with commas.</summary>
    Private Function RowTexts(ByVal db As String, ByVal sql As String) As String()
        ' A NULL cell joins as an empty string, which gives the trailing comma in
        ' "1,1,Plan,False,".
        Return Query(db, sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)).ToArray()
    End Function

    <Fact> Sub MergeAnotherProject()
        Dim file = Path.Combine(TempDir(), "doc.txt")
        System.IO.File.WriteAllText(file, "doc")
        ' The second project: M1 with an inspection and files, and M2; the first: F1 with the same,
        ' so every ID of the second is shifted by one.
        Dim second = NewWallsProject("Second")
        ' In the second project M1 gets ID 1 and M2 gets ID 2; in the first project F1 gets ID 1.
        AddInspectionAndFiles(AddWall("M1", 424100, 4506050, "SR-201", "10.7"), file)
        AddWall("M2", 424000, 4506900, "I-15", "301.1").Close()
        Host.Close()
        ' M3 has a row but no point on the map: it keeps the position it came with.
        Execute(second & "MSEDB.mdb", "insert into MSEWallGeneral (ID, WallNumber, GPSCoordinatesWest, GPSCoordinatesNorth, GPSDatum) values (3, 'M3', '424200', '4506100', 'UTM 13N')")
        Dim first = NewWallsProject("First")
        AddInspectionAndFiles(AddWall("F1", 423500, 4506010, "SR-201", "10.3"), file)
        ' The wall layers get projections (UTM 12N here, 13N in the second) and this project is loaded again.
        Host.Close()
        System.IO.File.WriteAllText(first & "MSE Walls.prj", UtmPrj)
        ' The second projection is made from UtmPrj by text replacement, so the two wall layers
        ' differ in projection. The project is then reloaded through LoadProject so that the new
        ' projection files are read.
        System.IO.File.WriteAllText(second & "MSE Walls.prj", UtmPrj.Replace("Zone_12N", "Zone_13N").Replace("-111.0", "-105.0"))
        Host = NewHost()
        AnswerFileDialog(first & "First.mwprj")
        Host.ClickMenu("LoadProject")

        MsgBoxTexts.Clear()
        Dim progress As String = ""
        AnswerForm("frmMergeProjects",
                   Sub(f)
                       ' The first browse picks the parent folder, which is not a project and is
                       ' answered by the "Invalid" message box. The second browse picks the
                       ' project itself.
                       AnswerFolderDialog(Path.GetDirectoryName(second.TrimEnd("/"c)))
                       AnswerMsgBox()
                       Click(f, "cmdBrowse")
                       AnswerFolderDialog(second)
                       Click(f, "cmdBrowse")
                       Click(f, "cmdMerge")
                       AnswerMsgBox()
                       ' This Close comes while the merge is still running, and it raises the "has
                       ' not completed" message queued just before it. The Close after RunUntil
                       ' follows completion.
                       f.Close()
                       ' RunUntil pumps events for up to 60 seconds so that the merge can update
                       ' the label. It returns at the timeout too, and then the progress check
                       ' below fails.
                       RunUntil(Function() Ctl(Of Label)(f, "lblProgress2").Text = "Merge Complete.", 60)
                       progress = Ctl(Of Label)(f, "lblProgress2").Text
                       f.Close()
                   End Sub)
        Host.ClickMenu("MergeProjects")
        Assert.Equal({"Invalid MSE Walls Project Folder", "The Merging opperation has not completed!"}, MsgBoxTexts)
        Assert.Equal("Merge Complete.", progress)

        Dim db = first & "MSEDB.mdb"
        ' The walls of the second project are appended after F1 with their IDs shifted by one: M1
        ' goes from 1 to 2, M2 from 2 to 3, and M3 from 3 to 4.
        Assert.Equal({"1,F1", "2,M1", "3,M2", "4,M3"}, RowTexts(db, "select ID, WallNumber from MSEWallGeneral order by ID"))
        ' The merged M1 row carries this project's projection text as its GPSDatum.
        Assert.Equal(UtmPrj, Query(db, "select GPSDatum from MSEWallGeneral where ID=2").Rows(0)(0))
        ' M3, which had no point on the map, keeps its coordinates and datum unchanged.
        Assert.Equal({"424200,4506100,UTM 13N"}, RowTexts(db, "select GPSCoordinatesWest, GPSCoordinatesNorth, GPSDatum from MSEWallGeneral where ID=4"))
        ' F1's inspection keeps ID 1 on wall 1, while M1's inspection becomes ID 2 on wall 2. Each
        ' checklist table is checked for the same renumbering.
        Assert.Equal({"1,1", "2,2"}, RowTexts(db, "select ID, WallID from GeneralInspection order by ID"))
        For Each t In {"DrainageInspection", "MSEWallJointsInspection", "WallFacingInspection", "MSETopOfWallInspection",
                       "FoundationConditionsAndStabilityInspection", "MetalCorrosionInspection", "ImpactandCollisionInspection", "MiscInspection"}
            Assert.Equal({"1,1", "2,2"}, RowTexts(db, "select InspectionID, WallID from " & t & " order by InspectionID"))
        Next
        Assert.Equal({"1,1,1", "2,2,2"}, RowTexts(db, "select ID, InspectionID, WallID from InspectionFiles order by ID"))
        ' M1's large project file gets row ID 2 but keeps its file name "(1)Soil.txt".
        Assert.Equal({"1,(1)Soil.txt", "2,(1)Soil.txt"}, RowTexts(db, "select ID, FileName from LargeProjectFiles order by ID"))
        ' The Plan rows are not large-project rows and have an empty LargeProjectID. Each Soil row
        ' points to the large project row of its own wall.
        Assert.Equal({"1,1,Plan,False,", "2,1,Soil,True,1", "3,2,Plan,False,", "4,2,Soil,True,2"},
                     RowTexts(db, "select ID, WallID, Description, isLargeProject, LargeProjectID from MSEWallSpecificationsFiles order by ID"))
        Assert.True(System.IO.File.Exists(first & "Wall Data/M1/Specifications/(1)Plan.txt"))
        Assert.True(System.IO.File.Exists(first & "Large Project Data/(1)Soil.txt"))
        ' The link is named "(4)" after its specifications row ID 4, and its text holds the path
        ' to the large project file under g_ProjectPath.
        Assert.Contains(g_ProjectPath & "Large Project Data\(1)Soil.txt", System.IO.File.ReadAllText(first & "Wall Data/M1/Specifications/(4)Soil.lnk"))

        Dim sf As MapWinGIS.Shapefile = MapWin(Host).Layers(g_shapeLH).GetObject()
        ' Only three points exist, because M3 adds none. M1's point at index 1 has been
        ' reprojected.
        Assert.Equal({"1", "2", "3"}, Enumerable.Range(0, sf.NumShapes).Select(Function(i) sf.CellValue(0, i).ToString))
        ' (424100, 4506050) in UTM 13N is (931062.3528, 4518194.5340) in 12N (cs2cs EPSG:26913 EPSG:26912).
        Assert.Equal(931062.3528, sf.Shape(1).Point(0).x, 3)
        Assert.Equal(4518194.534, sf.Shape(1).Point(0).y, 3)
        Host.Close()
    End Sub

    <Fact> Sub MergeFailuresAreReported()
        ' B1's inspection lacks its checklist rows: it is merged without them, and so is the rest of
        ' B1. B2's drainage row has a column this project lacks, so the rest of B2 fails: the merge
        ' says so, and B2 still gets the ID that its rows merged so far name.
        Dim second = NewWallsProject("Broken")
        AddWall("B1", 424100, 4506050, "SR-201", "10.7").Close()
        AddWall("B2", 424130, 4506060, "SR-201", "10.73").Close()
        Host.Close()
        ' Inspection 1, on B1, has no checklist rows. Only inspection 2, on B2, gets a
        ' DrainageInspection row, and that row carries the extra column.
        Execute(second & "MSEDB.mdb", "insert into GeneralInspection (ID, WallID) values (1, 1)")
        Execute(second & "MSEDB.mdb", "insert into GeneralInspection (ID, WallID) values (2, 2)")
        Execute(second & "MSEDB.mdb", "alter table DrainageInspection add column Extra INT")
        Execute(second & "MSEDB.mdb", "insert into DrainageInspection (InspectionID, WallID) values (2, 2)")
        NewWallsProject("Whole")
        AddWall("F1", 423500, 4506010, "SR-201", "10.3").Close()
        MsgBoxTexts.Clear()
        AnswerForm("frmMergeProjects",
                   Sub(f)
                       AnswerFolderDialog(second)
                       Click(f, "cmdBrowse")
                       AnswerMsgBox()
                       Click(f, "cmdMerge")
                       ' The wait ends on either the failure message or completion, so a merge
                       ' that wrongly completes leaves too few messages for the count asserted
                       ' later.
                       RunUntil(Function() MsgBoxTexts.Count = 1 OrElse Ctl(Of Label)(f, "lblProgress2").Text = "Merge Complete.", 30)
                       ' Then the project without its Large Project Data folder: the merge stops and says so.
                       Directory.Delete(second & "Large Project Data", True)
                       AnswerMsgBox()
                       Click(f, "cmdMerge")
                       RunUntil(Function() MsgBoxTexts.Count = 2, 30)
                       f.Close()
                       ' A form that will not close fails the count below instead of hanging the test.
                       If f.Visible Then f.Dispose()
                   End Sub)
        Host.ClickMenu("MergeProjects")
        Assert.Equal(2, MsgBoxTexts.Count)
        Assert.StartsWith("The merge did not complete:" & vbCrLf & "B2: ", MsgBoxTexts(0))
        Assert.Contains("Large Project Data", MsgBoxTexts(1))
        ' B2 still gets ID 3 even though the rest of its rows fail.
        Assert.Equal({"1,F1", "2,B1", "3,B2"}, RowTexts(g_dbName, "select ID, WallNumber from MSEWallGeneral order by ID"))
        ' Only B1's inspection is merged, with ID 1 and with B1's new ID 2 as WallID.
        Assert.Equal({"1,2"}, RowTexts(g_dbName, "select ID, WallID from GeneralInspection"))
        Dim sf As MapWinGIS.Shapefile = MapWin(Host).Layers(g_shapeLH).GetObject()
        ' The layer holds only F1 and B1, so B2 adds no point.
        Assert.Equal({"1", "2"}, Enumerable.Range(0, sf.NumShapes).Select(Function(i) sf.CellValue(0, i).ToString))
        Host.Close()
    End Sub

    <Fact> Sub MergeOfMoreWallsThanFilesCompletes()
        ' A1 has one file and A2 has none. The merge of two walls must still reach "Merge
        ' Complete." within 30 seconds, and a stall is caught by the progress check.
        Dim file = Path.Combine(TempDir(), "doc.txt")
        System.IO.File.WriteAllText(file, "doc")
        Dim second = NewWallsProject("Few")
        Dim w = AddWall("A1", 424100, 4506050, "SR-201", "10.7")
        AnswerFileDialog(file)
        AnswerInputBox("Plan")
        w.cmdAddFile.PerformClick()
        w.Close()
        AddWall("A2", 424000, 4506900, "I-15", "301.1").Close()
        Host.Close()
        NewWallsProject("Many")
        Dim progress As String = ""
        AnswerForm("frmMergeProjects",
                   Sub(f)
                       AnswerFolderDialog(second)
                       Click(f, "cmdBrowse")
                       Click(f, "cmdMerge")
                       RunUntil(Function() Ctl(Of Label)(f, "lblProgress2").Text = "Merge Complete.", 30)
                       progress = Ctl(Of Label)(f, "lblProgress2").Text
                       f.Close()
                   End Sub)
        Host.ClickMenu("MergeProjects")
        Assert.Equal("Merge Complete.", progress)
        Host.Close()
    End Sub
End Class
