' Part of the stand-in for the MapWinGIS ActiveX component: reads and writes the shapefile's files.
Namespace Global.MapWinGIS
    Friend Module ShapefileIO
        Friend Sub Read(ByVal fileName As String, ByRef type As ShpfileType, ByVal shapes As List(Of Shape), ByVal fields As List(Of Field), ByVal rows As List(Of List(Of Object)), ByRef projection As String)
            Throw New NotImplementedException()
        End Sub

        Friend Sub Write(ByVal fileName As String, ByVal type As ShpfileType, ByVal shapes As List(Of Shape), ByVal fields As List(Of Field), ByVal rows As List(Of List(Of Object)), ByVal projection As String)
            Throw New NotImplementedException()
        End Sub

        Friend Function ToFieldValue(ByVal f As Field, ByVal v As Object) As Object
            Return v
        End Function

        Friend Function Hits(ByVal s As Shape, ByVal x0 As Double, ByVal y0 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal inside As Boolean) As Boolean
            Return False
        End Function
    End Module
End Namespace
