<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocateWall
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
        Me.cmdLocate = New System.Windows.Forms.Button
        Me.txtWallNumber = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdLoad = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdLocate
        '
        Me.cmdLocate.Location = New System.Drawing.Point(305, 15)
        Me.cmdLocate.Name = "cmdLocate"
        Me.cmdLocate.Size = New System.Drawing.Size(83, 20)
        Me.cmdLocate.TabIndex = 0
        Me.cmdLocate.Text = "Locate"
        Me.cmdLocate.UseVisualStyleBackColor = True
        '
        'txtWallNumber
        '
        Me.txtWallNumber.Location = New System.Drawing.Point(136, 12)
        Me.txtWallNumber.Name = "txtWallNumber"
        Me.txtWallNumber.Size = New System.Drawing.Size(163, 20)
        Me.txtWallNumber.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Enter the Wall Number:"
        '
        'cmdLoad
        '
        Me.cmdLoad.Enabled = False
        Me.cmdLoad.Location = New System.Drawing.Point(257, 37)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(130, 25)
        Me.cmdLoad.TabIndex = 3
        Me.cmdLoad.Text = "Load Wall Information"
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'frmLocateWall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 66)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtWallNumber)
        Me.Controls.Add(Me.cmdLocate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmLocateWall"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Locate a Wall"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdLocate As System.Windows.Forms.Button
    Friend WithEvents txtWallNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
End Class
