<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetLatLong
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdCalc As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Longitude As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LongDeg As System.Windows.Forms.TextBox
    Friend WithEvents LongMin As System.Windows.Forms.TextBox
    Friend WithEvents LatDeg As System.Windows.Forms.TextBox
    Friend WithEvents LatMin As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Latitude As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGetLatLong))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Longitude = New System.Windows.Forms.TextBox
        Me.Latitude = New System.Windows.Forms.TextBox
        Me.cmdCalc = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LongDeg = New System.Windows.Forms.TextBox
        Me.LongMin = New System.Windows.Forms.TextBox
        Me.LatDeg = New System.Windows.Forms.TextBox
        Me.LatMin = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(27, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Please Enter The Latitude and Longitude in Decimal Degrees."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(45, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Latitude"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(222, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Longitude"
        '
        'Longitude
        '
        Me.Longitude.Location = New System.Drawing.Point(227, 51)
        Me.Longitude.Name = "Longitude"
        Me.Longitude.Size = New System.Drawing.Size(132, 20)
        Me.Longitude.TabIndex = 7
        '
        'Latitude
        '
        Me.Latitude.Location = New System.Drawing.Point(48, 51)
        Me.Latitude.Name = "Latitude"
        Me.Latitude.Size = New System.Drawing.Size(100, 20)
        Me.Latitude.TabIndex = 6
        '
        'cmdCalc
        '
        Me.cmdCalc.Location = New System.Drawing.Point(12, 72)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(352, 24)
        Me.cmdCalc.TabIndex = 9
        Me.cmdCalc.Text = "Calculate"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(288, 245)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Enabled = False
        Me.cmdOK.Location = New System.Drawing.Point(203, 245)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "Ok"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(348, 37)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "or" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Enter the Latitude and Longidude in " & _
            "Degrees and minutes"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(222, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Longitude"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(45, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Latitude"
        '
        'LongDeg
        '
        Me.LongDeg.Location = New System.Drawing.Point(227, 151)
        Me.LongDeg.Name = "LongDeg"
        Me.LongDeg.Size = New System.Drawing.Size(133, 20)
        Me.LongDeg.TabIndex = 13
        '
        'LongMin
        '
        Me.LongMin.Location = New System.Drawing.Point(227, 178)
        Me.LongMin.Name = "LongMin"
        Me.LongMin.Size = New System.Drawing.Size(132, 20)
        Me.LongMin.TabIndex = 14
        '
        'LatDeg
        '
        Me.LatDeg.Location = New System.Drawing.Point(48, 151)
        Me.LatDeg.Name = "LatDeg"
        Me.LatDeg.Size = New System.Drawing.Size(100, 20)
        Me.LatDeg.TabIndex = 15
        '
        'LatMin
        '
        Me.LatMin.Location = New System.Drawing.Point(48, 178)
        Me.LatMin.Name = "LatMin"
        Me.LatMin.Size = New System.Drawing.Size(100, 20)
        Me.LatMin.TabIndex = 16
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 204)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(347, 24)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Calculate"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(182, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Degrees"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(182, 181)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Minutes"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(-2, 181)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Minutes"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(-2, 154)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Degrees"
        '
        'frmGetLatLong
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 269)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.LatMin)
        Me.Controls.Add(Me.LatDeg)
        Me.Controls.Add(Me.LongMin)
        Me.Controls.Add(Me.LongDeg)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdCalc)
        Me.Controls.Add(Me.Latitude)
        Me.Controls.Add(Me.Longitude)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmGetLatLong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Get gps X,Y from Lat-Long"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
