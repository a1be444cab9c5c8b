' Holds the plugin's shared state and the helpers that read and change it. The shared state
' includes the map host, the layer handles of the walls and road layers, the database connection
' string, and the road attribute column names with their descriptions. The helpers create an empty
' point shapefile with four attribute columns, derive the next record ID for each table, and look
' up a wall number or a project file name. Others find layer handles by matching file names and
' write a Windows shortcut. SetIcons depends on ResetLayerHandle, so g_MapWin, g_sfName and
' g_connString must be set before it runs; it then gives every wall point an icon chosen by its
' WallType.
Option Strict Off
Option Explicit On
Imports MapWinGIS
Imports MapWindow.Interfaces

Module modglobals
    Public g_dlayer As DrawLayer
    Public g_dlayers As System.Collections.ArrayList
    Public g_MapWin As IMapWin
    Public g_plugin As mwMSEWallsMain
    Public g_havedatabase As Boolean
    Public g_PluginInfoRoot As String = "MSEWallsPlugin"
    ''' <summary>
    ''' Layer handles are kept as strings, but ResetLayerHandle assigns and increments them as
    ''' numbers. With Option Strict Off these values are converted implicitly in both directions.
    ''' </summary>
    Public g_roadsLH As String = Nothing
    Public g_shapeLH As String = Nothing
    Public g_pluginName As String = "MSE Walls Plugin"

    Public g_ProjectPath As String = ""
    Public g_PhotoPath As String = ""
    Public g_FilesPath As String = ""
    Public gettingPoint As Boolean = False
    Public frmRLGettingPoint As frmRevisedLocation
    Public frmGettingPoint As frmRevisedLocation
    Public g_connString As String
    Public g_dbName As String

    Public g_FrmCheckingForGPS As frmRevisedLocation
    Public g_FrmGettingGPSInfo As frmRevisedLocation
    Public g_MainLocation As frmRevisedLocation
    Public g_MainLocRoad As String
    Public g_fdbconn As New frmDBConnection
    Public mainForm As System.Windows.Forms.Form
    Public FirstTimeSetIcons As Boolean = True
    ''' <summary>
    ''' These are the default attribute column names looked up in the road shapefile. Each one is
    ''' paired with the description of the same name declared below.
    ''' </summary>
    Public g_RoadNameField As String = "Alias"
    Public g_FromLeftField As String = "FROMLEFT"
    Public g_ToLeftField As String = "TOLEFT"
    Public g_FromRightField As String = "FROMRIGHT"
    Public g_ToRightField As String = "TORIGHT"
    Public g_PrefixDirField As String = "PREFIX_DIR"
    Public g_CityField As String = "City"
    Public g_StartMileField As String = "StartMileP"
    Public g_EndMileField As String = "EndMile"
    ''' <summary>
    ''' This database file is found under Plugins\mwMSEWalls inside the host application's startup
    ''' folder.
    ''' </summary>
    Public g_NewDBPath As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Plugins", "mwMSEWalls", "newMSEWallsDB.mdb")

    Public g_RoadNameDesc As String = "A unique identifier for this road allowing us to realize that even though it may span several segments that it is still the same road"
    Public g_FromLeftDesc As String = "The starting address of the left side of the road for this segment. EX: if this road Segment goes from 100 West to 200 West then and the left side of the road is odd then this field would contain 101"
    Public g_ToLeftDesc As String = "The ending address of the left side of the road for this segment. EX: if this road Segment goes from 100 West to 200 West then and the left side of the road is even then this field would contain 99 or 201"
    Public g_FromRightDesc As String = "The starting address of the Right side of the road for this segment. EX: if this road Segment goes from 100 West to 200 West then and the right side of the road is even then this field would contain 100"
    Public g_ToRightDesc As String = "The Ending address of the Right side of the road for this segment. EX: if this road Segment goes from 100 West to 200 West then and the right side of the road is even then this field would contain 200"
    Public g_PrefixDirDesc As String = "The direction that the road goes. Used for addressing. Ex: if the road is mcGowen st. and it goes from 300 West to 500 West then the prefix direction is W "
    Public g_CityDesc As String = "The Name of The city that this road segment is under jurisdiction of"
    Public g_StartMileDesc As String = "The mile post of the first point on this road segment."
    Public g_EndMileDesc As String = "The milepost of the last point on this road segment"

    ''' <summary>
    ''' Opens the field-selection dialog for the road shapefile named in g_roadSFname. The call is
    ''' modal and returns only after the dialog closes.
    ''' </summary>
    Public Sub SetupFieldNames()
       
        Dim tb As New System.Windows.Forms.TextBox
        Dim frm As New frmSelectFieldNames(g_roadSFname)
        frm.ShowDialog()

    End Sub
    Public ifOpened As Boolean
    ''' <summary>
    ''' ResetLayerHandle compares this file name with each layer's FileName to find the walls layer.
    ''' </summary>
    Public g_sfName As String
    ''' <summary>
    ''' This is the road layer's file name, used both for the field-selection dialog and for the
    ''' road handle search.
    ''' </summary>
    Public g_roadSFname As String

    ''' <summary>
    ''' Creates an empty point shapefile whose columns are, in order, MSEWALLID (integer), RNUMBER,
    ''' ROUTE and MILEPOINT (strings), all of width 20. No shapes are added. On any failure it shows
    ''' a message box and returns False.
    ''' </summary>
    Public Function CreatePtShpFile(ByVal filename As String) As Boolean
        Dim t As MapWinGIS.Shapefile
        Dim f As MapWinGIS.Field
        Dim shape As MapWinGIS.Shape
        Dim Point As MapWinGIS.Point
        shape = New MapWinGIS.Shape
        Point = New MapWinGIS.Point

        Try
            Dim count As Integer = 0
            Dim fieldIndex As Integer = 0
            t = New Shapefile
            Dim created As Boolean = t.CreateNew(filename, ShpfileType.SHP_POINT)
            ' When CreateNew fails, the shapefile's own error text for its last error code is
            ' shown to the user.
            If created = False Then
                MsgBox(t.ErrorMsg(t.LastErrorCode))
                Return False
            End If
            ' Shape editing and table editing are both started before any field is inserted.
            ' StopEditingShapes(True, True) later applies the changes, and the file is then
            ' closed.
            t.StartEditingShapes(True)
            t.StartEditingTable()
                f = New MapWinGIS.Field
                f.Name = "MSEWALLID"
                f.Width = 20
                f.Type = FieldType.INTEGER_FIELD
            ' fieldIndex grows after each insert, so every new field goes at the end. This keeps
            ' the column order 0 to 3 as listed above.
            t.EditInsertField(f, fieldIndex)
            fieldIndex += 1
                f = New MapWinGIS.Field
                f.Name = "RNUMBER"
                f.Width = 20
                f.Type = FieldType.STRING_FIELD
        t.EditInsertField(f, fieldIndex)
            fieldIndex += 1
                 f = New MapWinGIS.Field
                f.Name = "ROUTE"
                f.Width = 20
                f.Type = FieldType.STRING_FIELD
        t.EditInsertField(f, fieldIndex)
            fieldIndex += 1
              f = New MapWinGIS.Field
            f.Name = "MILEPOINT"
            f.Width = 20
            f.Type = FieldType.STRING_FIELD
        t.EditInsertField(f, fieldIndex)
            fieldIndex += 1
        t.StopEditingShapes(True, True)
        t.StopEditingTable()
        t.Close()
        t = Nothing

            Return True

        Catch ex As Exception
            MsgBox("Error in CreatePtSFile()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, "frmBuildMesh")
            t = Nothing

            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns one more than the largest ID in MSEWallGeneral; for example, a largest ID of 41
    ''' gives 42. On an empty table MAX yields a null, the addition throws and is swallowed, and the
    ''' result stays 1. Nothing is reserved, so two calls made before a row is inserted return the
    ''' same value.
    ''' </summary>
    Public Function newWallID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from MSEWallGeneral", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the same max-plus-one rule as newWallID, applied to GeneralInspection. An empty table
    ''' gives 1.
    ''' </summary>
    Public Function newInspectionID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from GeneralInspection", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on InspectionPhoto. An empty table gives 1.
    ''' </summary>
    Public Function newInspectionPhotoID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from InspectionPhoto", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on IssuePhoto. An empty table gives 1.
    ''' </summary>
    Public Function newIssuePhotoID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from IssuePhoto", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on MSEWallMiscFiles. An empty table gives 1.
    ''' </summary>
    Public Function newMiscFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from MSEWallMiscFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on ConstructionPhotos. An empty table gives 1.
    ''' </summary>
    Public Function newConstructionPhotoID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from ConstructionPhotos", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on InspectionFiles. An empty table gives 1.
    ''' </summary>
    Public Function newInspectionFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from InspectionFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on MSEWallSituationLayoutFiles. An empty table gives 1.
    ''' </summary>
    Public Function newSituationLayoutFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from MSEWallSituationLayoutFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on MSEWallSpecificationsFiles. An empty table gives 1.
    ''' </summary>
    Public Function newSpecificationsFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from MSEWallSpecificationsFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on MSEWallShopDrawingFiles. An empty table gives 1.
    ''' </summary>
    Public Function newShopDrawingFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from MSEWallShopDrawingFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on MSEWallCalculationFiles. An empty table gives 1.
    ''' </summary>
    Public Function newCalculationsFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from MSEWallCalculationFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on MSEWallPhotoFiles. An empty table gives 1.
    ''' </summary>
    Public Function newGeneralPhotoFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from MSEWallPhotoFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function
    ''' <summary>
    ''' Uses the max-plus-one rule on LargeProjectFiles. An empty table gives 1.
    ''' </summary>
    Public Function newLargeProjectFileID()
        Dim dt As New DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select max(ID) as ID from LargeProjectFiles", conn)
        da.Fill(dt)
        conn.Close()
        Dim Current As Integer = 1
        Try
            Current = dt.Rows(0).Item("ID") + 1
        Catch ex As Exception

        End Try
        Return Current

    End Function

    ''' <summary>
    ''' Returns the WallNumber of the MSEWallGeneral row with the given ID. If no row matches,
    ''' reading row 0 throws. A null WallNumber fails the implicit conversion to String.
    ''' </summary>
    Public Function WallNumber(ByVal wallID As Integer) As String
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim da As New OleDb.OleDbDataAdapter("select WallNumber from MSEWallGeneral where ID = " & wallID.ToString, conn)
        Dim dt As New DataTable
        da.Fill(dt)
        conn.Close()
        Return dt.Rows(0).Item("WallNumber")

    End Function
    ''' <summary>
    ''' A description as part of a file name: each character that no file name may hold, the
    ''' backslash too, is "_". For example, "N/S face" gives "N_S face".
    ''' </summary>
    Public Function FileNamePart(ByVal description As String) As String
        Return String.Join("_", description.Split(IO.Path.GetInvalidFileNameChars)).Replace("\", "_")
    End Function
    ''' <summary>
    ''' Returns the FileName of the LargeProjectFiles row with this ID, or an empty string when no
    ''' row matches. The result is set by assigning to the function name.
    ''' </summary>
    Public Function LargeProjectFileName(ByVal id As Integer) As String
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter("select FileName from LargeProjectFiles where ID=" & id.ToString, conn)
        da.Fill(dt)
        LargeProjectFileName = ""
        If dt.Rows.Count <> 0 Then
            LargeProjectFileName = dt.Rows(0).Item(0)

        End If
        conn.Close()
    End Function

    ''' <summary>
    ''' Finds the handles of the walls layer and the road layer by comparing file names. Handle
    ''' numbers can have gaps, so each search skips invalid handles before testing one.
    ''' </summary>
    Public Sub ResetLayerHandle()

        ' Trace with valid handles 0 and 2: handle 0 does not match, so 1 is tried. Handle 1 is
        ' invalid and is skipped to 2, which matches, and the loop exits with 2. If nothing
        ' matches after NumLayers tests, the value is one past the last handle tested.
        g_shapeLH = 0
        For i As Integer = 0 To g_MapWin.Layers.NumLayers - 1
            While Not g_MapWin.Layers.IsValidHandle(g_shapeLH)
                g_shapeLH += 1
            End While
            If g_MapWin.Layers.Item(g_shapeLH).FileName = g_sfName Then
                Exit For
            End If
            g_shapeLH = g_shapeLH + 1
        Next

        ' This is the same search, this time matching the road layer's file name against
        ' g_roadSFname.
        g_roadsLH = 0
        For i As Integer = 0 To g_MapWin.Layers.NumLayers - 1
            While Not g_MapWin.Layers.IsValidHandle(g_roadsLH)
                g_roadsLH += 1
            End While
            If g_MapWin.Layers.Item(g_roadsLH).FileName = g_roadSFname Then
                Exit For
            End If
            g_roadsLH = g_roadsLH + 1
        Next

    End Sub

    ''' <summary>
    ''' Writes a .lnk file named shortcutName in creationDir that points at targetFullpath. If the
    ''' folder is missing the user is asked whether to create it, and a No answer returns False. Any
    ''' exception also returns False, with no message.
    ''' </summary>
    Public Function CreateShortCut(ByVal shortcutName As String, ByVal creationDir As String, ByVal targetFullpath As String, ByVal workingDir As String) As Boolean


        'create shortcut in start menu for plugin
        Try
            If Not IO.Directory.Exists(creationDir) Then
                Dim result As System.Windows.Forms.DialogResult = MsgBox(creationDir & " does not exist. Do you wish to create it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If result = Windows.Forms.DialogResult.Yes Then
                    IO.Directory.CreateDirectory(creationDir)
                Else
                    Return False
                End If
            End If

            Dim WsH As New IWshRuntimeLibrary.WshShell()
            ' The shell's CreateShortcut only builds the shortcut object; nothing is written to
            ' disk until Save.
            Dim Shortcut As IWshRuntimeLibrary.IWshShortcut = DirectCast(WsH.CreateShortcut(creationDir & "\" & shortcutName & ".lnk"), IWshRuntimeLibrary.IWshShortcut)
            Shortcut.TargetPath = targetFullpath
            ' A window style of 1 opens the target in a normal window.
            Shortcut.WindowStyle = 1
            Shortcut.Description = shortcutName
            Shortcut.WorkingDirectory = workingDir
            Shortcut.Save()

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Sub SetIcons()

        ResetLayerHandle()
        ' Images are added only on the first call for the walls layer of a project just made or
        ' loaded (FirstTimeSetIcons), because each add appends to the list. Later calls only
        ' reassign symbols.
        If FirstTimeSetIcons = True Then
            ' Images are added in a fixed order, so each one's list index is its position. The
            ' order is 0 IconQ, 1 Icon1, 2 Icon2, 3 IconB, 4 IconC, 5 IconG, 6 IconWF, 7 IconTB, 8
            ' IconSN, 9–10 IconBC and 11–14 IconM, giving 15 images.
            Dim ImageA As New MapWinGIS.Image
            Dim utils As New ImageUtils

            ' White pixels in each bitmap are drawn transparent. ToOle gives the color as an OLE
            ' color value, which the image expects as an unsigned integer.
            ImageA.TransparencyColor = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            ' Each bitmap is loaded as a resource embedded in the plugin's assembly, found next to
            ' the plugin type's namespace.
            Dim b As New System.Drawing.Bitmap(g_plugin.GetType, "IconQ.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)
            b = New System.Drawing.Bitmap(g_plugin.GetType, "Icon1.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "Icon2.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)
            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconB.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconC.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)
            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconG.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconWF.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconTB.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconSN.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconBC.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)
            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)
            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconBC.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)

            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)
            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconM.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)

            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconM.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)

            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconM.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)

            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            b = New System.Drawing.Bitmap(g_plugin.GetType, "IconM.bmp")
            ImageA.Picture = utils.ImageToIPictureDisp(b)

            g_MapWin.Layers.Item(g_shapeLH).UserPointImageListAdd(ImageA)

            FirstTimeSetIcons = False
        End If

        Dim sf As Shapefile

        ' Finds the MSEWALLID column by name, ignoring case. If no column has that name, index
        ' stays 0 and the first column is read instead.
        sf = g_MapWin.Layers.Item(g_shapeLH).GetObject
        Dim index As Integer
        For i As Integer = 0 To sf.NumFields - 1
            If sf.Field(i).Name.ToUpper = "MSEWALLID" Then
                index = i
                Exit For
            End If
        Next
        Dim WallID As Integer
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        ' A single adapter and connection are reused for every shape, and only the command text
        ' changes for each wall.
        Dim da As New OleDb.OleDbDataAdapter("", conn)
        For i As Integer = 0 To g_MapWin.Layers.Item(g_shapeLH).Shapes.NumShapes - 1
            ' CellValue takes the field index first and the shape index second, so this reads the
            ' wall ID stored on shape i.
            WallID = sf.CellValue(index, i)
            Dim dt As New DataTable
            da.SelectCommand.CommandText = "select WallType from MSEWallGeneral where ID  =" & WallID.ToString
            da.Fill(dt)
            ' A shape whose wall ID has no MSEWallGeneral row keeps its current drawing style.
            If dt.Rows.Count = 0 Then

            Else
                g_MapWin.Layers.Item(g_shapeLH).Shapes(i).PointType = tkPointType.ptImageList
                g_MapWin.Layers.Item(g_shapeLH).Shapes(i).LineOrPointSize = 1
                ' WallType is used directly as the image list index. For example, WallType 4 draws
                ' IconC, so only values 0 to 14 map to a loaded image.
                g_MapWin.Layers.Item(g_shapeLH).Shapes(i).ShapePointImageListID = dt.Rows(0).Item("WallType")
            End If
        Next
        conn.Close()
    End Sub


End Module
