' The plug-in's jobs, each through the host stand-in as a user starts them from the mwGPS menu.
Public Class PluginTests

    <Fact>
    Public Sub RoadLayer_PickerOffersLineLayers_OkKeepsHandleAndName()
        ' One point layer and one line layer are on the map; the road picker must list only the
        ' line layer.
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewHost(p), d = TempDir()
        Dim mw As IMapWin = host
        mw.Layers.Add(MakeShapefile(Path.Combine(d, "photos.shp"), MapWinGIS.ShpfileType.SHP_POINT, {"ID"}, 1, 1))
        Dim roads = MakeShapefile(Path.Combine(d, "roads.shp"), MapWinGIS.ShpfileType.SHP_POLYLINE, {"ROADNAME"}, 0, 0, 10, 10)
        mw.Layers.Add(roads)
        Dim listed As Integer
        ' Answers are registered before the click that opens the modal dialog. The inner one
        ' answers the layer picker that GetSFButton opens.
        OnForm(Of mwGPS.frmRouteConn)(Sub(f)
                                          OnForm(Of mwGPS.frmSelectLayer)(Sub(s)
                                                                              listed = s.lstLayers.Items.Count
                                                                              s.cmdOK.PerformClick()
                                                                          End Sub)
                                          f.GetSFButton.PerformClick()
                                          f.OKbutton.PerformClick()
                                      End Sub)
        host.ClickMenu("mwGPSRoadLayer")
        Assert.Equal(1, listed)
        ' The roads layer was added second, so its handle is 1. NumLayers stays 2 because picking
        ' an existing layer does not add it again.
        Assert.Equal(1, g_roadsLH)
        Assert.Equal(roads, g_roadsfName)
        Assert.Equal(2, mw.Layers.NumLayers)
    End Sub

    <Fact>
    Public Sub RoadLayer_TypedPathIsAddedToTheMap()
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewHost(p), d = TempDir()
        Dim roads = MakeShapefile(Path.Combine(d, "roads.shp"), MapWinGIS.ShpfileType.SHP_POLYLINE, {"ROADNAME"}, 0, 0, 10, 10)
        ' With no layer on the map, the typed path is added as the first layer, handle 0.
        TypeLayerPath(Of mwGPS.frmRouteConn)(roads)
        host.ClickMenu("mwGPSRoadLayer")
        Dim mw As IMapWin = host
        Assert.Equal(1, mw.Layers.NumLayers)
        Assert.Equal(roads, mw.Layers(0).FileName)
        Assert.Equal(0, g_roadsLH)
        Assert.Equal(roads, g_roadsfName)
        ' Another path typed after that layer was chosen is added too.
        Dim roads2 = MakeShapefile(Path.Combine(d, "roads2.shp"), MapWinGIS.ShpfileType.SHP_POLYLINE, {"ROADNAME"}, 0, 0, 10, 10)
        TypeLayerPath(Of mwGPS.frmRouteConn)(roads2)
        host.ClickMenu("mwGPSRoadLayer")
        Assert.Equal(roads2, mw.Layers(1).FileName)
        ' The second typed path becomes handle 1 and replaces the chosen road layer.
        Assert.Equal(1, g_roadsLH)
    End Sub

    <Fact>
    Public Sub PhotoLayer_PointLayerAndDatabase()
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewHost(p), d = TempDir()
        Dim mw As IMapWin = host
        mw.Layers.Add(MakeShapefile(Path.Combine(d, "roads.shp"), MapWinGIS.ShpfileType.SHP_POLYLINE, {"ROADNAME"}, 0, 0, 10, 10))
        Dim photos = MakeShapefile(Path.Combine(d, "photos.shp"), MapWinGIS.ShpfileType.SHP_POINT, {"PHOTO"}, 1, 1)
        mw.Layers.Add(photos)
        Dim db As String = Path.Combine(d, "photos.mdb")
        ' An empty file is enough because only the connection string built from its path is
        ' checked.
        File.WriteAllBytes(db, {})
        OnForm(Of mwGPS.frmPhotoConn)(Sub(f)
                                          OnForm(Of mwGPS.frmSelectLayer)(Sub(s)
                                                                              ' Only the point layer is offered, so item 0 is the
                                                                              ' photo layer.
                                                                              Assert.Equal(photos, s.lstLayers.Items(0))
                                                                              s.cmdOK.PerformClick()
                                                                          End Sub)
                                          f.GetSFButton.PerformClick()
                                          ' The file dialog that cmdDBOpen opens is answered
                                          ' before it is shown.
                                          AnswerFileDialog(db)
                                          f.cmdDBOpen.PerformClick()
                                          f.OKbutton.PerformClick()
                                      End Sub)
        host.ClickMenu("mwGPSPhotoLayer")
        Assert.Equal(photos, g_PhotoSFName)
        Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db, g_connString)
        ' A path typed after that layer was chosen is added to the map.
        Dim photos2 = MakeShapefile(Path.Combine(d, "photos2.shp"), MapWinGIS.ShpfileType.SHP_POINT, {"PHOTO"}, 2, 2)
        TypeLayerPath(Of mwGPS.frmPhotoConn)(photos2)
        host.ClickMenu("mwGPSPhotoLayer")
        Assert.Equal(photos2, mw.Layers(2).FileName)
        ' The third layer added gets handle 2, and the photo dialog stores it in g_roadsLH too.
        Assert.Equal(2, g_roadsLH)
    End Sub

    <Fact>
    Public Sub Camera_TheDriverIsListedAndChosen()
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewHost(p)
        Dim cam As mwGPS.frmSelectCamera = Nothing
        OnForm(Of mwGPS.frmSelectCamera)(Sub(f)
                                             cam = f
                                             Assert.Equal(1, f.ListBox1.Items.Count)
                                             f.ListBox1.SelectedIndex = 0
                                             ' A non-zero Hwnd shows that a window was made for
                                             ' the selected driver before OK.
                                             Assert.NotEqual(0, f.Hwnd)
                                             f.cmdOK.PerformClick()
                                         End Sub)
        host.ClickMenu("mwGPSCamera")
        Assert.Equal("Stand-in capture driver", cam.ret(0))
        Assert.Equal(0, cam.DeviceID)
    End Sub

    <Fact>
    Public Sub FieldName_RoadLayerFieldsEvenAfterAPhotoLayerIsChosen()
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewHost(p), d = TempDir()
        Dim mw As IMapWin = host
        mw.Layers.Add(MakeShapefile(Path.Combine(d, "photos.shp"), MapWinGIS.ShpfileType.SHP_POINT, {"PHOTO"}, 1, 1))
        ' The road layer has the fields ID and ROADNAME, so index 1 below picks ROADNAME.
        Dim roads = MakeShapefile(Path.Combine(d, "roads.shp"), MapWinGIS.ShpfileType.SHP_POLYLINE, {"ID", "ROADNAME"}, 0, 0, 10, 10)
        TypeLayerPath(Of mwGPS.frmRouteConn)(roads)
        host.ClickMenu("mwGPSRoadLayer")
        ' Choosing the photo layer rewrites g_roadsfName, and the cancelled road dialog below
        ' leaves m_RoadsFName on the roads file.
        OnForm(Of mwGPS.frmPhotoConn)(Sub(f)
                                          OnForm(Of mwGPS.frmSelectLayer)(Sub(s) s.cmdOK.PerformClick())
                                          f.GetSFButton.PerformClick()
                                          f.OKbutton.PerformClick()
                                      End Sub)
        host.ClickMenu("mwGPSPhotoLayer")
        ' A cancelled road dialog changes nothing.
        OnForm(Of mwGPS.frmRouteConn)(Sub(f) f.cmdCancelButton.PerformClick())
        host.ClickMenu("mwGPSRoadLayer")
        Dim form As mwGPS.frmSelectFieldName = Nothing
        OnForm(Of mwGPS.frmSelectFieldName)(Sub(f)
                                                form = f
                                                f.ComboBox1.SelectedIndex = 1
                                                f.cmdOk.PerformClick()
                                            End Sub)
        host.ClickMenu("mwGPSFieldName")
        ' The field dialog still offered the road layer's fields, so index 1 is ROADNAME.
        Assert.Equal("ROADNAME", form.RetBox.Text)
    End Sub

    <Fact>
    Public Sub ViewPhoto_ChosenFileIsShown()
        Dim p As mwGPS.mwGPSPlugin = Nothing, host = NewHost(p)
        Dim photo As String = Path.Combine(TempDir(), "photo.png")
        ' A 7 by 5 picture makes the width identify the loaded file.
        Using b As New Bitmap(7, 5)
            b.Save(photo, Imaging.ImageFormat.Png)
        End Using
        AnswerFileDialog(photo)
        host.ClickMenu("mwGPSViewPhoto")
        Dim viewer = Application.OpenForms.OfType(Of mwGPS.frmPhotoViewer)().Single()
        Assert.Equal(7, viewer.PictureBox1.Image.Width)
        ' The viewer is modeless, so it is closed here rather than left open.
        viewer.Close()
    End Sub
End Class
