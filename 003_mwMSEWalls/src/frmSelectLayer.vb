''' <summary>
''' Lists the map's layers of one shapefile type; SelectLayer returns the file name of the one the
''' user picks, or "" on Cancel.
''' </summary>
Public Class frmSelectLayer
    Public Enum LayerType
        PointShapefile
        LineShapefile
    End Enum

    Private m_MapWin As MapWindow.Interfaces.IMapWin
    Private m_FileNames As New ArrayList

    Public Sub New(ByVal MapWin As MapWindow.Interfaces.IMapWin)
        InitializeComponent()
        m_MapWin = MapWin
    End Sub

    Public Function SelectLayer(ByVal type As LayerType, ByVal title As String) As String
        Me.Text = title
        ' Handles need not be contiguous, so unused ones are skipped as elsewhere in the plug-in.
        Dim layerHandle As Integer = 0
        For i As Integer = 0 To m_MapWin.Layers.NumLayers - 1
            While Not m_MapWin.Layers.IsValidHandle(layerHandle)
                layerHandle += 1
            End While
            Dim sf As MapWinGIS.Shapefile = TryCast(m_MapWin.Layers.Item(layerHandle).GetObject(), MapWinGIS.Shapefile)
            If sf IsNot Nothing AndAlso IsOfType(sf.ShapefileType, type) Then
                m_FileNames.Add(m_MapWin.Layers.Item(layerHandle).FileName)
                lstLayers.Items.Add(IO.Path.GetFileName(m_MapWin.Layers.Item(layerHandle).FileName))
            End If
            layerHandle += 1
        Next
        If lstLayers.Items.Count > 0 Then lstLayers.SelectedIndex = 0
        If Me.ShowDialog() = DialogResult.OK AndAlso lstLayers.SelectedIndex >= 0 Then
            Return m_FileNames(lstLayers.SelectedIndex)
        End If
        Return ""
    End Function

    Private Shared Function IsOfType(ByVal t As MapWinGIS.ShpfileType, ByVal type As LayerType) As Boolean
        If type = LayerType.PointShapefile Then
            Return t = MapWinGIS.ShpfileType.SHP_POINT Or t = MapWinGIS.ShpfileType.SHP_POINTM Or t = MapWinGIS.ShpfileType.SHP_POINTZ
        End If
        Return t = MapWinGIS.ShpfileType.SHP_POLYLINE Or t = MapWinGIS.ShpfileType.SHP_POLYLINEM Or t = MapWinGIS.ShpfileType.SHP_POLYLINEZ
    End Function
End Class
