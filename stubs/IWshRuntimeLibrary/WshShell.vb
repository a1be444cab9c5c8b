' Stands in for IWshRuntimeLibrary (Windows Script Host): WshShell.CreateShortcut and IWshShortcut, the
' members modGlobals.CreateShortCut uses. Save writes a small text file at the .lnk path naming the
' target and the working folder (there are no shell links here).
Public Interface IWshShortcut
    Property TargetPath As String
    Property Description As String
    Property WorkingDirectory As String
    Property WindowStyle As Integer
    Sub Save()
End Interface

Public Class WshShell
    Public Function CreateShortcut(ByVal PathLink As String) As Object
        Return New Shortcut(PathLink)
    End Function

    Private Class Shortcut
        Implements IWshShortcut
        Private ReadOnly m_path As String
        Public Property TargetPath As String Implements IWshShortcut.TargetPath
        Public Property Description As String Implements IWshShortcut.Description
        Public Property WorkingDirectory As String Implements IWshShortcut.WorkingDirectory
        Public Property WindowStyle As Integer Implements IWshShortcut.WindowStyle

        Public Sub New(ByVal path As String)
            m_path = path
        End Sub

        Public Sub Save() Implements IWshShortcut.Save
            System.IO.File.WriteAllText(m_path, "Target=" & TargetPath & vbLf & "WorkingDirectory=" & WorkingDirectory & vbLf & "Description=" & Description & vbLf & "WindowStyle=" & WindowStyle & vbLf)
        End Sub
    End Class
End Class
