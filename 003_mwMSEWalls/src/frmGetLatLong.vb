Option Explicit On

Imports MapWinGeoProc
Imports MapWinGeoProc.SpatialReference
Imports System.IO
Public Class frmGetLatLong

#Region "Class-Level Declarations"
    'Public reference to the main form
    Public frm As frmRevisedLocation

    'Variables to get the projection data
    Private DatumName As String
    ''' <summary>
    ''' The parse copies only the characters after the first "+" on the matched line, so starting
    ''' with "+" puts that sign back in front of the copied text.
    ''' </summary>
    Private ProjectionString As String = "+"     'Set to "+" so that when it reads the first character, it adds the plus. That way you have to do as many readline calls, but don't have to add it manually

    Private CentralMeridian As Double
    Private FalseEasting As Double
    Private FalseNorthing As Double

    Private Converter As LatLongConverter

    Private OldX As String
    Private OldY As String

#End Region
    Public Enum Datum As Integer
        NAD83_WGS84 = 0
        GRS80 = 1
        WGS72 = 2
        Australian1965 = 3
        Krasovsky1940 = 4
        International_1924_Hayford_1909 = 5
        Clarke1880 = 6
        Clarke1866 = 7
        Airy1830 = 8
        Bessel1841 = 9
        Everest1830 = 10
    End Enum

    ''' <summary>
    ''' UTM forward projection for one point. X and Y each work out the zone from _lat and _long and
    ''' return metres.
    ''' </summary>
    Private Class LatLongConverter
        Public D As Datum
        ''' <summary>
        ''' Semi-major axis in metres for datum D. A value outside the enum returns 0, the default
        ''' for a Double function.
        ''' </summary>
        Public Function EQ_rad() As Double
            Select Case D
                Case Datum.NAD83_WGS84
                    Return 6378137
                Case Datum.GRS80
                    Return 6378137
                Case Datum.WGS72
                    Return 6378135
                Case Datum.Australian1965
                    Return 6378160
                Case Datum.Krasovsky1940
                    Return 6378245
                Case Datum.International_1924_Hayford_1909
                    Return 6378388
                Case Datum.Clarke1880
                    Return 6378249.1
                Case Datum.Clarke1866
                    Return 6378206.4
                Case Datum.Airy1830
                    Return 6377563.4
                Case Datum.Bessel1841
                    Return 6377397.2
                Case Datum.Everest1830
                    Return 6377276.3
            End Select
        End Function
        ''' <summary>
        ''' First eccentricity squared for datum D, paired case by case with EQ_rad.
        ''' </summary>
        Public Function SQ_Ecc() As Double
            Select Case D
                Case Datum.NAD83_WGS84
                    Return 0.00669438
                Case Datum.GRS80
                    Return 0.00669438
                Case Datum.WGS72
                    Return 0.006694318
                Case Datum.Australian1965
                    Return 0.006694542
                Case Datum.Krasovsky1940
                    Return 0.006693422
                Case Datum.International_1924_Hayford_1909
                    Return 0.00672267
                Case Datum.Clarke1880
                    Return 0.006803511
                Case Datum.Clarke1866
                    Return 0.006768658
                Case Datum.Airy1830
                    Return 0.00667054
                Case Datum.Bessel1841
                    Return 0.006674372
                Case Datum.Everest1830
                    Return 0.006637847
            End Select
        End Function


        Public Function X() As Double
            Dim N, T, c, A, Eq_Radius, es2, Long0, Lat, [Long] As Double
            Eq_Radius = EQ_rad()
            es2 = SQ_Ecc()
            Dim k0 As Double = _k0

            ' Get the values we need in the right format
            Dim LongNorm As Double = (_long + 180) - (Int((_long + 180) / 360) * 360) - 180
            Lat = _lat * Math.PI / 180
            [Long] = LongNorm * Math.PI / 180

            ' Find what Zone we are in:
            Dim Zone As Integer
            ' LongNorm is the longitude wrapped into -180..180, e.g. 190 becomes 370 - 360 - 180 =
            ' -170, which lands in zone Int(10 / 6) + 1 = 2.
            Zone = Int((LongNorm + 180) / 6) + 1
            'Special zones for Norway
            If _lat >= 56 And _lat < 64 And LongNorm >= 3 And LongNorm < 12 Then Zone = 32
            ' Special zones for Svalbard
            If _lat >= 72 And _lat < 84 Then
                If LongNorm >= 0 And LongNorm < 9 Then
                    Zone = 31
                ElseIf LongNorm >= 9 And LongNorm < 21 Then
                    Zone = 33
                ElseIf LongNorm >= 21 And LongNorm < 33 Then
                    Zone = 35
                ElseIf LongNorm >= 33 And LongNorm < 42 Then
                    Zone = 37
                End If
            End If
            ' Find the proj's according to the zone
            Dim Long0deg As Double
            ' Central meridian of the zone, e.g. zone 2 gives 6 - 180 + 3 = -171 degrees.
            Long0deg = (((Zone - 1) * 6) - 180 + 3)

            Long0 = (Long0deg) * Math.PI / 180

            ' Once more, this is all taken from the GCTP code because I suck at cartography
            ' And also because there aren't that many websites that go step by step
            ' For how to project X and Y from Long-Lat
            ' Site below was valuable:
            ' http://www.posc.org/Epicentre.2_2/DataModel/ExamplesofUsage/eu_cs35.html#2.1.2
            ' As well as the C code for USGS found at:
            ' http://www1.usgs.gov/datamgmt/eas/all/ref/mapproj/pro_cproject.c

            Dim ep2, v, AA, c2 As Double
            ' Second eccentricity squared, derived from the first.
            ep2 = es2 / (1 - es2)

            ' Radius of curvature in the prime vertical at Lat.
            N = Eq_Radius / Math.Sqrt(1 - es2 * Math.Sin(Lat) * Math.Sin(Lat))
            T = Math.Tan(Lat) * Math.Tan(Lat)
            c2 = ep2 * Math.Cos(Lat) * Math.Cos(Lat)
            ' Longitude offset from the zone meridian, scaled by cos(Lat). The series below adds a
            ' false easting of 500000 m.
            A = Math.Cos(Lat) * ([Long] - Long0)

            'Now, project! (projections always hated me.)
            Return (k0 * N * (A + (1 - T + c2) * A * A * A / 6 + _
                    (5 - 18 * T + T * T + 72 * c2 - 58 * ep2) * A * A * A * A * A / 120) + 500000)

        End Function

        Public Function Y() As Double
            Dim N, T, c, A, M, Eq_Radius, es2, DEG_NO, Long0, Lat, [Long] As Double
            Eq_Radius = EQ_rad()
            es2 = SQ_Ecc()
            Dim k0 As Double = _k0

            ' Get the values we need in the right format
            Dim LongNorm As Double = (_long + 180) - (Int((_long + 180) / 360) * 360) - 180
            Lat = _lat * Math.PI / 180
            [Long] = LongNorm * Math.PI / 180
            Dim Zone As Integer
            Zone = Int((LongNorm + 180) / 6) + 1
            'Special zones for Norway
            If _lat >= 56 And _lat < 64 And LongNorm >= 3 And LongNorm < 12 Then Zone = 32
            ' Special zones for Svalbard
            If _lat >= 72 And _lat < 84 Then
                If LongNorm >= 0 And LongNorm < 9 Then
                    Zone = 31
                ElseIf LongNorm >= 9 And LongNorm < 21 Then
                    Zone = 33
                ElseIf LongNorm >= 21 And LongNorm < 33 Then
                    Zone = 35
                ElseIf LongNorm >= 33 And LongNorm < 42 Then
                    Zone = 37
                End If
            End If
            ' Find the proj's according to the zone
            Dim Long0deg As Double
            Long0deg = (((Zone - 1) * 6) - 180 + 3)

            Long0 = (Long0deg) * Math.PI / 180

            ' Once more, this is all taken from the GCTP code because I suck at cartography
            ' And also because there aren't that many websites that go step by step
            ' For how to project X and Y from Long-Lat
            ' Site below was valuable:
            ' http://www.posc.org/Epicentre.2_2/DataModel/ExamplesofUsage/eu_cs35.html#2.1.2
            ' As well as the C code for USGS found at:
            ' http://www1.usgs.gov/datamgmt/eas/all/ref/mapproj/pro_cproject.c

            Dim ep2, v, AA, c2 As Double
            ep2 = es2 / (1 - es2)

            v = Eq_Radius / Math.Sqrt(1 - es2 * Math.Sin(Lat) * Math.Sin(Lat))
            AA = Math.Tan(Lat) * Math.Tan(Lat)
            c2 = ep2 * Math.Cos(Lat) * Math.Cos(Lat)
            A = Math.Cos(Lat) * ([Long] - Long0)

            ' Meridian arc length from the equator to Lat.
            M = Eq_Radius * ((1 - es2 / 4 - 3 * es2 * es2 / 64 - 5 * es2 * es2 * es2 / 256) * Lat - (3 * es2 / 8 + _
                             3 * es2 * es2 / 32 + 45 * es2 * es2 * es2 / 1024) * Math.Sin(2 * Lat) + (15 * _
                             es2 * es2 / 256 + 45 * es2 * es2 * es2 / 1024) * Math.Sin(4 * Lat) - _
                             (35 * es2 * es2 * es2 / 3072) * Math.Sin(6 * Lat))

            'Now, project! (projections always hated me.)
            Y = k0 * (M + v * Math.Tan(Lat) * (A * A / 2 + (5 - AA + 9 * c2 + 4 * c2 * c2) * A * A * A * A / 24 + _
                    (61 - 58 * AA + AA * AA + 600 * c2 - 330 * ep2) * A * A * A * A * A * A / 720))

            ' Southern latitudes get a false northing of 10,000,000 m so Y stays positive.
            If _lat < 0 Then Y += 10000000
            Return Y
        End Function

        Public _lat, _long, _long0 As Double

        ''' <summary>
        ''' UTM scale factor on the central meridian.
        ''' </summary>
        Public Const _k0 As Double = 0.9996

        ''' <summary>
        ''' CentralMeridian is kept in _long0, but X and Y use the meridian of the zone they
        ''' compute.
        ''' </summary>
        Public Sub New(ByVal Dat As Datum, ByVal Lat0 As Double, ByVal Long0 As Double, ByVal CentralMeridian As Double)
            D = Dat
            _lat = Lat0
            _long = Long0
            _long0 = CentralMeridian
        End Sub

        Public Sub New()

        End Sub
    End Class

