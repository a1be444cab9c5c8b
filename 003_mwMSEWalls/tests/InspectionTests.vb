' Jobs of issue 7: the inspection form (checklist, issue photos, general photos, files) reached from
' the wall form's New inspection / Open, and the large project data picker reached from the wall form.
Public Class InspectionTests
    Implements IDisposable
    Private Host As MapWindow.frmMain
    Private Proj As String
    Private Wall As Form

    ''' <summary>
    ''' xUnit disposes the test instance after each test, so the wall form and host are closed even
    ''' when a test fails. The ?. operator skips the fields that NewWall never set.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        Wall?.Close()
        Host?.Close()
    End Sub

    ''' <summary>A new project with wall "W-1" saved in the wall form (menu AddWall), left open.</summary>
    Private Sub NewWall()
        Host = NewHost()
        Dim dir = TempDir()
        ' Proj is used as a prefix for project files, as in Db() and the photo folder paths.
        Proj = NewProject(Host, MakeRoads(dir), dir, "Insp")
        Host.ClickMenu("AddWall")
        ' The form stays open in Wall so that tests can press its inspection and file buttons.
        Wall = Application.OpenForms.OfType(Of frmMSEWall)().Last()
        Ctl(Of TextBox)(Wall, "txtWallNumber").Text = "W-1"
        Ctl(Of TextBox)(Wall, "txtX").Text = "424100"
        Ctl(Of TextBox)(Wall, "txtY").Text = "4506050"
        Click(Wall, "cmdSave")
    End Sub

    ''' <summary>Opens the wall's first inspection (making it first if make), runs act on the
    ''' inspection form, then closes it unless act did.</summary>
    Private Sub Inspection(ByVal make As Boolean, ByVal act As Action(Of Form))
        AnswerForm("frmMSEWallInspection", Sub(f)
                                                ' act runs while the inspection form waits modally.
                                                ' The IsDisposed check keeps the form from being
                                                ' closed a second time after act has closed it.
                                                act(f)
                                                If Not f.IsDisposed Then f.Close()
                                            End Sub)
        If make Then
            Click(Wall, "cmdNewInspection")
        Else
            ' Index 0 is the wall's first inspection.
            Ctl(Of ListBox)(Wall, "lstInspections").SelectedIndex = 0
            Click(Wall, "cmdOpenInspection")
        End If
    End Sub

    Private Function Db() As String
        Return Proj & "MSEDB.mdb"
    End Function

    ''' <summary>Presses button on f, choosing file in the open-file dialog and typing desc in the InputBox.</summary>
    Private Sub Attach(ByVal f As Form, ByVal button As String, ByVal file As String, ByVal desc As String)
        ' Both answers are queued before the click because the button opens the file dialog and
        ' the InputBox modally, one after the other.
        AnswerFileDialog(file)
        AnswerInputBox(desc)
        Click(f, button)
    End Sub

    Private Function SourceFile(ByVal name As String) As String
        Dim p = Path.Combine(TempDir(), name)
        ' A .bmp name gets a real 4×4 bitmap so that the viewers can load it. Any other name gets
        ' its own name as content, so an exported copy can be checked, as with "report.txt".
        If name.EndsWith(".bmp") Then Call New Bitmap(4, 4).Save(p, Imaging.ImageFormat.Bmp) Else File.WriteAllText(p, name)
        Return p
    End Function

    Private Function Column(ByVal sql As String) As Object()
        Return Query(Db(), sql).Rows.Cast(Of Data.DataRow)().Select(Function(r) r(0)).ToArray()
    End Function

    <Fact> Sub SaveInspectionAndReopenShowsEveryValue()
        NewWall()
        Dim day As New Date(2023, 5, 17)
        Dim saved As New Dictionary(Of String, Object)
        MsgBoxTexts.Clear()
        Inspection(True, Sub(f)
                             Ctl(Of MonthCalendar)(f, "MonthCalendar1").SetDate(day)
                             For Each c In All(f)
                                 ' The digits in the control's name give a number per control. For
                                 ' example, "ComboBox12" gives 12, and with 5 items it selects
                                 ' index 2; a name without digits gives 0.
                                 Dim n As Integer = Val(New String(c.Name.Where(AddressOf Char.IsDigit).ToArray()))
                                 If TypeOf c Is ComboBox Then
                                     Dim cb As ComboBox = c
                                     cb.SelectedIndex = n Mod cb.Items.Count
                                     saved(c.Name) = cb.SelectedItem
                                 ElseIf TypeOf c Is TextBox Then
                                     c.Text = c.Name & " value"
                                     saved(c.Name) = c.Text
                                 ElseIf TypeOf c Is CheckBox Then
                                     CType(c, CheckBox).Checked = True
                                     saved(c.Name) = True
                                 End If
                             Next
                             AnswerMsgBox()
                             Click(f, "cmdSave")
                         End Sub)
        Assert.Equal({"Inspection saved successfully"}, MsgBoxTexts)
        ' The count checks that the walk over All(f) reached all 66 combo boxes across the tabs.
        Assert.Equal(66, saved.Keys.Where(Function(k) k.StartsWith("ComboBox")).Count())
        Dim shown As New Dictionary(Of String, Object)
        Dim shownDay As Date
        Inspection(False, Sub(f)
                              shownDay = Ctl(Of MonthCalendar)(f, "MonthCalendar1").SelectionStart
                              ' Only the controls filled before are read back. Assert.Equal then
                              ' compares the two dictionaries entry by entry.
                              For Each c In All(f).Where(Function(x) saved.ContainsKey(x.Name))
                                  shown(c.Name) = If(TypeOf c Is ComboBox, CType(c, ComboBox).SelectedItem, If(TypeOf c Is CheckBox, CType(c, CheckBox).Checked, c.Text))
                              Next
                          End Sub)
        Assert.Equal(day, shownDay)
        Assert.Equal(saved, shown)
    End Sub

    <Fact> Sub InspectionThatDoesNotLoadFullyIsNotSavedOverTheStoredValues()
        NewWall()
        ' The inspection is created with its default values so that it has rows in the database to
        ' alter.
        Inspection(True, Sub(f)
                         End Sub)
        ' A null Notes on the second tab stops the load there; the last tab holds a note.
        Execute(Db(), "update MSEWallJointsInspection set Notes = NULL")
        Execute(Db(), "update MiscInspection set Notes = 'kept'")
        MsgBoxTexts.Clear()
        AnswerMsgBox()
        Inspection(False, Sub(f) Click(f, "cmdSave"))
        ' The save after a partial load leaves the stored note on the last tab untouched.
        Assert.Equal({"kept"}, Column("select Notes from MiscInspection"))
        Assert.StartsWith("This inspection could not be loaded completely", MsgBoxTexts.Single())
    End Sub

    <Fact> Sub IssuePhotosAddShowEditExportDeleteAndCount()
        NewWall()
        Dim src = SourceFile("p.bmp")
        Dim exported = Path.Combine(TempDir(), "out.bmp")
        Dim shown As Image = Nothing
        Dim count As String = ""
        Inspection(True, Sub(f)
                             AnswerForm("frmIssuePhotoViewer", Sub(v)
                                                                   Attach(v, "cmdAddPhoto", src, "Crack A")
                                                                   Attach(v, "cmdAddPhoto", src, "Crack B")
                                                                   ' After the two adds, the picture box shows an
                                                                   ' image.
                                                                   shown = Ctl(Of PictureBox)(v, "PictureBox1").BackgroundImage
                                                                   Ctl(Of TextBox)(v, "lblDescription").Text = "Crack B wide"
                                                                   AnswerMsgBox() : Click(v, "cmdEditDescription")
                                                                   AnswerFileDialog(exported) : AnswerMsgBox() : Click(v, "cmdExport")
                                                                   ' Index 0 is Crack A. Deleting it leaves the row
                                                                   ' with ID 2, which is then checked in the database
                                                                   ' and on disk.
                                                                   Ctl(Of ListBox)(v, "ListBox1").SelectedIndex = 0
                                                                   AnswerMsgBox() : Click(v, "cmdDeletePhoto")
                                                                   v.Close()
                                                               End Sub)
                             Click(f, "Button3")
                             ' Button3 opened the viewer, and its text reports the photo count
                             ' afterwards.
                             count = Ctl(Of Button)(f, "Button3").Text
                         End Sub)
        Assert.NotNull(shown)
        ' The stored name embeds the row ID, "(2)", under "\Inspection Photos\".
        Assert.Equal({2, 1, "Button3", "\Inspection Photos\(2)Crack B.bmp", "Crack B wide"}, Query(Db(), "select ID, InspectionID, FieldName, PhotoName, Description from IssuePhoto").Rows.Cast(Of Data.DataRow)().Single().ItemArray)
        Dim photos = Proj & "Wall Data/W-1/Inspection Photos/"
        Assert.Equal({photos & "(2)Crack B.bmp"}, Directory.GetFiles(photos))
        Assert.Equal(File.ReadAllBytes(src), File.ReadAllBytes(exported))
        Assert.Equal("There are 1 Photos of This Issue", count)
    End Sub

    <Fact> Sub PhotoDescriptionsWithASlashAreKeptAndTheFilesNamedWithout()
        NewWall()
        Dim src = SourceFile("p.bmp")
        Inspection(True, Sub(f)
                             AnswerForm("frmIssuePhotoViewer", Sub(v)
                                                                   ' In the names, "/" becomes "_", while the
                                                                   ' description keeps the slash.
                                                                   Attach(v, "cmdAddPhoto", src, "N/S face")
                                                                   v.Close()
                                                               End Sub)
                             Click(f, "Button3")
                             AnswerForm("frmInspectionPhotoViewer", Sub(v)
                                                                        Attach(v, "cmdAddPhoto", src, "N/S face")
                                                                        v.Close()
                                                                    End Sub)
                             Click(f, "cmdGeneralPhotos")
                         End Sub)
        Assert.Equal({"\Inspection Photos\(1)N_S face.bmp", "N/S face"}, Query(Db(), "select PhotoName, Description from IssuePhoto").Rows(0).ItemArray)
        ' General photos use "[n]" with no leading backslash; issue photos use "(n)" with one.
        Assert.Equal({"Inspection Photos\[1]N_S face.bmp", "N/S face"}, Query(Db(), "select PhotoName, Description from InspectionPhoto").Rows(0).ItemArray)
        Dim photos = Proj & "Wall Data/W-1/Inspection Photos/"
        Assert.Equal({photos & "(1)N_S face.bmp", photos & "[1]N_S face.bmp"}, Directory.GetFiles(photos).OrderBy(Function(n) n))
    End Sub

    <Fact> Sub GeneralPhotosAddShowEditExportDelete()
        NewWall()
        Dim src = SourceFile("p.bmp")
        Dim exported = Path.Combine(TempDir(), "out.bmp")
        Dim shown As Image = Nothing
        Inspection(True, Sub(f)
                             AnswerForm("frmInspectionPhotoViewer", Sub(v)
                                                                        Attach(v, "cmdAddPhoto", src, "Front")
                                                                        Attach(v, "cmdAddPhoto", src, "Back")
                                                                        shown = Ctl(Of PictureBox)(v, "PictureBox1").BackgroundImage
                                                                        Ctl(Of TextBox)(v, "lblDescription").Text = "Back side"
                                                                        AnswerMsgBox() : Click(v, "cmdEditDescription")
                                                                        AnswerFileDialog(exported) : AnswerMsgBox() : Click(v, "cmdExport")
                                                                        Ctl(Of ListBox)(v, "ListBox1").SelectedIndex = 0
                                                                        ' Unlike the issue photos, deleting a general photo
                                                                        ' needs no message box answer here.
                                                                        Click(v, "cmdDeletePhoto")
                                                                        v.Close()
                                                                    End Sub)
                             Click(f, "cmdGeneralPhotos")
                         End Sub)
        Assert.NotNull(shown)
        Assert.Equal({2, 1, "Back side", "Inspection Photos\[2]Back.bmp"}, Query(Db(), "select ID, InspectionID, Description, PhotoName from InspectionPhoto").Rows.Cast(Of Data.DataRow)().Single().ItemArray)
        Dim photos = Proj & "Wall Data/W-1/Inspection Photos/"
        Assert.Equal({photos & "[2]Back.bmp"}, Directory.GetFiles(photos))
        Assert.Equal(File.ReadAllBytes(src), File.ReadAllBytes(exported))
    End Sub

    <Fact> Sub InspectionFilesAddExportViewRemove()
        NewWall()
        ' A large project file attached to the coming inspection (ID 1), as a merge brings one in.
        Execute(Db(), "insert into LargeProjectFiles (ID, Description, FileName) values (7, 'Soil', '(7)Soil.txt')")
        File.WriteAllText(Proj & "Large Project Data/(7)Soil.txt", "soil")
        Execute(Db(), "insert into InspectionFiles (ID, InspectionID, WallID, Description, IsLargeProject, LargeProjectID) values (1, 1, 1, 'Soil', 1, 7)")
        Dim src = SourceFile("report.txt")
        Dim exported = {Path.Combine(TempDir(), "a.txt"), Path.Combine(TempDir(), "b.txt")}
        Dim viewer As String = Nothing
        ' The added report takes ID 2, so its copy is named "(2)Report.txt".
        Dim copy = Proj & "Wall Data/W-1/Inspection Files/(2)Report.txt"
        Dim copied As Boolean
        Inspection(True, Sub(f)
                             Dim lb = Ctl(Of ListBox)(f, "ListBox1")
                             Attach(f, "cmdAdd", src, "Report")
                             copied = File.Exists(copy)
                             ' Index 0 is the large project file, content "soil", and index 1 is
                             ' the report, whose content is its source name.
                             For i = 0 To 1
                                 lb.SelectedIndex = i
                                 AnswerFileDialog(exported(i)) : AnswerMsgBox() : Click(f, "cmdExport")
                             Next
                             ' A double-click on the selected file.
                             GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lb, {EventArgs.Empty})
                             ' FirstOrDefault gives Nothing when no viewer opened. viewer then
                             ' stays Nothing, and the check after the form closes reports it.
                             Dim v = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = "frmFileViewer")
                             viewer = v?.Text
                             v?.Close()
                             ' Index 1, the report, is still selected from the loop. Yes confirms
                             ' the removal, which deletes its copy and leaves row 1.
                             AnswerMsgBox(DialogResult.Yes) : Click(f, "cmdRemove")
                         End Sub)
        Assert.True(copied)
        Assert.Equal("soil", File.ReadAllText(exported(0)))
        Assert.Equal("report.txt", File.ReadAllText(exported(1)))
        Assert.Equal("Report", viewer)
        Assert.False(File.Exists(copy))
        Assert.Equal({1}, Column("select ID from InspectionFiles"))
    End Sub

    <Fact> Sub BlankDescriptionAttachesNothingAndRemovingAGoneCopyDropsItsRow()
        NewWall()
        Dim src = SourceFile("report.txt")
        Dim files = Proj & "Wall Data/W-1/Inspection Files/"
        Dim afterBlank As Integer
        Inspection(True, Sub(f)
                             Attach(f, "cmdAdd", src, "")
                             ' A blank description must add neither a list item nor a file, so the
                             ' sum is 0.
                             afterBlank = Ctl(Of ListBox)(f, "ListBox1").Items.Count + Directory.GetFiles(files).Length
                             Attach(f, "cmdAdd", src, "Report")
                             ' The copy is deleted before the removal, and the removal must still
                             ' drop its row.
                             File.Delete(files & "(1)Report.txt")
                             Ctl(Of ListBox)(f, "ListBox1").SelectedIndex = 0
                             AnswerMsgBox(DialogResult.Yes) : Click(f, "cmdRemove")
                         End Sub)
        Assert.Equal(0, afterBlank)
        Assert.Empty(Column("select ID from InspectionFiles"))
    End Sub

    <Fact> Sub LargeProjectDataAddDeletePick()
        NewWall()
        Dim soil = SourceFile("soil.pdf"), survey = SourceFile("survey.txt")
        Dim picked As Object() = Nothing
        MsgBoxTexts.Clear()
        AnswerForm("frmLargeProjectData", Sub(f)
                                              Attach(f, "cmdAdd", soil, "Soil report")
                                              ' A copy that fails (the folder is gone) is told and adds no row.
                                              Directory.Move(Proj & "Large Project Data", Proj & "Moved")
                                              AnswerMsgBox() : Attach(f, "cmdAdd", survey, "Borings")
                                              Directory.Move(Proj & "Moved", Proj & "Large Project Data")
                                              ' The file gets ID 2, and "Survey 1/2" is saved as
                                              ' "(2)Survey 1_2.txt".
                                              Attach(f, "cmdAdd", survey, "Survey 1/2")
                                              Dim lb = Ctl(Of ListBox)(f, "ListBox1")
                                              lb.SelectedIndex = 0
                                              ' Deleting index 0, Soil report, removes its row but
                                              ' leaves its file on disk, as checked below. After
                                              ' that, index 0 is the survey.
                                              Click(f, "cmdDeleteData")
                                              lb.SelectedIndex = 0
                                              Dim lp As frmLargeProjectData = f
                                              picked = {lp.LargeProjectID, lp.LargeProjectFileName, lp.LargeProjectDescp}
                                              Click(f, "cmdOk")
                                          End Sub)
        Click(Wall, "cmdAddLargeProjectFile")
        Assert.Equal(New Object() {2, "(2)Survey 1_2.txt", "Survey 1/2"}, picked)
        Assert.StartsWith("The file could not be copied: ", MsgBoxTexts.Single())
        Assert.True(File.Exists(Proj & "Large Project Data/(1)Soil report.pdf") And File.Exists(Proj & "Large Project Data/(2)Survey 1_2.txt"))
        Assert.Equal({2}, Column("select ID from LargeProjectFiles"))
        ' OK links the picked file to the wall as a large-project row in
        ' MSEWallSituationLayoutFiles.
        Assert.Equal({"Survey 1/2", True, 2}, Query(Db(), "select Description, isLargeProject, LargeProjectID from MSEWallSituationLayoutFiles").Rows(0).ItemArray)
    End Sub
End Class
