' Lets the user pick, add, view or delete the files listed in the LargeProjectFiles table, whose
' copies are kept in the project's "Large Project Data" folder. fillList loads every row into
' ListBox1, keeping each DataRow behind its description, and the other handlers read ID, FileName
' and Description back from that row. Adding copies the file under an ID-prefixed name, then
' inserts the row. Adding and deleting both end with fillList. Selecting a row fills the public
' fields, and they keep those values when OK closes the form.
Imports System.IO
Imports System.Data.OleDb
Public Class frmLargeProjectData

    ''' <summary>
    ''' Holds the selected row's ID, or -1 when nothing is selected; cmdAdd also uses it for a
    ''' moment to hold the new ID.
    ''' </summary>
    Public LargeProjectID As Integer = -1
    Public LargeProjectFileName As String = ""
    Public LargeProjectDescp As String = ""

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If Not ListBox1.SelectedItem Is Nothing Then
            ' HiddenItem is the DataRow that fillList stored, so these lookups go by column name.
            LargeProjectID = CInt(ListBox1.SelectedItem.HiddenItem("ID"))
            LargeProjectFileName = CStr(ListBox1.SelectedItem.HiddenItem("FileName"))
            LargeProjectDescp = CStr(ListBox1.SelectedItem.HiddenItem("Description"))
            cmdOk.Enabled = True
            cmdDeleteData.Enabled = True
        Else
            LargeProjectID = -1
            LargeProjectFileName = ""
            cmdOk.Enabled = False
            cmdDeleteData.Enabled = False
        End If
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If Not ListBox1.SelectedItem Is Nothing Then
            ' This path matches the one cmdAdd copies to, because the stored FileName is the name
            ' of that copy.
            Dim frm As New frmFileViewer(CStr(ListBox1.SelectedItem.DisplayItem), CStr(g_ProjectPath + "Large Project Data\" + ListBox1.SelectedItem.HiddenItem("FileName")))
            frm.Show()
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim ofd As New OpenFileDialog()
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim fileInfoObj As New FileInfo(ofd.FileName)
            Dim strDescription As String = InputBox("Please enter a description for this file:", "Description")
            ' InputBox also returns a blank string on Cancel, and a blank description stops here
            ' before any ID is taken or any file is copied.
            If strDescription <> "" Then
                ' The ID is taken first because it prefixes both the copied file's name and the
                ' stored FileName.
                LargeProjectID = CInt(newLargeProjectFileID())
                Try
                    ' The copy is named "(ID)" plus the description plus the source extension,
                    ' e.g. ID 7, "Soil report" and a .pdf give "(7)Soil report.pdf" ("1/2" gives
                    ' "1_2"); the FileName stored below must be built the same way.
                    File.Copy(ofd.FileName, g_ProjectPath & "Large Project Data\(" & LargeProjectID.ToString & ")" & FileNamePart(strDescription) & fileInfoObj.Extension, True)
                Catch ex As Exception
                    ' No row is added for a file that was not copied.
                    MsgBox("The file could not be copied: " & ex.Message)
                    LargeProjectID = -1
                    fillList()
                    Exit Sub
                End Try
                Dim connection As New OleDbConnection(g_connString)
                connection.Open()
                Dim command As New OleDbCommand("", connection)
                ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls
                ' must stay in ID, Description, FileName order.
                command.CommandText = "insert into LargeProjectFiles(ID,Description,FileName) values(?, ?, ?)"
                command.Parameters.AddWithValue("@ID", LargeProjectID)
                command.Parameters.AddWithValue("@Description", strDescription)
                command.Parameters.AddWithValue("@FileName", "(" & LargeProjectID.ToString & ")" & FileNamePart(strDescription) & fileInfoObj.Extension)
                command.ExecuteNonQuery()
                ' Reset so that the field stops holding the new ID.
                LargeProjectID = -1
                connection.Close()
                fillList()
            End If
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmLargeProjectData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fillList()
    End Sub

    Private Sub fillList()
        Dim connection As New OleDbConnection(g_connString)
        connection.Open()
        Dim dt As New DataTable

        Dim dr As DataRow
        ' Each row becomes one list item, and the other handlers need the ID, Description and
        ' FileName columns to exist.
        Dim da As New OleDbDataAdapter("select * from LargeProjectFiles", connection)
        da.Fill(dt)
        connection.Close()
        ListBox1.Items.Clear()
        For Each dr In dt.Rows
            ListBox1.Items.Add(New MyListItem(CStr(dr("Description")), dr))
        Next
    End Sub

    Private Sub cmdDeleteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteData.Click
        Dim connection As New OleDbConnection(g_connString)
        connection.Open()
        Dim command As New OleDbCommand("delete from LargeProjectFiles where ID = ?", connection)
        ' The Delete button is enabled only while an item is selected, so SelectedItem is set
        ' here.
        command.Parameters.AddWithValue("@ID", ListBox1.SelectedItem.HiddenItem("ID"))
        command.ExecuteNonQuery()
        connection.Close()
        fillList()
    End Sub

End Class
