' Manages an inspection's attached files, its stored header and tab fields, its lookup drop-downs
' and the photo counts shown on its issue buttons. Each InspectionFiles row for InspectionID
' becomes an entry in ListBox1, and the remove, export and open handlers read that row's columns
' back through HiddenItem to build paths under g_ProjectPath. LoadTabs and saveTabs move the
' GeneralInspection row for InspectionID in and out of the header controls, then hand off to the
' per-tab load and save routines. Photo buttons open a viewer keyed by their own control name, and
' UpdatePhotoCounts then requeries IssuePhoto by that same name to relabel every button.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmMSEWallInspection
    Inherits System.Windows.Forms.Form


#Region "Toolstrip doodads"


    ''' <summary>
    ''' Deletes the database row first and the stored file second, then rebuilds the list. If the
    ''' file cannot be deleted, the row is already gone and the file stays on disk.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If MsgBox("Are you sure you want to remove this file?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Dim conn As New OleDbConnection(g_connString)
            conn.Open()

            ' The row is removed before the file, so a missing or locked file never stops the
            ' entry from leaving the list.
            Dim cmd As New OleDbCommand("delete from InspectionFiles where ID =" + ListBox1.SelectedItem.HiddenItem("ID").ToString, conn)
            cmd.ExecuteNonQuery()

            ' Any failure from Kill is swallowed, such as a file that was already deleted or is
            ' held open. The stored file sits in a per-wall folder named by WallNumber(WallID).
            Try
                Kill(g_ProjectPath + "Wall Data\" + WallNumber(WallID) + "\" + ListBox1.SelectedItem.HiddenItem("FileName"))
            Catch ex As Exception
            End Try

            conn.Close()
            ' FillFiles clears and refills ListBox1, so the rebuilt list has no selection. The
            ' buttons are therefore turned off here by hand.
            FillFiles()

            cmdRemove.Enabled = False
            cmdExport.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Resolves the selected entry to a file on disk and copies it to a place the user picks.
    ''' Per-wall files live under Wall Data, and large-project files are looked up by LargeProjectID
    ''' and live under Large Project Data.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        If ListBox1.SelectedItem IsNot Nothing Then
            Dim fi As FileInfo
            If Not ListBox1.SelectedItem.HiddenItem("IsLargeProject") Then
                fi = New FileInfo(g_ProjectPath + "Wall Data\" + WallNumber(WallID) + "\" + ListBox1.SelectedItem.HiddenItem("FileName"))
            Else

                Dim conn As New OleDbConnection(g_connString)
                conn.Open()
                Dim dt As New DataTable
                ' Only the FileName of the first matching LargeProjectFiles row is used. If no row
                ' matches, dt.Rows(0) throws and the exception leaves this handler.
                Dim da As New OleDbDataAdapter("select * from LargeProjectFiles where ID =" + ListBox1.SelectedItem.HiddenItem("LargeProjectID").ToString, conn)
                da.Fill(dt)
                conn.Close()

                fi = New FileInfo(g_ProjectPath + "Large Project Data\" + dt.Rows(0)("FileName"))
            End If


            Dim sfd As New SaveFileDialog
            ' FileInfo.Extension includes the dot, so a .pdf file gives the filter "*.pdf|*.pdf",
            ' which is both the shown label and the pattern. A file with no extension gives "*|*".
            sfd.Filter = "*" + fi.Extension + "|*" + fi.Extension

            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Passing True lets the copy replace an existing target, which the dialog's
                ' default overwrite prompt has already confirmed.
                File.Copy(fi.FullName, sfd.FileName, True)
                MsgBox("File Exported Successfully")
            End If
        End If

    End Sub

    ''' <summary>
    ''' cmdRemove_Click reads SelectedItem without checking it first, so both buttons are kept
    ''' enabled only while an item is selected.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedItem IsNot Nothing Then
            Me.cmdRemove.Enabled = True
            Me.cmdExport.Enabled = True
        Else
            cmdRemove.Enabled = False
            cmdExport.Enabled = False
        End If
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        Try
            ' SelectedItem is late-bound. With nothing selected this throws, and the Catch turns
            ' the double-click into a no-op. A large-project file opens from Large Project Data.
            Dim filePath As String = g_ProjectPath + "Wall Data\" + WallNumber(WallID) + "\" + sender.SelectedItem.HiddenItem("FileName")
            ' The per-wall path is always built first and is then replaced for large-project
            ' entries.
            If sender.SelectedItem.HiddenItem("IsLargeProject") Then
                filePath = g_ProjectPath + "Large Project Data\" + LargeProjectFileName(sender.SelectedItem.HiddenItem("LargeProjectID"))
            End If
            ' Show is modeless, so several viewers can stay open while this form remains usable.
            Dim frm = New frmFileViewer(sender.SelectedItem.DisplayItem, filePath)
            frm.Show()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Tab Files"
    ''' <summary>
    ''' Writes the header fields into the existing GeneralInspection row, then calls each tab's save
    ''' in order one to eight. If no row exists for InspectionID, Rows(0) throws before any tab is
    ''' saved.
    ''' </summary>
    Private Sub saveTabs()
        Dim conn As New OleDbConnection(g_connString)
        conn.Open()

        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("select * from GeneralInspection where ID=" + InspectionID.ToString, conn)
        ' The command builder generates the UPDATE from the select, which is why the table is
        ' filled, edited in place and written back through the same adapter.
        Dim cb As New OleDbCommandBuilder(da)
        da.Fill(dt)

        ' WallID is written back on every save, so the inspection row always points at the wall
        ' this form holds.
        dt.Rows(0)("WallID") = WallID
        dt.Rows(0)("InspectionDate") = MonthCalendar1.SelectionStart
        dt.Rows(0)("InspectorNames") = txtInspectors.Text
        dt.Rows(0)("Observations") = txtObservations.Text

        ' Update sends only rows whose values changed. It issues one UPDATE for row 0, or nothing
        ' if every field is unchanged.
        da.Update(dt)
        conn.Close()

        Tab1Save()
        Tab2Save()
        Tab3Save()
        Tab4Save()
        Tab5Save()
        Tab6Save()
        Tab7Save()
        Tab8Save()

    End Sub


    ''' <summary>
    ''' Loads the header fields, then each tab. Each group is in its own Try, so the first failure
    ''' skips the rest of that group only. For example, Tab3Load throwing leaves Tab4 to Tab8
    ''' unloaded, and a DBNull InspectorNames leaves Observations unloaded. A failure is told and
    ''' turns Save off, since saving would write the fields left blank over the stored ones.
    ''' </summary>
    Private Sub LoadTabs()
        Dim conn As New OleDbConnection(g_connString)
        conn.Open()

        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("select * from GeneralInspection where ID=" + InspectionID.ToString, conn)
        ' The connection is closed before either Try, so a failure while filling the controls
        ' cannot leave it open.
        da.Fill(dt)
        conn.Close()
        Try
            MonthCalendar1.SelectionStart = dt.Rows(0)("InspectionDate")
            txtInspectors.Text = dt.Rows(0)("InspectorNames")
            txtObservations.Text = dt.Rows(0)("Observations")
            ' Collapses the calendar to the single stored day, so a range left over from an
            ' earlier selection does not stay highlighted.
            MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart

        Catch ex As Exception
            cmdSave.Enabled = False
            MsgBox("This inspection could not be loaded completely and cannot be saved: " + ex.Message)
        End Try

        Try
            Tab1Load()
            Tab2Load()
            Tab3Load()
            Tab4Load()
            Tab5Load()
            Tab6Load()
            Tab7Load()
            Tab8Load()

        Catch ex As Exception
            cmdSave.Enabled = False
            MsgBox("This inspection could not be loaded completely and cannot be saved: " + ex.Message)
        End Try
    End Sub



    ''' <summary>
    ''' Loads three lookup tables through one adapter by swapping its CommandText, then copies each
    ''' table's Description column into combo boxes. Items are appended without clearing, so calling
    ''' this twice lists every entry twice.
    ''' </summary>
    Private Sub FillDropDowns()
        Dim conn As New OleDbConnection(g_connString)
        conn.Open()

        Dim dtPercentage As New DataTable
        Dim dtDWGType As New DataTable
        Dim dtYNU As New DataTable
        ' Each table gets its own DataTable, because Fill adds to whatever rows a table already
        ' holds.
        Dim da As New OleDbDataAdapter("select * from Percentage", conn)
        da.Fill(dtPercentage)

        da.SelectCommand.CommandText = ("select * from DrawingType")
        da.Fill(dtDWGType)

        da.SelectCommand.CommandText = ("select * from YesNoUnknown")
        da.Fill(dtYNU)

        conn.Close()

        ' Percentage descriptions go to ComboBox1 through ComboBox64, skipping ComboBox4, and to
        ' ComboBox78. With no ORDER BY, entries appear in whatever order the provider returns.
        For Each Row As DataRow In dtPercentage.Rows
            ComboBox1.Items.Add(Row("Description"))
            ComboBox2.Items.Add(Row("Description"))
            ComboBox3.Items.Add(Row("Description"))
            ComboBox5.Items.Add(Row("Description"))
            ComboBox6.Items.Add(Row("Description"))
            ComboBox7.Items.Add(Row("Description"))
            ComboBox8.Items.Add(Row("Description"))
            ComboBox9.Items.Add(Row("Description"))
            ComboBox10.Items.Add(Row("Description"))
            ComboBox11.Items.Add(Row("Description"))
            ComboBox12.Items.Add(Row("Description"))
            ComboBox13.Items.Add(Row("Description"))
            ComboBox14.Items.Add(Row("Description"))
            ComboBox15.Items.Add(Row("Description"))
            ComboBox16.Items.Add(Row("Description"))
            ComboBox17.Items.Add(Row("Description"))
            ComboBox18.Items.Add(Row("Description"))
            ComboBox19.Items.Add(Row("Description"))
            ComboBox20.Items.Add(Row("Description"))
            ComboBox21.Items.Add(Row("Description"))
            ComboBox22.Items.Add(Row("Description"))
            ComboBox23.Items.Add(Row("Description"))
            ComboBox24.Items.Add(Row("Description"))
            ComboBox25.Items.Add(Row("Description"))
            ComboBox26.Items.Add(Row("Description"))
            ComboBox27.Items.Add(Row("Description"))
            ComboBox28.Items.Add(Row("Description"))
            ComboBox29.Items.Add(Row("Description"))
            ComboBox30.Items.Add(Row("Description"))
            ComboBox31.Items.Add(Row("Description"))
            ComboBox32.Items.Add(Row("Description"))
            ComboBox33.Items.Add(Row("Description"))
            ComboBox34.Items.Add(Row("Description"))
            ComboBox35.Items.Add(Row("Description"))
            ComboBox36.Items.Add(Row("Description"))
            ComboBox37.Items.Add(Row("Description"))
            ComboBox38.Items.Add(Row("Description"))
            ComboBox39.Items.Add(Row("Description"))
            ComboBox40.Items.Add(Row("Description"))
            ComboBox41.Items.Add(Row("Description"))
            ComboBox42.Items.Add(Row("Description"))
            ComboBox43.Items.Add(Row("Description"))
            ComboBox44.Items.Add(Row("Description"))
            ComboBox45.Items.Add(Row("Description"))
            ComboBox46.Items.Add(Row("Description"))
            ComboBox47.Items.Add(Row("Description"))
            ComboBox48.Items.Add(Row("Description"))
            ComboBox49.Items.Add(Row("Description"))
            ComboBox50.Items.Add(Row("Description"))
            ComboBox51.Items.Add(Row("Description"))
            ComboBox52.Items.Add(Row("Description"))
            ComboBox53.Items.Add(Row("Description"))
            ComboBox54.Items.Add(Row("Description"))
            ComboBox55.Items.Add(Row("Description"))
            ComboBox56.Items.Add(Row("Description"))
            ComboBox57.Items.Add(Row("Description"))
            ComboBox58.Items.Add(Row("Description"))
            ComboBox59.Items.Add(Row("Description"))
            ComboBox60.Items.Add(Row("Description"))
            ComboBox61.Items.Add(Row("Description"))
            ComboBox62.Items.Add(Row("Description"))
            ComboBox63.Items.Add(Row("Description"))
            ComboBox64.Items.Add(Row("Description"))

            ComboBox78.Items.Add(Row("Description"))
        Next

        ' Only ComboBox65 takes drawing types.
        For Each Row As DataRow In dtDWGType.Rows
            ComboBox65.Items.Add(Row("Description"))
        Next

        ' Only ComboBox4 takes YesNoUnknown values, which is why it is skipped in the Percentage
        ' loop.
        For Each Row As DataRow In dtYNU.Rows
            ComboBox4.Items.Add(Row("Description"))
        Next
    End Sub

    ''' <summary>
    ''' Clears first so a refresh after a remove does not duplicate entries. Each item keeps its
    ''' whole row, which later handlers read through HiddenItem.
    ''' </summary>
    Private Sub FillFiles()
        ListBox1.Items.Clear()

        Dim conn As New OleDbConnection(g_connString)
        conn.Open()

        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("select * from InspectionFiles where InspectionID = " + InspectionID.ToString, conn)
        da.Fill(dt)

        conn.Close()

        For Each Row As DataRow In dt.Rows
            ListBox1.Items.Add(New MyListItem(Row("Description"), Row))
        Next

    End Sub



