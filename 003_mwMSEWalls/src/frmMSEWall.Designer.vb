<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMSEWall
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWallNumber = New System.Windows.Forms.Label
        Me.txtWallNumber = New System.Windows.Forms.TextBox
        Me.lblWallType = New System.Windows.Forms.Label
        Me.cboWallType = New System.Windows.Forms.ComboBox
        Me.lblX = New System.Windows.Forms.Label
        Me.txtX = New System.Windows.Forms.TextBox
        Me.lblY = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.lblStateRoute = New System.Windows.Forms.Label
        Me.txtStateRoute = New System.Windows.Forms.TextBox
        Me.lblMilePost = New System.Windows.Forms.Label
        Me.txtMilePost = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblMaxHeight = New System.Windows.Forms.Label
        Me.txtMaxHeight = New System.Windows.Forms.TextBox
        Me.lblMaxLength = New System.Windows.Forms.Label
        Me.txtMaxLength = New System.Windows.Forms.TextBox
        Me.lblCoupons = New System.Windows.Forms.Label
        Me.txtCoupons = New System.Windows.Forms.TextBox
        Me.cmdLocation = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.grpInspections = New System.Windows.Forms.GroupBox
        Me.lstInspections = New System.Windows.Forms.ListBox
        Me.cmdNewInspection = New System.Windows.Forms.Button
        Me.cmdOpenInspection = New System.Windows.Forms.Button
        Me.grpFiles = New System.Windows.Forms.GroupBox
        Me.cboFileCategory = New System.Windows.Forms.ComboBox
        Me.lstFiles = New System.Windows.Forms.ListBox
        Me.cmdAddFile = New System.Windows.Forms.Button
        Me.cmdAddLargeProjectFile = New System.Windows.Forms.Button
        Me.cmdViewFile = New System.Windows.Forms.Button
        Me.grpInspections.SuspendLayout()
        Me.grpFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblWallNumber
        '
        Me.lblWallNumber.AutoSize = True
        Me.lblWallNumber.Location = New System.Drawing.Point(12, 15)
        Me.lblWallNumber.Name = "lblWallNumber"
        Me.lblWallNumber.Size = New System.Drawing.Size(100, 13)
        Me.lblWallNumber.TabIndex = 0
        Me.lblWallNumber.Text = "Wall Number:"
        '
        'txtWallNumber
        '
        Me.txtWallNumber.Location = New System.Drawing.Point(120, 12)
        Me.txtWallNumber.Name = "txtWallNumber"
        Me.txtWallNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtWallNumber.TabIndex = 1
        '
        'lblWallType
        '
        Me.lblWallType.AutoSize = True
        Me.lblWallType.Location = New System.Drawing.Point(12, 42)
        Me.lblWallType.Name = "lblWallType"
        Me.lblWallType.Size = New System.Drawing.Size(100, 13)
        Me.lblWallType.TabIndex = 2
        Me.lblWallType.Text = "Wall Type:"
        '
        'cboWallType
        '
        Me.cboWallType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWallType.FormattingEnabled = True
        Me.cboWallType.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14"})
        Me.cboWallType.Location = New System.Drawing.Point(120, 39)
        Me.cboWallType.Name = "cboWallType"
        Me.cboWallType.Size = New System.Drawing.Size(200, 21)
        Me.cboWallType.TabIndex = 3
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(12, 69)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(100, 13)
        Me.lblX.TabIndex = 4
        Me.lblX.Text = "X:"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(120, 66)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(200, 20)
        Me.txtX.TabIndex = 5
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(12, 96)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(100, 13)
        Me.lblY.TabIndex = 6
        Me.lblY.Text = "Y:"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(120, 93)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(200, 20)
        Me.txtY.TabIndex = 7
        '
        'lblStateRoute
        '
        Me.lblStateRoute.AutoSize = True
        Me.lblStateRoute.Location = New System.Drawing.Point(12, 123)
        Me.lblStateRoute.Name = "lblStateRoute"
        Me.lblStateRoute.Size = New System.Drawing.Size(100, 13)
        Me.lblStateRoute.TabIndex = 8
        Me.lblStateRoute.Text = "State Route:"
        '
        'txtStateRoute
        '
        Me.txtStateRoute.Location = New System.Drawing.Point(120, 120)
        Me.txtStateRoute.Name = "txtStateRoute"
        Me.txtStateRoute.Size = New System.Drawing.Size(200, 20)
        Me.txtStateRoute.TabIndex = 9
        '
        'lblMilePost
        '
        Me.lblMilePost.AutoSize = True
        Me.lblMilePost.Location = New System.Drawing.Point(12, 150)
        Me.lblMilePost.Name = "lblMilePost"
        Me.lblMilePost.Size = New System.Drawing.Size(100, 13)
        Me.lblMilePost.TabIndex = 10
        Me.lblMilePost.Text = "Mile Post:"
        '
        'txtMilePost
        '
        Me.txtMilePost.Location = New System.Drawing.Point(120, 147)
        Me.txtMilePost.Name = "txtMilePost"
        Me.txtMilePost.Size = New System.Drawing.Size(200, 20)
        Me.txtMilePost.TabIndex = 11
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(12, 177)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(100, 13)
        Me.lblAddress.TabIndex = 12
        Me.lblAddress.Text = "Address:"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(120, 174)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(200, 20)
        Me.txtAddress.TabIndex = 13
        '
        'lblMaxHeight
        '
        Me.lblMaxHeight.AutoSize = True
        Me.lblMaxHeight.Location = New System.Drawing.Point(12, 204)
        Me.lblMaxHeight.Name = "lblMaxHeight"
        Me.lblMaxHeight.Size = New System.Drawing.Size(100, 13)
        Me.lblMaxHeight.TabIndex = 14
        Me.lblMaxHeight.Text = "Max Height (ft):"
        '
        'txtMaxHeight
        '
        Me.txtMaxHeight.Location = New System.Drawing.Point(120, 201)
        Me.txtMaxHeight.Name = "txtMaxHeight"
        Me.txtMaxHeight.Size = New System.Drawing.Size(200, 20)
        Me.txtMaxHeight.TabIndex = 15
        '
        'lblMaxLength
        '
        Me.lblMaxLength.AutoSize = True
        Me.lblMaxLength.Location = New System.Drawing.Point(12, 231)
        Me.lblMaxLength.Name = "lblMaxLength"
        Me.lblMaxLength.Size = New System.Drawing.Size(100, 13)
        Me.lblMaxLength.TabIndex = 16
        Me.lblMaxLength.Text = "Max Length (ft):"
        '
        'txtMaxLength
        '
        Me.txtMaxLength.Location = New System.Drawing.Point(120, 228)
        Me.txtMaxLength.Name = "txtMaxLength"
        Me.txtMaxLength.Size = New System.Drawing.Size(200, 20)
        Me.txtMaxLength.TabIndex = 17
        '
        'lblCoupons
        '
        Me.lblCoupons.AutoSize = True
        Me.lblCoupons.Location = New System.Drawing.Point(12, 258)
        Me.lblCoupons.Name = "lblCoupons"
        Me.lblCoupons.Size = New System.Drawing.Size(100, 13)
        Me.lblCoupons.TabIndex = 18
        Me.lblCoupons.Text = "Number Of Coupons:"
        '
        'txtCoupons
        '
        Me.txtCoupons.Location = New System.Drawing.Point(120, 255)
        Me.txtCoupons.Name = "txtCoupons"
        Me.txtCoupons.Size = New System.Drawing.Size(200, 20)
        Me.txtCoupons.TabIndex = 19
        '
        'cmdLocation
        '
        Me.cmdLocation.Location = New System.Drawing.Point(12, 285)
        Me.cmdLocation.Name = "cmdLocation"
        Me.cmdLocation.Size = New System.Drawing.Size(150, 23)
        Me.cmdLocation.TabIndex = 20
        Me.cmdLocation.Text = "Choose Location..."
        Me.cmdLocation.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(170, 285)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(150, 23)
        Me.cmdSave.TabIndex = 21
        Me.cmdSave.Text = "Save Wall"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'grpInspections
        '
        Me.grpInspections.Controls.Add(Me.lstInspections)
        Me.grpInspections.Controls.Add(Me.cmdNewInspection)
        Me.grpInspections.Controls.Add(Me.cmdOpenInspection)
        Me.grpInspections.Location = New System.Drawing.Point(340, 12)
        Me.grpInspections.Name = "grpInspections"
        Me.grpInspections.Size = New System.Drawing.Size(280, 170)
        Me.grpInspections.TabIndex = 22
        Me.grpInspections.Text = "Inspections"
        Me.grpInspections.TabStop = False
        '
        'lstInspections
        '
        Me.lstInspections.FormattingEnabled = True
        Me.lstInspections.Location = New System.Drawing.Point(10, 20)
        Me.lstInspections.Name = "lstInspections"
        Me.lstInspections.Size = New System.Drawing.Size(260, 108)
        Me.lstInspections.TabIndex = 23
        '
        'cmdNewInspection
        '
        Me.cmdNewInspection.Location = New System.Drawing.Point(10, 136)
        Me.cmdNewInspection.Name = "cmdNewInspection"
        Me.cmdNewInspection.Size = New System.Drawing.Size(125, 23)
        Me.cmdNewInspection.TabIndex = 24
        Me.cmdNewInspection.Text = "New Inspection"
        Me.cmdNewInspection.UseVisualStyleBackColor = True
        '
        'cmdOpenInspection
        '
        Me.cmdOpenInspection.Location = New System.Drawing.Point(145, 136)
        Me.cmdOpenInspection.Name = "cmdOpenInspection"
        Me.cmdOpenInspection.Size = New System.Drawing.Size(125, 23)
        Me.cmdOpenInspection.TabIndex = 25
        Me.cmdOpenInspection.Text = "Open Inspection"
        Me.cmdOpenInspection.UseVisualStyleBackColor = True
        '
        'grpFiles
        '
        Me.grpFiles.Controls.Add(Me.cboFileCategory)
        Me.grpFiles.Controls.Add(Me.lstFiles)
        Me.grpFiles.Controls.Add(Me.cmdAddFile)
        Me.grpFiles.Controls.Add(Me.cmdAddLargeProjectFile)
        Me.grpFiles.Controls.Add(Me.cmdViewFile)
        Me.grpFiles.Location = New System.Drawing.Point(340, 190)
        Me.grpFiles.Name = "grpFiles"
        Me.grpFiles.Size = New System.Drawing.Size(280, 262)
        Me.grpFiles.TabIndex = 26
        Me.grpFiles.Text = "Files"
        Me.grpFiles.TabStop = False
        '
        'cboFileCategory
        '
        Me.cboFileCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFileCategory.FormattingEnabled = True
        Me.cboFileCategory.Items.AddRange(New Object() {"Situation and Layout", "Specifications", "Shop Drawings", "Calculations", "General Photos", "Miscellaneous", "Construction Photos"})
        Me.cboFileCategory.Location = New System.Drawing.Point(10, 20)
        Me.cboFileCategory.Name = "cboFileCategory"
        Me.cboFileCategory.Size = New System.Drawing.Size(260, 21)
        Me.cboFileCategory.TabIndex = 27
        '
        'lstFiles
        '
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.Location = New System.Drawing.Point(10, 47)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(260, 147)
        Me.lstFiles.TabIndex = 28
        '
        'cmdAddFile
        '
        Me.cmdAddFile.Location = New System.Drawing.Point(10, 200)
        Me.cmdAddFile.Name = "cmdAddFile"
        Me.cmdAddFile.Size = New System.Drawing.Size(125, 23)
        Me.cmdAddFile.TabIndex = 29
        Me.cmdAddFile.Text = "Add File"
        Me.cmdAddFile.UseVisualStyleBackColor = True
        '
        'cmdAddLargeProjectFile
        '
        Me.cmdAddLargeProjectFile.Location = New System.Drawing.Point(140, 200)
        Me.cmdAddLargeProjectFile.Name = "cmdAddLargeProjectFile"
        Me.cmdAddLargeProjectFile.Size = New System.Drawing.Size(130, 23)
        Me.cmdAddLargeProjectFile.TabIndex = 30
        Me.cmdAddLargeProjectFile.Text = "Add Large Project File"
        Me.cmdAddLargeProjectFile.UseVisualStyleBackColor = True
        '
        'cmdViewFile
        '
        Me.cmdViewFile.Location = New System.Drawing.Point(10, 229)
        Me.cmdViewFile.Name = "cmdViewFile"
        Me.cmdViewFile.Size = New System.Drawing.Size(125, 23)
        Me.cmdViewFile.TabIndex = 31
        Me.cmdViewFile.Text = "View File"
        Me.cmdViewFile.UseVisualStyleBackColor = True
        '
        'frmMSEWall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 464)
        Me.Controls.Add(Me.grpFiles)
        Me.Controls.Add(Me.grpInspections)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdLocation)
        Me.Controls.Add(Me.txtCoupons)
        Me.Controls.Add(Me.lblCoupons)
        Me.Controls.Add(Me.txtMaxLength)
        Me.Controls.Add(Me.lblMaxLength)
        Me.Controls.Add(Me.txtMaxHeight)
        Me.Controls.Add(Me.lblMaxHeight)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtMilePost)
        Me.Controls.Add(Me.lblMilePost)
        Me.Controls.Add(Me.txtStateRoute)
        Me.Controls.Add(Me.lblStateRoute)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.txtX)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.cboWallType)
        Me.Controls.Add(Me.lblWallType)
        Me.Controls.Add(Me.txtWallNumber)
        Me.Controls.Add(Me.lblWallNumber)
        Me.Name = "frmMSEWall"
        Me.Text = "New MSE Wall"
        Me.grpInspections.ResumeLayout(False)
        Me.grpFiles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWallNumber As System.Windows.Forms.Label
    Friend WithEvents txtWallNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblWallType As System.Windows.Forms.Label
    Friend WithEvents cboWallType As System.Windows.Forms.ComboBox
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents lblStateRoute As System.Windows.Forms.Label
    Friend WithEvents txtStateRoute As System.Windows.Forms.TextBox
    Friend WithEvents lblMilePost As System.Windows.Forms.Label
    Friend WithEvents txtMilePost As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxHeight As System.Windows.Forms.Label
    Friend WithEvents txtMaxHeight As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxLength As System.Windows.Forms.Label
    Friend WithEvents txtMaxLength As System.Windows.Forms.TextBox
    Friend WithEvents lblCoupons As System.Windows.Forms.Label
    Friend WithEvents txtCoupons As System.Windows.Forms.TextBox
    Friend WithEvents cmdLocation As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents grpInspections As System.Windows.Forms.GroupBox
    Friend WithEvents lstInspections As System.Windows.Forms.ListBox
    Friend WithEvents cmdNewInspection As System.Windows.Forms.Button
    Friend WithEvents cmdOpenInspection As System.Windows.Forms.Button
    Friend WithEvents grpFiles As System.Windows.Forms.GroupBox
    Friend WithEvents cboFileCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents cmdAddFile As System.Windows.Forms.Button
    Friend WithEvents cmdAddLargeProjectFile As System.Windows.Forms.Button
    Friend WithEvents cmdViewFile As System.Windows.Forms.Button
End Class
