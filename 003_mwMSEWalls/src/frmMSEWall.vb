Public Class frmMSEWall
    ''' <summary>
    ''' Set by the callers before Show. -1 means a new wall; the wall is read in Load.
    ''' </summary>
    Public WallID As Integer = -1

    ''' <summary>
    ''' The eight checklist tables of an inspection, each holding one row per InspectionID.
    ''' </summary>
    Dim InspectionTables() As String = {"DrainageInspection", "MSEWallJointsInspection", "WallFacingInspection", "MSETopOfWallInspection", _
        "FoundationConditionsAndStabilityInspection", "MetalCorrosionInspection", "ImpactandCollisionInspection", "MiscInspection"}

    ''' <summary>
    ''' Per file category (the order of cboFileCategory): its table and its folder below the wall's
    ''' folder. Only the first, second and last of these (index 0, 1, 5) get a shortcut for a
    ''' large-project file, as frmMergeProjects recreates them.
    ''' </summary>
    Dim FileTables() As String = {"MSEWallSituationLayoutFiles", "MSEWallSpecificationsFiles", "MSEWallShopDrawingFiles", "MSEWallCalculationFiles", _
        "MSEWallPhotoFiles", "MSEWallMiscFiles", "ConstructionPhotos"}
    Dim FileFolders() As String = {"Situation and Layout", "Specifications", "Shop Drawings", "Calculations", _
        "General Photos", "Miscellaneous", "Construction Photos"}

    Private Sub frmMSEWall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboFileCategory.SelectedIndex = 0
        If WallID = -1 Then
            cboWallType.SelectedIndex = 0
            ' Inspections and files need the wall's row and folders, which exist only after Save.
            grpInspections.Enabled = False
            grpFiles.Enabled = False
        Else
            LoadWall()
            FillInspections()
            FillFiles()
        End If
    End Sub

    ''' <summary>
    ''' The rows of a select whose one parameter is this wall's ID.
    ''' </summary>
    Private Function WallRows(ByVal sql As String) As DataTable
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(sql, conn)
        da.SelectCommand.Parameters.AddWithValue("ID", WallID)
        da.Fill(dt)
        conn.Close()
        Return dt
    End Function

    Private Sub LoadWall()
        Dim dr As DataRow = WallRows("select * from MSEWallGeneral where ID=?").Rows(0)
        ' ToString turns NULL into "".
        txtWallNumber.Text = dr("WallNumber").ToString
        cboWallType.SelectedIndex = dr("WallType")
        txtX.Text = dr("GPSCoordinatesWest").ToString
        txtY.Text = dr("GPSCoordinatesNorth").ToString
        txtStateRoute.Text = dr("StateRoute").ToString
        txtMilePost.Text = dr("MilePost").ToString
        txtAddress.Text = dr("Address").ToString
        txtMaxHeight.Text = dr("MaxHeightFt").ToString
        txtMaxLength.Text = dr("MaxLengthFt").ToString
        txtCoupons.Text = dr("NumberOfCoupons").ToString
        ' The wall number names the wall's folder, so it stays as saved.
        txtWallNumber.ReadOnly = True
        Me.Text = "MSE Wall " & txtWallNumber.Text
    End Sub

    Private Sub cmdLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocation.Click
        ' One location window is shared with frmLocationBatchUpdate: reuse it while it belongs to
        ' the current road layer, else make a new one and keep it in g_MainLocation.
        Dim loc As frmRevisedLocation
        Dim reuse As Boolean = (g_MainLocRoad = g_roadSFname)
        If reuse Then
            loc = g_MainLocation
        Else
            g_MainLocation = New frmRevisedLocation
            loc = g_MainLocation
        End If
        ' ResetLinks leaves milepostText and addressText as the last user set them, so all links
        ' are set here. The chosen location arrives in these boxes when OK is clicked.
        loc.ResetLinks()
        loc.xText = txtX
        loc.yText = txtY
        loc.routeNameText = txtStateRoute
        loc.milepostText = txtMilePost
        loc.addressText = txtAddress
        loc.myParent = Me
        If reuse Then
            ' A hidden window shown again keeps its old place below later windows.
            loc.ShowNew()
            loc.BringToFront()
        Else
            loc.Show()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The wall number becomes a folder name, and the point needs numeric coordinates.
        If txtWallNumber.Text.Trim = "" OrElse txtWallNumber.Text.IndexOfAny(IO.Path.GetInvalidFileNameChars) >= 0 OrElse txtWallNumber.Text.Contains("\") Then
            MsgBox("Please enter a wall number (it names the wall's folder).")
            Exit Sub
        End If
        If Not IsNumeric(txtX.Text) OrElse Not IsNumeric(txtY.Text) Then
            MsgBox("Please choose the wall's location.")
            Exit Sub
        End If

        Dim isNew As Boolean = (WallID = -1)
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim comm As New OleDb.OleDbCommand("", conn)
        If isNew Then
            WallID = newWallID()
            comm.CommandText = "insert into MSEWallGeneral(WallType,GPSCoordinatesWest,GPSCoordinatesNorth,StateRoute,MilePost,Address,MaxHeightFt,MaxLengthFt,NumberOfCoupons,WallNumber,ID) values(?,?,?,?,?,?,?,?,?,?,?)"
        Else
            comm.CommandText = "update MSEWallGeneral set WallType=?, GPSCoordinatesWest=?, GPSCoordinatesNorth=?, StateRoute=?, MilePost=?, Address=?, MaxHeightFt=?, MaxLengthFt=?, NumberOfCoupons=?, WallNumber=? where ID=?"
        End If
        ' OleDb binds the ? placeholders by position, so both statements list the columns in the
        ' same order.
        comm.Parameters.AddWithValue("WallType", cboWallType.SelectedIndex)
        comm.Parameters.AddWithValue("GPSCoordinatesWest", txtX.Text)
        comm.Parameters.AddWithValue("GPSCoordinatesNorth", txtY.Text)
        comm.Parameters.AddWithValue("StateRoute", txtStateRoute.Text)
        comm.Parameters.AddWithValue("MilePost", txtMilePost.Text)
        comm.Parameters.AddWithValue("Address", txtAddress.Text)
        comm.Parameters.AddWithValue("MaxHeightFt", txtMaxHeight.Text)
        comm.Parameters.AddWithValue("MaxLengthFt", txtMaxLength.Text)
        comm.Parameters.AddWithValue("NumberOfCoupons", txtCoupons.Text)
        comm.Parameters.AddWithValue("WallNumber", txtWallNumber.Text)
        comm.Parameters.AddWithValue("ID", WallID)
        comm.ExecuteNonQuery()
        conn.Close()

        ' The wall's point: appended for a new wall, moved and relabelled for an existing one.
        ResetLayerHandle()
        Dim sf As MapWinGIS.Shapefile = g_MapWin.Layers(g_shapeLH).GetObject()
        sf.StartEditingShapes(True)
        Dim a As Integer = -1
        For i As Integer = 0 To sf.NumShapes - 1
            If Not isNew AndAlso sf.CellValue(0, i) = WallID Then a = i
        Next
        ' Create also empties an existing shape, which then takes the new position.
        Dim shp As MapWinGIS.Shape = New MapWinGIS.Shape
        If a <> -1 Then shp = sf.Shape(a)
        shp.Create(MapWinGIS.ShpfileType.SHP_POINT)
        Dim pnt As New MapWinGIS.Point
        pnt.x = txtX.Text
        pnt.y = txtY.Text
        shp.InsertPoint(pnt, 0)
        If a = -1 Then
            a = sf.NumShapes
            sf.EditInsertShape(shp, a)
            sf.EditCellValue(0, a, WallID)
        End If
        sf.EditCellValue(2, a, txtStateRoute.Text)
        sf.EditCellValue(3, a, txtMilePost.Text)
        sf.StopEditingShapes(True, True)
        SetIcons()
        g_MapWin.Refresh()

        If isNew Then
            Dim wallPath As String = g_ProjectPath & "Wall Data\" & txtWallNumber.Text & "\"
            IO.Directory.CreateDirectory(wallPath & "Inspection Files")
            IO.Directory.CreateDirectory(wallPath & "Inspection Photos")
            For Each folder As String In FileFolders
                IO.Directory.CreateDirectory(wallPath & folder)
            Next
            ' From here on the form shows the saved wall.
            txtWallNumber.ReadOnly = True
            Me.Text = "MSE Wall " & txtWallNumber.Text
            grpInspections.Enabled = True
            grpFiles.Enabled = True
            FillInspections()
            FillFiles()
        End If
    End Sub

    Private Sub FillInspections()
        lstInspections.Items.Clear()
        For Each dr As DataRow In WallRows("select ID, InspectionDate from GeneralInspection where WallID=? order by InspectionDate").Rows
            lstInspections.Items.Add(New MyListItem(CDate(dr("InspectionDate")).ToShortDateString, dr("ID")))
        Next
    End Sub

    Private Sub cmdNewInspection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewInspection.Click
        Dim id As Integer = newInspectionID()
        Dim conn As New OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim comm As New OleDb.OleDbCommand("insert into GeneralInspection(ID,WallID,InspectionDate,InspectorNames,Observations) values(?,?,?,?,?)", conn)
        comm.Parameters.AddWithValue("ID", id)
        comm.Parameters.AddWithValue("WallID", WallID)
        comm.Parameters.AddWithValue("InspectionDate", Today)
        comm.Parameters.AddWithValue("InspectorNames", "")
        comm.Parameters.AddWithValue("Observations", "")
        comm.ExecuteNonQuery()
        ' The inspection form only updates the row of each checklist table, so one is made here;
        ' its other columns take the template's defaults, which the form loads as unanswered.
        For Each table As String In InspectionTables
            comm = New OleDb.OleDbCommand("insert into " & table & "(InspectionID,WallID) values(?,?)", conn)
            comm.Parameters.AddWithValue("InspectionID", id)
            comm.Parameters.AddWithValue("WallID", WallID)
            comm.ExecuteNonQuery()
        Next
        conn.Close()
        OpenInspection(id)
    End Sub

    Private Sub cmdOpenInspection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenInspection.Click, lstInspections.DoubleClick
        If lstInspections.SelectedItem IsNot Nothing Then
            OpenInspection(lstInspections.SelectedItem.HiddenItem)
        End If
    End Sub

    Private Sub OpenInspection(ByVal id As Integer)
        Dim frm As New frmMSEWallInspection
        frm.WallID = WallID
        frm.InspectionID = id
        frm.ShowDialog()
        ' The date may have been changed by the inspection form.
        FillInspections()
    End Sub

    Private Sub cboFileCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFileCategory.SelectedIndexChanged
        If WallID <> -1 Then FillFiles()
        ' Only these tables hold a link to large project data.
        cmdAddLargeProjectFile.Enabled = (cboFileCategory.SelectedIndex <> 6)
    End Sub

    Private Sub FillFiles()
        lstFiles.Items.Clear()
        For Each dr As DataRow In WallRows("select * from " & FileTables(cboFileCategory.SelectedIndex) & " where WallID=?").Rows
            lstFiles.Items.Add(New MyListItem(dr("Description").ToString, dr))
        Next
    End Sub

    ''' <summary>
    ''' The ID helper of each file category, in the order of cboFileCategory.
    ''' </summary>
    Private Function newFileID() As Integer
        Select Case cboFileCategory.SelectedIndex
            Case 0 : Return newSituationLayoutFileID()
            Case 1 : Return newSpecificationsFileID()
            Case 2 : Return newShopDrawingFileID()
            Case 3 : Return newCalculationsFileID()
            Case 4 : Return newGeneralPhotoFileID()
            Case 5 : Return newMiscFileID()
            Case Else : Return newConstructionPhotoID()
        End Select
    End Function

    Private Sub cmdAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFile.Click
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A cancelled InputBox returns "", so nothing is added.
            Dim description As String = InputBox("File Description")
            If description <> "" Then
                Dim fileID As Integer = newFileID()
                Dim fi As New IO.FileInfo(dlg.FileName)
                ' Stored relative to the wall's folder, e.g. "Specifications\(3)Plan.pdf".
                Dim fileName As String = FileFolders(cboFileCategory.SelectedIndex) & "\(" & fileID.ToString & ")" & FileNamePart(description) & fi.Extension
                IO.File.Copy(dlg.FileName, g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & fileName, True)
                Dim conn As New OleDb.OleDbConnection(g_connString)
                conn.Open()
                Dim comm As New OleDb.OleDbCommand("insert into " & FileTables(cboFileCategory.SelectedIndex) & "(ID,WallID,Description,FileName) values(?,?,?,?)", conn)
                comm.Parameters.AddWithValue("ID", fileID)
                comm.Parameters.AddWithValue("WallID", WallID)
                comm.Parameters.AddWithValue("Description", description)
                comm.Parameters.AddWithValue("FileName", fileName)
                comm.ExecuteNonQuery()
                conn.Close()
                FillFiles()
            End If
        End If
    End Sub

    Private Sub cmdAddLargeProjectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddLargeProjectFile.Click
        Dim frm As New frmLargeProjectData
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso frm.LargeProjectID <> -1 Then
            Dim fileID As Integer = newFileID()
            Dim conn As New OleDb.OleDbConnection(g_connString)
            conn.Open()
            Dim comm As New OleDb.OleDbCommand("insert into " & FileTables(cboFileCategory.SelectedIndex) & "(ID,WallID,Description,isLargeProject,LargeProjectID) values(?,?,?,?,?)", conn)
            comm.Parameters.AddWithValue("ID", fileID)
            comm.Parameters.AddWithValue("WallID", WallID)
            comm.Parameters.AddWithValue("Description", frm.LargeProjectDescp)
            comm.Parameters.AddWithValue("isLargeProject", True)
            comm.Parameters.AddWithValue("LargeProjectID", frm.LargeProjectID)
            comm.ExecuteNonQuery()
            conn.Close()
            ' frmMergeProjects remakes the same shortcuts for these three folders.
            Select Case cboFileCategory.SelectedIndex
                Case 0, 1, 5
                    CreateShortCut("(" & fileID.ToString & ")" & frm.LargeProjectDescp, _
                                   g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & FileFolders(cboFileCategory.SelectedIndex) & "\", _
                                   g_ProjectPath & "Large Project Data\" & LargeProjectFileName(frm.LargeProjectID), _
                                   g_ProjectPath & "Large Project Data")
            End Select
            FillFiles()
        End If
    End Sub

    Private Sub cmdViewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewFile.Click, lstFiles.DoubleClick
        If lstFiles.SelectedItem Is Nothing Then Exit Sub
        Dim dr As DataRow = lstFiles.SelectedItem.HiddenItem
        Dim path As String
        If dr.Table.Columns.Contains("isLargeProject") AndAlso dr("isLargeProject") Then
            path = g_ProjectPath & "Large Project Data\" & LargeProjectFileName(dr("LargeProjectID"))
        Else
            path = g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & dr("FileName")
        End If
        Dim frm As New frmFileViewer(dr("Description").ToString, path)
        frm.Show()
    End Sub
End Class
