' Part of the stand-in for the MapWinGIS ActiveX component: moves a shapefile (.shp/.shx/.dbf/.prj)
' between disk and the Shapefile object's lists, through NetTopologySuite.IO.Esri.Shapefile.
Namespace Global.MapWinGIS
    Friend Module ShapefileIO
        Private ReadOnly Factory As New GeometryFactory()

        ' Record i of the .shp becomes shapes(i) and rows(i); deleted and empty records keep their place.
        Friend Sub Read(ByVal fileName As String, ByRef type As ShpfileType, ByVal shapes As List(Of Shape), ByVal fields As List(Of Field), ByVal rows As List(Of List(Of Object)), ByRef projection As String)
            Dim shp = Path.ChangeExtension(fileName, ".shp")
            Using s = File.OpenRead(shp)
                Dim header(35) As Byte
                s.Read(header, 0, 36)
                type = CType(BitConverter.ToInt32(header, 32), ShpfileType)
            End Using
            Dim options As New ShapefileReaderOptions With {.GeometryBuilderMode = GeometryBuilderMode.IgnoreInvalidShapes}
            Using reader = Global.NetTopologySuite.IO.Esri.Shapefile.OpenRead(shp, options)
                projection = If(reader.Projection, "")
                For Each f As DbfField In reader.Fields
                    Dim nf As New Field With {.Name = f.Name, .Width = f.Length, .Precision = f.NumericScale}
                    If f.FieldType = DbfType.Numeric OrElse f.FieldType = DbfType.Float Then
                        nf.Type = If(f.NumericScale = 0 AndAlso f.FieldType = DbfType.Numeric, FieldType.INTEGER_FIELD, FieldType.DOUBLE_FIELD)
                    Else
                        nf.Type = FieldType.STRING_FIELD
                    End If
                    fields.Add(nf)
                Next
                Dim deleted As Boolean
                While reader.Read(deleted)
                    shapes.Add(ToShape(reader.Geometry, type))
                    Dim row As New List(Of Object)
                    For i = 0 To fields.Count - 1
                        row.Add(ToFieldValue(fields(i), reader.Fields(i).Value))
                    Next
                    rows.Add(row)
                End While
            End Using
        End Sub

        ' Writes .shp, .shx and .dbf anew (and the .prj when there is a projection text).
        Friend Sub Write(ByVal fileName As String, ByVal type As ShpfileType, ByVal shapes As List(Of Shape), ByVal fields As List(Of Field), ByVal rows As List(Of List(Of Object)), ByVal projection As String)
            Dim dbfFields As New List(Of DbfField)
            For Each f In fields
                Select Case f.Type
                    Case FieldType.INTEGER_FIELD
                        dbfFields.Add(If(f.Width > 9, CType(New DbfNumericInt64Field(f.Name, f.Width), DbfField), New DbfNumericInt32Field(f.Name, Math.Max(f.Width, 1))))
                    Case FieldType.DOUBLE_FIELD
                        dbfFields.Add(New DbfNumericDoubleField(f.Name, If(f.Width > 0, f.Width, 19), If(f.Precision > 0, f.Precision, 6)))
                    Case Else
                        dbfFields.Add(New DbfCharacterField(f.Name, If(f.Width > 0, Math.Min(f.Width, 254), 254)))
                End Select
            Next
            Dim options As New ShapefileWriterOptions(CType(CInt(type), ShapeType), dbfFields.ToArray())
            If Not String.IsNullOrEmpty(projection) Then options.Projection = projection
            Using writer = Global.NetTopologySuite.IO.Esri.Shapefile.OpenWrite(Path.ChangeExtension(fileName, ".shp"), options)
                For i = 0 To shapes.Count - 1
                    writer.Geometry = ToGeometry(shapes(i), type)
                    For j = 0 To fields.Count - 1
                        Dim v = rows(i)(j)
                        If v IsNot Nothing AndAlso TypeOf writer.Fields(j) Is DbfNumericInt64Field Then v = CLng(v)
                        If v Is Nothing AndAlso fields(j).Type = FieldType.STRING_FIELD Then v = ""
                        writer.Fields(j).Value = v
                    Next
                    writer.Write()
                Next
            End Using
        End Sub

        ' The value as the field keeps it: String, Integer or Double; Nothing for an empty cell.
        Friend Function ToFieldValue(ByVal f As Field, ByVal v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            Select Case f.Type
                Case FieldType.INTEGER_FIELD
                    If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return Nothing
                    Dim d = CDbl(v)
                    If d >= Integer.MinValue AndAlso d <= Integer.MaxValue Then Return CInt(d)
                    Return d
                Case FieldType.DOUBLE_FIELD
                    If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return Nothing
                    Return CDbl(v)
                Case Else
                    If TypeOf v Is Date Then Return CDate(v).ToString("yyyyMMdd")
                    Return CStr(v)
            End Select
        End Function

        ' Whether any vertex or segment of the shape touches the box (inside: every vertex lies in it).
        Friend Function Hits(ByVal s As Shape, ByVal x0 As Double, ByVal y0 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal inside As Boolean) As Boolean
            If s.Points.Count = 0 Then Return False
            Dim box = New Envelope(x0, x1, y0, y1)
            If inside Then Return s.Points.All(Function(p) box.Contains(p.x, p.y))
            If s.Points.Any(Function(p) box.Contains(p.x, p.y)) Then Return True
            If s.Points.Count = 1 OrElse Not box.Intersects(New Envelope(s.Points.Min(Function(p) p.x), s.Points.Max(Function(p) p.x), s.Points.Min(Function(p) p.y), s.Points.Max(Function(p) p.y))) Then Return False
            Dim g = ToGeometry(s, ShpfileType.SHP_POLYLINE)
            Return g IsNot Nothing AndAlso g.Intersects(Factory.ToGeometry(box))
        End Function

        Private Function ToShape(ByVal g As Geometry, ByVal type As ShpfileType) As Shape
            Dim s As New Shape
            s.Create(type)
            If g Is Nothing OrElse g.IsEmpty Then Return s
            For i = 0 To g.NumGeometries - 1
                Dim part = g.GetGeometryN(i)
                If s.Points.Count > 0 Then s.PartStarts.Add(s.Points.Count)
                For Each c In part.Coordinates
                    s.Points.Add(New PointClass With {.x = c.X, .y = c.Y, .Z = If(Double.IsNaN(c.Z), 0, c.Z), .M = If(Double.IsNaN(c.M), 0, c.M)})
                Next
            Next
            Return s
        End Function

        ''' <summary>
        ''' Every type outside the three point types comes out here as a multi-line-string of its
        ''' parts, so polygon shapes are handled as their outlines only, unlike MapWinGIS, which
        ''' keeps polygons as polygons.
        ''' </summary>
        Private Function ToGeometry(ByVal s As Shape, ByVal type As ShpfileType) As Geometry
            Dim isPoint = type = ShpfileType.SHP_POINT OrElse type = ShpfileType.SHP_POINTM OrElse type = ShpfileType.SHP_POINTZ
            If s.Points.Count = 0 Then Return If(isPoint, CType(Factory.CreatePoint(), Geometry), MultiLineString.Empty)
            Dim hasZ = type = ShpfileType.SHP_POINTZ OrElse type = ShpfileType.SHP_POLYLINEZ
            Dim hasM = hasZ OrElse type = ShpfileType.SHP_POINTM OrElse type = ShpfileType.SHP_POLYLINEM
            Dim coords = s.Points.Select(Function(p) If(hasZ, New CoordinateZM(p.x, p.y, p.Z, p.M),
                                                      If(hasM, New CoordinateM(p.x, p.y, p.M), New Coordinate(p.x, p.y)))).ToArray()
            If isPoint Then Return Factory.CreatePoint(coords(0))
            Dim starts As New List(Of Integer) From {0}
            starts.AddRange(s.PartStarts)
            starts.Add(coords.Length)
            Dim lines As New List(Of LineString)
            For k = 0 To starts.Count - 2
                Dim part = coords.Skip(starts(k)).Take(starts(k + 1) - starts(k)).ToArray()
                If part.Length = 1 Then part = {part(0), part(0)}
                If part.Length > 0 Then lines.Add(Factory.CreateLineString(part))
            Next
            Return Factory.CreateMultiLineString(lines.ToArray())
        End Function
    End Module
End Namespace
