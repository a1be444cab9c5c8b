Public Class frmMSEWall
    Public WallID As Integer = -1

End Class
