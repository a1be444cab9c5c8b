Public Class frmFileViewer

    Public Sub New(ByVal Title As String, ByVal FilePath As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Title
        ' Uri rejects relative paths, so FilePath must be absolute.
        WebBrowser1.Navigate(New Uri(FilePath))
    End Sub
    ''' <summary>
    ''' b is never read; it only distinguishes this overload from the file-path constructor.
    ''' </summary>
    Public Sub New(ByVal title As String, ByVal html As String, ByVal b As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = title
        WebBrowser1.DocumentText = html
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ' The browser's own print dialog prints with the printer and settings chosen in it.
        Me.WebBrowser1.ShowPrintDialog()
    End Sub
End Class
