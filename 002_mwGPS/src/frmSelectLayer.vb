''' <summary>
''' Lists the map's layers of one shapefile type and returns the one picked (Nothing on Cancel).
''' </summary>
Public Class frmSelectLayer
    Inherits Form

    ''' <summary>
    ''' IsType maps each kind to the plain, M and Z variants of that shapefile type.
    ''' </summary>
    Public Enum LayerType
        PointShapefile
        LineShapefile
    End Enum

    Private m_MapWin As IMapWin
    ''' <summary>
    ''' Holds the offered layers in the same order as lstLayers's items, so a list index picks its
    ''' layer directly.
    ''' </summary>
    Private m_Layers As New ArrayList
    Friend WithEvents lstLayers As New ListBox
    Friend WithEvents cmdOK As New Button
    Friend WithEvents cmdCancel As New Button

    ''' <summary>
    ''' OK and Cancel close the modal dialog through their DialogResult, and AcceptButton and
    ''' CancelButton let Enter and Escape press them.
    ''' </summary>
    Public Sub New(ByVal MapWin As IMapWin)
        m_MapWin = MapWin
        lstLayers.SetBounds(4, 4, 372, 160)
        cmdOK.SetBounds(220, 170, 75, 23) : cmdOK.Text = "OK" : cmdOK.DialogResult = DialogResult.OK
        cmdCancel.SetBounds(301, 170, 75, 23) : cmdCancel.Text = "Cancel" : cmdCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lstLayers, cmdOK, cmdCancel})
        ClientSize = New Size(380, 198)
        FormBorderStyle = FormBorderStyle.FixedDialog
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Public Function SelectLayer(ByVal type As LayerType, ByVal title As String) As Layer
        Text = title
        Dim lyrCnt As Integer = 0
        ' i counts the NumLayers layers while lyrCnt walks the handles, which need not be
        ' consecutive; with valid handles 0 and 2, i=0 takes handle 0, then i=1 skips 1 and takes
        ' 2.
        For i As Integer = 0 To m_MapWin.Layers.NumLayers - 1
            While Not m_MapWin.Layers.IsValidHandle(lyrCnt)
                lyrCnt += 1
            End While
            Dim lyr As Layer = m_MapWin.Layers(lyrCnt)
            ' A layer whose object is not a shapefile gives Nothing here and is not offered.
            Dim sf As MapWinGIS.Shapefile = TryCast(lyr.GetObject(), MapWinGIS.Shapefile)
            If sf IsNot Nothing AndAlso IsType(sf.ShapefileType, type) Then
                m_Layers.Add(lyr)
                lstLayers.Items.Add(lyr.FileName)
            End If
            lyrCnt += 1
        Next
        ' Preselecting the first layer lets a plain OK return it.
        If lstLayers.Items.Count > 0 Then lstLayers.SelectedIndex = 0
        ' Cancel, Escape, or an empty list (SelectedIndex -1) all return Nothing.
        If ShowDialog() = DialogResult.OK AndAlso lstLayers.SelectedIndex >= 0 Then
            Return m_Layers(lstLayers.SelectedIndex)
        End If
        Return Nothing
    End Function

    Private Shared Function IsType(ByVal t As MapWinGIS.ShpfileType, ByVal type As LayerType) As Boolean
        If type = LayerType.PointShapefile Then
            Return t = MapWinGIS.ShpfileType.SHP_POINT Or t = MapWinGIS.ShpfileType.SHP_POINTM Or t = MapWinGIS.ShpfileType.SHP_POINTZ
        End If
        ' Any kind other than PointShapefile is matched against the line types.
        Return t = MapWinGIS.ShpfileType.SHP_POLYLINE Or t = MapWinGIS.ShpfileType.SHP_POLYLINEM Or t = MapWinGIS.ShpfileType.SHP_POLYLINEZ
    End Function
End Class
