<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBConnection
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents btnOpenShapefile As System.Windows.Forms.Button
    Friend WithEvents gbShapefile As System.Windows.Forms.GroupBox
    Friend WithEvents tboxConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents lblSFPath As System.Windows.Forms.Label
    Friend WithEvents lblDBPath As System.Windows.Forms.Label
    Friend WithEvents tboxDBName As System.Windows.Forms.TextBox
    Friend WithEvents btnDBSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnBuildConnection As System.Windows.Forms.Button
    Friend WithEvents tboxShapefilePath As System.Windows.Forms.TextBox
    Friend WithEvents cboxDBType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOpenRoadShapefile As System.Windows.Forms.Button
    Friend WithEvents tboxRoadShapefilePath As System.Windows.Forms.TextBox
    Friend WithEvents NewSFButton As System.Windows.Forms.Button
    Friend WithEvents NewDBButton As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tboxProjectName As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenProjectPath As System.Windows.Forms.Button
    Friend WithEvents tboxProjectPath As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBConnection))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.NewDBButton = New System.Windows.Forms.Button
        Me.btnDBSelect = New System.Windows.Forms.Button
        Me.tboxDBName = New System.Windows.Forms.TextBox
        Me.lblDBPath = New System.Windows.Forms.Label
        Me.cboxDBType = New System.Windows.Forms.ComboBox
        Me.btnBuildConnection = New System.Windows.Forms.Button
        Me.btnTestConnection = New System.Windows.Forms.Button
        Me.tboxConnectionString = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.gbShapefile = New System.Windows.Forms.GroupBox
        Me.NewSFButton = New System.Windows.Forms.Button
        Me.tboxRoadShapefilePath = New System.Windows.Forms.TextBox
        Me.tboxShapefilePath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOpenRoadShapefile = New System.Windows.Forms.Button
        Me.lblSFPath = New System.Windows.Forms.Label
        Me.btnOpenShapefile = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.tboxProjectName = New System.Windows.Forms.TextBox
        Me.btnOpenProjectPath = New System.Windows.Forms.Button
        Me.tboxProjectPath = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.gbShapefile.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NewDBButton)
        Me.GroupBox1.Controls.Add(Me.btnDBSelect)
        Me.GroupBox1.Controls.Add(Me.tboxDBName)
        Me.GroupBox1.Controls.Add(Me.lblDBPath)
        Me.GroupBox1.Font = New System.Drawing.Font("Georgia", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GroupBox1.Location = New System.Drawing.Point(8, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Database Connection"
        '
        'NewDBButton
        '
        Me.NewDBButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewDBButton.Image = CType(resources.GetObject("NewDBButton.Image"), System.Drawing.Image)
        Me.NewDBButton.Location = New System.Drawing.Point(368, 26)
        Me.NewDBButton.Name = "NewDBButton"
        Me.NewDBButton.Size = New System.Drawing.Size(32, 24)
        Me.NewDBButton.TabIndex = 10
        '
        'btnDBSelect
        '
        Me.btnDBSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDBSelect.Image = CType(resources.GetObject("btnDBSelect.Image"), System.Drawing.Image)
        Me.btnDBSelect.Location = New System.Drawing.Point(328, 26)
        Me.btnDBSelect.Name = "btnDBSelect"
        Me.btnDBSelect.Size = New System.Drawing.Size(32, 24)
        Me.btnDBSelect.TabIndex = 7
        '
        'tboxDBName
        '
        Me.tboxDBName.BackColor = System.Drawing.SystemColors.HighlightText
        Me.tboxDBName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tboxDBName.Location = New System.Drawing.Point(104, 24)
        Me.tboxDBName.Name = "tboxDBName"
        Me.tboxDBName.ReadOnly = True
        Me.tboxDBName.Size = New System.Drawing.Size(216, 20)
        Me.tboxDBName.TabIndex = 6
        '
        'lblDBPath
        '
        Me.lblDBPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDBPath.Location = New System.Drawing.Point(16, 24)
        Me.lblDBPath.Name = "lblDBPath"
        Me.lblDBPath.Size = New System.Drawing.Size(64, 16)
        Me.lblDBPath.TabIndex = 5
        Me.lblDBPath.Text = "Database :"
        '
        'cboxDBType
        '
        Me.cboxDBType.Items.AddRange(New Object() {"OLEDB", "SQL"})
        Me.cboxDBType.Location = New System.Drawing.Point(584, 128)
        Me.cboxDBType.Name = "cboxDBType"
        Me.cboxDBType.Size = New System.Drawing.Size(152, 21)
        Me.cboxDBType.TabIndex = 9
        '
        'btnBuildConnection
        '
        Me.btnBuildConnection.Location = New System.Drawing.Point(568, 224)
        Me.btnBuildConnection.Name = "btnBuildConnection"
        Me.btnBuildConnection.Size = New System.Drawing.Size(104, 24)
        Me.btnBuildConnection.TabIndex = 8
        Me.btnBuildConnection.Text = "Build Connection"
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Location = New System.Drawing.Point(688, 224)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(96, 24)
        Me.btnTestConnection.TabIndex = 4
        Me.btnTestConnection.Text = "Test Connection"
        '
        'tboxConnectionString
        '
        Me.tboxConnectionString.Location = New System.Drawing.Point(464, 192)
        Me.tboxConnectionString.Name = "tboxConnectionString"
        Me.tboxConnectionString.Size = New System.Drawing.Size(384, 20)
        Me.tboxConnectionString.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Georgia", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnOK.Location = New System.Drawing.Point(8, 267)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(216, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'gbShapefile
        '
        Me.gbShapefile.Controls.Add(Me.NewSFButton)
        Me.gbShapefile.Controls.Add(Me.tboxRoadShapefilePath)
        Me.gbShapefile.Controls.Add(Me.tboxShapefilePath)
        Me.gbShapefile.Controls.Add(Me.Label1)
        Me.gbShapefile.Controls.Add(Me.btnOpenRoadShapefile)
        Me.gbShapefile.Controls.Add(Me.lblSFPath)
        Me.gbShapefile.Controls.Add(Me.btnOpenShapefile)
        Me.gbShapefile.Font = New System.Drawing.Font("Georgia", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbShapefile.ForeColor = System.Drawing.SystemColors.Desktop
        Me.gbShapefile.Location = New System.Drawing.Point(8, 8)
        Me.gbShapefile.Name = "gbShapefile"
        Me.gbShapefile.Size = New System.Drawing.Size(416, 96)
        Me.gbShapefile.TabIndex = 2
        Me.gbShapefile.TabStop = False
        Me.gbShapefile.Text = "Shapefile "
        '
        'NewSFButton
        '
        Me.NewSFButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewSFButton.Image = CType(resources.GetObject("NewSFButton.Image"), System.Drawing.Image)
        Me.NewSFButton.Location = New System.Drawing.Point(368, 26)
        Me.NewSFButton.Name = "NewSFButton"
        Me.NewSFButton.Size = New System.Drawing.Size(32, 24)
        Me.NewSFButton.TabIndex = 8
        '
        'tboxRoadShapefilePath
        '
        Me.tboxRoadShapefilePath.BackColor = System.Drawing.SystemColors.Window
        Me.tboxRoadShapefilePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tboxRoadShapefilePath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tboxRoadShapefilePath.Location = New System.Drawing.Point(104, 56)
        Me.tboxRoadShapefilePath.Name = "tboxRoadShapefilePath"
        Me.tboxRoadShapefilePath.ReadOnly = True
        Me.tboxRoadShapefilePath.Size = New System.Drawing.Size(256, 20)
        Me.tboxRoadShapefilePath.TabIndex = 5
        '
        'tboxShapefilePath
        '
        Me.tboxShapefilePath.BackColor = System.Drawing.SystemColors.Window
        Me.tboxShapefilePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tboxShapefilePath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tboxShapefilePath.Location = New System.Drawing.Point(124, 24)
        Me.tboxShapefilePath.Name = "tboxShapefilePath"
        Me.tboxShapefilePath.ReadOnly = True
        Me.tboxShapefilePath.Size = New System.Drawing.Size(196, 20)
        Me.tboxShapefilePath.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Road Shapefile :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpenRoadShapefile
        '
        Me.btnOpenRoadShapefile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenRoadShapefile.Image = CType(resources.GetObject("btnOpenRoadShapefile.Image"), System.Drawing.Image)
        Me.btnOpenRoadShapefile.Location = New System.Drawing.Point(368, 58)
        Me.btnOpenRoadShapefile.Name = "btnOpenRoadShapefile"
        Me.btnOpenRoadShapefile.Size = New System.Drawing.Size(32, 24)
        Me.btnOpenRoadShapefile.TabIndex = 6
        '
        'lblSFPath
        '
        Me.lblSFPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSFPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSFPath.Location = New System.Drawing.Point(8, 24)
        Me.lblSFPath.Name = "lblSFPath"
        Me.lblSFPath.Size = New System.Drawing.Size(120, 16)
        Me.lblSFPath.TabIndex = 4
        Me.lblSFPath.Text = "MSE Wall Shapefile :"
        Me.lblSFPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpenShapefile
        '
        Me.btnOpenShapefile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenShapefile.Image = CType(resources.GetObject("btnOpenShapefile.Image"), System.Drawing.Image)
        Me.btnOpenShapefile.Location = New System.Drawing.Point(328, 26)
        Me.btnOpenShapefile.Name = "btnOpenShapefile"
        Me.btnOpenShapefile.Size = New System.Drawing.Size(32, 24)
        Me.btnOpenShapefile.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Georgia", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnCancel.Location = New System.Drawing.Point(230, 267)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(192, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(8, 244)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(178, 17)
        Me.CheckBox1.TabIndex = 10
        Me.CheckBox1.Text = "Set/Reset Road Sf Field Names"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tboxProjectName)
        Me.GroupBox2.Controls.Add(Me.btnOpenProjectPath)
        Me.GroupBox2.Controls.Add(Me.tboxProjectPath)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Georgia", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GroupBox2.Location = New System.Drawing.Point(8, 167)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 71)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Project"
        '
        'tboxProjectName
        '
        Me.tboxProjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tboxProjectName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tboxProjectName.Location = New System.Drawing.Point(104, 45)
        Me.tboxProjectName.Name = "tboxProjectName"
        Me.tboxProjectName.Size = New System.Drawing.Size(256, 20)
        Me.tboxProjectName.TabIndex = 9
        '
        'btnOpenProjectPath
        '
        Me.btnOpenProjectPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenProjectPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenProjectPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOpenProjectPath.Image = CType(resources.GetObject("btnOpenProjectPath.Image"), System.Drawing.Image)
        Me.btnOpenProjectPath.Location = New System.Drawing.Point(368, 14)
        Me.btnOpenProjectPath.Name = "btnOpenProjectPath"
        Me.btnOpenProjectPath.Size = New System.Drawing.Size(32, 24)
        Me.btnOpenProjectPath.TabIndex = 8
        '
        'tboxProjectPath
        '
        Me.tboxProjectPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tboxProjectPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tboxProjectPath.Location = New System.Drawing.Point(104, 14)
        Me.tboxProjectPath.Name = "tboxProjectPath"
        Me.tboxProjectPath.Size = New System.Drawing.Size(256, 20)
        Me.tboxProjectPath.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Project Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Project Path:"
        '
        'frmDBConnection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 296)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.gbShapefile)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboxDBType)
        Me.Controls.Add(Me.tboxConnectionString)
        Me.Controls.Add(Me.btnBuildConnection)
        Me.Controls.Add(Me.btnTestConnection)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(440, 330)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(440, 330)
        Me.Name = "frmDBConnection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create New MSE Walls Project"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbShapefile.ResumeLayout(False)
        Me.gbShapefile.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