#End Region

#Region "Photos"
    ''' <summary>
    ''' Relabels each issue button with the number of IssuePhoto rows whose FieldName equals that
    ''' button's name. Tab pages hold consecutive ranges: 3 to 15 on TabPage1, 16 to 24 on TabPage2,
    ''' 25 to 37 on TabPage3, 38 to 43 on TabPage4, 44 to 49 plus 77 on TabPage5, 50 to 54 on
    ''' TabPage6, 55 to 57 on TabPage7 and 58 to 66 on TabPage8.
    ''' </summary>
    Private Sub UpdatePhotoCounts()

        Dim conn As New OleDbConnection(g_connString)
        conn.Open()
        ' The adapter starts with an empty command and gets new text before each Fill.
        Dim da As New OleDbDataAdapter("", conn)
        Dim dt As DataTable

        For i = 3 To 15
            ' A fresh table is needed for each button, because Fill appends rows and a reused
            ' table would carry one button's count into the next.
            dt = New DataTable

            ' For example, InspectionID 12 and i = 5 query FieldName "Button5". If three rows come
            ' back, Button5 on TabPage1 reads "There are 3 Photos of This Issue".
            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                ' Controls looks the button up by name among the tab page's controls, so each
                ' button must sit on the page its range assigns.
                TabPage1.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage1.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next

        For i = 16 To 24
            dt = New DataTable

            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                TabPage2.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage2.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next

        For i = 25 To 37
            dt = New DataTable

            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                TabPage3.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage3.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next

        For i = 38 To 43
            dt = New DataTable

            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                TabPage4.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage4.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next

        For i = 44 To 49
            dt = New DataTable

            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                TabPage5.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage5.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next

        ' Button77 is outside the numbered ranges but belongs to TabPage5, so it is counted on its
        ' own here.
        dt = New DataTable

        da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + 77.ToString + """")
        da.Fill(dt)
        If dt.Rows.Count <> 0 Then
            TabPage5.Controls("Button" + 77.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
        Else
            TabPage5.Controls("Button" + 77.ToString).Text = "There are 0 Photos of This Issue"
        End If

        For i = 50 To 54
            dt = New DataTable

            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                TabPage6.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage6.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next


        For i = 55 To 57
            dt = New DataTable

            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                TabPage7.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage7.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next

        For i = 58 To 66
            dt = New DataTable

            da.SelectCommand.CommandText = ("select * from IssuePhoto where InspectionId=" + InspectionID.ToString + " and FieldName=""Button" + i.ToString + """")
            da.Fill(dt)
            If dt.Rows.Count <> 0 Then
                TabPage8.Controls("Button" + i.ToString).Text = "There are " + dt.Rows.Count.ToString + " Photos of This Issue"
            Else
                TabPage8.Controls("Button" + i.ToString).Text = "There are 0 Photos of This Issue"
            End If
        Next


        ' One connection serves all the count queries and is closed only after the last one.
        conn.Close()
    End Sub

    ''' <summary>
    ''' The photo viewer is keyed by the clicked control's Name, which is the same string
    ''' UpdatePhotoCounts puts in its FieldName filter. ShowDialog blocks until the viewer closes,
    ''' so the counts are refreshed only after any photos have been added or removed.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As New frmIssuePhotoViewer

        frm.InspectionID = InspectionID
        frm.WallID = WallID
        frm.FieldName = CType(sender, Control).Name
        frm.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' Same flow as Button3. Because the key comes from the sender's name, this body stays correct
    ''' even if the handler is bound to another button.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim frm As New frmIssuePhotoViewer

        frm.InspectionID = InspectionID
        frm.WallID = WallID
        frm.FieldName = CType(sender, Control).Name
        frm.ShowDialog()
        UpdatePhotoCounts()

    End Sub
    ''' <summary>
    ''' Opens the viewer for this button's issue and relabels every photo button once the viewer
    ''' closes.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim frm As New frmIssuePhotoViewer

        frm.InspectionID = InspectionID
        frm.WallID = WallID
        frm.FieldName = CType(sender, Control).Name
        frm.ShowDialog()
        UpdatePhotoCounts()

    End Sub
    ''' <summary>
    ''' Uses the sender's name as the FieldName key. The full recount afterwards also refreshes
    ''' buttons on other tab pages.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim frm As New frmIssuePhotoViewer

        frm.InspectionID = InspectionID
        frm.WallID = WallID
        frm.FieldName = CType(sender, Control).Name
        frm.ShowDialog()
        UpdatePhotoCounts()
    End Sub
#End Region


End Class
