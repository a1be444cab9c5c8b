<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInspectionPhotoViewer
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.cmdAddPhoto = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.TextBox
        Me.cmdEditDescription = New System.Windows.Forms.Button
        Me.cmdDeletePhoto = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(191, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(644, 496)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(17, 12)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(168, 459)
        Me.ListBox1.TabIndex = 1
        '
        'cmdAddPhoto
        '
        Me.cmdAddPhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAddPhoto.Location = New System.Drawing.Point(17, 480)
        Me.cmdAddPhoto.Name = "cmdAddPhoto"
        Me.cmdAddPhoto.Size = New System.Drawing.Size(168, 75)
        Me.cmdAddPhoto.TabIndex = 3
        Me.cmdAddPhoto.Text = "Add a Photo"
        Me.cmdAddPhoto.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.Location = New System.Drawing.Point(192, 533)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(201, 22)
        Me.cmdExport.TabIndex = 4
        Me.cmdExport.Text = "Export This Photo"
        Me.cmdExport.UseVisualStyleBackColor = True
        Me.cmdExport.Visible = False
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(192, 512)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(642, 20)
        Me.lblDescription.TabIndex = 5
        Me.lblDescription.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdEditDescription
        '
        Me.cmdEditDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEditDescription.Location = New System.Drawing.Point(410, 533)
        Me.cmdEditDescription.Name = "cmdEditDescription"
        Me.cmdEditDescription.Size = New System.Drawing.Size(201, 22)
        Me.cmdEditDescription.TabIndex = 6
        Me.cmdEditDescription.Text = "Save Description"
        Me.cmdEditDescription.UseVisualStyleBackColor = True
        Me.cmdEditDescription.Visible = False
        '
        'cmdDeletePhoto
        '
        Me.cmdDeletePhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeletePhoto.Location = New System.Drawing.Point(634, 533)
        Me.cmdDeletePhoto.Name = "cmdDeletePhoto"
        Me.cmdDeletePhoto.Size = New System.Drawing.Size(201, 22)
        Me.cmdDeletePhoto.TabIndex = 7
        Me.cmdDeletePhoto.Text = "Delete This Photo"
        Me.cmdDeletePhoto.UseVisualStyleBackColor = True
        Me.cmdDeletePhoto.Visible = False
        '
        'frmInspectionPhotoViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 567)
        Me.Controls.Add(Me.cmdDeletePhoto)
        Me.Controls.Add(Me.cmdEditDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdAddPhoto)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "frmInspectionPhotoViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "General Inspection Photo Viewer"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents cmdAddPhoto As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.TextBox
    Friend WithEvents cmdEditDescription As System.Windows.Forms.Button
    Friend WithEvents cmdDeletePhoto As System.Windows.Forms.Button
End Class
