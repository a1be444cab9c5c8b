Partial Class CircledCollisions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public WithEvents ListBox1 As System.Windows.Forms.ListBox
    Public WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OleDbSelectCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleConn As System.Data.OleDb.OleDbConnection
    Friend WithEvents OleDbCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents AdapterCollision As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbSelectCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents AdapterPassenger As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbDeleteCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand3 As System.Data.OleDb.OleDbCommand
    Friend WithEvents AdapterUnit As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents Location1 As mwMSEWalls.Location
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CircledCollisions))
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.OleDbSelectCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleConn = New System.Data.OleDb.OleDbConnection
        Me.OleDbCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand1 = New System.Data.OleDb.OleDbCommand
        Me.AdapterCollision = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand3 = New System.Data.OleDb.OleDbCommand
        Me.OleDbCommand3 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand3 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand3 = New System.Data.OleDb.OleDbCommand
        Me.AdapterPassenger = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand3 = New System.Data.OleDb.OleDbCommand
        Me.AdapterUnit = New System.Data.OleDb.OleDbDataAdapter
        Me.Location1 = New mwMSEWalls.Location
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.Location = New System.Drawing.Point(8, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(216, 95)
        Me.ListBox1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Button1.Location = New System.Drawing.Point(8, 104)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(216, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Make Reports From Current Circle"
        '
        'OleDbSelectCommand2
        '
        Me.OleDbSelectCommand2.CommandText = resources.GetString("OleDbSelectCommand2.CommandText")
        Me.OleDbSelectCommand2.Connection = Me.OleConn
        '
        'OleDbCommand2
        '
        Me.OleDbCommand2.CommandText = resources.GetString("OleDbCommand2.CommandText")
        '
        'OleDbCommand1
        '
        Me.OleDbCommand1.CommandText = resources.GetString("OleDbCommand1.CommandText")
        '
        'AdapterCollision
        '
        Me.AdapterCollision.SelectCommand = Me.OleDbSelectCommand1
        Me.AdapterCollision.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Collision", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("LightConditions", "LightConditions"), New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("HGeometrics", "HGeometrics"), New System.Data.Common.DataColumnMapping("Locality", "Locality"), New System.Data.Common.DataColumnMapping("RoadSurfaceConditions", "RoadSurfaceConditions"), New System.Data.Common.DataColumnMapping("OtherRoadConditions", "OtherRoadConditions"), New System.Data.Common.DataColumnMapping("RoadSurfaceType", "RoadSurfaceType"), New System.Data.Common.DataColumnMapping("RoadType", "RoadType"), New System.Data.Common.DataColumnMapping("TrafficControl", "TrafficControl"), New System.Data.Common.DataColumnMapping("TrafficControlStatus", "TrafficControlStatus"), New System.Data.Common.DataColumnMapping("VGeometrics", "VGeometrics"), New System.Data.Common.DataColumnMapping("WeatherConditions_1", "WeatherConditions_1"), New System.Data.Common.DataColumnMapping("WeatherConditions_2", "WeatherConditions_2"), New System.Data.Common.DataColumnMapping("MyDate", "MyDate"), New System.Data.Common.DataColumnMapping("MyTime", "MyTime")})})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = resources.GetString("OleDbSelectCommand1.CommandText")
        Me.OleDbSelectCommand1.Connection = Me.OleConn
        '
        'OleDbSelectCommand3
        '
        Me.OleDbSelectCommand3.CommandText = resources.GetString("OleDbSelectCommand3.CommandText")
        Me.OleDbSelectCommand3.Connection = Me.OleConn
        '
        'OleDbCommand3
        '
        Me.OleDbCommand3.CommandText = resources.GetString("OleDbCommand3.CommandText")
        '
        'AdapterPassenger
        '
        Me.AdapterPassenger.SelectCommand = Me.OleDbSelectCommand2
        Me.AdapterPassenger.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Passenger", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Injury", "Injury"), New System.Data.Common.DataColumnMapping("Ejection", "Ejection"), New System.Data.Common.DataColumnMapping("Sex", "Sex"), New System.Data.Common.DataColumnMapping("ProtectiveDevice", "ProtectiveDevice"), New System.Data.Common.DataColumnMapping("Unit", "Unit"), New System.Data.Common.DataColumnMapping("Trapped", "Trapped"), New System.Data.Common.DataColumnMapping("Transported", "Transported")})})
        '
        'AdapterUnit
        '
        Me.AdapterUnit.SelectCommand = Me.OleDbSelectCommand3
        Me.AdapterUnit.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Unit", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("HitAndRun", "HitAndRun"), New System.Data.Common.DataColumnMapping("ContributingCircumstance1", "ContributingCircumstance1"), New System.Data.Common.DataColumnMapping("ContributingCircumstance2", "ContributingCircumstance2"), New System.Data.Common.DataColumnMapping("ContributingCircumstance3", "ContributingCircumstance3"), New System.Data.Common.DataColumnMapping("Deformity", "Deformity"), New System.Data.Common.DataColumnMapping("Commercial", "Commercial"), New System.Data.Common.DataColumnMapping("Type", "Type"), New System.Data.Common.DataColumnMapping("Use", "Use"), New System.Data.Common.DataColumnMapping("Attachment1", "Attachment1"), New System.Data.Common.DataColumnMapping("Attachment2", "Attachment2"), New System.Data.Common.DataColumnMapping("VisionObstruction", "VisionObstruction")})})
        '
        'Location1
        '
        Me.Location1.DataSetName = "Location"
        Me.Location1.Locale = New System.Globalization.CultureInfo("en-US")
        Me.Location1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CircledCollisions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 133)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CircledCollisions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Circled Collisions"
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
