' Declares the shared state and designer controls of a Windows form for entering a location. A
' location can be given as X/Y coordinates, as a road name with a mile marker, or as an address,
' with an optional offset by direction and distance and an option to zoom to the point. Fields
' hold map shapefiles, a draw layer, attribute column indices, and a DataTable with an OleDb
' adapter, so the form's other partial parts can share them. A background thread object for
' filling a list is created with the form but not started by this declaration.
Option Strict Off
Option Explicit On 
Imports MapWinGIS
Imports System.Threading
Imports System.Globalization.CultureInfo
Imports System.Math
Imports System.Data.OleDb

Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form
    Public XYState As Integer = 1
    Public dbfdt As New DataTable
    Public RangeArray As New ArrayList
    Public dset As Location
    Dim locationAdapter As OleDbDataAdapter

    ''' <summary>
    ''' location1 is created with the form, while dset, of the same Location type, starts as Nothing
    ''' until something assigns it.
    ''' </summary>
    Dim location1 As New Location()

    Public xText, yText, gobox, routeIDText, routeNameText, milepostText, addressText As TextBox
    Public myParent As Form
    Dim state As Integer
    Dim Xready, Yready As Boolean
    Dim p1A, p1B As Integer
    Dim Point1Perp As MapWinGIS.Point
    Dim Roadsf2 As MapWinGIS.Shapefile
    Private LocateSF As MapWinGIS.Shapefile
    Dim NameField As Integer
    Dim cd1 As Double
    ''' <summary>
    ''' point1 is allocated at construction, so it is never Nothing on first use, unlike Point1Perp,
    ''' Roadsf2 and LocateSF, which start as Nothing.
    ''' </summary>
    Dim point1 As MapWinGIS.Point = New MapWinGIS.Point
    Dim mydlayer As DrawLayer
    Dim EndFieldFound As Boolean = False
    ''' <summary>
    ''' The thread is bound to FillList when the form is constructed, and a Thread object can be
    ''' started only once, so starting it a second time would throw.
    ''' </summary>
    Public Loader As New System.Threading.Thread(AddressOf FillList)
    Dim TempList As New ArrayList
    ''' <summary>
    ''' These column indices default to 0 until they are set, and the two Available flags below
    ''' default to False.
    ''' </summary>
    Dim LFromAddressField, LToAddressField, RFromAddressField, RToAddressField, PrefixField As Integer
    Dim AddressingAvailable As Boolean = False
    Dim MilePointAvailable As Boolean = False
    Dim WhichOneDidWeDo As String
    Public RoadList() As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Designer components are disposed only when disposing is True, not from a finalizer, and the
    ''' call is always passed on to the base form.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are declared WithEvents so that handlers with Handles clauses attach to them.
    ''' InitializeComponent, called from the constructor, assigns them.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents txtX As System.Windows.Forms.TextBox
    Public WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents cboxRoadName As System.Windows.Forms.ComboBox
    Public WithEvents txtMileMarker As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents RoadLocation1 As mwMSEWalls.RoadLocation
    Friend WithEvents DataView1 As System.Data.DataView
    Public WithEvents cmdLocate As System.Windows.Forms.Button
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents SelectPoint As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Direction As System.Windows.Forms.ComboBox
    Friend WithEvents UnitsLabel As System.Windows.Forms.Label
    Friend WithEvents Distance As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ZoomToPoint As System.Windows.Forms.CheckBox
    Friend WithEvents OleConn As System.Data.OleDb.OleDbConnection
    Friend WithEvents TxtAddress As System.Windows.Forms.TextBox
    Public WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdLatLong As System.Windows.Forms.Button
    Friend WithEvents cmdFromGPS As System.Windows.Forms.Button
    Friend WithEvents cmdSnapToIntersection As System.Windows.Forms.Button
    Friend WithEvents cmdSnapToRoad As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
