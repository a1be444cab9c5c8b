''' <summary>
''' Keeps per-plugin settings as named child elements under one XML root, stored beside a project
''' file with its extension changed to .plinf. The constructor loads that file or starts an empty
''' root. Callers build nodes with CreateElement and CreateAttribute so they belong to this
''' document, then store, fetch or remove them by element name. Changes stay in memory until Save
''' writes the whole document back.
''' </summary>
Public Class PluginInfo
    Private m_doc As Xml.XmlDocument
    Private m_plugInFile As String

    Public Sub New(ByVal projectFile As String)
        Try
            m_doc = New Xml.XmlDocument()
            ' For example, "C:\work\proj.vbp" becomes "C:\work\proj.plinf".
            m_plugInFile = IO.Path.ChangeExtension(projectFile, ".plinf")

            If IO.File.Exists(m_plugInFile) Then
                m_doc.Load(m_plugInFile)
            Else
                m_doc.LoadXml("<PluginInfo></PluginInfo>")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
            ' If loading fails, an empty root is used so every other method still has a
            ' DocumentElement; a later Save then overwrites the unreadable file.
            m_doc.LoadXml("<PluginInfo></PluginInfo>")
        End Try
    End Sub

    Public Function CreateElement(ByVal name As String) As Xml.XmlElement
        Return m_doc.CreateElement(name)
    End Function

    Public Function CreateAttribute(ByVal name As String) As Xml.XmlAttribute
        Return m_doc.CreateAttribute(name)
    End Function

    Public Function RetrieveElement(ByVal pluginName As String) As Xml.XmlElement
        Dim docElement As Xml.XmlElement = m_doc.DocumentElement
        ' The indexer returns the first child element with this name, or Nothing when there is
        ' none.
        Return docElement(pluginName)
    End Function

    Public Sub Delete(ByVal pluginName As String)
        Dim docElement As Xml.XmlElement = m_doc.DocumentElement

        If Not docElement(pluginName) Is Nothing Then
            docElement.RemoveChild(docElement(pluginName))
        End If
    End Sub

    Public Sub Save()
        m_doc.Save(m_plugInFile)
    End Sub

    Public Sub Add(ByVal pluginElement As Xml.XmlElement)
        Try
            Dim oldElement As Xml.XmlElement
            Dim docElement As Xml.XmlElement = m_doc.DocumentElement
            ' Matching is by element name, so an element with an existing name replaces the old
            ' one in place, and a new name is appended at the end.
            oldElement = docElement(pluginElement.Name)

            If (oldElement Is Nothing) Then
                ' AppendChild and ReplaceChild throw for an element created by another
                ' XmlDocument, which is why callers should use CreateElement here.
                docElement.AppendChild(pluginElement)
            Else
                docElement.ReplaceChild(pluginElement, oldElement)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the zero-based position among all child nodes, counting non-element nodes as well,
    ''' or -1 when no name matches.
    ''' </summary>
    Private Function NodeIndex(ByVal pluginName As String) As Integer
        Dim docElement As Xml.XmlElement = m_doc.DocumentElement
        Dim childNode As Xml.XmlNode

        For i As Integer = 0 To docElement.ChildNodes.Count - 1
            childNode = docElement.ChildNodes(i)
            If childNode.Name = pluginName Then
                Return i
            End If
        Next

        Return -1
    End Function
End Class
