' Lists the installed video capture drivers, shows a live preview of the one picked in the list,
' and when OK is pressed appends the picked name to the list the caller put in ret. Each pick
' closes the previous capture window before it opens a new one, so there is never more than one
' preview.
Imports System.Windows.Forms
Public Class frmSelectCamera

    ''' <summary>
    ''' Must be assigned by the caller before OK is pressed, because cmdOK_Click adds to it.
    ''' </summary>
    Public ret As ArrayList
    Public DeviceID As Integer = 0
    ''' <summary>
    ''' Capture window handle, destroyed when another driver is picked or the form closes.
    ''' </summary>
    Public Hwnd As Integer
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ret.Add(ListBox1.SelectedItem)
        Me.Close()
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSelectCamera_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DestroyWindow(Hwnd)

    End Sub

    Private Sub frmSelectCamera_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim RetVal As Boolean
        ' Space-filled 100-character buffers that the driver query writes into; the lengths match
        ' the 100 passed with them.
        Dim DeviceName As String = Space(100)
        Dim DeviceVersion As String = Space(100)
        Dim DeviceIndex As Integer = 0
        PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        '****************************************************************************
        '*****************     Look for Video Devices    ****************************** 

        Do
            RetVal = capGetDriverDescriptionA(DeviceIndex, DeviceName, 100, DeviceVersion, 100)
            If RetVal Then
                ListBox1.Items.Add(DeviceName.Trim)
            End If
            DeviceIndex = DeviceIndex + 1
        Loop Until RetVal = False

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        DeviceID = ListBox1.SelectedIndex
        ' On the first pick Hwnd is still 0.
        DestroyWindow(Hwnd)
        Hwnd = capCreateCaptureWindowA(DeviceID, WS_CHILD Or WS_VISIBLE, 0, 0, 1024, 768, PictureBox1.Handle.ToInt32, 0)
        ' The driver has to be connected before the scale, the 100 ms preview rate and the preview
        ' switch are sent. After that the window is sized to the picture box.
        SendMessage(Hwnd, WM_CAP_DRIVER_CONNECT, DeviceID, 0)
        SendMessage(Hwnd, WM_CAP_SET_SCALE, True, 0)
        SendMessage(Hwnd, WM_CAP_SET_PREVIEWRATE, 100, 0)
        SendMessage(Hwnd, WM_CAP_SET_PREVIEW, True, 0)
        SetWindowPos(Hwnd, HWND_BOTTOM, 0, 0, PictureBox1.Width, PictureBox1.Height, SWP_NOMOVE Or SWP_NOZORDER)
        cmdOK.Enabled = True
    End Sub
End Class
