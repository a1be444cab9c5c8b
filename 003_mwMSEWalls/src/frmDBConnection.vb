' Collects a project folder, an Access database, a point shapefile and a polyline road shapefile.
' On OK it copies or creates each of them inside one project folder, adds them as map layers,
' styles them, updates the database and saves a MapWindow project file. On load it refills the
' text boxes from shared globals and reruns the validators, so layer handles can be found again.
' The validators write accepted paths into g_dbName, g_sfName and g_roadSFname, and they scan the
' map for a matching layer only while g_shapeLH or g_roadsLH is -1. Typing the literal "new" in
' the database or point box means OK creates a fresh file, and buildDBConnection must run after
' g_dbName is set.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.IO




Public Class frmDBConnection
    Dim m_Layer As MapWindow.Interfaces.Layer = Nothing

    ''' <summary>
    ''' Restores the form from globals in a fixed order: the connection string first, then the
    ''' database name, then each shapefile path, each followed by its validator.
    ''' </summary>
    Private Sub frmDBConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If g_connString <> "" Then
                Me.tboxConnectionString.Text = g_connString
            End If

            If g_dbName <> "" Then
                Me.tboxDBName.Text = g_dbName
                ' Whenever g_dbName is non-empty, this rebuilds the connection string from it and
                ' replaces the text just copied from g_connString.
                buildDBConnection()
            End If
            If g_sfName <> "" Then
                Me.tboxShapefilePath.Text = g_sfName
                ' The validators are called with a new CancelEventArgs whose Cancel value is never
                ' read. Calling this one only checks the point type and looks up g_shapeLH when it
                ' is -1.
                Call Me.tboxShapefilePath_Validating(sender, New System.ComponentModel.CancelEventArgs)
                
            End If
            If g_roadSFname <> "" Then
                Me.tboxRoadShapefilePath.Text = g_roadSFname
                Call Me.tboxRoadShapefilePath_Validating(sender, New System.ComponentModel.CancelEventArgs)
            End If

           

        Catch ex As System.Exception
            MsgBox("Error in frmDBConnection_Load()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    ''' <summary>
    ''' Enter validates at once. Any other key resets g_shapeLH to -1, so the next validation
    ''' searches the layer list again for the edited path.
    ''' </summary>
    Private Sub tboxShapefilePath_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tboxShapefilePath.KeyPress
        Try
            Select Case e.KeyChar
                Case Chr(13) ' Enter Key.
                    Call Me.tboxShapefilePath_Validating(sender, New System.ComponentModel.CancelEventArgs)
                Case Else
                    g_shapeLH = -1

            End Select
        Catch ex As System.Exception
            MsgBox("Error in tboxShapeFilePath_KeyPress()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    ''' <summary>
    ''' An empty box or "new" skips all checks and only clears ifOpened. A missing file or a
    ''' non-point file blanks the box after a message. An accepted file is stored in g_sfName, and
    ''' its layer handle is searched for when none is known.
    ''' </summary>
    Private Sub tboxShapefilePath_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tboxShapefilePath.Validating
        Dim sf As New MapWinGIS.Shapefile
        Dim layerHandle As Integer
        Try
            If Me.tboxShapefilePath.Text <> "" And Me.tboxShapefilePath.Text <> "new" Then
                If System.IO.File.Exists(tboxShapefilePath.Text) = False Then
                    MsgBox("Invalid Filename", MsgBoxStyle.Critical, g_pluginName)
                    tboxShapefilePath.Text = ""
                    ifOpened = False
                    Exit Sub
                End If
                sf.Open(tboxShapefilePath.Text)
                ' Point, PointM and PointZ are the only accepted types; every other geometry is
                ' rejected below.
                If sf.ShapefileType = MapWinGIS.ShpfileType.SHP_POINT Or sf.ShapefileType = MapWinGIS.ShpfileType.SHP_POINTM Or sf.ShapefileType = MapWinGIS.ShpfileType.SHP_POINTZ Then
                    ' OK is enabled by either validator once its file passes the type check.
                    btnOK.Enabled = True
                Else
                    MsgBox("Error: This is not a shapefile of type Point,PointM, or PointZ" & vbCr & "Select a different File", MsgBoxStyle.Critical, g_pluginName)
                    tboxShapefilePath.Text = ""
                    ifOpened = False
                    sf.Close()
                    Exit Sub
                End If
                ' The shapefile is only opened to read its type, so it is closed again before the
                ' layer lookup.
                sf.Close()
                g_sfName = tboxShapefilePath.Text

                layerHandle = 0

                ' Layer handles can have gaps, so the For loop counts NumLayers real layers while
                ' the While loop skips invalid handles. With handles 0 and 2 present and 1
                ' removed, pass 0 checks handle 0 and pass 1 skips 1 and checks 2.
                If g_shapeLH = -1 Then 'project has not been saved
                    For i = 0 To g_MapWin.Layers.NumLayers - 1
                        While Not g_MapWin.Layers.IsValidHandle(layerHandle)
                           layerHandle = layerHandle + 1
                        End While
                        If g_MapWin.Layers.Item(layerHandle).FileName = tboxShapefilePath.Text Then
                            g_shapeLH = g_MapWin.Layers.Item(layerHandle).Handle
                            ' Setting i to NumLayers ends the For loop after this pass, because
                            ' Next then moves i past the upper bound.
                            i = g_MapWin.Layers.NumLayers
                        End If
                        ' The project is marked modified on every pass of the scan, whether or not
                        ' the layer matched.
                        g_MapWin.Project.Modified = True
                        layerHandle = layerHandle + 1
                    Next
                End If
              
            Else
                ifOpened = False
                Exit Sub
            End If

        Catch ex As System.Exception
            MsgBox("Error in tboxShapeFilePath_Validating()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    ''' <summary>
    ''' Offers only point shapefiles already in the map. Exceptions are swallowed, and validation
    ''' runs later through the box's Validating event.
    ''' </summary>
    Private Sub btnOpenShapefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenShapefile.Click
        Try
            Dim slayer As New frmSelectLayer(g_MapWin)


            Me.tboxShapefilePath.Text = slayer.SelectLayer(frmSelectLayer.LayerType.PointShapefile, "Select Collision ShapeFile")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only Enter does anything here; it runs the database validator immediately.
    ''' </summary>
    Private Sub tboxDBName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tboxDBName.KeyPress
        Try
            Select Case e.KeyChar
                Case Chr(13) ' Enter Key.
                    Call Me.tboxDBName_Validating(sender, New System.ComponentModel.CancelEventArgs)

            End Select

        Catch ex As System.Exception
            MsgBox("Error in tboxDBName_KeyPress()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    ''' <summary>
    ''' The existence check is skipped for "" and "new". g_dbName is always set to whatever the box
    ''' holds afterwards, so a rejected path leaves g_dbName empty.
    ''' </summary>
    Private Sub tboxDBName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tboxDBName.Validating
        Try
            If tboxDBName.Text <> "" And tboxDBName.Text <> "new" Then
                If System.IO.File.Exists(Me.tboxDBName.Text) = False Then
                    MsgBox("Error: File Does Not exist")
                    Me.tboxDBName.Text = ""

                End If
            End If
            g_dbName = Me.tboxDBName.Text


        Catch ex As System.Exception
            MsgBox("Error in tboxDBName_Validating()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled its FileName is empty, so g_dbName becomes empty and
    ''' buildDBConnection shows its prompt instead of building a string.
    ''' </summary>
    Private Sub btnDBSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDBSelect.Click
        Try
            Dim filter As String = "Access Database Datafiles (*.mdb)|*.mdb|All Files (*.*)|*.*"
            Me.tboxDBName.Text = OpenFile("PhotoViewer : Select the Database File", filter)
            Call tboxDBName_Validating(sender, New System.ComponentModel.CancelEventArgs)
            Call btnBuildConnection_Click(sender, e)
        Catch ex As System.Exception
            MsgBox("Error in btnDBSelect_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    Private Sub btnBuildConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuildConnection.Click
        buildDBConnection()
    End Sub

    ''' <summary>
    ''' A failed test clears g_connString but leaves the text box unchanged.
    ''' </summary>
    Private Sub btnTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestConnection.Click
        Try
            If TestConnection() = False Then
                MsgBox("Error: Invalid Connection String")
                g_connString = ""
            Else
                MsgBox("Connection successful", MsgBoxStyle.Information, g_pluginName)
            End If
        Catch ex As System.Exception
            MsgBox("Error in btnTestConnection_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

   
    ''' <summary>
    ''' Runs the whole setup in order: folders, database, road layer, point layer, connection test,
    ''' handle lookup, styling, database update, optional field setup, then saving the project. Most
    ''' steps depend on paths set by the steps before them.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i As Integer, layerHandle As Integer
        Dim roadTruncPath As String, truncPath As String
        Try
            ' The project path always ends with a backslash. For example, folder "D:\Jobs" and
            ' name "Site1" give "D:\Jobs\Site1\".
            g_ProjectPath = Me.tboxProjectPath.Text & "\" & Me.tboxProjectName.Text & "\"

            ' CreateDirectory succeeds when the folder already exists. Its errors are swallowed
            ' here, so a bad path only shows up later when files are copied.
            Try
                Directory.CreateDirectory(g_ProjectPath)
            Catch ex1 As System.Exception
            End Try
            Try
                Directory.CreateDirectory(g_ProjectPath & "Wall Data")
            Catch ex1 As System.Exception
            End Try
            Try
                Directory.CreateDirectory(g_ProjectPath & "Large Project Data")
            Catch ex1 As System.Exception
            End Try


            ' "new" copies the template at g_NewDBPath. A file elsewhere is copied in, overwriting
            ' MSEDB.mdb. A path that already names the project copy (compared case-insensitively)
            ' is left alone, so a file is never copied onto itself.
            If tboxDBName.Text = "new" Then 'create new database
                CreateDB(g_ProjectPath & "MSEDB.mdb")

            ElseIf tboxDBName.Text.ToLower <> (g_ProjectPath & "MSEDB.mdb").ToLower Then
                System.IO.File.Copy(Me.tboxDBName.Text, g_ProjectPath & "MSEDB.mdb", True)

            End If
            ' From here on the database always lives in the project folder, and the connection
            ' string is rebuilt to point at it.
            tboxDBName.Text = g_ProjectPath & "MSEDB.mdb"
            g_dbName = tboxDBName.Text
            buildDBConnection()

            ' Dropping the last four characters strips ".shp" to get the base name shared by the
            ' sidecar files, e.g. "D:\Data\roads.shp" gives "D:\Data\roads". An empty box makes
            ' Remove throw, and the outer handler reports it.
            roadTruncPath = tboxRoadShapefilePath.Text.Remove(tboxRoadShapefilePath.Text.Length - 4, 4)
            If tboxRoadShapefilePath.Text.ToLower <> (g_ProjectPath & "Roads.shp").ToLower Then 'if shapefile not in directory, copyt it
                ' Each component file has its own handler, so a missing .prj or .dbf does not stop
                ' the other copies.
                Try
                    System.IO.File.Copy(roadTruncPath & ".shp", g_ProjectPath & "Roads.shp", True)
                Catch ex1 As System.Exception
                End Try
                Try
                    System.IO.File.Copy(roadTruncPath & ".shx", g_ProjectPath & "Roads.shx", True)
                Catch ex1 As System.Exception
                End Try
                Try
                    System.IO.File.Copy(roadTruncPath & ".prj", g_ProjectPath & "Roads.prj", True)
                Catch ex1 As System.Exception
                End Try
                Try
                    System.IO.File.Copy(roadTruncPath & ".dbf", g_ProjectPath & "Roads.dbf", True)
                Catch ex1 As System.Exception
                End Try

            End If
            Try
                tboxRoadShapefilePath.Text = g_ProjectPath & "Roads.shp"
                g_roadSFname = g_ProjectPath & "Roads.shp"

                ' Stores whatever Layers.Add returns. The scans below later overwrite g_roadsLH
                ' with the handle of the layer whose file matches.
                g_roadsLH = g_MapWin.Layers.Add(tboxRoadShapefilePath.Text)
                g_MapWin.Project.Modified = True
                Call tboxRoadShapefilePath_Validating(sender, New System.ComponentModel.CancelEventArgs)
            Catch ex1 As System.Exception
            End Try


            ' "new" creates an empty point shapefile in the project folder instead of copying one;
            ' the same four-file copy as for roads applies otherwise.
            If tboxShapefilePath.Text = "new" Then
                Call CreatePtShpFile(g_ProjectPath & "MSE Walls.shp")

            ElseIf tboxShapefilePath.Text.ToLower <> (g_ProjectPath & "MSE Walls.shp").ToLower Then
                truncPath = tboxShapefilePath.Text.Remove(tboxShapefilePath.Text.Length - 4, 4)

                Try
                    System.IO.File.Copy(truncPath & ".shp", g_ProjectPath & "MSE Walls.shp", True)
                Catch ex1 As System.Exception
                End Try
                Try
                    System.IO.File.Copy(truncPath & ".shx", g_ProjectPath & "MSE Walls.shx", True)
                Catch ex1 As System.Exception
                End Try
                Try
                    System.IO.File.Copy(truncPath & ".prj", g_ProjectPath & "MSE Walls.prj", True)
                Catch ex1 As System.Exception
                End Try
                Try
                    System.IO.File.Copy(truncPath & ".dbf", g_ProjectPath & "MSE Walls.dbf", True)
                Catch ex1 As System.Exception
                End Try


            End If

            ' The point layer is added, and its path is then revalidated from the project folder.
            g_MapWin.Layers.Add(g_ProjectPath & "MSE Walls.shp")
            g_sfName = g_ProjectPath & "MSE Walls.shp"

            tboxShapefilePath.Text = g_ProjectPath & "MSE Walls.shp"
            Call tboxShapefilePath_Validating(sender, New System.ComponentModel.CancelEventArgs)
            
            
            ' Or evaluates all three conditions, so TestConnection runs even when a box is empty.
            ' Exit Sub leaves before Me.Close, so the form stays open for correction.
            If TestConnection() = False Or Me.tboxShapefilePath.Text = "" Or Me.tboxRoadShapefilePath.Text = "" Then
                MsgBox("Error: Invalid Connection String")
                g_connString = ""
                Exit Sub
            End If
            layerHandle = 0

            ' Matches layers by exact file path. The loop does not stop on a match, so the last
            ' matching layer's handle wins.
            For i = 0 To g_MapWin.Layers.NumLayers - 1
                While Not g_MapWin.Layers.IsValidHandle(layerHandle)
                    layerHandle = layerHandle + 1
                End While
                If g_MapWin.Layers.Item(layerHandle).FileName = tboxRoadShapefilePath.Text Then
                    g_roadsLH = layerHandle
                End If
                layerHandle = layerHandle + 1
            Next
            layerHandle = 0

            For i = 0 To g_MapWin.Layers.NumLayers - 1
                While Not g_MapWin.Layers.IsValidHandle(layerHandle)
                    layerHandle = layerHandle + 1
                End While
                If g_MapWin.Layers.Item(layerHandle).FileName = tboxShapefilePath.Text Then
                    g_shapeLH = layerHandle
                End If
                layerHandle = layerHandle + 1
            Next



            ' Layers found missing here are added again. The two scans below are repeated so that
            ' handles of any layers added here are picked up.
            If g_roadsLH Is Nothing Then
                g_MapWin.Layers.Add(tboxRoadShapefilePath.Text)
                g_MapWin.Project.Modified = True
            End If
            If g_shapeLH Is Nothing Then
                g_MapWin.Layers.Add(tboxShapefilePath.Text)
                g_MapWin.Project.Modified = True
            End If
            layerHandle = 0

            For i = 0 To g_MapWin.Layers.NumLayers - 1
                While Not g_MapWin.Layers.IsValidHandle(layerHandle)
                    layerHandle = layerHandle + 1
                End While
                If g_MapWin.Layers.Item(layerHandle).FileName = tboxRoadShapefilePath.Text Then
                    g_roadsLH = layerHandle
                End If
                layerHandle = layerHandle + 1
            Next
            layerHandle = 0

            For i = 0 To g_MapWin.Layers.NumLayers - 1
                While Not g_MapWin.Layers.IsValidHandle(layerHandle)
                    layerHandle = layerHandle + 1
                End While
                If g_MapWin.Layers.Item(layerHandle).FileName = tboxShapefilePath.Text Then
                    g_shapeLH = layerHandle
                End If
                layerHandle = layerHandle + 1
            Next


            ' -1 means no point layer matched during validation or the scans. The layer is then
            ' added from g_sfName and its handle kept.
            If g_shapeLH = -1 Then
                g_shapeLH = g_MapWin.Layers.Add(g_sfName).Handle
                g_MapWin.Project.Modified = True

            End If
            ' Tags the point layer as "MSE" and styles it as size-5 green squares, draws roads in
            ' black at width 1, and zooms the map to the road layer.
            g_MapWin.Layers.Item(g_shapeLH).Tag = "MSE"
            g_MapWin.Layers.Item(g_roadsLH).ZoomTo()
            g_MapWin.PreviewMap.GetPictureFromMap()
            g_MapWin.Refresh()
            g_MapWin.Layers.Item(g_shapeLH).PointType = MapWinGIS.tkPointType.ptSquare
            g_MapWin.Layers.Item(g_shapeLH).Color = System.Drawing.Color.Green
            g_MapWin.Layers.Item(g_shapeLH).LineOrPointSize = 5
            g_MapWin.Layers.Item(g_roadsLH).Color = System.Drawing.Color.Black
            g_MapWin.Layers.Item(g_roadsLH).LineOrPointSize = 1


            ' Relies on the connection string rebuilt for the project database earlier in this
            ' method.
            clsDBFunctions.UpdateDatabase() 'add the project.

            'check if shapefile fields exist in roads shapefile, add if not
            If CheckBox1.Checked = True Then
                ' Road shapefile fields are set up only when the box is ticked.
                SetupFieldNames()
            End If

            Try
                ' Deletes the old project and plugin info files before saving. If the first file
                ' is missing, Kill throws and the second deletion is skipped.
                Kill(g_ProjectPath & "\" & Me.tboxProjectName.Text & ".mwprj") 'remove mapwindow project file
                Kill(g_ProjectPath & "\" & Me.tboxProjectName.Text & ".plinf") 'remove plugin info file
            Catch ex As System.Exception

            End Try
            g_MapWin.Project.Save(g_ProjectPath & "\" & Me.tboxProjectName.Text & ".mwprj")

            ' The flag is raised before SetIcons runs.
            FirstTimeSetIcons = True
            SetIcons()
            Me.Close()


        Catch ex As System.Exception
            ' After any error the message is shown, ifOpened is cleared, and the form still closes
            ' through the Me.Close below.
            MsgBox("Error in btnOK_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
            ifOpened = False

        End Try
        Me.Close()
    End Sub


    ''' <summary>
    ''' Resets g_shapeLH to -1 and clears ifOpened, so the next use of the form starts with a fresh
    ''' layer lookup.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try
            g_shapeLH = -1
            ifOpened = False
            Me.Close()
        Catch ex As System.Exception
            MsgBox("Error in btnDBSelect_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try

    End Sub

    ''' <summary>
    ''' Offers only line shapefiles already in the map; exceptions are swallowed.
    ''' </summary>
    Private Sub btnOpenRoadShapefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenRoadShapefile.Click
        Try
            Dim slayer As New frmSelectLayer(g_MapWin)


            Me.tboxRoadShapefilePath.Text = slayer.SelectLayer(frmSelectLayer.LayerType.LineShapefile, "Select PhotoViewer ShapeFile")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like the point validator but accepts Polyline, PolylineM and PolylineZ. "new" gets no
    ''' special case here, so it fails the existence check and is blanked.
    ''' </summary>
    Private Sub tboxRoadShapefilePath_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tboxRoadShapefilePath.Validating
        Dim sf As New MapWinGIS.Shapefile
        Dim layerHandle As Integer
        Try

            If Me.tboxRoadShapefilePath.Text <> "" Then
                If System.IO.File.Exists(tboxRoadShapefilePath.Text) = False Then
                    MsgBox("Invalid Filename", MsgBoxStyle.Critical, g_pluginName)
                    tboxRoadShapefilePath.Text = ""
                    ifOpened = False
                    Exit Sub
                End If
                sf.Open(tboxRoadShapefilePath.Text)

                If sf.ShapefileType = MapWinGIS.ShpfileType.SHP_POLYLINE Or sf.ShapefileType = MapWinGIS.ShpfileType.SHP_POLYLINEM Or sf.ShapefileType = MapWinGIS.ShpfileType.SHP_POLYLINEZ Then
                    btnOK.Enabled = True
                Else
                    MsgBox("Error: This is not a shapefile of type Polyline,PolylineM, or PolylineZ" & vbCr & "Select a different File", MsgBoxStyle.Critical, g_pluginName)
                    tboxRoadShapefilePath.Text = ""
                    ifOpened = False
                    sf.Close()
                    Exit Sub
                End If

                sf.Close()
                g_roadSFname = tboxRoadShapefilePath.Text

                layerHandle = 0

                ' Runs the same gap-skipping scan only while no road handle is known, stopping at
                ' the first match.
                If g_roadsLH = -1 Then
                    For i = 0 To g_MapWin.Layers.NumLayers - 1
                        While Not g_MapWin.Layers.IsValidHandle(layerHandle)
                            layerHandle = layerHandle + 1
                        End While

                        If g_MapWin.Layers.Item(layerHandle).FileName = tboxRoadShapefilePath.Text Then
                            g_roadsLH = g_MapWin.Layers.Item(layerHandle).Handle
                            i = g_MapWin.Layers.NumLayers
                        End If
                        g_MapWin.Project.Modified = True
                        layerHandle = layerHandle + 1
                    Next
                End If
            Else
                ifOpened = False

                Exit Sub
            End If

        Catch ex As System.Exception
            MsgBox("Error in tboxRoadShapeFilePath_Validating()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try

    End Sub

    ''' <summary>
    ''' Only marks the box; the new point shapefile is created when OK is pressed.
    ''' </summary>
    Private Sub NewSFButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewSFButton.Click
        tboxShapefilePath.Text = "new"
    End Sub

    ''' <summary>
    ''' Only marks the box; OK copies the template database when it sees "new".
    ''' </summary>
    Private Sub NewDBButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewDBButton.Click
        Me.tboxDBName.Text = "new"
    End Sub

   
    ''' <summary>
    ''' Returns the dialog's FileName whatever ShowDialog returned, so a cancelled dialog yields an
    ''' empty string. It also returns "" on error.
    ''' </summary>
    Private Function OpenFile(ByVal title As String, ByVal filter As String) As String
        Try
            Dim dlg As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
            dlg.Filter = filter
            dlg.Title = title
            dlg.ShowDialog()
            Return dlg.FileName

        Catch ex As Exception
            MsgBox("Error in OpenFile_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, "Photo Viewer:frmDBConnection")
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' An empty connection string fails without contacting the database. After an exception the
    ''' message is shown and the function falls through, returning the default False.
    ''' </summary>
    Private Function TestConnection() As Boolean
        Try
            If Len(tboxConnectionString.Text) = 0 Then
                Return False
            End If
            If clsDBFunctions.CheckConnection(Me.tboxConnectionString.Text) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox("Error in TestConnection()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, "Photo Viewer:frmDBConnection")

        End Try
    End Function

    ''' <summary>
    ''' Makes a new database by copying the template file named by g_NewDBPath to the given path.
    ''' </summary>
    Private Shared Function CreateDB(ByVal filename As String)
        FileCopy(g_NewDBPath, filename)
    End Function
    ''' <summary>
    ''' Builds a Jet OLE DB 4.0 string from g_dbName, opened read-write and shared. For example,
    ''' g_dbName "X\MSEDB.mdb" gives "...;Data Source=X\MSEDB.mdb;...". The string goes into both
    ''' g_connString and the box that TestConnection reads.
    ''' </summary>
    Private Sub buildDBConnection()
        Try
            If g_dbName = "" Then
                MsgBox("you must select a valid database first", MsgBoxStyle.Information, g_pluginName)
                Exit Sub
            End If
            g_connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & g_dbName & ";Mode=ReadWrite|Share Deny None;Persist Security Info=False"
            Me.tboxConnectionString.Text = g_connString

            Exit Sub

        Catch ex As Exception
            MsgBox("Error in btnDBSelect_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    ''' <summary>
    ''' One handler gives all three browse buttons the same "Open" tooltip.
    ''' </summary>
    Private Sub btnOpenShapefile_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenShapefile.MouseHover, btnOpenRoadShapefile.MouseHover, btnDBSelect.MouseHover
        ToolTip1.SetToolTip(sender, "Open")
    End Sub

    Private Sub NewDBButton_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewDBButton.MouseHover, NewSFButton.MouseHover
        ToolTip1.SetToolTip(sender, "New")
    End Sub

    ''' <summary>
    ''' A cancelled folder dialog leaves the current project path unchanged.
    ''' </summary>
    Private Sub btnOpenProjectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenProjectPath.Click
        Dim fd As New FolderBrowserDialog()

        If fd.ShowDialog() = DialogResult.OK Then
            tboxProjectPath.Text = fd.SelectedPath
        End If

    End Sub
End Class
