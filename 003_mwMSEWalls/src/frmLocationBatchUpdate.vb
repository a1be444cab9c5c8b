Public Class frmLocationBatchUpdate
    'this class is useful for updating the location information for all the walls.
    Dim canClose As Boolean = True
    Dim updatethread As System.Threading.Thread

    ''' <summary>
    ''' These are written by the update thread and only read by Timer1_Tick on the form's thread.
    ''' </summary>
    Dim progress As Integer
    Dim maxprogress As Integer
    Dim progressText As String
    Dim updateError As String = ""

    Dim loc As frmRevisedLocation
    Private Sub frmLocationBatchUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'prevent the form from reaching a closing state if the program is still processing
        If canClose = False Then
            Me.Cursor = Cursors.Arrow
            e.Cancel = True
        End If
    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        'start the update process
        cmdUpdate.Enabled = False
        ' canClose must be False before the thread and timer start, because the timer takes True
        ' to mean the update has finished.
        canClose = False
        Me.Cursor = Cursors.WaitCursor
        'this allows the program to update the progress bar without interupting the location update process.
        updatethread = New Threading.Thread(AddressOf UpdateLocations)
        updatethread.Start()

        'starts the progress bar.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'this is the timer/progress bar for the location update processing.
        If canClose = True Then
            lblProgress.Text = If(updateError = "", "100% Updated", "")
            Timer1.Enabled = False
            ' Maximum is set before Value so that Value stays within the bar's range.
            ProgressBar1.Maximum = maxprogress
            ProgressBar1.Value = progress
            Me.Cursor = Cursors.Arrow
            If updateError <> "" Then MsgBox("The location update did not complete: " & updateError)
            Exit Sub
        End If

        ProgressBar1.Maximum = maxprogress
        ProgressBar1.Value = progress

        lblProgress.Text = progressText
    End Sub

    Private Sub UpdateLocations()
        'this is the function that performs the update operation for location information

        Dim conn As OleDb.OleDbConnection = Nothing
        Try

            Dim roadtext As New TextBox
            Dim milepost As New TextBox
            Dim stateroutetext As New TextBox
            Dim xText As New TextBox
            Dim yText As New TextBox

            ' UpdateLocations reads its results back through these local boxes after
            ' loc.FindRoadAbstract runs.
            loc.xText = xText
            loc.yText = yText
            loc.routeNameText = stateroutetext
            loc.milepostText = milepost
            loc.addressText = roadtext

            ResetLayerHandle()
            Dim sf As MapWinGIS.Shapefile
            sf = g_MapWin.Layers(g_shapeLH).GetObject()

            conn = New OleDb.OleDbConnection(g_connString)
            conn.Open()
            Dim comm As New OleDb.OleDbCommand("", conn)

            ' With 250 shapes the label counts from 0/250 up to 249/250, and the bar is filled at
            ' the end.
            maxprogress = sf.NumShapes
            For i As Integer = 0 To sf.NumShapes - 1
                'update the progress bar every loop
                progress = i

                progressText = progress.ToString & "/" & maxprogress.ToString


                ' Only the first point of each shape is taken as the wall's position.
                loc.xText.Text = sf.Shape(i).Point(0).x.ToString
                loc.yText.Text = sf.Shape(i).Point(0).y.ToString

                'most of the work uses the sub frmRevisedLocation.FindRoadAbstract()
                loc.FindRoadAbstract()


                'update the database with the new information.
                comm.CommandText = "update MSEWallGeneral set GPSDatum=?, GPSCoordinatesWest=?, GPSCoordinatesNorth=?, StateRoute=?, Address=? where ID =?"
                comm.Parameters.Clear()
                comm.Parameters.AddWithValue("GPSDatum", g_MapWin.Project.ProjectProjection)
                comm.Parameters.AddWithValue("GPSCoordinatesWest", xText.Text)
                comm.Parameters.AddWithValue("GPSCoordinatesNorth", yText.Text)
                comm.Parameters.AddWithValue("StateRoute", stateroutetext.Text)
                comm.Parameters.AddWithValue("Address", roadtext.Text)
                ' Shape i must belong to the record whose ID is in column 0, or another wall's row
                ' is overwritten.
                comm.Parameters.AddWithValue("ID", sf.CellValue(0, i).ToString)
                comm.ExecuteNonQuery()
                ' The milepost found goes to the wall's row as well as to the layer below.
                comm.CommandText = "update MSEWallGeneral set MilePost=? where ID =?"
                comm.Parameters.Clear()
                comm.Parameters.AddWithValue("MilePost", milepost.Text)
                comm.Parameters.AddWithValue("ID", sf.CellValue(0, i).ToString)
                comm.ExecuteNonQuery()

                'update the shapefile cell information.
                Try
                    ' Columns 2 and 3 receive the route and milepost. A failed edit is ignored and
                    ' the loop moves on to the next shape.
                    sf.StartEditingShapes(True)
                    sf.EditCellValue(2, i, stateroutetext.Text)
                    sf.EditCellValue(3, i, milepost.Text)
                    sf.StopEditingShapes(True, True)
                Catch ex As Exception

                End Try

            Next
            conn.Close()
            progress = maxprogress
            'tell the program that it is done.
        Catch ex As Exception
            updateError = ex.Message
            If conn IsNot Nothing Then conn.Close()
        End Try
        ' This runs after the Try block even if the update fails, so the form can close and the
        ' timer stops.
        canClose = True

    End Sub

    Private Sub frmLocationBatchUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'only process if map units are feet/meters
        If Not (g_MapWin.Project.MapUnits = "Feet" Or g_MapWin.Project.MapUnits = "Meters") Then
            MsgBox("This tool requires that the map units be set first")
            Me.Close()
        End If

        'check to see if there is already a revised location window opened.
        'if there is it closes the loaded window and uses that one.
        'if it doesn't, a new revised location window is opened.
        If g_MainLocRoad = g_roadSFname Then
            loc = g_MainLocation
            loc.ResetLinks()
            loc.ShowNew()
            ' The location form stays hidden and is used only for its road lookup.
            loc.Visible = False
        Else
            g_MainLocation = New frmRevisedLocation
            loc = g_MainLocation
            loc.ResetLinks()
            loc.Show()
            loc.Visible = False
        End If


    End Sub
End Class
