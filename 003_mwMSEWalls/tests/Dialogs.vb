' Test helpers shared by the plug-ins' tests: answering the modal dialogs (forms, MsgBox, InputBox,
' file and folder dialogs) that the code under test opens, from a timer while it waits in them.
Public Module Dialogs
    ''' <summary>Texts of the message boxes answered so far (see AnswerMsgBox).</summary>
    Public ReadOnly MsgBoxTexts As New List(Of String)
    Private ReadOnly Pending As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly Answered As New List(Of Form)

    ''' <summary>Once a visible form matching match is open, runs act on it (once). Answers are taken
    ''' in the order given; a timer on the calling thread looks every 50 ms, also while a modal
    ''' dialog of the code under test waits.</summary>
    Public Sub Answer(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Pending.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match, act))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If Pending.Count = 0 Then t.Stop() : t.Dispose() : Return
                               Serve()
                           End Sub
        t.Start()
    End Sub

    Private Sub Serve()
        Answered.RemoveAll(Function(f) f.IsDisposed OrElse Not f.Visible)
        For Each p In Pending.ToArray()
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                If f.Visible AndAlso Not Answered.Contains(f) AndAlso p.Key(f) Then
                    Pending.Remove(p)
                    Answered.Add(f)
                    p.Value.Invoke(f)
                    Return
                End If
            Next
        Next
    End Sub

    ''' <summary>Answers the form whose Name is name (the plug-in's forms are named as their class).</summary>
    Public Sub AnswerForm(ByVal name As String, ByVal act As Action(Of Form))
        Answer(Function(f) f.Name = name, act)
    End Sub

    ''' <summary>Answers the next message box with result, recording its text in MsgBoxTexts.</summary>
    Public Sub AnswerMsgBox(Optional ByVal result As DialogResult = DialogResult.OK)
        Answer(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   MsgBoxTexts.Add(If(fld Is Nothing, f.Text, CStr(fld.GetValue(f))))
                   f.DialogResult = result
               End Sub)
    End Sub

    ''' <summary>Types text into the next InputBox and presses its OK.</summary>
    Public Sub AnswerInputBox(ByVal text As String)
        ' Mono's InputBox is a plain Form holding a TextBox.
        Answer(Function(f) f.GetType() Is GetType(Form) AndAlso All(f).OfType(Of TextBox)().Any(),
               Sub(f)
                   All(f).OfType(Of TextBox)().First().Text = text
                   All(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
               End Sub)
    End Sub

    ''' <summary>Types a file name into the next open/save file dialog and presses its accept button.</summary>
    Public Sub AnswerFileDialog(ByVal file As String)
        Answer(Function(f) f.GetType().Name = "DialogForm",
               Sub(f)
                   All(f).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   f.AcceptButton.PerformClick()
               End Sub)
    End Sub

    ''' <summary>Chooses folder in the next folder dialog, walking its tree as a user does (My Computer,
    ''' the file system root, one folder after the other), and presses OK.</summary>
    Public Sub AnswerFolderDialog(ByVal folder As String)
        Answer(Function(f) f.GetType().Name = "DialogForm" AndAlso All(f).OfType(Of TreeView)().Any(),
               Sub(f)
                   Dim tree = All(f).OfType(Of TreeView)().First()
                   Dim node = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "My Computer")
                   node.Expand()
                   node = node.Nodes(0)
                   For Each part In folder.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                       node.Expand()
                       node = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = part)
                   Next
                   tree.SelectedNode = node
                   f.AcceptButton.PerformClick()
               End Sub)
    End Sub

    ''' <summary>The control named name anywhere on f.</summary>
    Public Function Ctl(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True).First(), T)
    End Function

    Public Sub Click(ByVal f As Control, ByVal buttonName As String)
        Ctl(Of Button)(f, buttonName).PerformClick()
    End Sub

    Public Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Lets the forms run until done() is true or the seconds have passed.</summary>
    Public Sub RunUntil(ByVal done As Func(Of Boolean), ByVal seconds As Double)
        Dim until = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
