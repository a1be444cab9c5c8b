<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectWall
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
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdGotoWall = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'cmdView
        '
        Me.cmdView.Location = New System.Drawing.Point(174, 229)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(108, 23)
        Me.cmdView.TabIndex = 0
        Me.cmdView.Text = "View Wall Data"
        Me.cmdView.UseVisualStyleBackColor = True
        '
        'cmdGotoWall
        '
        Me.cmdGotoWall.Location = New System.Drawing.Point(44, 229)
        Me.cmdGotoWall.Name = "cmdGotoWall"
        Me.cmdGotoWall.Size = New System.Drawing.Size(124, 23)
        Me.cmdGotoWall.TabIndex = 1
        Me.cmdGotoWall.Text = "Goto Wall Location"
        Me.cmdGotoWall.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 12)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(268, 212)
        Me.ListBox1.TabIndex = 2
        '
        'frmSelectWall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.cmdGotoWall)
        Me.Controls.Add(Me.cmdView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSelectWall"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Wall"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdGotoWall As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
End Class