#Region "Code to get the datum and convert it to a usable format"


    Private Sub CheckForProjection()
        'Get datum
        'Check the proj4 file
        Dim PrjFilename As String = g_roadSFname
        ' Swaps a three-letter extension for "prj", e.g. "roads.shp" becomes "roads.prj".
        PrjFilename = PrjFilename.Remove(PrjFilename.Length - 3, 3)
        PrjFilename = PrjFilename & "prj"

        Dim iff As Integer = FreeFile()
        If File.Exists(PrjFilename) Then
            Dim fs As IO.FileStream = New IO.FileStream(PrjFilename, IO.FileMode.Open)
            Dim reader As StreamReader = New StreamReader(fs)
            Dim Data As String
            ' Only the first line is read, so the quoted name must appear on it.
            Data = reader.ReadLine
            fs.Close()
            ParseData(Data)
        Else
            'No proj file so end the sub 
            MsgBox("There is no projection data for the road shape file.")
            Me.Close()
        End If
    End Sub

    Private Function makeDatum(ByVal name As String) As Datum
        'I know this could be done better with a StringTokenizer
        Dim namePrefix As String
        ' Only the first 12 characters are compared. A name shorter than 12 makes String.Remove
        ' throw.
        namePrefix = name.Remove(12, name.Length - 12)
        If namePrefix = "NAD_1983_UTM" Then
            Return Datum.NAD83_WGS84
        Else

            'Paste a rude message to the user *deep raspy growl* Reproject your shapefile to be NAD83! *deep raspy breath*

            frm.cmdLatLong.Enabled = False
            ' Any other prefix disables the Lat/Long button on the parent form.
            MsgBox("Your shapefile must be reprojected into NAD 1983 UTM before this tool will work.")
            Me.Close()
        End If

    End Function

    ''' <summary>
    ''' DatumName is the text between the first two double quotes, e.g.
    ''' PROJCS["NAD_1983_UTM_Zone_15N",... gives NAD_1983_UTM_Zone_15N. If a quote is missing,
    ''' indexing runs past the end and throws.
    ''' </summary>
    Private Sub ParseData(ByVal Data As String)
        'This just goes through and grabs the Name of the Datum.
        Dim i As Integer

        i = 0
        While True
            If Data(i) = """"c Then
                i += 1
                Exit While
            End If
            i += 1
        End While

        While True
            If Data(i) = """"c Then
                i += 1
                Exit While
            End If
            DatumName = DatumName & Data(i)
            i += 1
        End While
        makeDatum(DatumName)


        ' The host's install folder. If the file is missing, opening it throws.
        Dim esriStream As New IO.FileStream(IO.Path.Combine(Application.StartupPath, "PROJ_NAD", "esri"), IO.FileMode.Open)
        Dim esriReader As New StreamReader(esriStream)
        Dim esriLine As String = esriReader.ReadLine()

        'Find the Name of the Datum in those files

        While Not esriLine Is Nothing
            ' The match is exact, "# " plus the name, case included.
            If esriLine = "# " & DatumName Then

                Dim StartGettingData As Boolean

                esriLine = esriReader.ReadLine()

                StartGettingData = False

                ' The last character of the line is not copied.
                For i = 0 To esriLine.Length - 2
                    If StartGettingData Then
                        ProjectionString = ProjectionString & esriLine.Chars(i)
                    End If
                    If esriLine.Chars(i) = "+" Then
                        StartGettingData = True
                    End If
                Next i

                Try
                    esriReader.Close()
                    esriStream.Close()
                    Exit While
                Catch ex As Exception

                End Try
            Else
                esriLine = esriReader.ReadLine()
            End If
            esriLine = esriReader.ReadLine()
        End While

        esriStream.Close()


    End Sub
#End Region

    ''' <summary>
    ''' The projection check runs before the old values are saved.
    ''' </summary>
    Private Sub frmGetLatLong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Check the projection data
        CheckForProjection()

        'Save the X and Y so that if Cancel is pressed, the original data is returned

        OldX = frm.txtX.Text
        ' Saved before either Calculate overwrites the parent fields, so Cancel can put them back.
        OldY = frm.txtY.Text

        If (g_MapWin.Project.MapUnits Is Nothing) Then
            MsgBox("This tool requires the map units to be set. Set the map units in the project tab then try again")
            Me.Close()
        End If

    End Sub

    Private Sub cmdCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc.Click
        'Convert the latitude and Longitude values
        Try
            ' Text converts implicitly to Double. Empty or non-numeric text throws, and the catch
            ' below keeps OK disabled.
            Dim tempLon As Double = Longitude.Text
            Dim tempLat As Double = Latitude.Text

            Dim wgs84Proj As String = "+proj=longlat +ellps=WGS84 +datum=WGS84 +no_defs "
            ' The source is WGS84 geographic coordinates. The target is the project's projection
            ' string.
            Dim success As Boolean = SpatialReference.ProjectPoint(tempLon, tempLat, wgs84Proj, g_MapWin.Project.ProjectProjection)
            If success Then

                frm.txtX.Text = tempLon.ToString
                frm.txtY.Text = tempLat.ToString
                ' OK stays disabled from design time until a projection succeeds. If ProjectPoint
                ' returns False, the fields and the button are left as they were.
                cmdOK.Enabled = True
            End If

        Catch ex As Exception
            MsgBox("Error in latitude or longitude format")
            cmdOK.Enabled = False
        End Try
    End Sub

    Private Sub DegMinCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Convert the latitude and Longitude values

        Try
            Dim tempLon As Double
            Dim tempLat As Double

            ' The sign of the degrees decides the direction of the minutes, e.g. -75 and 30 give
            ' -75.5, and 75 and 30 give 75.5. Zero degrees goes by its sign too: 0 and 30 give 0.5,
            ' -0 and 30 give -0.5.
            If Not LongDeg.Text.Trim.StartsWith("-") Then
                tempLon = CType(LongDeg.Text, Double) + CType(LongMin.Text, Double) / 60
            Else
                tempLon = CType(LongDeg.Text, Double) - CType(LongMin.Text, Double) / 60
            End If

            If Not LatDeg.Text.Trim.StartsWith("-") Then
                tempLat = CType(LatDeg.Text, Double) + CType(LatMin.Text, Double) / 60
            Else
                tempLat = CType(LatDeg.Text, Double) - CType(LatMin.Text, Double) / 60
            End If

            Dim wgs84Proj As String = "+proj=longlat +ellps=WGS84 +datum=WGS84 +no_defs "
            Dim success As Boolean = SpatialReference.ProjectPoint(tempLon, tempLat, wgs84Proj, g_MapWin.Project.ProjectProjection)
            If success Then
                frm.txtX.Text = tempLon.ToString
                frm.txtY.Text = tempLat.ToString
                cmdOK.Enabled = True
            End If

        Catch ex As Exception
            MsgBox("Error in latitude or longitude format")
            cmdOK.Enabled = False
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Calls the parent form's FindRoad with txtX and txtY already filled, then hands focus
        ' back to it. Mono disables the other forms while this dialog is shown, and FindRoad does
        ' nothing on a disabled form, so the location form is enabled first.
        frm.Enabled = True
        frm.FindRoad()
        frm.BringToFront()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Puts back the values captured at load, which undoes any Calculate.
        frm.txtY.Text = OldY
        frm.txtX.Text = OldX

        Me.Close()
    End Sub

    Private Sub Latitude_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Latitude.TextChanged

    End Sub

    Private Sub Longitude_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Longitude.TextChanged

    End Sub

    Private Sub ProjectionBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
