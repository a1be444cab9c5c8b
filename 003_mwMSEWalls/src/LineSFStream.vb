''' <summary>
''' Reads polyline vertices straight from a .shp file, using its .shx index to find each record.
''' </summary>
Public Class LineSFStream

    Private shpfile As IO.FileInfo
    Private shxfile As IO.FileInfo
    Private shpstream As IO.FileStream
    Private shxstream As IO.FileStream

    Dim buffer() As Byte

    Private Offset As Integer

    Public NumParts As Integer
    Public NumPoints As Integer
    Public NumShapes As Integer

    Public Sub New(ByVal sfname As String)

        shpfile = New IO.FileInfo(sfname)
        ' Swaps the last four characters, the extension, for .shx, so the name must end in one
        ' such as .shp.
        shxfile = New IO.FileInfo(sfname.Remove(sfname.Length - 4, 4) & ".shx")

        shpstream = New IO.FileStream(shpfile.FullName, IO.FileMode.Open, IO.FileAccess.Read)
        Try
            shxstream = New IO.FileStream(shxfile.FullName, IO.FileMode.Open, IO.FileAccess.Read)
        Catch
            shpstream.Close()
            Throw
        End Try

        ' The file length in 16 bit words is stored big-endian at byte 24.
        shxstream.Seek(24, IO.SeekOrigin.Begin)
        ReDim buffer(4)

        shxstream.Read(buffer, 0, 4)

        Dim n As Integer

        n = buffer(0) 'number of 16 bit words in shx file
        n <<= 8
        n += buffer(1)
        n <<= 8
        n += buffer(2)
        n <<= 8
        n += buffer(3)

        ' The 100 byte header is 50 words and each 8 byte index record is 4 words. A length of 58
        ' words gives 2 shapes.
        NumShapes = CInt((n - 50) / 4)

    End Sub

    Public Sub setShapeNumber(ByVal ShapeNumber As Integer)

        ' Shape numbers start at 0. Index records follow the 100 byte header at 8 bytes each.
        shxstream.Seek(100 + (8 * ShapeNumber), IO.SeekOrigin.Begin)
        ReDim buffer(4)

        shxstream.Read(buffer, 0, 4)

        Offset = buffer(0)  'offset of the desired shape record
        Offset <<= 8        'multiply this number by 2 to get the offset of shape record in the .shp file
        Offset += buffer(1) 'that number is the total number of bytes the shape record is offset from the begining of the .shp file
        Offset <<= 8
        Offset += buffer(2)
        Offset <<= 8
        Offset += buffer(3)
        Offset *= 2

        ' Skips the 8 byte record header, so Offset points at the record content.
        Offset += 8

        ' Shape type and bounding box take the first 36 bytes of the content. The counts after
        ' them are little-endian.
        shpstream.Seek(Offset + 36, IO.SeekOrigin.Begin)
        shpstream.Read(buffer, 0, 4)

        'use offset and buffer to find numparts and numpoints
        NumParts = buffer(3)
        NumParts <<= 8
        NumParts += buffer(2)
        NumParts <<= 8
        NumParts += buffer(1)
        NumParts <<= 8
        NumParts += buffer(0)

        shpstream.Seek(Offset + 40, IO.SeekOrigin.Begin)
        shpstream.Read(buffer, 0, 4)

        'use offset and buffer to find numparts and numpoints
        NumPoints = buffer(3)
        NumPoints <<= 8
        NumPoints += buffer(2)
        NumPoints <<= 8
        NumPoints += buffer(1)
        NumPoints <<= 8
        NumPoints += buffer(0)

    End Sub

    Public Function point(ByVal PointNumber As Integer) As MapWinGIS.Point

        ' Points follow the 4 byte part indexes, at 16 bytes each as two little-endian doubles.
        ' For 1 part, point 2 starts at Offset + 80.
        shpstream.Seek(Offset + 44 + (4 * NumParts) + (16 * PointNumber), IO.SeekOrigin.Begin)
        ReDim buffer(8)

        shpstream.Read(buffer, 0, 8)
        Dim x As Double = BitConverter.ToDouble(buffer, 0)

        shpstream.Read(buffer, 0, 8)
        Dim y As Double = BitConverter.ToDouble(buffer, 0)

        Dim p As New MapWinGIS.Point
        p.x = x
        p.y = y

        Return p
    End Function

    Public Sub close()
        Try
            shpstream.Close()
            shxstream.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
