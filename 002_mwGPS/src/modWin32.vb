''' <summary>
''' Video-for-Windows capture and window calls used by frmSelectCamera.
''' </summary>
Module modWin32
    ''' <summary>
    ''' Fills the given string buffers with the name and version of the capture driver at that
    ''' index; cbName and cbVer are the buffer lengths, and False means there is no driver at that
    ''' index.
    ''' </summary>
    Declare Function capGetDriverDescriptionA Lib "avicap32.dll" (ByVal wDriverIndex As Integer, ByVal lpszName As String, ByVal cbName As Integer, ByVal lpszVer As String, ByVal cbVer As Integer) As Boolean
    ''' <summary>
    ''' The returned window handle is the one the WM_CAP_ messages below are sent to with
    ''' SendMessage.
    ''' </summary>
    Declare Function capCreateCaptureWindowA Lib "avicap32.dll" (ByVal lpszWindowName As String, ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hWndParent As Integer, ByVal nID As Integer) As Integer
    Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Declare Function DestroyWindow Lib "user32" (ByVal hndw As Integer) As Boolean

    ''' <summary>
    ''' The capture messages are offsets from WM_USER; driver connect takes the driver index in
    ''' wParam, and the preview, preview rate and scale messages take their setting in wParam.
    ''' </summary>
    Public Const WM_USER As Integer = &H400
    Public Const WM_CAP_START As Integer = WM_USER
    Public Const WM_CAP_DRIVER_CONNECT As Integer = WM_CAP_START + 10
    Public Const WM_CAP_SET_PREVIEW As Integer = WM_CAP_START + 50
    Public Const WM_CAP_SET_PREVIEWRATE As Integer = WM_CAP_START + 52
    Public Const WM_CAP_SET_SCALE As Integer = WM_CAP_START + 53
    ''' <summary>
    ''' OR'ed into dwStyle so the capture window is drawn inside its parent and shown at once.
    ''' </summary>
    Public Const WS_CHILD As Integer = &H40000000
    Public Const WS_VISIBLE As Integer = &H10000000
    ''' <summary>
    ''' Together these make SetWindowPos change only the window's size; with SWP_NOZORDER set, the
    ''' HWND_BOTTOM insert-after value has no effect.
    ''' </summary>
    Public Const SWP_NOMOVE As Integer = &H2
    Public Const SWP_NOZORDER As Integer = &H4
    Public Const HWND_BOTTOM As Integer = 1
End Module
