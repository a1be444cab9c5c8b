' Lets the user choose the road line shapefile, stores its path and layer handle in the shared
' globals g_roadsfName and g_roadsLH, and makes sure that file is loaded as a map layer. The
' select button takes an already loaded layer through frmSelectLayer, while OK matches the text
' box path against every loaded layer, adds the file when nothing matches and then records its
' handle. Layer handles can have gaps, so each scan skips invalid handles and visits one valid
' handle per loaded layer. FixPellavanShapeFile works on the layer named by g_roadsfName, so that
' global must be set first.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports MapWindow.Interfaces
Imports System.ComponentModel
Imports System.IO.Ports
Imports VB = Microsoft.VisualBasic
Imports MapWinGIS

Public Class frmRouteConn

    ''' <summary>
    ''' Layer picked in the selection dialog; stays Nothing until a pick succeeds.
    ''' </summary>
    Private m_Layer As MapWindow.Interfaces.Layer

    Private Sub frmRouteConn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            m_Layer = Nothing
        Catch ex As Exception
            MsgBox("error in load: " & ex.Message)
        End Try

    End Sub

    Private Sub GetSFButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSFButton.Click
        Try
            Dim frm As New frmSelectLayer(g_mapwin)

            m_Layer = frm.SelectLayer(frmSelectLayer.LayerType.LineShapefile, "Select PhotoViewer ShapeFile")
            If Not m_Layer Is Nothing Then
                TBoxRoadShapeFilePath.Text = m_Layer.FileName
                ' The handle and path are written to the globals at once, so other code sees the
                ' choice even if OK is never pressed.
                g_roadsLH = m_Layer.Handle
                g_roadsfName = m_Layer.FileName
                g_mapwin.Project.Modified = True

                tboxRoadShapefilePath_Validating(sender, New CancelEventArgs)

            End If

        Catch ex As Exception
            MsgBox("Error in btnOpenShapefile_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, "PhotoLogger")
        End Try
    End Sub

    Private Sub tboxRoadShapefilePath_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TBoxRoadShapeFilePath.Validating

    End Sub

    Private Sub OKbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKbutton.Click

        Try
            ' lyrCnt walks the real handle values, while lyr only counts how many valid handles
            ' have been visited.
            Dim lyrCnt As Integer
            lyrCnt = 0
            Dim lyr As Integer = 0
            ' Cleared so the check below can tell whether any layer matched; without it a handle
            ' from an earlier choice would block the add.
            g_roadsLH = Nothing
            For lyr = 0 To g_mapwin.Layers.NumLayers - 1
                While (Not g_mapwin.Layers.IsValidHandle(lyrCnt))
                    lyrCnt += 1
                End While

                ' Plain string equality, so a path differing only in case counts as no match and
                ' the file is added again.
                If g_mapwin.Layers(lyrCnt).FileName = TBoxRoadShapeFilePath.Text Then
                    g_roadsLH = lyrCnt
                End If
                lyrCnt = lyrCnt + 1
            Next
            ' The typed path is added as a new layer only when no loaded layer has it.
            If (g_roadsLH Is Nothing) Then
                g_mapwin.Layers.Add(TBoxRoadShapeFilePath.Text)
                g_mapwin.Project.Modified = True

            End If

            ' Adding a layer gives it a new handle, so the scan is repeated to store that handle
            ' in g_roadsLH.
            lyrCnt = 0

            For lyr = 0 To g_mapwin.Layers.NumLayers - 1
                While (Not g_mapwin.Layers.IsValidHandle(lyrCnt))
                    lyrCnt += 1
                End While

                If g_mapwin.Layers(lyrCnt).FileName = TBoxRoadShapeFilePath.Text Then
                    g_roadsLH = lyrCnt
                End If
                lyrCnt = lyrCnt + 1
            Next

            g_mapwin.Refresh()
            g_roadsfName = TBoxRoadShapeFilePath.Text

            Me.Close()
        Catch ex As Exception
            MsgBox("Error in btnOK_Click()" & vbCr & "Message = " & ex.Message, MsgBoxStyle.Exclamation, "PhotoLogger")

        End Try

        Me.Close()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelButton.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills attribute column 20 of every shape with a label joined from columns 4, 5 and 6. Column
    ''' 4 must be non-empty; the other two are added with single spaces only when they hold text.
    ''' For example, "A12", "" and "0930" give "A12 0930".
    ''' </summary>
    Private Sub FixPellavanShapeFile()
        Try
            ' set variables for pellavan GIS shapefile cells
            Dim cLayer As Integer
            Dim layerLoop1 As Integer
            Dim layerLoop2 As Integer
            Dim cNICN As Integer
            Dim [cDATE] As Integer
            Dim cTIME As Integer
            Dim tLocation As Integer
            Dim sf As Shapefile

            ' Fixed column positions in the attribute table; a different field layout makes the
            ' labels read the wrong columns.
            cNICN = 4
            [cDATE] = 5
            cTIME = 6
            tLocation = 20


            ' find the layer with the photolog editing 
            For layerLoop1 = 0 To g_mapwin.Layers.NumLayers - 1
                While (Not g_mapwin.Layers.IsValidHandle(cLayer))
                    cLayer += 1
                End While

                If g_mapwin.Layers.Item(cLayer).FileName.ToLower = g_roadsfName.ToLower Then
                    Exit For
                End If
                cLayer = cLayer + 1
            Next

            sf = g_mapwin.Layers.Item(cLayer).GetObject
            ' Editing mode has to be on before EditCellValue, and StopEditingShapes(True) at the
            ' end saves the changes.
            sf.StartEditingShapes(True)
            For layerLoop2 = 0 To sf.NumShapes - 1
                Try
                    If sf.CellValue(cNICN, layerLoop2) <> "" Then
                        If sf.CellValue([cDATE], layerLoop2) <> "" Then
                            If sf.CellValue(cTIME, layerLoop2) <> "" Then
                                sf.EditCellValue(tLocation, layerLoop2, String.Concat(sf.CellValue(cNICN, layerLoop2) & " " & sf.CellValue([cDATE], layerLoop2) & " " & sf.CellValue(cTIME, layerLoop2)))
                            Else
                                sf.EditCellValue(tLocation, layerLoop2, String.Concat(sf.CellValue(cNICN, layerLoop2) & " " & sf.CellValue([cDATE], layerLoop2)))
                            End If
                        Else
                            If sf.CellValue(cTIME, layerLoop2) <> "" Then
                                sf.EditCellValue(tLocation, layerLoop2, String.Concat(sf.CellValue(cNICN, layerLoop2) & " " & sf.CellValue(cTIME, layerLoop2)))
                            Else
                                sf.EditCellValue(tLocation, layerLoop2, String.Concat(sf.CellValue(cNICN, layerLoop2)))
                            End If
                        End If
                    Else
                        sf.EditCellValue(tLocation, layerLoop2, "[LEFT BLANK]")
                    End If
                Catch ex As Exception
                    sf.EditCellValue(tLocation, layerLoop2, "[LEFT BLANK]")
                End Try
                If layerLoop2 = sf.NumShapes - 1 Then
                    Exit For
                End If
            Next
            sf.StopEditingShapes(True)

        Catch ex As Exception
        End Try
    End Sub

End Class
