''' <summary>
''' Lists, shows, adds, exports, re-describes and deletes the photos recorded for one inspection and
''' field, keeping the IssuePhoto table and the photo files under the wall's folder in step. The
''' caller sets InspectionID, WallID and FieldName before the form loads, because Load reads them to
''' query the rows. loadimages is the one place the list is refilled, and each change to the table
''' ends by calling it. The selection handler then shows the file named in the selected row's
''' PhotoName and sets which buttons are visible.
''' </summary>
Public Class frmIssuePhotoViewer
    Public InspectionID As Integer = -1
    Public WallID As Integer = -1
    ''' <summary>
    ''' A FieldName of Nothing is sent as an empty string both when querying and when inserting, so
    ''' photos added without a field name are found again.
    ''' </summary>
    Public FieldName As String
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' This also runs when loadimages clears the list; with no selection, all three action
        ' buttons are hidden.
        If ListBox1.SelectedItem Is Nothing = False Then
            Try
                lblDescription.Text = ListBox1.SelectedItem.DisplayItem
                ' GetFullPath gives the path in the system's own form, which GDI+ needs.
                PictureBox1.BackgroundImage = New Bitmap(IO.Path.GetFullPath(g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & ListBox1.SelectedItem.HiddenItem("PhotoName").ToString))
                ' Export is offered only once the bitmap has loaded, but delete and edit below are
                ' shown even when the file is missing, so such a record can still be removed or
                ' re-described.
                cmdExport.Visible = True
            Catch ex As Exception
                MsgBox("Image Not available")
            End Try
            cmdDeletePhoto.Visible = True
            cmdEditDescription.Visible = True

        Else
            cmdExport.Visible = False
            cmdDeletePhoto.Visible = False
            cmdEditDescription.Visible = False

        End If
    End Sub

    Private Sub cmdAddPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPhoto.Click

        Dim OFD As New OpenFileDialog
        OFD.Filter = "Image File|*.bmp;*.jpg;*.gif;*.tif"
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Get description from user
            Dim Description As String
            Description = InputBox("Photo Description")
            ' The description becomes part of the file name as well as the record; in the file
            ' name a character that no file name may hold, as the slash in "N/S face", is "_" (the
            ' backslash too).
            Description = Description.Replace("""", "'")
            ' An empty description, which is also what InputBox returns on Cancel, stops the add
            ' before any ID is taken or file copied.
            If Description = "" = False Then
                ' The new ID both keys the row and prefixes the file name, so two photos with the
                ' same description don't overwrite each other on the overwriting copy. For
                ' example, ID 7 and a .jpg source give "(7)" & FileDescription & ".jpg".
                Dim newID As Integer = newIssuePhotoID()

                Dim fi As New System.IO.FileInfo(OFD.FileName)
                Dim FileDescription As String = FileNamePart(Description)
                System.IO.File.Copy(OFD.FileName, g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\Inspection Photos\" & "(" & newID.ToString & ")" & FileDescription & fi.Extension, True)

                ' insert a record 
                Dim connection As New OleDb.OleDbConnection(g_connString)
                connection.Open()
                Dim cmd As New OleDb.OleDbCommand("", connection)
                cmd.CommandText = "insert into IssuePhoto(ID, InspectionID, FieldName, PhotoName, Description) Values(?, ?, ?, ?, ?)"
                cmd.Parameters.AddWithValue("@ID", newID)
                cmd.Parameters.AddWithValue("@InspectionID", InspectionID)
                cmd.Parameters.AddWithValue("@FieldName", If(FieldName, ""))
                ' Only the part from "\Inspection Photos\" on is stored; every reader puts the
                ' project's wall folder in front of it.
                cmd.Parameters.AddWithValue("@PhotoName", "\Inspection Photos\" & "(" & newID.ToString & ")" & FileDescription & fi.Extension)
                cmd.Parameters.AddWithValue("@Description", Description)
                cmd.ExecuteNonQuery()

                connection.Close()

                ' The new photo is expected last after the reload, at the old count: with 3 photos
                ' listed, index 3 selects it.
                Dim Pic_Count As Integer = Me.ListBox1.Items.Count
                loadimages()
                Me.ListBox1.SelectedIndex = Pic_Count

            End If

        End If

    End Sub

    Private Sub frmIssuePhotoViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadimages()
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim sfd As New SaveFileDialog
        Dim image As New System.IO.FileInfo(g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & ListBox1.SelectedItem.HiddenItem("PhotoName").ToString)
        sfd.Filter = "Image File|*" & image.Extension
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            System.IO.File.Copy(image.FullName, sfd.FileName, True)
            MsgBox("Image Exported successfully")
        End If
    End Sub

    Private Sub loadimages()

        Dim connection As New OleDb.OleDbConnection(g_connString)
        connection.Open()
        ListBox1.Items.Clear()
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter("select * from IssuePhoto where InspectionID=? and FieldName = ?", connection)
        da.SelectCommand.Parameters.AddWithValue("@InspectionID", InspectionID)
        da.SelectCommand.Parameters.AddWithValue("@FieldName", If(FieldName, ""))
        da.Fill(dt)

        connection.Close()

        ' A row whose Description can't be turned into a String throws and is left out without
        ' notice.
        For Each dr As DataRow In dt.Rows
            Try
                ListBox1.Items.Add(New MyListItem(CStr(dr("Description")), dr))
                ListBox1.SelectedIndex = 0
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub cmdEditDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditDescription.Click
        Dim connection As New OleDb.OleDbConnection(g_connString)
        connection.Open()
        Dim cmd As New OleDb.OleDbCommand("update IssuePhoto Set Description =? where ID=?", connection)
        ' Saves whatever text the label holds, with double quotes turned into apostrophes as when
        ' adding.
        cmd.Parameters.AddWithValue("@Description", lblDescription.Text.Replace("""", "'"))
        cmd.Parameters.AddWithValue("@ID", ListBox1.SelectedItem.HiddenItem("ID"))
        cmd.ExecuteNonQuery()
        connection.Close()
        MsgBox("Update Complete")
        ' Kept because loadimages clears the list and moves the selection to the first item.
        Dim selIndex As Integer = Me.ListBox1.SelectedIndex
        loadimages()
        Me.ListBox1.SelectedIndex = selIndex
    End Sub

    Private Sub cmdDeletePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeletePhoto.Click
        Dim connection As New OleDb.OleDbConnection(g_connString)
        connection.Open()
        ' The shown photo keeps its file open; it is let go so that the file can be deleted.
        PictureBox1.BackgroundImage?.Dispose()
        PictureBox1.BackgroundImage = Nothing
        Try

            Try
                ' A failure to remove the file is ignored, so the row below is deleted regardless.
                Kill(g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\" & ListBox1.SelectedItem.HiddenItem("PhotoName").ToString)
            Catch ex As Exception

            End Try
            Dim cmd As New OleDb.OleDbCommand("delete from IssuePhoto where ID=?", connection)
            cmd.Parameters.AddWithValue("@ID", ListBox1.SelectedItem.HiddenItem("ID"))
            cmd.ExecuteNonQuery()
            MsgBox("deleted successfully")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        connection.Close()
        ' The refill drops the deleted item; if photos remain, the first is selected and shown.
        loadimages()

    End Sub
End Class
