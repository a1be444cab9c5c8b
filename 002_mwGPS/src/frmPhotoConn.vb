''' <summary>
''' Dialog for choosing the photo point shapefile and an Access database, with the choices stored in
''' shared globals for the rest of the program. Choosing a layer fills the path text box and sets
''' g_roadsLH and g_roadsfName right away. OK then looks up that path among the map layers, adds the
''' file as a layer if no layer has it, and saves the path in g_PhotoSFName. The database button
''' builds g_connString from the chosen .mdb file.
''' </summary>
Public Class frmPhotoConn

    Private m_Layer As MapWindow.Interfaces.Layer

    Private Sub frmPhotoConn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_Layer = Nothing
        Catch ex As Exception
            MsgBox("error in load: " & ex.Message)
        End Try

    End Sub

    Private Sub GetSFButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSFButton.Click

        '***********************************************************************************
        '* Get the Road ShapeFile - set it's path in the tbox and the global g_roadsfName
        '***********************************************************************************

        Try
            Dim frm As New frmSelectLayer(g_mapwin)

            m_Layer = frm.SelectLayer(mwGPS.frmSelectLayer.LayerType.PointShapefile, "Select PhotoViewer ShapeFile")
            ' m_Layer is Nothing when the user cancels the selection, so the text box and globals
            ' keep their earlier values.
            If m_Layer Is Nothing = False Then
                TBoxRoadShapeFilePath.Text = m_Layer.FileName
                g_roadsLH = m_Layer.Handle
                g_roadsfName = m_Layer.FileName
                g_mapwin.Project.Modified = True
                ' Setting Text in code does not raise Validating, so the handler is called
                ' directly.
                tboxRoadShapefilePath_Validating(sender, New System.ComponentModel.CancelEventArgs())
            End If

        Catch ex As Exception
            MsgBox("Error in btnOpenShapefile_Click()" & Chr(13) & "Message = " & ex.Message, MsgBoxStyle.Exclamation, "PhotoLogger")
        End Try

    End Sub

    Private Sub tboxRoadShapefilePath_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TBoxRoadShapeFilePath.Validating
    End Sub

    Private Sub OKbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKbutton.Click
        Dim inum As Integer
        Dim i As Integer

        Try
            '***********************************************************************************
            '* OK Button Clicked
            '* Get and save the Road Shapefile if it's on the map, otherwise, load it
            '***********************************************************************************
            inum = 0
            ' Clearing the handle first lets the check below tell whether the scan found a match.
            g_roadsLH = Nothing

            For i = 0 To g_mapwin.Layers.NumLayers - 1
                ' Layer handles can have gaps, so invalid numbers are skipped while i counts only
                ' the valid layers. For example, with handles 0, 2 and 3 the scan checks 0, then
                ' skips 1 and checks 2, then checks 3.
                Do While Not g_mapwin.Layers.IsValidHandle(inum) : inum = inum + 1 : Loop
                ' If several layers share the path, the last match found wins.
                If g_mapwin.Layers(inum).FileName = TBoxRoadShapeFilePath.Text Then
                    g_roadsLH = inum
                End If
                inum = inum + 1
            Next i

            ' The layer is added only when this scan found no loaded layer with the path.
            If g_roadsLH Is Nothing Then
                g_mapwin.Layers.Add(TBoxRoadShapeFilePath.Text)
                g_mapwin.Project.Modified = True

            End If

            ' This second scan runs after any add, so g_roadsLH ends up holding the new layer's
            ' handle.
            inum = 0
            For i = 0 To g_mapwin.Layers.NumLayers - 1
                Do While Not g_mapwin.Layers.IsValidHandle(inum) : inum = inum + 1 : Loop
                If g_mapwin.Layers(inum).FileName = TBoxRoadShapeFilePath.Text Then g_roadsLH = inum
                inum = inum + 1
            Next i
            g_mapwin.Refresh()
            g_PhotoSFName = TBoxRoadShapeFilePath.Text
            Me.Close()
        Catch ex As Exception
            MsgBox("Error in btnOK_Click()" & Chr(13) & "Message = " & ex.Message, MsgBoxStyle.Exclamation, "PhotoLogger")
        End Try
        ' The dialog also closes after an error message.
        Me.Close()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelButton.Click
        Me.Close()

    End Sub

    Private Sub cmdDBOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDBOpen.Click
        '***********************************************************************************
        '* DBOpen Button Clicked.  Select the database to use
        '***********************************************************************************
        Dim ofdDataBase As OpenFileDialog = New OpenFileDialog

        ofdDataBase.Filter = "ACCESS DATABASE|*.mdb"
        If ofdDataBase.ShowDialog() = _
        Windows.Forms.DialogResult.OK Then
            ' Only the data source changes, and a cancelled dialog leaves the earlier string in
            ' place.
            g_connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ofdDataBase.FileName
            txtDBName.Text = ofdDataBase.FileName
        End If
        ofdDataBase.Dispose()
    End Sub

End Class
