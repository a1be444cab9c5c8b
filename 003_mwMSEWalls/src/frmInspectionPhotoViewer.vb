''' <summary>
''' Lists the photos of one inspection and lets the user view, add, export, rename and delete them,
''' each photo being an InspectionPhoto row paired with a file under the wall's folder. InspectionID
''' and WallID must be set before the form loads, because loadimages selects rows by InspectionID
''' and every file path is built from WallNumber(WallID). loadimages refills ListBox1 with one item
''' per row, holding the row itself, and the buttons read that row's ID and PhotoName from the
''' selected item. After each change the list is reloaded and a selection set, so that the selection
''' handler redraws the picture and shows or hides the buttons.
''' </summary>
Public Class frmInspectionPhotoViewer
    Public InspectionID As Integer = -1
    Public WallID As Integer = -1

    Private Sub frmInspectionPhotoViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call loadimages()
    End Sub

    Private Sub cmdAddPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPhoto.Click
        Dim f As New OpenFileDialog
        f.Filter = "Image File|*.bmp;*.jpg;*.gif;*.tif"
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' InputBox gives "" on Cancel, so cancelling or leaving the description empty adds
            ' nothing and copies no file.
            Dim photodesc As String = InputBox("Photo Description")
            photodesc = photodesc.Replace("""", "'")
            If photodesc <> "" Then
                ' The same ID names the file and keys the row: ID 12, description "N face" and a
                ' .jpg file give the PhotoName "Inspection Photos\[12]N face.jpg".
                Dim PhotoID As Integer = newInspectionPhotoID()
                Dim inFile As New IO.FileInfo(f.FileName)
                ' A character that no file name may hold, as the slash in "N/S face", is "_" in the
                ' file name (the backslash too); the description keeps it.
                Dim fileDesc As String = FileNamePart(photodesc)
                ' The stored PhotoName must stay relative to the wall folder, because showing,
                ' exporting and deleting a photo rebuild the full path from it.
                IO.File.Copy(f.FileName, g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\Inspection Photos\[" & PhotoID.ToString & "]" & fileDesc & inFile.Extension, True)

                'create a new table row
                Dim connection As New OleDb.OleDbConnection(g_connString)
                connection.Open()
                Dim cmd As New OleDb.OleDbCommand("", connection)
                cmd.CommandText = "Insert Into InspectionPhoto(ID,InspectionID,Description,PhotoName) Values(" & PhotoID.ToString & "," & InspectionID.ToString & ",?,?)"
                cmd.Parameters.AddWithValue("@Description", photodesc)
                cmd.Parameters.AddWithValue("@PhotoName", "Inspection Photos\[" & PhotoID.ToString & "]" & fileDesc & inFile.Extension)
                cmd.ExecuteNonQuery()
                connection.Close()

                ' The item count before reloading is the index the new row takes if the reloaded
                ' rows come back in the same order with the new one last.
                Dim m As Integer = ListBox1.Items.Count
                Call loadimages()
                ListBox1.SelectedIndex = m
            End If
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Clearing the list in loadimages leaves nothing selected, which takes the Else branch and
        ' hides the three buttons.
        If ListBox1.SelectedItem IsNot Nothing Then
            Try
                ' DisplayItem and HiddenItem are reached late-bound through the Object that
                ' SelectedItem returns.
                lblDescription.Text = CStr(ListBox1.SelectedItem.DisplayItem)
                ' GetFullPath gives the path in the system's own form, which GDI+ needs.
                PictureBox1.BackgroundImage = New Bitmap(IO.Path.GetFullPath(g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & ListBox1.SelectedItem.HiddenItem("PhotoName").ToString))
                cmdExport.Visible = True
            Catch ex As Exception
                ' A missing or unreadable file only shows this message, and edit and delete still
                ' appear below, so the row can still be renamed or removed.
                MsgBox("Photo unavailable")
            End Try
            cmdDeletePhoto.Visible = True
            cmdEditDescription.Visible = True
        Else
            cmdExport.Visible = False
            cmdDeletePhoto.Visible = False
            cmdEditDescription.Visible = False
        End If
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim f As New SaveFileDialog
        Dim inFile As New IO.FileInfo(g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & ListBox1.SelectedItem.HiddenItem("PhotoName").ToString)
        ' The filter offers only the stored file's own extension, and an existing target file is
        ' overwritten.
        f.Filter = "Image File|*" & inFile.Extension
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            IO.File.Copy(inFile.FullName, f.FileName, True)
            MsgBox("Image Exported successfully")
        End If
    End Sub

    Private Sub loadimages()
        Dim connection As New OleDb.OleDbConnection(g_connString)
        connection.Open()
        ListBox1.Items.Clear()

        Dim dt As New DataTable()
        Dim da As New OleDb.OleDbDataAdapter("select * from InspectionPhoto where InspectionID=" & InspectionID.ToString, connection)
        da.Fill(dt)
        connection.Close()

        For Each row As DataRow In dt.Rows
            Try
                ListBox1.Items.Add(New MyListItem(CStr(row("Description")), row))
                ' Only the first assignment changes the selection and fires the handler that shows
                ' the first photo. A row whose Description is null fails CStr and is skipped by
                ' the empty Catch.
                ListBox1.SelectedIndex = 0
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub cmdEditDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditDescription.Click
        Dim cmd As OleDb.OleDbCommand
        Dim connection As New OleDb.OleDbConnection(g_connString)
        connection.Open()
        ' The new description is whatever lblDescription holds at the time, with double quotes
        ' turned into single quotes as when adding.
        cmd = New OleDb.OleDbCommand("update InspectionPhoto Set Description = ? where ID=" & ListBox1.SelectedItem.HiddenItem("ID").ToString, connection)
        cmd.Parameters.AddWithValue("@Description", lblDescription.Text.Replace("""", "'"))
        cmd.ExecuteNonQuery()
        connection.Close()
        MsgBox("Update Complete")
        ' The index is kept across the reload so that the same photo stays selected and shown.
        Dim m As Integer = ListBox1.SelectedIndex
        Call loadimages()
        ListBox1.SelectedIndex = m
    End Sub

    Private Sub cmdDeletePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeletePhoto.Click
        Dim cmd As OleDb.OleDbCommand
        Dim connection As New OleDb.OleDbConnection(g_connString)
        connection.Open()
        ' The shown photo keeps its file open; it is let go so that the file can be deleted.
        PictureBox1.BackgroundImage?.Dispose()
        PictureBox1.BackgroundImage = Nothing

        Try
            ' A file that cannot be deleted is ignored, and the row is deleted anyway.
            Kill(g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & ListBox1.SelectedItem.HiddenItem("PhotoName").ToString)
        Catch ex As Exception

        End Try

        cmd = New OleDb.OleDbCommand("delete from InspectionPhoto where ID=" & ListBox1.SelectedItem.HiddenItem("ID").ToString, connection)
        cmd.ExecuteNonQuery()
        connection.Close()
        ' After the reload the first remaining photo is selected, or the buttons are hidden if
        ' none remain.
        Call loadimages()
    End Sub
End Class
