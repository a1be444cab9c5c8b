''' <summary>
''' State shared by the plug-in class and the dialogs.
''' </summary>
Module modGlobals
    Public g_mapwin As MapWindow.Interfaces.IMapWin
    ''' <summary>
    ''' Handle of the road (or photo) layer; Nothing until a layer is chosen.
    ''' </summary>
    Public g_roadsLH As Object
    Public g_roadsfName As String
    Public g_PhotoSFName As String
    Public g_connString As String
End Module
