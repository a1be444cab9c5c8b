Imports System.Data.OleDb
Public Class frmLocateWall

    ''' <summary>
    ''' ID of the wall found by the last successful Locate; cmdLoad_Click hands it to the record
    ''' form.
    ''' </summary>
    Private WallID As Integer
    ''' <summary>
    ''' This function locates the wall based on the wall number that the user entered.
    ''' </summary>
    Private Sub cmdLocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocate.Click
        If txtWallNumber.Text <> "" Then

            Dim conn As OleDbConnection
            Dim adp As OleDbDataAdapter
            Dim tbl As DataTable
            conn = New OleDbConnection(g_connString)
            conn.Open()
            tbl = New DataTable
            ' The wall number is bound as a parameter rather than joined into the SQL text. The
            ' west and north columns are read as map X and Y.
            adp = New OleDbDataAdapter("select ID, GPSCoordinatesWest as X, GPSCoordinatesNorth as Y from MSEWallGeneral where WallNumber = ?", conn)
            adp.SelectCommand.Parameters.AddWithValue("WallNumber", txtWallNumber.Text)
            adp.Fill(tbl)
            conn.Close()
            If tbl.Rows.Count <> 0 Then
                ' When several walls share the number, the view, the marker and the Load button
                ' are left as they were.
                If tbl.Rows.Count = 1 Then
                    'populate the extents with the X and Y coordinates from the database or shapefile
                    Dim x, y, z As Double
                    x = tbl.Rows(0)("X")
                    y = tbl.Rows(0)("Y")
                    WallID = tbl.Rows(0)("ID")

                    'create a square area that is 600 feet wide with the X and Y coords as the center of the area.
                    z = 300
                    ' With x = 5000 and z = 300 the bounds run from 4700 to 5300, so the wall sits
                    ' at the centre of the view.
                    Dim tbex As New MapWinGIS.ExtentsClass
                    tbex.SetBounds(x - z, y - z, 0, x + z, y + z, 0)


                    'change the view extents to this new area.
                    g_MapWin.View.Extents = tbex


                    'clear and draw a new circle to show the where the coordinates are.
                    g_dlayer.clear()

                    g_dlayer.DrawCircle(x, y, 30, System.Drawing.Color.Blue, False)
                    g_dlayer.draw()

                    ' Load is enabled only after a single match has set WallID.
                    cmdLoad.Enabled = True
                Else
                End If
            Else
                cmdLoad.Enabled = False
                MsgBox("There were no walls with the wall number: " & txtWallNumber.Text)

            End If
        End If

    End Sub

    Private Sub frmLocateWall_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removes the marker circle so it does not stay on the map after the form closes.
        g_dlayer.clear()
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        Dim MW As New frmMSEWall
        MW.WallID = WallID
        MW.Show()
        Me.Close()
    End Sub
End Class
