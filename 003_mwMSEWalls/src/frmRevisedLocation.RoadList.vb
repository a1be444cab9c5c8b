' Loads road data for a road-location form, lets the user pick a map point in two clicks, and
' cleans up a prefix-direction column on the roads layer. FillList runs after the form is shown.
' It registers a new draw layer, finds which name, address and milepost columns the roads
' shapefile has, and reads the .dbf through Jet OLE DB. It then hands combo filling and form
' display back to the UI thread with Invoke. SelectPoint_Click uses the form-level state field as
' a small state machine, and gettingPoint, frmRLGettingPoint and mydlayer are shared with the
' wider program. While the form is visible, closing it only hides it, so the instance and its
' loaded data are reused.
Imports System.IO
Imports MapWinGIS

Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in two steps. A click in any state other than 1 arms point capture for the checked
    ''' option and relabels the button Go!. A click while state is 1 draws for the checked option,
    ''' calls FindRoad and sets state back to 0.
    ''' </summary>
    Public Sub SelectPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectPoint.Click
        Try
            If state = 1 Then
                If RadioButton1.Checked Then
                    DrawDistanceAlongRoute()
                    FindRoad() 'Shoot for a Zoom to the selected area at this point '0=Road clicked
                    state = 0
                ElseIf RadioButton2.Checked Then
                    DrawDistanceFromIntersection()
                    FindRoad() 'Shoot for a Zoom to the selected area at this point '0=Road clicked
                    state = 0
                End If
                ' Exit Sub also skips the progress bar reset at the end. If neither option is
                ' checked, state stays 1 and nothing is drawn.
                Exit Sub
            Else
                ' The values 4 and 7 only choose a branch below, and both branches end at state 1,
                ' so neither value outlasts this call.
                If RadioButton1.Checked Then
                    state = 4
                ElseIf RadioButton2.Checked Then
                    state = 7
                Else
                    state = 0
                End If
                If state = 4 Then
                    ' Setting the cursor mode to cmNone stops the map's own navigation from
                    ' handling the click, so the next map click can be taken as the point.
                    g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrCross
                    g_MapWin.View.CursorMode = MapWinGIS.tkCursorMode.cmNone
                    gettingPoint = True
                    ' Puts this form in frmRLGettingPoint and sets gettingPoint, leaving capture
                    ' armed for the map-click side of the program.
                    frmRLGettingPoint = Me
                    state = 1
                    txtX.Focus()
                ElseIf state = 7 Then
                    g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrCross
                    g_MapWin.View.CursorMode = MapWinGIS.tkCursorMode.cmNone
                    gettingPoint = True
                    frmRLGettingPoint = Me
                    state = 1
                    txtX.Focus()
                End If
            End If
            ' Reached after arming capture, or with state 0 when neither option is checked, so Go!
            ' shows only while a point is awaited.
            If state = 1 Then
                SelectPoint.Text = "Go!"
            End If
        Catch ex As Exception
            MsgBox("SelectPoint.Click: " & ex.Message.ToString)
        End Try
        Try
            ' The progress bar reset is best effort, and any error from it is ignored.
            g_MapWin.StatusBar.ProgressBarValue = 0 'Display
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the button label changes here, not state. If capture is already armed, the next click
    ''' draws for whichever option is checked at that moment.
    ''' </summary>
    Public Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            SelectPoint.Text = "Select Point"
        End If
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0 'Display
        Catch ex As Exception

        End Try
    End Sub

    Public Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            SelectPoint.Text = "Select Intersection"
        End If
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0 'Display
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' While the form is visible, the close is cancelled and the form is hidden after its draw
    ''' layer is cleared, so the same instance is shown again later. Only a close while already
    ''' hidden removes mydlayer from g_dlayers.
    ''' </summary>
    Public Sub frmRevisedLocation_Closing(ByVal sender As Object, _
ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If Me.Visible = True Then
                mydlayer.clear()
                Try
                    g_MapWin.StatusBar.ProgressBarValue = 0 'Display
                Catch ex As Exception

                End Try
                ' Exit Sub skips the trailing progress reset, which has already run just above.
                e.Cancel = True
                Me.Hide()
                Exit Sub
            Else
                g_dlayers.Remove(mydlayer)
                mydlayer.clear()
            End If
        Catch ex As Exception
            MsgBox("Location.Closing: " & ex.Message)
        End Try

        Try
            g_MapWin.StatusBar.ProgressBarValue = 0 'Display
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The list is refilled only when it is empty or shorter than TempList. Example: 5 items and a
    ''' TempList of 8 gives a refill to 8, but 5 items and a TempList of 3 leaves all 5 in place.
    ''' </summary>
    Public Sub cboxRoadName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxRoadName.GotFocus
        If (cboxRoadName.Items.Count = 0) Or (cboxRoadName.Items.Count < TempList.Count) Then
            cboxRoadName.Items.Clear()
            cboxRoadName.Items.AddRange(TempList.ToArray)
        End If
        cboxRoadName.DroppedDown = True
    End Sub

    ''' <summary>
    ''' Uses the same refill rule as GotFocus, so a click also reopens the drop-down list.
    ''' </summary>
    Public Sub cboxRoadName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboxRoadName.Click
        If (cboxRoadName.Items.Count = 0) Or (cboxRoadName.Items.Count < TempList.Count) Then
            cboxRoadName.Items.Clear()
            cboxRoadName.Items.AddRange(TempList.ToArray)
        End If
        cboxRoadName.DroppedDown = True
    End Sub

    Public Sub Mile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        'This method fires either when the AP Mile is Choosen or when Addressing is not available (FormLoad - LocateForm.vb)
        If RadioButton3.Checked Then
            ' Choosing mileposts blanks and locks the address box. The address option below does
            ' the reverse and resets the mile marker to 0 instead of clearing it.
            TxtAddress.Text = ""
            txtMileMarker.Enabled = True
            TxtAddress.Enabled = False
        End If
    End Sub

    Public Sub Address_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        'This method fires only when Addressing is choosen. (When Addressing is available)
        If RadioButton4.Checked Then
            txtMileMarker.Text = "0"
            txtMileMarker.Enabled = False
            TxtAddress.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole load. It registers a draw layer, detects the available columns, reads
    ''' distinct road names into dbfdt, RangeArray and the combo, reads per-segment rows into
    ''' RoadLocation1.Segment, then fills RoadList and shows the form.
    ''' </summary>
    Public Sub FillList()


        'This procedure is not called until after the form has been loaded and shown (The thread is terminated)
        'Combo mods are done here. We shouldn't try to modify them in the form_load event because it increases load time exponentially
        Dim conn As OleDb.OleDbConnection = Nothing
        Try
            Xready = False
            Yready = False
            g_dlayers.Add(New DrawLayer)
            Dim i As Integer = 1
            ' The layer just added is picked as the last one enumerated, so mydlayer is that layer
            ' as long as g_dlayers keeps insertion order.
            For Each dlayer As DrawLayer In g_dlayers
                If i = g_dlayers.Count Then
                    Me.mydlayer = dlayer
                End If
                i += 1
            Next
            Dim j As Integer = 0
            ' Checking the first option raises RadioButton1_CheckedChanged if its value changes,
            ' which relabels SelectPoint.
            RadioButton1.Checked = True
            ResetLayerHandle()
            Dim roadsSF As MapWinGIS.Shapefile 'roadsSF used to Find Roadnames
            ' g_roadsLH is read after ResetLayerHandle has run, and the same layer object is also
            ' kept in LocateSF.
            roadsSF = g_MapWin.Layers(g_roadsLH).GetObject

            LocateSF = g_MapWin.Layers(g_roadsLH).GetObject

            ' NameField is not local, so the matched index stays available after this method. A VB
            ' For loop that finishes without Exit For leaves its counter at NumFields. Example: 6
            ' fields and no match leave NameField at 6, which the next test treats as not found.
            For NameField = 0 To roadsSF.NumFields - 1
                If (roadsSF.Field(NameField).Name.ToLower = g_RoadNameField.ToLower) Then Exit For
            Next
            If NameField = roadsSF.NumFields Then
                MsgBox("Invalid Road Shapefile", MsgBoxStyle.Exclamation, g_pluginName)
                Me.Close()
                Exit Sub
            End If

            ' AddressingAvailable becomes True only when all five address columns exist, and the
            ' nested loops then leave the non-local index variables on the matching fields. If any
            ' column is missing, this method does not touch AddressingAvailable, so it keeps its
            ' earlier value.
            Dim foundAllAddressFields As Boolean = False
            For LFromAddressField = 0 To roadsSF.NumFields - 1
                If (roadsSF.Field(LFromAddressField).Name.ToLower = g_FromLeftField.ToLower) Then
                    For LToAddressField = 0 To roadsSF.NumFields - 1
                        If (roadsSF.Field(LToAddressField).Name.ToLower = g_ToLeftField.ToLower) Then
                            For RFromAddressField = 0 To roadsSF.NumFields - 1
                                If (roadsSF.Field(RFromAddressField).Name.ToLower = g_FromRightField.ToLower) Then
                                    For RToAddressField = 0 To roadsSF.NumFields - 1
                                        If (roadsSF.Field(RToAddressField).Name.ToLower = g_ToRightField.ToLower) Then
                                            For PrefixField = 0 To roadsSF.NumFields - 1
                                                If (roadsSF.Field(PrefixField).Name.ToLower = g_PrefixDirField.ToLower) Then
                                                    AddressingAvailable = True
                                                    foundAllAddressFields = True 'We found an address in the tables and sf. We stop looking for fields to address by
                                                    Exit For
                                                End If
                                            Next
                                            If foundAllAddressFields = True Then Exit For
                                        End If
                                    Next
                                    If foundAllAddressFields = True Then Exit For
                                End If
                            Next
                            If foundAllAddressFields = True Then Exit For
                        End If
                    Next
                    If foundAllAddressFields = True Then Exit For
                End If
            Next

            Dim StartFieldIndex As Integer
            For StartFieldIndex = 0 To roadsSF.NumFields - 1
                If (roadsSF.Field(StartFieldIndex).Name.ToLower = g_StartMileField.ToLower) Then Exit For
            Next
            ' Uses the same not-found test: the index equals NumFields when no field name matched.
            If StartFieldIndex <> roadsSF.NumFields Then
                MilePointAvailable = True
            End If

            Dim EndFieldIndex As Integer
            For EndFieldIndex = 0 To roadsSF.NumFields - 1
                If (roadsSF.Field(EndFieldIndex).Name.ToLower = g_EndMileField.ToLower) Then Exit For
            Next
            ' EndFieldFound is used below only together with MilePointAvailable, so an end column
            ' without a start column is ignored.
            If EndFieldIndex <> roadsSF.NumFields Then
                EndFieldFound = True
            End If

            Dim shpFileInfo As FileInfo
            Dim dbfname As String
            shpFileInfo = New FileInfo(g_roadSFname)
            ' Jet's dBASE driver treats the folder as the database and each .dbf file as a table,
            ' so the data source is the shapefile's directory and the table is named after the
            ' file.
            dbfname = shpFileInfo.Name.Split(shpFileInfo.Extension)(0) & ".dbf"
            conn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & shpFileInfo.DirectoryName & ";Extended Properties=DBASE IV;")
            conn.Open()
            Dim sqlcmd As New OleDb.OleDbCommand("", conn)
            Dim sqlAgg As OleDb.OleDbDataAdapter
            ' These updates change the .dbf on disk, turning NULL address bounds into 0 before any
            ' row is read.
            If AddressingAvailable = True Then
                sqlcmd.CommandText = "update " & dbfname & " set " & g_FromLeftField & " = 0 where " & g_FromLeftField & " is NULL"
                sqlcmd.ExecuteNonQuery()
                sqlcmd.CommandText = "update " & dbfname & " set " & g_FromRightField & " = 0 where " & g_FromRightField & " is NULL"

                sqlcmd.ExecuteNonQuery()

                sqlcmd.CommandText = "update " & dbfname & " set " & g_ToLeftField & " = 0 where " & g_ToLeftField & " is NULL"

                sqlcmd.ExecuteNonQuery()

                sqlcmd.CommandText = "update " & dbfname & " set " & g_ToRightField & " = 0 where " & g_ToRightField & " is NULL"

                sqlcmd.ExecuteNonQuery()
            End If
            sqlAgg = New OleDb.OleDbDataAdapter("select distinct " & g_RoadNameField & " as Name from " & dbfname, conn)
            ' dbfdt and RangeArray must already exist before FillList runs. Otherwise Fill or Add
            ' throws and the outer Catch shows the error and skips the rest of the load.
            sqlAgg.Fill(dbfdt)
            Dim roadlistdelegate As New AllRoadNames(AddressOf roadlistAddRange)
            For j = 0 To dbfdt.Rows.Count - 1
                ' Column 0 is the distinct road name. RangeArray is not cleared here, so each call
                ' adds to what it already holds.
                RangeArray.Add(dbfdt.Rows(j)(0))
            Next
            ' Invoke runs roadlistAddRange on the thread that owns the combo box and waits for it,
            ' as Windows Forms requires when this runs on another thread.
            cboxRoadName.Invoke(roadlistdelegate)


            Try
                ' The ElseIf order fixes the column set. Example: addressing plus a start milepost
                ' but no end gives Name, StartMilePost, the four address columns and PrefixDir.
                ' Having both mileposts adds EndMilePost, and with neither flag only Name is read.
                If AddressingAvailable = True And MilePointAvailable = False Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_FromLeftField & " as LFromAddress, " & g_ToLeftField & " as LToAddress, " & g_FromRightField & " as RFromAddress, " & g_ToRightField & " as RToAddress, " & g_PrefixDirField & " as PrefixDir From " & dbfname
                ElseIf AddressingAvailable = True And MilePointAvailable = True And EndFieldFound = False Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost, " & g_FromLeftField & " as LFromAddress, " & g_ToLeftField & " as LToAddress, " & g_FromRightField & " as RFromAddress, " & g_ToRightField & " as RToAddress, " & g_PrefixDirField & " as PrefixDir From " & dbfname
                ElseIf AddressingAvailable = True Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost, " & g_EndMileField & " as EndMilePost, " & g_FromLeftField & " as LFromAddress, " & g_ToLeftField & " as LToAddress, " & g_FromRightField & " as RFromAddress, " & g_ToRightField & " as RToAddress, " & g_PrefixDirField & " as PrefixDir From " & dbfname
                ElseIf MilePointAvailable = True And EndFieldFound = False Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost From " & dbfname
                ElseIf MilePointAvailable = True Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost, " & g_EndMileField & " as EndMilePost From " & dbfname
                Else
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name From " & dbfname
                End If
                sqlAgg.Fill(RoadLocation1.Segment)

            Catch ex As Exception
                ' If the query fails, it is retried against the table renamed to TempDBF.dbf. The
                ' path drops the last four characters of g_roadSFname, such as .shp. File.Move
                ' throws if a TempDBF.dbf already exists there, and the outer Catch then reports
                ' that error.
                Dim dbffile As FileInfo
                dbffile = New FileInfo(g_roadSFname.Remove(g_roadSFname.Length - 4, 4) & ".dbf")
                File.Move(dbffile.FullName, dbffile.DirectoryName & "\TempDBF.dbf")
                ' These branches match the ones above, with only the table name changed.
                If AddressingAvailable = True And MilePointAvailable = False Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_FromLeftField & " as LFromAddress, " & g_ToLeftField & " as LToAddress, " & g_FromRightField & " as RFromAddress, " & g_ToRightField & " as RToAddress, " & g_PrefixDirField & " as PrefixDir From TempDBF.dbf"
                ElseIf AddressingAvailable = True And MilePointAvailable = True And EndFieldFound = False Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost, " & g_FromLeftField & " as LFromAddress, " & g_ToLeftField & " as LToAddress, " & g_FromRightField & " as RFromAddress, " & g_ToRightField & " as RToAddress, " & g_PrefixDirField & " as PrefixDir From TempDBF.dbf"
                ElseIf AddressingAvailable = True Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost, " & g_EndMileField & " as EndMilePost, " & g_FromLeftField & " as LFromAddress, " & g_ToLeftField & " as LToAddress, " & g_FromRightField & " as RFromAddress, " & g_ToRightField & " as RToAddress, " & g_PrefixDirField & " as PrefixDir From TempDBF.dbf"
                ElseIf MilePointAvailable = True And EndFieldFound = False Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost From TempDBF.dbf"
                ElseIf MilePointAvailable = True Then
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name, " & g_StartMileField & " as StartMilePost, " & g_EndMileField & " as EndMilePost From TempDBF.dbf"
                Else
                    sqlAgg.SelectCommand.CommandText = "select " & g_RoadNameField & " as Name From TempDBF.dbf"
                End If
                ' The table gets its name back also when this query fails.
                Try
                    sqlAgg.Fill(RoadLocation1.Segment)
                Finally
                    File.Move(dbffile.DirectoryName & "\TempDBF.dbf", dbffile.FullName)
                End Try
            End Try
            conn.Close()
            ' ReDim takes an upper bound, so RoadList gets Count + 1 slots and the last one stays
            ' Nothing. Example: 12 names give indexes 0 to 12, and CopyTo fills 0 to 11.
            ReDim RoadList(cboxRoadName.Items.Count)

            Try
                ' A failed copy is ignored and leaves RoadList with empty slots.
                cboxRoadName.Items.CopyTo(RoadList, 0)
            Catch ex As Exception

            End Try
            gettingPoint = False
        Catch ex As Exception
            ' conn is still Nothing if the failure happened before the connection was created.
            If conn IsNot Nothing Then conn.Close()
            MsgBox("FillList: " & ex.Message)
        End Try
        ' This sits outside the outer Try, so ShowForm is invoked even when loading the road data
        ' failed and the error was shown; only an invalid road shapefile closes the form instead.
        Dim d As New ShowFormDelegate(AddressOf ShowForm)
        Me.Invoke(d)
    End Sub


    ''' <summary>
    ''' Rewrites the prefix-direction cell of every road shape in place. It keeps the first
    ''' space-separated word when that word is one of eight compass abbreviations and blanks the
    ''' cell otherwise. Example: "N MAIN" becomes "N" and "NORTH" becomes "". The column is matched
    ''' on the fixed names PREDIR or PREFIX_DIR, not on g_PrefixDirField.
    ''' </summary>
    Public Sub SetPrefix_Dir()
        Dim i, j As Integer
        Dim prefix_dir() As String
        Dim prefix_dirVal As String
        Dim mySF As Shapefile
        mySF = g_MapWin.Layers(g_roadsLH).GetObject
        mySF.StartEditingShapes(True)
        ' Find Predir Column
        For i = 0 To mySF.NumFields - 1
            If mySF.Field(i).Name = "PREDIR" Or mySF.Field(i).Name = "PREFIX_DIR" Then
                Exit For
            End If
        Next
        ' Row Count
        For j = 0 To mySF.NumShapes - 1
            ' Split with no delimiter splits on spaces, so element 0 is the text before the first
            ' space.
            prefix_dir = Split(mySF.CellValue(i, j))
            prefix_dirVal = prefix_dir(0)
            If prefix_dirVal = "NE" Then
                mySF.EditCellValue(i, j, "NE")
            ElseIf prefix_dirVal = "NW" Then
                mySF.EditCellValue(i, j, "NW")
            ElseIf prefix_dirVal = "N" Then
                mySF.EditCellValue(i, j, "N")
            ElseIf prefix_dirVal = "SE" Then
                mySF.EditCellValue(i, j, "SE")
            ElseIf prefix_dirVal = "SW" Then
                mySF.EditCellValue(i, j, "SW")
            ElseIf prefix_dirVal = "S" Then
                mySF.EditCellValue(i, j, "S")
            ElseIf prefix_dirVal = "E" Then
                mySF.EditCellValue(i, j, "E")
            ElseIf prefix_dirVal = "W" Then
                mySF.EditCellValue(i, j, "W")
            Else
                mySF.EditCellValue(i, j, "")
            End If
        Next
        ' Stopping with changes applied writes the edited cells back to the layer's attribute
        ' table.
        mySF.StopEditingShapes(True, True)
    End Sub
End Class
