Partial Public Class frmRouteConn
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GetSFButton As System.Windows.Forms.Button
    Friend WithEvents OKbutton As System.Windows.Forms.Button
    Friend WithEvents TBoxRoadShapeFilePath As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelButton As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRouteConn))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdCancelButton = New System.Windows.Forms.Button()
        Me.OKbutton = New System.Windows.Forms.Button()
        Me.GetSFButton = New System.Windows.Forms.Button()
        Me.TBoxRoadShapeFilePath = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdCancelButton)
        Me.GroupBox1.Controls.Add(Me.OKbutton)
        Me.GroupBox1.Controls.Add(Me.GetSFButton)
        Me.GroupBox1.Controls.Add(Me.TBoxRoadShapeFilePath)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Road Shape File"
        '
        'cmdCancelButton
        '
        Me.cmdCancelButton.Location = New System.Drawing.Point(368, 48)
        Me.cmdCancelButton.Name = "cmdCancelButton"
        Me.cmdCancelButton.Size = New System.Drawing.Size(96, 24)
        Me.cmdCancelButton.TabIndex = 3
        Me.cmdCancelButton.Text = "Cancel"
        '
        'OKbutton
        '
        Me.OKbutton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKbutton.Location = New System.Drawing.Point(264, 48)
        Me.OKbutton.Name = "OKbutton"
        Me.OKbutton.Size = New System.Drawing.Size(96, 24)
        Me.OKbutton.TabIndex = 2
        Me.OKbutton.Text = "OK"
        '
        'GetSFButton
        '
        Me.GetSFButton.Image = CType(resources.GetObject("GetSFButton.Image"), System.Drawing.Image)
        Me.GetSFButton.Location = New System.Drawing.Point(424, 16)
        Me.GetSFButton.Name = "GetSFButton"
        Me.GetSFButton.Size = New System.Drawing.Size(40, 24)
        Me.GetSFButton.TabIndex = 1
        '
        'TBoxRoadShapeFilePath
        '
        Me.TBoxRoadShapeFilePath.Location = New System.Drawing.Point(16, 16)
        Me.TBoxRoadShapeFilePath.Name = "TBoxRoadShapeFilePath"
        Me.TBoxRoadShapeFilePath.Size = New System.Drawing.Size(400, 20)
        Me.TBoxRoadShapeFilePath.TabIndex = 0
        '
        'frmRouteConn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(492, 96)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(500, 130)
        Me.MinimumSize = New System.Drawing.Size(500, 130)
        Me.Name = "frmRouteConn"
        Me.Text = "Select Road Shapefile for Safety Software Suite"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
