<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhotoConn
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GetSFButton As System.Windows.Forms.Button
    Friend WithEvents OKbutton As System.Windows.Forms.Button
    Friend WithEvents TBoxRoadShapeFilePath As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDBOpen As System.Windows.Forms.Button
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelButton As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhotoConn))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdCancelButton = New System.Windows.Forms.Button
        Me.OKbutton = New System.Windows.Forms.Button
        Me.GetSFButton = New System.Windows.Forms.Button
        Me.TBoxRoadShapeFilePath = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.cmdDBOpen = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GetSFButton)
        Me.GroupBox1.Controls.Add(Me.TBoxRoadShapeFilePath)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PhotoLog Shape File"
        '
        'cmdCancelButton
        '
        Me.cmdCancelButton.Location = New System.Drawing.Point(376, 113)
        Me.cmdCancelButton.Name = "cmdCancelButton"
        Me.cmdCancelButton.Size = New System.Drawing.Size(96, 24)
        Me.cmdCancelButton.TabIndex = 3
        Me.cmdCancelButton.Text = "Cancel"
        '
        'OKbutton
        '
        Me.OKbutton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKbutton.Location = New System.Drawing.Point(272, 113)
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdDBOpen)
        Me.GroupBox2.Controls.Add(Me.txtDBName)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 62)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(472, 45)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Photo Log Database"
        '
        'txtDBName
        '
        Me.txtDBName.Location = New System.Drawing.Point(16, 19)
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.Size = New System.Drawing.Size(400, 20)
        Me.txtDBName.TabIndex = 0
        '
        'cmdDBOpen
        '
        Me.cmdDBOpen.Image = CType(resources.GetObject("cmdDBOpen.Image"), System.Drawing.Image)
        Me.cmdDBOpen.Location = New System.Drawing.Point(422, 15)
        Me.cmdDBOpen.Name = "cmdDBOpen"
        Me.cmdDBOpen.Size = New System.Drawing.Size(40, 24)
        Me.cmdDBOpen.TabIndex = 2
        '
        'frmPhotoConn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(492, 139)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdCancelButton)
        Me.Controls.Add(Me.OKbutton)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPhotoConn"
        Me.Text = "Select PhotoLog Shapefile"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
