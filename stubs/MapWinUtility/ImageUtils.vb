' Stands in for MapWinUtility.ImageUtils of the MapWindow 4 host: only ImageToIPictureDisp. There is no
' OLE picture here; the MapWinGIS stand-in's Image.Picture takes the image itself.
Public Class ImageUtils
    Public Function ImageToIPictureDisp(ByVal image As System.Drawing.Image) As Object
        Return image
    End Function
End Class
