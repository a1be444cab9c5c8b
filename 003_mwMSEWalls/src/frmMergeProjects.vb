''' <summary>
''' Copies the project folder the user picks into the project that is open: its files, its database
''' rows and its map points. cmdBrowse_Click accepts a folder only if it holds MSEDB.mdb, and
''' cmdMerge_Click locks the inputs and runs Merge on a worker thread. Merge writes the progress
''' fields, and ProgressTimer_Tick copies them onto the labels and bars; once Completed is True it
''' unlocks the form and reports MergeErrors. Merge copies files first, then LargeProjectFiles, then
''' each wall's child tables and map point, and inserts the MSEWallGeneral rows last. Every incoming
''' ID is shifted by an offset taken from the open project's new*ID functions, and mergeTables
''' appends the rows by column name.
''' </summary>
Public Class frmMergeProjects

    ''' <summary>
    ''' Each click of cmdMerge replaces this with a new thread, so no Thread object is started
    ''' twice.
    ''' </summary>
    Private MergeThread As New Threading.Thread(AddressOf Merge)
    ''' <summary>
    ''' The first pair counts all the work (files copied plus walls transferred), and the second
    ''' pair counts the phase in progress. Only Merge writes them, and only ProgressTimer_Tick reads
    ''' them.
    ''' </summary>
    Private MaxProgress1 As Integer
    Private CurrProgress1 As Integer
    Private MaxProgress2 As Integer
    Private CurrProgress2 As Integer
    Private ProgressText1 As String
    Private ProgressText2 As String
    ''' <summary>
    ''' Starts True so the form can close before any merge is run. cmdMerge_Click sets it False, and
    ''' Merge or the thread's Catch sets it back to True, which is the signal ProgressTimer_Tick
    ''' waits for.
    ''' </summary>
    Private Completed As Boolean = True
    ''' <summary>
    ''' What went wrong in the last merge, a line each; empty when it went through.
    ''' </summary>
    Private MergeErrors As String = ""
    ''' <summary>
    ''' Fields, so that a merge that fails outside its per-wall Try can still close them.
    ''' </summary>
    Private SlaveConnection As New OleDb.OleDbConnection
    ''' <summary>
    ''' Opened by Merge on g_connString, the open project's database, which receives every inserted
    ''' row.
    ''' </summary>
    Private MasterConnection As New OleDb.OleDbConnection

    ''' <summary>
    ''' Accepts a folder only when one of its top-level files is named MSEDB.mdb. Subfolders are not
    ''' searched, and the other inputs Merge reads (MSE Walls.shp, Large Project Data, Wall Data)
    ''' are not checked here.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim fdlg As New FolderBrowserDialog
        If fdlg.ShowDialog = DialogResult.OK Then
            Dim d As New System.IO.DirectoryInfo(fdlg.SelectedPath)
            Dim blnMSEDB As Boolean = False
            ' The search stops at the first match, so the flag alone decides whether the path is
            ' taken.
            For Each f As System.IO.FileInfo In d.GetFiles
                If f.Name = "MSEDB.mdb" Then
                    blnMSEDB = True
                    Exit For
                End If
            Next
            If Not blnMSEDB Then
                MsgBox("Invalid MSE Walls Project Folder")
            Else
                ' Merge builds every source path from this text by appending a backslash and a
                ' name.
                txtSlaveProject.Text = fdlg.SelectedPath
            End If
        End If
    End Sub

    Private Sub cmdMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMerge.Click
        ' Completed is cleared before the timer starts, so the first tick does not take the merge
        ' as already finished.
        Completed = False
        ProgressTimer.Enabled = True
        ' The inputs stay disabled until ProgressTimer_Tick sees Completed, so the path Merge
        ' reads cannot change while it runs.
        cmdMerge.Enabled = False
        cmdBrowse.Enabled = False
        txtSlaveProject.Enabled = False
        ' Merge runs off the UI thread. It only writes the progress fields, and ProgressTimer_Tick
        ' copies them onto the controls. A failure is kept for the timer to show.
        MergeErrors = ""
        ' Merge catches per-wall failures itself and goes on. This Catch gets the rest: opening
        ' either database, reading MSEWallGeneral, listing Large Project Data and the final
        ' MSEWallGeneral insert.
        MergeThread = New Threading.Thread(Sub()
                                               Try
                                                   Merge()
                                               Catch ex As Exception
                                                   ' Closes whatever connections the fields hold at the
                                                   ' time. If Merge failed before assigning them, these
                                                   ' are the unopened connections made with the form,
                                                   ' and closing those does nothing.
                                                   SlaveConnection.Close()
                                                   MasterConnection.Close()
                                                   MergeErrors &= ex.Message & vbCrLf
                                                   ' Without this the timer would never see the end,
                                                   ' and the form would refuse to close.
                                                   Completed = True
                                               End Try
                                           End Sub)
        MergeThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and only copies the values Merge left in the progress fields onto the
    ''' labels and bars.
    ''' </summary>
    Private Sub ProgressTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressTimer.Tick
        Try
            lblProgress1.Text = ProgressText1
            ' Each Maximum is set before its Value because a Value above Maximum throws. Any
            ' exception here is dropped, and the next tick tries the whole copy again.
            ProgressBar1.Maximum = MaxProgress1
            ProgressBar1.Value = CurrProgress1
            lblProgress2.Text = ProgressText2
            ProgressBar2.Maximum = MaxProgress2
            ProgressBar2.Value = CurrProgress2
            ' Once Completed is True, the tick resets the display, unlocks the inputs and stops
            ' the timer, so this block runs once per merge.
            If Completed Then
                SetIcons()
                ProgressTimer.Enabled = False
                ProgressBar1.Value = 0
                ProgressBar2.Value = 0
                lblProgress1.Text = ""
                ' "Merge Complete." is shown only when nothing was recorded. Otherwise the label
                ' is left empty and the errors go to the message box below.
                lblProgress2.Text = If(MergeErrors = "", "Merge Complete.", "")
                cmdMerge.Enabled = True
                cmdBrowse.Enabled = True
                txtSlaveProject.Enabled = True
                ' Each line of MergeErrors is either a wall's WallNumber and message or a single
                ' message from the thread's Catch.
                If MergeErrors <> "" Then MsgBox("The merge did not complete:" & vbCrLf & MergeErrors)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The close is cancelled for as long as Completed is False, that is, from the merge click
    ''' until Merge or the thread's Catch ends.
    ''' </summary>
    Private Sub frmMergeProjects_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Completed Then
            MsgBox("The Merging opperation has not completed!")
            e.Cancel = True
            Exit Sub
        End If
        SetIcons()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The child rows for each wall are selected by the incoming IDs
    ''' before those IDs are rewritten, and the MSEWallGeneral rows are inserted only after every
    ''' wall's children. Each DA_Master.Update writes at once with no transaction around it, so the
    ''' rows written before a failure stay in the open project's database.
    ''' </summary>
    Private Sub Merge()
        Dim shpSlave As New MapWinGIS.Shapefile
        ' shpSlave is opened from the folder being merged in. Its attribute cells are read using
        ' column indexes found on the open layer, so both shapefiles must have the same field
        ' order.
        shpSlave.Open(txtSlaveProject.Text & "\MSE Walls.shp")
        Dim shp As MapWinGIS.Shapefile
        ' After ResetLayerHandle, the layer at g_shapeLH supplies shp, the open project's
        ' shapefile that receives the new points.
        ResetLayerHandle()
        shp = g_MapWin.Layers(g_shapeLH).GetObject
        Dim MSEWallID As Integer
        ' If no field has the name, the For loop ends with the variable one past the last index.
        ' For example, with 5 fields and no match, MSEWallID is 5.
        For MSEWallID = 0 To shp.NumFields - 1
            If shp.Field(MSEWallID).Name = "MSEWALLID" Then
                Exit For
            End If
        Next
        Dim RNUMBER As Integer
        For RNUMBER = 0 To shp.NumFields - 1
            If shp.Field(RNUMBER).Name = "RNUMBER" Then
                Exit For
            End If
        Next
        Dim ROUTE As Integer
        For ROUTE = 0 To shp.NumFields - 1
            If shp.Field(ROUTE).Name = "ROUTE" Then
                Exit For
            End If
        Next
        Dim MILEPOINT As Integer
        For MILEPOINT = 0 To shp.NumFields - 1
            If shp.Field(MILEPOINT).Name = "MILEPOINT" Then
                Exit For
            End If
        Next
        ' Opens the incoming MSEDB.mdb with the Jet provider, read-write and without denying other
        ' users.
        Dim SlaveconnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                            txtSlaveProject.Text & "\MSEDB.mdb;Mode=ReadWrite|Share Deny None;Persist Security Info=False"

        SlaveConnection = New OleDb.OleDbConnection(SlaveconnString)
        SlaveConnection.Open()
        MasterConnection = New OleDb.OleDbConnection(g_connString)
        MasterConnection.Open()
        ' Both adapters start with empty select text. Each step below sets
        ' SelectCommand.CommandText before Fill, so one adapter per database serves every table.
        Dim DA_Master As New OleDb.OleDbDataAdapter("", MasterConnection)
        Dim DA_Slave As New OleDb.OleDbDataAdapter("", SlaveConnection)

        Dim WallsSlaveDT As New DataTable
        Dim InspectionSlaveDT As New DataTable
        Dim SlaveDT As New DataTable
        Dim MasterDT As New DataTable

        ' Each offset is one less than what the matching new*ID function returns, and it is added
        ' to the incoming IDs. For example, if newWallID returns 51, the offset is 50 and incoming
        ' wall 7 becomes 57.
        Dim thisWallID As Integer = newWallID() - 1

        Dim thisMiscFileID As Integer = newMiscFileID() - 1
        Dim thisSituationLayoutFileID As Integer = newSituationLayoutFileID() - 1
        Dim thisSpecificationsFileID As Integer = newSpecificationsFileID() - 1
        Dim thisShopDrawingFileID As Integer = newShopDrawingFileID() - 1
        Dim thisCalculationsFileID As Integer = newCalculationsFileID() - 1
        Dim thisGeneralPhotoFileID As Integer = newGeneralPhotoFileID() - 1
        Dim thisConstructionPhotoID As Integer = newConstructionPhotoID() - 1
        Dim thisLargeProjectFileID As Integer = newLargeProjectFileID() - 1
        Dim thisInspectionID As Integer = newInspectionID() - 1
        Dim thisIssuePhotoID As Integer = newIssuePhotoID() - 1
        Dim thisInspectionFileID As Integer = newInspectionFileID() - 1
        Dim thisInspectionPhotoID As Integer = newInspectionPhotoID() - 1

        ' A new builder is made after each change of DA_Master's select text, so the INSERT it
        ' generates for Update targets the table just selected.
        Dim cmmd As OleDb.OleDbCommandBuilder

        'Copy all the files first sense leaving them out is the worst thing that can be done in this proccess:

        DA_Slave.SelectCommand.CommandText = "select * from MSEWallGeneral"
        ' Filled before any copying so its row count can size the progress bars. Its IDs are
        ' rewritten in the wall loop, and its rows are inserted at the end.
        DA_Slave.Fill(WallsSlaveDT)
        MaxProgress2 = WallsSlaveDT.Rows.Count
        CurrProgress2 = 0

        'Move all Large Project Files:
        Dim dirLP As New System.IO.DirectoryInfo(txtSlaveProject.Text & "\Large Project Data\")
        ' Copies with overwrite on, so a file of the same name in the open project is replaced. A
        ' copy that fails is skipped without a record.
        For Each f As System.IO.FileInfo In dirLP.GetFiles
            Try
                System.IO.File.Copy(f.FullName, g_ProjectPath & "Large Project Data\" & f.Name, True)
            Catch ex As Exception

            End Try
        Next

        ' These rows are moved before any wall because the wall file tables below add the same
        ' offset to LargeProjectID. Their references then point at these shifted rows.
        SlaveDT = New DataTable
        MasterDT = New DataTable
        DA_Slave.SelectCommand.CommandText = "select * from LargeProjectFiles"
        DA_Slave.Fill(SlaveDT)
        DA_Master.SelectCommand.CommandText = "select * from LargeProjectFiles"
        cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
        DA_Master.Fill(MasterDT)
        For Each dr As DataRow In SlaveDT.Rows
            With dr
                ' For example, with an offset of 40, incoming file 3 becomes 43.
                .Item("ID") += thisLargeProjectFileID
            End With
        Next
        mergeTables(MasterDT, SlaveDT)
        DA_Master.Update(MasterDT)

        Dim dir_WallData As New System.IO.DirectoryInfo(txtSlaveProject.Text & "\Wall Data\")
        ' This first pass only counts, to size the bars, and it includes .lnk files that the copy
        ' pass skips. Only files exactly two folders below Wall Data are counted and copied.
        Dim NumFiles As Integer = 0
        For Each d As System.IO.DirectoryInfo In dir_WallData.GetDirectories
            Try
                For Each FileTypeDir As System.IO.DirectoryInfo In d.GetDirectories
                    Try
                        For Each f As System.IO.FileInfo In FileTypeDir.GetFiles
                            Try
                                NumFiles += 1
                            Catch ex As Exception

                            End Try
                        Next
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        Next
        ProgressText1 = "Copying Files"
        CurrProgress1 = 0
        MaxProgress1 = NumFiles + WallsSlaveDT.Rows.Count
        Dim FileCounter As Integer = 0
        'Now all the other files
        For Each d As System.IO.DirectoryInfo In dir_WallData.GetDirectories
            Try
                ' CreateDirectory leaves an existing folder as it is. The File.Copy below has no
                ' overwrite, so a file already in the open project throws and is skipped, and the
                ' existing file is kept.
                System.IO.Directory.CreateDirectory(g_ProjectPath & "Wall Data\" & d.Name)
                For Each FileTypeDir As System.IO.DirectoryInfo In d.GetDirectories
                    Try
                        System.IO.Directory.CreateDirectory(g_ProjectPath & "Wall Data\" & d.Name & "\" & FileTypeDir.Name)
                        For Each f As System.IO.FileInfo In FileTypeDir.GetFiles
                            ' Shortcuts are not copied. For situation, specification and
                            ' miscellaneous files, new ones pointing into the open project's Large
                            ' Project Data are made with CreateShortCut below.
                            If Not f.Extension.ToLower = ".lnk" Then
                                Try
                                    System.IO.File.Copy(f.FullName, g_ProjectPath & "Wall Data\" & d.Name & "\" & FileTypeDir.Name & "\" & f.Name)
                                    ' The counters advance only after a successful copy, so
                                    ' skipped and failed files leave the bars short of their
                                    ' maximum.
                                    CurrProgress1 += 1
                                    ProgressText2 = "Copying " & f.Name
                                    CurrProgress2 = FileCounter
                                    MaxProgress2 = NumFiles
                                    FileCounter += 1
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        Next

        ' Bar 2 is reused to count walls, so it is reset and resized here.
        CurrProgress2 = 0
        MaxProgress2 = WallsSlaveDT.Rows.Count
        ' Each wall has its own Try. A failure is recorded with its WallNumber and the loop moves
        ' on to the next wall.
        For i As Integer = 0 To WallsSlaveDT.Rows.Count - 1
            Try
                Dim thisWallDR As DataRow = WallsSlaveDT.Rows(i)
                CurrProgress2 += 1
                ProgressText2 = "Transfering Wall Information for " & thisWallDR.Item("WallNumber")
                Dim thisSlaveWallID As Integer = thisWallDR.Item("ID")
                ' WallID in every child row is set to this value. It uses the same offset that is
                ' applied to MSEWallGeneral.ID just below.
                Dim thisMasterWallID As Integer = thisSlaveWallID + thisWallID
                ' This changes the ID in WallsSlaveDT only. The rows are inserted into
                ' MSEWallGeneral after the loop, under this ID also where the rest of this wall
                ' fails, so that the rows already merged for it name it.
                thisWallDR.Item("ID") = thisMasterWallID

                InspectionSlaveDT = New DataTable
                ' This still selects by the incoming wall's original ID, kept in thisSlaveWallID.
                DA_Slave.SelectCommand.CommandText = "select * from GeneralInspection where WallID =" & thisSlaveWallID.ToString
                DA_Slave.Fill(InspectionSlaveDT)

                ProgressText1 = "Inserting Inspection Information"
                ' One step per wall, which with the copied files makes up MaxProgress1.
                CurrProgress1 += 1

                ' Each child table is filtered by the incoming InspectionID and rewritten to
                ' NewInspectionID. The GeneralInspection row itself is inserted last, after its
                ' children.
                For Each dr_Inspect As DataRow In InspectionSlaveDT.Rows
                    Dim OldInspectionID As Integer = dr_Inspect.Item("ID")
                    ' For example, with an offset of 200, inspection 12 becomes 212.
                    Dim NewInspectionID As Integer = OldInspectionID + thisInspectionID
                    'Drainage Inspection:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from DrainageInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    ' Each of these tables is expected to hold one row per inspection. An
                    ' inspection without one has nothing to insert there, and the rest of the
                    ' wall goes on.
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    ' The whole master table is read only to give mergeTables its columns. The
                    ' filled rows are Unchanged, so Update sends only the rows mergeTables added.
                    DA_Master.SelectCommand.CommandText = "select * from DrainageInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'WallJoints:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from MSEWallJointsInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    DA_Master.SelectCommand.CommandText = "select * from MSEWallJointsInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'WallFacing:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from WallFacingInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    DA_Master.SelectCommand.CommandText = "select * from WallFacingInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'TopOfWall
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from MSETopOfWallInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    DA_Master.SelectCommand.CommandText = "select * from MSETopOfWallInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'Foundation:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from FoundationConditionsAndStabilityInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    DA_Master.SelectCommand.CommandText = "select * from FoundationConditionsAndStabilityInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'Metal Corrosion:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from MetalCorrosionInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    DA_Master.SelectCommand.CommandText = "select * from MetalCorrosionInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'Impact and Collision:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from ImpactandCollisionInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    DA_Master.SelectCommand.CommandText = "select * from ImpactandCollisionInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'Miscelaneous:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from MiscInspection where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                    Next
                    DA_Master.SelectCommand.CommandText = "select * from MiscInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'Issue Photos
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from IssuePhoto where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    ' Here only InspectionID and ID are rewritten, by thisIssuePhotoID.
                    DA_Master.SelectCommand.CommandText = "select * from IssuePhoto"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        With dr
                            .Item("ID") += thisIssuePhotoID
                        End With
                    Next
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'Inspection Files:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from InspectionFiles where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    DA_Master.SelectCommand.CommandText = "select * from InspectionFiles"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            ' For example, with an offset of 30, file 4 becomes 34.
                            .Item("ID") += thisInspectionFileID
                        End With
                    Next
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'Inspection Photos
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from InspectionPhoto where InspectionID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    DA_Master.SelectCommand.CommandText = "select * from InspectionPhoto"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    For Each dr As DataRow In SlaveDT.Rows
                        dr.Item("InspectionID") = NewInspectionID
                        With dr
                            .Item("ID") += thisInspectionPhotoID
                        End With
                    Next
                    mergeTables(MasterDT, SlaveDT)
                    DA_Master.Update(MasterDT)

                    'General Inspection:
                    MasterDT = New DataTable
                    SlaveDT = New DataTable
                    DA_Slave.SelectCommand.CommandText = "select * from GeneralInspection where ID=" & OldInspectionID.ToString
                    DA_Slave.Fill(SlaveDT)
                    ' The ID came from the GeneralInspection rows of this wall, so one row is
                    ' expected. With none, Rows(0) throws and the rest of the wall is skipped.
                    SlaveDT.Rows(0).Item("ID") = NewInspectionID
                    SlaveDT.Rows(0).Item("WallID") = thisMasterWallID
                    DA_Master.SelectCommand.CommandText = "select * from GeneralInspection"
                    cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                    DA_Master.Fill(MasterDT)
                    mergeTables(MasterDT, SlaveDT)
                    ' This goes into the open project after its drainage, joint, facing, top,
                    ' foundation, corrosion, impact, misc, photo and file rows.
                    DA_Master.Update(MasterDT)
                Next

                'Situation and Layout Files
                SlaveDT = New DataTable
                MasterDT = New DataTable
                ' Still selected by the incoming wall ID. A row whose rewrite throws (for example
                ' in CreateShortCut) keeps whatever changes came before the throw and is still
                ' inserted by mergeTables.
                DA_Slave.SelectCommand.CommandText = "select * from MSEWallSituationLayoutFiles where WallID=" & thisSlaveWallID.ToString
                DA_Slave.Fill(SlaveDT)
                DA_Master.SelectCommand.CommandText = "select * from MSEWallSituationLayoutFiles"
                cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                DA_Master.Fill(MasterDT)
                For Each dr As DataRow In SlaveDT.Rows
                    Try
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            .Item("ID") += thisSituationLayoutFileID
                            ' LargeProjectID gets the same offset as LargeProjectFiles.ID above.
                            ' The shortcut name starts with the new ID in brackets, so with an
                            ' offset of 100, file 5 gives "(105)" followed by its Description.
                            If dr.Item("isLargeProject") Then
                                .Item("LargeProjectID") += thisLargeProjectFileID
                                ' The shortcut goes in the Situation and Layout folder of the
                                ' wall's WallNumber folder under Wall Data, and it points at the
                                ' shifted large project file.
                                CreateShortCut("(" & dr.Item("ID").ToString & ")" & dr.Item("Description"), _
                                               g_ProjectPath & "Wall Data\" & thisWallDR.Item("WallNumber") & "\Situation and Layout\", _
                                               g_ProjectPath & "Large Project Data\" & LargeProjectFileName(dr.Item("LargeProjectID")), _
                                               g_ProjectPath & "Large Project Data")
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                Next
                mergeTables(MasterDT, SlaveDT)
                DA_Master.Update(MasterDT)

                'Specifications Files
                SlaveDT = New DataTable
                MasterDT = New DataTable
                DA_Slave.SelectCommand.CommandText = "select * from MSEWallSpecificationsFiles where WallID=" & thisSlaveWallID.ToString
                DA_Slave.Fill(SlaveDT)
                DA_Master.SelectCommand.CommandText = "select * from MSEWallSpecificationsFiles"
                cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                DA_Master.Fill(MasterDT)
                For Each dr As DataRow In SlaveDT.Rows
                    Try
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            .Item("ID") += thisSpecificationsFileID
                            If dr.Item("isLargeProject") Then
                                .Item("LargeProjectID") += thisLargeProjectFileID
                                CreateShortCut("(" & dr.Item("ID").ToString & ")" & dr.Item("Description"), _
                                               g_ProjectPath & "Wall Data\" & thisWallDR.Item("WallNumber") & "\Specifications\", _
                                               g_ProjectPath & "Large Project Data\" & LargeProjectFileName(dr.Item("LargeProjectID")), _
                                               g_ProjectPath & "Large Project Data")
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                Next
                mergeTables(MasterDT, SlaveDT)
                DA_Master.Update(MasterDT)

                'Calculation Files
                SlaveDT = New DataTable
                MasterDT = New DataTable
                DA_Slave.SelectCommand.CommandText = "select * from MSEWallCalculationFiles where WallID=" & thisSlaveWallID.ToString
                DA_Slave.Fill(SlaveDT)
                DA_Master.SelectCommand.CommandText = "select * from MSEWallCalculationFiles"
                cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                DA_Master.Fill(MasterDT)
                For Each dr As DataRow In SlaveDT.Rows
                    Try
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            .Item("ID") += thisCalculationsFileID
                            ' Calculation, shop drawing and general photo files shift
                            ' LargeProjectID but get no shortcut.
                            If dr.Item("isLargeProject") Then
                                .Item("LargeProjectID") += thisLargeProjectFileID
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                Next
                mergeTables(MasterDT, SlaveDT)
                DA_Master.Update(MasterDT)

                'Shopdrawing Files
                SlaveDT = New DataTable
                MasterDT = New DataTable
                DA_Slave.SelectCommand.CommandText = "select * from MSEWallShopDrawingFiles where WallID=" & thisSlaveWallID.ToString
                DA_Slave.Fill(SlaveDT)
                DA_Master.SelectCommand.CommandText = "select * from MSEWallShopDrawingFiles"
                cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                DA_Master.Fill(MasterDT)
                For Each dr As DataRow In SlaveDT.Rows
                    Try
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            .Item("ID") += thisShopDrawingFileID
                            If dr.Item("isLargeProject") Then
                                .Item("LargeProjectID") += thisLargeProjectFileID
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                Next
                mergeTables(MasterDT, SlaveDT)
                DA_Master.Update(MasterDT)

                'General Photos:
                SlaveDT = New DataTable
                MasterDT = New DataTable
                DA_Slave.SelectCommand.CommandText = "select * from MSEWallPhotoFiles where WallID=" & thisSlaveWallID.ToString
                DA_Slave.Fill(SlaveDT)
                DA_Master.SelectCommand.CommandText = "select * from MSEWallPhotoFiles"
                cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                DA_Master.Fill(MasterDT)
                For Each dr As DataRow In SlaveDT.Rows
                    Try
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            .Item("ID") += thisGeneralPhotoFileID
                            If dr.Item("isLargeProject") Then
                                .Item("LargeProjectID") += thisLargeProjectFileID
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                Next
                mergeTables(MasterDT, SlaveDT)
                DA_Master.Update(MasterDT)

                'Miscelaneous Files
                SlaveDT = New DataTable
                MasterDT = New DataTable
                DA_Slave.SelectCommand.CommandText = "select * from MSEWallMiscFiles where WallID=" & thisSlaveWallID.ToString
                DA_Slave.Fill(SlaveDT)
                DA_Master.SelectCommand.CommandText = "select * from MSEWallMiscFiles"
                cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                DA_Master.Fill(MasterDT)
                For Each dr As DataRow In SlaveDT.Rows
                    Try
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            .Item("ID") += thisMiscFileID
                            If dr.Item("isLargeProject") Then
                                .Item("LargeProjectID") += thisLargeProjectFileID
                                CreateShortCut("(" & dr.Item("ID").ToString & ")" & dr.Item("Description"), _
                                               g_ProjectPath & "Wall Data\" & thisWallDR.Item("WallNumber") & "\Miscellaneous\", _
                                               g_ProjectPath & "Large Project Data\" & LargeProjectFileName(dr.Item("LargeProjectID")), _
                                               g_ProjectPath & "Large Project Data")
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                Next
                mergeTables(MasterDT, SlaveDT)
                DA_Master.Update(MasterDT)

                'Construction Photos
                SlaveDT = New DataTable
                MasterDT = New DataTable
                DA_Slave.SelectCommand.CommandText = "select * from ConstructionPhotos where WallID=" & thisSlaveWallID.ToString
                DA_Slave.Fill(SlaveDT)
                DA_Master.SelectCommand.CommandText = "select * from ConstructionPhotos"
                cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
                DA_Master.Fill(MasterDT)
                For Each dr As DataRow In SlaveDT.Rows
                    Try
                        dr.Item("WallID") = thisMasterWallID
                        With dr
                            ' Construction photos rewrite only WallID and ID. They have no large
                            ' project link.
                            .Item("ID") += thisConstructionPhotoID
                        End With
                    Catch ex As Exception

                    End Try
                Next
                mergeTables(MasterDT, SlaveDT)
                DA_Master.Update(MasterDT)

                ' Editing includes the attribute table so that EditCellValue can write the new
                ' shape's fields. StopEditingShapes(True, True) then applies both, once per wall.
                shp.StartEditingShapes(True)
                ' pnt is declared inside the wall loop with = Nothing, so it is still Nothing
                ' below only when no shape matched this wall.
                Dim pnt As MapWinGIS.Point = Nothing
                ' Only the first shape whose wall ID matches the incoming wall is copied.
                For j As Integer = 0 To shpSlave.NumShapes - 1
                    ' MSEWallID is the index found on the open layer and is reused on shpSlave.
                    If shpSlave.CellValue(MSEWallID, j) = thisSlaveWallID Then
                        Dim shp_MSEWall As New MapWinGIS.Shape
                        shp_MSEWall.Create(MapWinGIS.ShpfileType.SHP_POINT)
                        pnt = shpSlave.Shape(j).Point(0)
                        ' The point is passed with the incoming and open projections. The
                        ' coordinates inserted and later stored on the wall row are whatever this
                        ' call leaves in pnt.
                        SpatialReference.ProjectPoint(pnt.x, pnt.y, shpSlave.Projection, shp.Projection)
                        shp_MSEWall.InsertPoint(pnt, 0)
                        ' Read before the insert, so the new shape goes at the end and a is its
                        ' index for the cell writes.
                        Dim a As Integer = shp.NumShapes
                        shp.EditInsertShape(shp_MSEWall, a)
                        shp.EditCellValue(MSEWallID, a, thisMasterWallID)
                        shp.EditCellValue(RNUMBER, a, shpSlave.CellValue(RNUMBER, j))
                        shp.EditCellValue(ROUTE, a, shpSlave.CellValue(ROUTE, j))
                        shp.EditCellValue(MILEPOINT, a, shpSlave.CellValue(MILEPOINT, j))
                        Exit For
                    End If
                Next
                shp.StopEditingShapes(True, True)
                ' A wall without a matching shape keeps the datum and coordinates it came with.
                If pnt IsNot Nothing Then
                    ' The wall row takes the open layer's projection as its datum, and y and x as
                    ' text for north and west.
                    thisWallDR.Item("GPSDatum") = shp.Projection
                    thisWallDR.Item("GPSCoordinatesNorth") = pnt.y.ToString
                    thisWallDR.Item("GPSCoordinatesWest") = pnt.x.ToString
                End If
            Catch ex As Exception
                ' The wall's row stays in WallsSlaveDT with its new ID and is still inserted
                ' below.
                MergeErrors &= WallsSlaveDT.Rows(i).Item("WallNumber") & ": " & ex.Message & vbCrLf
            End Try
        Next
        ' Every wall row, failed or not, is inserted here in one Update. A failure here is outside
        ' the per-wall Try and reaches the thread's Catch.
        MasterDT = New DataTable
        DA_Master.SelectCommand.CommandText = "select * from MSEWallGeneral"
        cmmd = New OleDb.OleDbCommandBuilder(DA_Master)
        DA_Master.Fill(MasterDT)

        mergeTables(MasterDT, WallsSlaveDT)
        DA_Master.Update(MasterDT)
        SlaveConnection.Close()
        MasterConnection.Close()
        ' Set only after both connections are closed, so the timer finishes the merge after the
        ' databases are released.
        Completed = True
    End Sub

    ''' <summary>
    ''' Appends a new master row for each slave row, copying every slave column by name. Each slave
    ''' column must exist in MasterDT or Item throws, and master-only columns keep NewRow's
    ''' defaults. The rows are added in the Added state, so DA_Master.Update inserts them. An empty
    ''' SlaveDT adds nothing.
    ''' </summary>
    Private Sub mergeTables(ByRef MasterDT As DataTable, ByRef SlaveDT As DataTable)
        For Each slaveDR As DataRow In SlaveDT.Rows
            Dim NewDR As DataRow = MasterDT.NewRow
            For Each col As DataColumn In SlaveDT.Columns
                NewDR.Item(col.ColumnName) = slaveDR.Item(col.ColumnName)
            Next
            MasterDT.Rows.Add(NewDR)
        Next
    End Sub
End Class
