''' <summary>
''' Lists a caller-supplied set of walls from MSEWallGeneral in a list box, storing each wall's data
''' row with its item. The user can then zoom the map to the selected wall or open that wall in its
''' own form. Both buttons do nothing until loadWalls has filled the list and an item is selected.
''' The shared drawing layer g_dlayer marks the zoomed-to wall with a circle and is cleared when
''' this form closes.
''' </summary>
Public Class frmSelectWall

    Public Sub loadWalls(ByRef IDs As ArrayList)

        Dim conn As New OleDb.OleDbConnection(g_connString)

        conn.Open()

        ' The "ID =-1" clause gives the OR chain a base, so an empty IDs list still makes a valid
        ' query; IDs 4 and 7 give "where ID =-1 OR ID =4 OR ID =7".
        Dim DA As New OleDb.OleDbDataAdapter("select * from MSEWallGeneral where ID =-1", conn)

        For Each ID As Integer In IDs

            DA.SelectCommand.CommandText &= " OR ID =" & ID.ToString

        Next

        Dim DT As New DataTable

        DA.Fill(DT)

        conn.Close()

        For Each R As DataRow In DT.Rows

            ' The whole row goes with the item so both buttons can read its ID.
            ListBox1.Items.Add(New MyListItem("[" & R("WallNumber").ToString.ToUpper & "] " + R("StateRoute") + " " + R("MilePost"), R))

        Next

    End Sub

    Private Sub cmdGotoWall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGotoWall.Click
        If ListBox1.SelectedItem Is Nothing = False Then


            Dim conn As New OleDb.OleDbConnection(g_connString)

            conn.Open()

            Dim DT As New DataTable

            Dim DA As New OleDb.OleDbDataAdapter("select ID, GPSCoordinatesWest as X, GPSCoordinatesNorth as Y from MSEWallGeneral where ID = ?", conn)
            DA.SelectCommand.Parameters.AddWithValue("@ID", ListBox1.SelectedItem.HiddenItem("ID"))

            DA.Fill(DT)

            conn.Close()


            If DT.Rows.Count <> 0 Then

                If DT.Rows.Count = 1 Then

                    Dim X As Double = DT.Rows(0)("X")
                    Dim Y As Double = DT.Rows(0)("Y")
                    Dim ID As Integer = DT.Rows(0)("ID")

                    Dim dist As Double = 300

                    Dim ex As New MapWinGIS.Extents

                    ' The view spans 300 map units on each side, e.g. X=1000, Y=2000 gives 700 to
                    ' 1300 by 1700 to 2300.
                    ex.SetBounds(X - dist, Y - dist, 0, X + dist, Y + dist, 0)

                    g_MapWin.View.Extents = ex

                    ' Clearing first leaves only one marker, the newest.
                    g_dlayer.clear()
                    g_dlayer.DrawCircle(CSng(X), CSng(Y), 30.0!, Drawing.Color.Blue, False)
                    g_dlayer.draw()

                Else

                End If
            End If
        End If

    End Sub

    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        If ListBox1.SelectedItem Is Nothing = False Then
            Dim frmW As New frmMSEWall

            frmW.WallID = ListBox1.SelectedItem.HiddenItem("ID")


            frmW.Show()

            ' Closing raises FormClosed, which also removes the marker.
            Me.Close()

        End If
    End Sub

    Private Sub frmSelectWall_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        g_dlayer.clear()
        g_dlayer.draw()

    End Sub
End Class
