Partial Public Class frmMSEWallInspection
    Inherits System.Windows.Forms.Form

#Region "Photo Attachment Button Functionality"
    ''' <summary>
    ''' Every photo button in this region runs the same steps in the same order: pass both IDs, pass
    ''' its own Name as FieldName, show the viewer modally, then refresh the counts. A new checklist
    ''' item needs its own button and a handler that keeps this order.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' A fresh viewer is built on every click, so nothing set on an earlier viewer instance
        ' carries over to the next one.
        Dim frmPhoto As New frmIssuePhotoViewer
        ' The assignment runs once per click, before the viewer is shown, so the viewer starts
        ' with the InspectionID this form holds at that moment; a later change on this form is
        ' picked up only by the next click, which builds a new viewer and assigns again.
        frmPhoto.InspectionID = Me.InspectionID
        ' WallID goes with InspectionID as a pair, and both come from this form rather than from
        ' the button, so every handler in this region opens the viewer with the same two IDs and
        ' differs only in FieldName.
        frmPhoto.WallID = Me.WallID
        ' The button's designer Name, not its caption, tells the viewer which checklist item to
        ' open. Renaming a button in the designer therefore changes which item's photos it
        ' reaches. DirectCast throws if sender is not a Control; when raised through the Handles
        ' clause, sender is the clicked button.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        ' ShowDialog blocks until the viewer closes, so the refresh below sees any photos added or
        ' removed there. Show would return at once and refresh before any change was made.
        frmPhoto.ShowDialog()
        ' Counts are refreshed on every close, including when the viewer was closed without
        ' changes.
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' Same steps as Button7_Click. Only the Handles clause differs, and with it the FieldName
    ''' sent.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Each handler builds and fills its own viewer, so editing one handler leaves every other
        ' button unchanged; a change meant for all photo buttons, such as a new property to set,
        ' has to be made in each handler of this region.
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' If Button8's Name is "Button8", that string is what the viewer gets as FieldName; the
        ' method name Button8_Click and the Handles clause play no part in the value sent.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        ' ShowDialog's return value is not read, so whatever DialogResult the viewer closes with,
        ' this same call follows.
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' FieldName comes from sender, not from a fixed string, so adding a second button to this
    ''' Handles clause would make one method serve both, each click sending the Name of the button
    ''' actually clicked.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' If this method is called directly with sender set to Nothing, DirectCast yields Nothing
        ' and reading Name throws NullReferenceException, so neither the viewer nor the refresh
        ' below runs.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        ' While this viewer is modal, this form's own buttons don't take input, so no second photo
        ' button can be clicked until the first viewer closes.
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' For Button10, if its Name is "Button10", the viewer opens with that FieldName and this
        ' form's current IDs; Button9 and Button11 send the same IDs with their own Names, which
        ' is the only value that differs between them.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        ' ShowDialog runs its own message loop, so this form keeps repainting behind the viewer
        ' even though its controls stay disabled until the viewer closes.
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' The viewer's constructor runs here, before any of the three properties is assigned, so
        ' it cannot see InspectionID, WallID or FieldName; code the viewer runs once ShowDialog
        ' starts, such as its Load event, runs after all three are set.
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' Handles Button15.Click ties this method to the Button15 field, which must be declared
    ''' WithEvents on this form; if that field is removed, this clause no longer compiles.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        ' The viewer is shown without an owner argument, so ShowDialog takes the currently active
        ' window as its owner, which here is normally this form since the click just came from it.
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        ' The refresh is one call per closed viewer, however many photos were added or removed
        ' while it was open.
        UpdatePhotoCounts()
    End Sub
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        ' This call runs on the UI thread once the modal loop has ended, so any control access it
        ' makes on this form needs no Invoke.
        UpdatePhotoCounts()
    End Sub
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        ' Here the IDs are set in the opposite order, but both are still set before ShowDialog.
        ' Keep every assignment ahead of it: a value set after ShowDialog returns would reach the
        ' viewer only after it has closed.
        frmPhoto.WallID = Me.WallID
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' Clicking Button25 and then Button26 opens two viewers in turn, the first with FieldName
        ' "Button25" and the second with "Button26" if those are their Names, each built fresh and
        ' each followed by its own refresh.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        ' A form shown with ShowDialog is not disposed when it closes, so the viewer's properties
        ' can still be read after this line returns and before the method ends.
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' For a click raised through the Handles clause, sender is Button30 itself, so
        ' Button30.Name would give the same string; reading it from sender lets this line be
        ' copied into another handler unchanged and still send that handler's own button's Name.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' Button33.PerformClick raises this handler too, with sender set to Button33, so code can open
    ''' the same viewer as a mouse click; PerformClick does nothing while the button can't be
    ''' selected, for example when it is disabled or hidden.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        ' Like Button23, this handler sets WallID before InspectionID; what the steps need is that
        ' both are set before ShowDialog, and they are.
        frmPhoto.WallID = Me.WallID
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button38.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' If Button40 is disabled or hidden, its Click is not raised, so no viewer opens and no
    ''' refresh runs for that item.
    ''' </summary>
    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button43.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button44.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button45.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button46.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' DirectCast accepts any Control, not only a Button, so a Label or PictureBox listed in a
        ' Handles clause here would send its own Name the same way.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button47.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        ' Button48, Button49, Button53, Button63 and Button65 also set WallID first, and in each
        ' of them both values are on the viewer before it is shown.
        frmPhoto.WallID = Me.WallID
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button49.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.WallID = Me.WallID
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' This handler sits between the Button49 and Button50 handlers. Its position in the file has
    ''' no effect, because its Handles clause alone binds it to Button77.
    ''' </summary>
    Private Sub Button77_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button77.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' If Button77's Name is "Button77", the viewer receives a FieldName that none of the
        ' Button7 to Button66 handlers send, wherever this method sits in the region.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' Same steps as Button7_Click, with this button's Name sent as FieldName.
    ''' </summary>
    Private Sub Button50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button50.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button51.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button52.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' Pressing Space or Enter while Button52 has focus raises Click as well, with the same
        ' sender, so the keyboard opens the same viewer as the mouse.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button53.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.WallID = Me.WallID
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button54.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button55.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        ' UpdatePhotoCounts is reached only after a normal return from ShowDialog; an exception
        ' thrown out of ShowDialog leaves this method before the refresh.
        UpdatePhotoCounts()
    End Sub
    Private Sub Button56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button56.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button57.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    ''' <summary>
    ''' The _1 suffix does not matter. The Handles clause alone binds this method to Button58.Click,
    ''' so renaming the method keeps the button wired.
    ''' </summary>
    Private Sub Button58_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button58.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        ' sender is Button58, so FieldName carries that button's Name; the _1 in the method name
        ' never reaches the viewer.
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button59.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button60.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button61.Click
        ' The viewer reference lives only in this local, so after End Sub this form holds no link
        ' to it; anything to read back from the viewer has to be read between ShowDialog and End
        ' Sub.
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button62.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button63.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.WallID = Me.WallID
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button64.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        ' Each click reads Me.WallID again, so a WallID changed on this form between two clicks of
        ' Button64 reaches the second viewer but not the first.
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub
    Private Sub Button65_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button65.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.WallID = Me.WallID
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        UpdatePhotoCounts()
    End Sub

    ''' <summary>
    ''' Same steps as Button7_Click, with this button's Name sent as FieldName.
    ''' </summary>
    Private Sub Button66_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button66.Click
        Dim frmPhoto As New frmIssuePhotoViewer
        frmPhoto.InspectionID = Me.InspectionID
        frmPhoto.WallID = Me.WallID
        frmPhoto.FieldName = DirectCast(sender, Control).Name
        frmPhoto.ShowDialog()
        ' As in every handler here, this call follows ShowDialog; a new handler added after this
        ' one needs the same call in the same place, or nothing refreshes when its viewer closes.
        UpdatePhotoCounts()
    End Sub

#End Region

End Class
