Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb

Partial Public Class frmRevisedLocation
    Inherits System.Windows.Forms.Form

#Region "events"
	Public Event Clicked_OK As Clicked_OKEventHandler
	Public Event ImClosed As ImClosedEventHandler
#End Region
    ''' <summary>
    ''' Net effect: cmdLatLong ends disabled and cboxRoadName ends enabled, whatever their state
    ''' before.
    ''' </summary>
    Public Sub DisableLatLong()
        cboxRoadName.Enabled = False
        cmdLatLong.Enabled = False
        cboxRoadName.Enabled = True
    End Sub
    Public Sub cmdFromMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' A cross cursor with cmNone lets the next map click pick a point instead of panning
            ' or zooming.
            g_MapWin.View.MapCursor = MapWinGIS.tkCursor.crsrCross
            g_MapWin.View.CursorMode = MapWinGIS.tkCursorMode.cmNone
            ' These record that a point is awaited and that this form set it. They stay set after
            ' this method returns.
            gettingPoint = True
            frmRLGettingPoint = Me
            ' The main form is brought forward for the map click. This is skipped when mainForm is
            ' Nothing.
            If Not (mainForm Is Nothing) Then
                mainForm.BringToFront()
            End If
        Catch ex As Exception
            MsgBox("Button1.click: " & ex.Message)
        End Try
        ' This is a separate Try so the progress bar reset still runs if the cursor setup failed.
        ' Its own errors are ignored.
        Try
            g_MapWin.StatusBar.ProgressBarValue = 0
        Catch
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevisedLocation))
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtX = New System.Windows.Forms.TextBox
        Me.txtY = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmdFromGPS = New System.Windows.Forms.Button
        Me.cmdLatLong = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtAddress = New System.Windows.Forms.TextBox
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.cmdLocate = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMileMarker = New System.Windows.Forms.TextBox
        Me.cboxRoadName = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.RoadLocation1 = New RoadLocation
        Me.DataView1 = New System.Data.DataView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.SelectPoint = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Direction = New System.Windows.Forms.ComboBox
        Me.UnitsLabel = New System.Windows.Forms.Label
        Me.Distance = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.ZoomToPoint = New System.Windows.Forms.CheckBox
        Me.OleConn = New System.Data.OleDb.OleDbConnection
        Me.cmdSnapToIntersection = New System.Windows.Forms.Button
        Me.cmdSnapToRoad = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.RoadLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(126, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(52, 44)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "From Map"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(40, 16)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(80, 20)
        Me.txtX.TabIndex = 1
        Me.txtX.Text = "0"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(40, 40)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(80, 20)
        Me.txtY.TabIndex = 2
        Me.txtY.Text = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "X:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Y:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.cmdFromGPS)
        Me.GroupBox1.Controls.Add(Me.cmdLatLong)
        Me.GroupBox1.Controls.Add(Me.txtY)
        Me.GroupBox1.Controls.Add(Me.txtX)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 96)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GPS Location"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(11, 66)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(261, 24)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Locate Route and Milepoint"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdFromGPS
        '
        Me.cmdFromGPS.Enabled = False
        Me.cmdFromGPS.Location = New System.Drawing.Point(184, 16)
        Me.cmdFromGPS.Name = "cmdFromGPS"
        Me.cmdFromGPS.Size = New System.Drawing.Size(88, 20)
        Me.cmdFromGPS.TabIndex = 6
        Me.cmdFromGPS.Text = "From GPS"
        Me.cmdFromGPS.UseVisualStyleBackColor = True
        '
        'cmdLatLong
        '
        Me.cmdLatLong.Location = New System.Drawing.Point(184, 40)
        Me.cmdLatLong.Name = "cmdLatLong"
        Me.cmdLatLong.Size = New System.Drawing.Size(88, 20)
        Me.cmdLatLong.TabIndex = 5
        Me.cmdLatLong.Text = "From Lat-Long"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtAddress)
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.cmdLocate)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtMileMarker)
        Me.GroupBox2.Controls.Add(Me.cboxRoadName)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 110)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 106)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Road and Mile/Address Location"
        '
        'TxtAddress
        '
        Me.TxtAddress.Enabled = False
        Me.TxtAddress.Location = New System.Drawing.Point(82, 77)
        Me.TxtAddress.Name = "TxtAddress"
        Me.TxtAddress.Size = New System.Drawing.Size(128, 20)
        Me.TxtAddress.TabIndex = 6
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(16, 73)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(64, 24)
        Me.RadioButton4.TabIndex = 8
        Me.RadioButton4.Text = "Address"
        '
        'RadioButton3
        '
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(16, 56)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(48, 16)
        Me.RadioButton3.TabIndex = 7
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Mile"
        '
        'cmdLocate
        '
        Me.cmdLocate.Location = New System.Drawing.Point(216, 24)
        Me.cmdLocate.Name = "cmdLocate"
        Me.cmdLocate.Size = New System.Drawing.Size(56, 73)
        Me.cmdLocate.TabIndex = 4
        Me.cmdLocate.Text = "Locate"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Road"
        '
        'txtMileMarker
        '
        Me.txtMileMarker.Location = New System.Drawing.Point(82, 51)
        Me.txtMileMarker.Name = "txtMileMarker"
        Me.txtMileMarker.Size = New System.Drawing.Size(128, 20)
        Me.txtMileMarker.TabIndex = 1
        Me.txtMileMarker.Text = "0"
        '
        'cboxRoadName
        '
        Me.cboxRoadName.DropDownWidth = 260
        Me.cboxRoadName.Location = New System.Drawing.Point(80, 24)
        Me.cboxRoadName.Name = "cboxRoadName"
        Me.cboxRoadName.Size = New System.Drawing.Size(130, 21)
        Me.cboxRoadName.Sorted = True
        Me.cboxRoadName.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdOK.Location = New System.Drawing.Point(152, 320)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(136, 54)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        '
        'RoadLocation1
        '
        Me.RoadLocation1.DataSetName = "RoadLocation"
        Me.RoadLocation1.Locale = New System.Globalization.CultureInfo("en-US")
        Me.RoadLocation1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataView1
        '
        Me.DataView1.Table = Me.RoadLocation1.Segment
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.SelectPoint)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Direction)
        Me.GroupBox3.Controls.Add(Me.UnitsLabel)
        Me.GroupBox3.Controls.Add(Me.Distance)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 88)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Point at Distance Along Route From GPS Location"
        '
        'SelectPoint
        '
        Me.SelectPoint.Location = New System.Drawing.Point(160, 16)
        Me.SelectPoint.Name = "SelectPoint"
        Me.SelectPoint.Size = New System.Drawing.Size(112, 32)
        Me.SelectPoint.TabIndex = 19
        Me.SelectPoint.Text = "Select Point"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(184, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Direction"
        '
        'Direction
        '
        Me.Direction.Location = New System.Drawing.Point(184, 64)
        Me.Direction.Name = "Direction"
        Me.Direction.Size = New System.Drawing.Size(88, 21)
        Me.Direction.TabIndex = 17
        Me.Direction.Text = "North"
        '
        'UnitsLabel
        '
        Me.UnitsLabel.Location = New System.Drawing.Point(136, 64)
        Me.UnitsLabel.Name = "UnitsLabel"
        Me.UnitsLabel.Size = New System.Drawing.Size(40, 16)
        Me.UnitsLabel.TabIndex = 16
        '
        'Distance
        '
        Me.Distance.Location = New System.Drawing.Point(8, 64)
        Me.Distance.Name = "Distance"
        Me.Distance.Size = New System.Drawing.Size(120, 20)
        Me.Distance.TabIndex = 15
        Me.Distance.Text = "0"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Distance"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(8, 32)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(160, 16)
        Me.RadioButton2.TabIndex = 13
        Me.RadioButton2.Text = "Distance From Intersection"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(160, 16)
        Me.RadioButton1.TabIndex = 12
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Distance from a Point "
        '
        'ZoomToPoint
        '
        Me.ZoomToPoint.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.ZoomToPoint.Location = New System.Drawing.Point(16, 316)
        Me.ZoomToPoint.Name = "ZoomToPoint"
        Me.ZoomToPoint.Size = New System.Drawing.Size(104, 16)
        Me.ZoomToPoint.TabIndex = 20
        Me.ZoomToPoint.Text = "Zoom To Point"
        '
        'cmdSnapToIntersection
        '
        Me.cmdSnapToIntersection.Location = New System.Drawing.Point(16, 333)
        Me.cmdSnapToIntersection.Name = "cmdSnapToIntersection"
        Me.cmdSnapToIntersection.Size = New System.Drawing.Size(120, 20)
        Me.cmdSnapToIntersection.TabIndex = 21
        Me.cmdSnapToIntersection.Text = "Snap To Intersection"
        Me.cmdSnapToIntersection.UseVisualStyleBackColor = True
        '
        'cmdSnapToRoad
        '
        Me.cmdSnapToRoad.Location = New System.Drawing.Point(16, 354)
        Me.cmdSnapToRoad.Name = "cmdSnapToRoad"
        Me.cmdSnapToRoad.Size = New System.Drawing.Size(120, 20)
        Me.cmdSnapToRoad.TabIndex = 22
        Me.cmdSnapToRoad.Text = "Snap To Road"
        Me.cmdSnapToRoad.UseVisualStyleBackColor = True
        '
        'frmRevisedLocation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(297, 376)
        Me.Controls.Add(Me.cmdSnapToRoad)
        Me.Controls.Add(Me.cmdSnapToIntersection)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ZoomToPoint)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(305, 410)
        Me.MinimumSize = New System.Drawing.Size(305, 410)
        Me.Name = "frmRevisedLocation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Getting A Location"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.RoadLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
