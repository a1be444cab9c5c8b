' Test helpers: a host with the plug-in, small shapefiles, and typed answers to its modal dialogs.
Module Helpers
    Function NewHost(ByRef plugin As mwGPS.mwGPSPlugin) As MapWindow.frmMain
        g_roadsLH = Nothing : g_roadsfName = Nothing : g_PhotoSFName = Nothing : g_connString = Nothing
        Dim host As New MapWindow.frmMain
        plugin = New mwGPS.mwGPSPlugin
        host.AddPlugin(plugin)
        Return host
    End Function

    Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "mwGPS" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>A shapefile with one shape through the given x,y pairs and one text field per name.</summary>
    Function MakeShapefile(ByVal file As String, ByVal type As MapWinGIS.ShpfileType, ByVal fields As String(), ParamArray xy As Double()) As String
        Dim sf As New MapWinGIS.Shapefile
        sf.CreateNew(file, type)
        For i As Integer = 0 To fields.Length - 1
            sf.EditInsertField(New MapWinGIS.Field With {.Name = fields(i), .Type = MapWinGIS.FieldType.STRING_FIELD, .Width = 20}, i)
        Next
        Dim shp As New MapWinGIS.Shape
        shp.Create(type)
        For i As Integer = 0 To xy.Length - 1 Step 2
            shp.InsertPoint(New MapWinGIS.Point With {.x = xy(i), .y = xy(i + 1)}, i \ 2)
        Next
        sf.EditInsertShape(shp, 0)
        sf.StopEditingShapes(True)
        sf.Close()
        Return file
    End Function

    ''' <summary>Types file into the next road or photo layer dialog of type T and presses its OK.</summary>
    Sub TypeLayerPath(Of T As Form)(ByVal file As String)
        OnForm(Of T)(Sub(f)
                         Ctl(Of TextBox)(f, "TBoxRoadShapeFilePath").Text = file
                         Click(f, "OKbutton")
                     End Sub)
    End Sub

    ''' <summary>Answers the next open form of type T with act (see Dialogs.Answer).</summary>
    Sub OnForm(Of T As Form)(ByVal act As Action(Of T))
        Answer(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub
End Module
