' Stand-in for the MapWinGIS ActiveX GIS component (namespace MapWinGIS): Shapefile, Shape, Point,
' Extents, Field, Image and the enums the plug-ins use. Only the members they call are here.
' Shapefiles on disk are read and written with NetTopologySuite.IO.Esri.Shapefile (ShapefileIO.vb).
Namespace Global.MapWinGIS

    Public Enum ShpfileType
        SHP_POINT = 1
        SHP_POLYLINE = 3
        SHP_POINTZ = 11
        SHP_POLYLINEZ = 13
        SHP_POINTM = 21
        SHP_POLYLINEM = 23
    End Enum

    Public Enum FieldType
        STRING_FIELD = 0
        INTEGER_FIELD = 1
        DOUBLE_FIELD = 2
    End Enum

    Public Enum SelectMode
        INTERSECTION = 0
        INCLUSION = 1
    End Enum

    Public Enum tkCursor
        crsrMapDefault = 0
        crsrCross = 3
        crsrWait = 11
    End Enum

    Public Enum tkCursorMode
        cmSelection = 3
        cmNone = 4
    End Enum

    Public Enum tkPointType
        ptSquare = 0
        ptImageList = 6
    End Enum

    Public Enum tkDrawReferenceList
        dlSpatiallyReferencedList = 1
    End Enum

    Public Class Point
        Public Property x As Double
        Public Property y As Double
        Public Property Z As Double
        Friend M As Double

        Friend Function Copy() As PointClass
            Return New PointClass With {.x = x, .y = y, .Z = Z, .M = M}
        End Function
    End Class

    Public Class PointClass
        Inherits Point
    End Class

    Public Class Extents
        Private m_xMin, m_yMin, m_zMin, m_xMax, m_yMax, m_zMax As Double

        ' Keeps each minimum below its maximum whatever order the values come in.
        Public Sub SetBounds(ByVal xMin As Double, ByVal yMin As Double, ByVal zMin As Double, ByVal xMax As Double, ByVal yMax As Double, ByVal zMax As Double)
            m_xMin = Math.Min(xMin, xMax) : m_xMax = Math.Max(xMin, xMax)
            m_yMin = Math.Min(yMin, yMax) : m_yMax = Math.Max(yMin, yMax)
            m_zMin = Math.Min(zMin, zMax) : m_zMax = Math.Max(zMin, zMax)
        End Sub

        Public ReadOnly Property xMin As Double
            Get
                Return m_xMin
            End Get
        End Property
        Public ReadOnly Property yMin As Double
            Get
                Return m_yMin
            End Get
        End Property
        Public ReadOnly Property zMin As Double
            Get
                Return m_zMin
            End Get
        End Property
        Public ReadOnly Property xMax As Double
            Get
                Return m_xMax
            End Get
        End Property
        Public ReadOnly Property yMax As Double
            Get
                Return m_yMax
            End Get
        End Property
        Public ReadOnly Property zMax As Double
            Get
                Return m_zMax
            End Get
        End Property
    End Class

    Public Class ExtentsClass
        Inherits Extents
    End Class

    Public Interface IField
        Property Name As String
    End Interface

    Public Class Field
        Implements IField
        Public Property Name As String Implements IField.Name
        Public Property Width As Integer
        Public Property Type As FieldType
        ''' <summary>
        ''' Precision cannot be reached by callers in this stub, whereas the MapWinGIS Field exposes
        ''' it as a public property.
        ''' </summary>
        Friend Precision As Integer
    End Class

    Public Interface IShape
        ReadOnly Property Point(ByVal PointIndex As Integer) As Point
    End Interface

    Public Class Shape
        Implements IShape
        Friend ShapeType As ShpfileType
        Friend Points As New List(Of Point)
        ' Index of the first point of each part after the first (polylines).
        Friend PartStarts As New List(Of Integer)

        Public Function Create(ByVal ShpType As ShpfileType) As Boolean
            ShapeType = ShpType
            Points.Clear()
            PartStarts.Clear()
            Return True
        End Function

        Public Function InsertPoint(ByVal NewPoint As Point, ByRef PointIndex As Integer) As Boolean
            If NewPoint Is Nothing OrElse PointIndex < 0 OrElse PointIndex > Points.Count Then Return False
            Points.Insert(PointIndex, NewPoint.Copy())
            Return True
        End Function

        ' Hands out a PointClass copy of the vertex (callers cast it to PointClass).
        Public ReadOnly Property Point(ByVal PointIndex As Integer) As Point Implements IShape.Point
            Get
                If PointIndex < 0 OrElse PointIndex >= Points.Count Then Return Nothing
                Return Points(PointIndex).Copy()
            End Get
        End Property

        Public ReadOnly Property numPoints As Integer
            Get
                Return Points.Count
            End Get
        End Property

        ' A fresh box each call: callers change the one they get.
        Public ReadOnly Property Extents As Extents
            Get
                Dim e As New ExtentsClass
                If Points.Count = 0 Then Return e
                e.SetBounds(Points.Min(Function(p) p.x), Points.Min(Function(p) p.y), Points.Min(Function(p) p.Z),
                            Points.Max(Function(p) p.x), Points.Max(Function(p) p.y), Points.Max(Function(p) p.Z))
                Return e
            End Get
        End Property
    End Class

    Public Class Image
        Public Property Picture As Object
        Public Property TransparencyColor As UInteger
    End Class

    Public Class Shapefile
        Private m_fileName As String = ""
        Private m_type As ShpfileType
        Private m_projection As String = ""
        Private m_shapes As New List(Of Shape)
        Private m_fields As New List(Of Field)
        ' One row per shape, one value per field (Nothing = empty cell).
        Private m_rows As New List(Of List(Of Object))
        Private m_editingShapes As Boolean
        Private m_editingTable As Boolean
        Private m_lastError As Integer
        Private m_lastErrorText As String = ""

        ''' <summary>
        ''' The callback argument is ignored in this stub; in MapWinGIS it receives progress
        ''' reports.
        ''' </summary>
        Public Function Open(ByVal ShapefileName As String, Optional ByVal cBack As Object = Nothing) As Boolean
            Close()
            Try
                ShapefileIO.Read(ShapefileName, m_type, m_shapes, m_fields, m_rows, m_projection)
                m_fileName = ShapefileName
                Return True
            Catch ex As Exception
                Close()
                Return Fail(ex.Message)
            End Try
        End Function

        Public Function Close() As Boolean
            m_fileName = ""
            m_projection = ""
            m_shapes = New List(Of Shape)
            m_fields = New List(Of Field)
            m_rows = New List(Of List(Of Object))
            m_editingShapes = False
            m_editingTable = False
            Return True
        End Function

        ' An empty shapefile of that type, open for editing; nothing is on disk until StopEditingShapes(True).
        Public Function CreateNew(ByVal ShapefileName As String, ByVal ShapefileType As ShpfileType) As Boolean
            Close()
            If String.IsNullOrEmpty(ShapefileName) OrElse Not [Enum].IsDefined(GetType(ShpfileType), ShapefileType) Then
                Return Fail("Invalid shapefile name or type")
            End If
            Dim folder = Path.GetDirectoryName(Path.GetFullPath(ShapefileName))
            If Not Directory.Exists(folder) Then Return Fail("Folder does not exist: " & folder)
            m_fileName = ShapefileName
            m_type = ShapefileType
            m_editingShapes = True
            m_editingTable = True
            Return True
        End Function

        ''' <summary>
        ''' Only the text of the last failure is kept in this stub, and any other nonzero code gives
        ''' just "Error" and the number, whereas MapWinGIS describes each of its error codes.
        ''' </summary>
        Public ReadOnly Property ErrorMsg(ByVal ErrorCode As Integer) As String
            Get
                If ErrorCode = 0 Then Return "No error"
                If ErrorCode = m_lastError Then Return m_lastErrorText
                Return "Error " & ErrorCode
            End Get
        End Property

        Public ReadOnly Property LastErrorCode As Integer
            Get
                Return m_lastError
            End Get
        End Property

        Public ReadOnly Property NumShapes As Integer
            Get
                Return m_shapes.Count
            End Get
        End Property

        Public ReadOnly Property NumFields As Integer
            Get
                Return m_fields.Count
            End Get
        End Property

        Public ReadOnly Property ShapefileType As ShpfileType
            Get
                Return m_type
            End Get
        End Property

        Public ReadOnly Property Projection As String
            Get
                Return m_projection
            End Get
        End Property

        Public ReadOnly Property Field(ByVal FieldIndex As Integer) As Field
            Get
                If FieldIndex < 0 OrElse FieldIndex >= m_fields.Count Then Return Nothing
                Return m_fields(FieldIndex)
            End Get
        End Property

        Public ReadOnly Property Shape(ByVal ShapeIndex As Integer) As Shape
            Get
                If ShapeIndex < 0 OrElse ShapeIndex >= m_shapes.Count Then Return Nothing
                Return m_shapes(ShapeIndex)
            End Get
        End Property

        ' String for a text field ("" when empty), Integer or Double for a numeric one.
        Public ReadOnly Property CellValue(ByVal FieldIndex As Integer, ByVal ShapeIndex As Integer) As Object
            Get
                If FieldIndex < 0 OrElse FieldIndex >= m_fields.Count OrElse ShapeIndex < 0 OrElse ShapeIndex >= m_rows.Count Then Return Nothing
                Dim v = m_rows(ShapeIndex)(FieldIndex)
                If m_fields(FieldIndex).Type = FieldType.STRING_FIELD Then
                    If v Is Nothing Then Return ""
                    Return CStr(v).Trim()
                End If
                Return v
            End Get
        End Property

        Public Function EditCellValue(ByVal FieldIndex As Integer, ByVal ShapeIndex As Integer, ByVal NewVal As Object) As Boolean
            If Not m_editingTable Then Return Fail("Table is not in edit mode")
            If FieldIndex < 0 OrElse FieldIndex >= m_fields.Count OrElse ShapeIndex < 0 OrElse ShapeIndex >= m_rows.Count Then Return Fail("Index out of bounds")
            Try
                m_rows(ShapeIndex)(FieldIndex) = ShapefileIO.ToFieldValue(m_fields(FieldIndex), NewVal)
                Return True
            Catch ex As Exception
                Return Fail(ex.Message)
            End Try
        End Function

        Public Function StartEditingShapes(Optional ByVal StartEditTable As Boolean = True, Optional ByVal cBack As Object = Nothing) As Boolean
            m_editingShapes = True
            If StartEditTable Then m_editingTable = True
            Return True
        End Function

        ' With ApplyChanges the .shp, .shx and .dbf (and the .prj when there is a projection) are written.
        Public Function StopEditingShapes(Optional ByVal ApplyChanges As Boolean = True, Optional ByVal StopEditTable As Boolean = True, Optional ByVal cBack As Object = Nothing) As Boolean
            If Not m_editingShapes Then Return True
            If ApplyChanges AndAlso Not Save() Then Return False
            m_editingShapes = False
            If StopEditTable Then m_editingTable = False
            If Not ApplyChanges AndAlso File.Exists(Path.ChangeExtension(m_fileName, ".shp")) Then Return Open(m_fileName)
            Return True
        End Function

        Public Function StartEditingTable(Optional ByVal cBack As Object = Nothing) As Boolean
            m_editingTable = True
            Return True
        End Function

        Public Function StopEditingTable(Optional ByVal ApplyChanges As Boolean = True, Optional ByVal cBack As Object = Nothing) As Boolean
            If Not m_editingTable Then Return True
            If ApplyChanges AndAlso Not Save() Then Return False
            m_editingTable = False
            If Not ApplyChanges AndAlso Not m_editingShapes AndAlso File.Exists(Path.ChangeExtension(m_fileName, ".shp")) Then Return Open(m_fileName)
            Return True
        End Function

        Public Function EditInsertField(ByVal NewField As Field, ByRef FieldIndex As Integer, Optional ByVal cBack As Object = Nothing) As Boolean
            If Not m_editingTable Then Return Fail("Table is not in edit mode")
            If NewField Is Nothing Then Return Fail("No field")
            Dim i = Math.Max(0, Math.Min(FieldIndex, m_fields.Count))
            m_fields.Insert(i, NewField)
            For Each r In m_rows
                r.Insert(i, Nothing)
            Next
            FieldIndex = i
            Return True
        End Function

        ' Inserts the shape and an empty attribute row at the same index.
        Public Function EditInsertShape(ByVal Shape As Shape, ByRef ShapeIndex As Integer) As Boolean
            If Not m_editingShapes Then Return Fail("Shapefile is not in edit mode")
            If Shape Is Nothing Then Return Fail("No shape")
            Dim i = Math.Max(0, Math.Min(ShapeIndex, m_shapes.Count))
            m_shapes.Insert(i, Shape)
            m_rows.Insert(i, New List(Of Object)(New Object(m_fields.Count - 1) {}))
            ShapeIndex = i
            Return True
        End Function

        ' Result gets the 0-based indices (Integer(), empty when none) of the shapes touching the box
        ' (INTERSECTION) or lying inside it (INCLUSION); returns whether any was found.
        Public Function SelectShapes(ByVal BoundBox As Extents, ByVal Tolerance As Double, ByVal SelectMode As SelectMode, ByRef Result As Object) As Boolean
            Dim found As New List(Of Integer)
            If BoundBox IsNot Nothing Then
                Dim x0 = BoundBox.xMin - Tolerance, x1 = BoundBox.xMax + Tolerance
                Dim y0 = BoundBox.yMin - Tolerance, y1 = BoundBox.yMax + Tolerance
                For i = 0 To m_shapes.Count - 1
                    If ShapefileIO.Hits(m_shapes(i), x0, y0, x1, y1, SelectMode = SelectMode.INCLUSION) Then found.Add(i)
                Next
            End If
            Result = found.ToArray()
            Return found.Count > 0
        End Function

        Private Function Save() As Boolean
            Try
                ShapefileIO.Write(m_fileName, m_type, m_shapes, m_fields, m_rows, m_projection)
                Return True
            Catch ex As Exception
                Return Fail(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Every failure in this stub records code 1, while MapWinGIS gives each kind of error its
        ''' own code.
        ''' </summary>
        Private Function Fail(ByVal message As String) As Boolean
            m_lastError = 1
            m_lastErrorText = message
            Return False
        End Function
    End Class

    Public Class ShapefileClass
        Inherits Shapefile
    End Class

End Namespace
