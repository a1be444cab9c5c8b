<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectByAttribute
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdNOT As System.Windows.Forms.Button
    Friend WithEvents ConditionsList As System.Windows.Forms.ListBox
    Friend WithEvents ValueBox As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents NotEqualButton As System.Windows.Forms.RadioButton
    Friend WithEvents EqualButton As System.Windows.Forms.RadioButton
    Friend WithEvents PropertyBox As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAddCondition As System.Windows.Forms.Button
    Friend WithEvents cmdOR As System.Windows.Forms.Button
    Friend WithEvents cmdAnd As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveCondition As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdNOT = New System.Windows.Forms.Button
        Me.ConditionsList = New System.Windows.Forms.ListBox
        Me.ValueBox = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.NotEqualButton = New System.Windows.Forms.RadioButton
        Me.EqualButton = New System.Windows.Forms.RadioButton
        Me.PropertyBox = New System.Windows.Forms.ComboBox
        Me.cmdAddCondition = New System.Windows.Forms.Button
        Me.cmdOR = New System.Windows.Forms.Button
        Me.cmdAnd = New System.Windows.Forms.Button
        Me.cmdRemoveCondition = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdDone = New System.Windows.Forms.Button
        Me.lblSelected = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdNOT
        '
        Me.cmdNOT.Enabled = False
        Me.cmdNOT.Location = New System.Drawing.Point(8, 256)
        Me.cmdNOT.Name = "cmdNOT"
        Me.cmdNOT.Size = New System.Drawing.Size(168, 24)
        Me.cmdNOT.TabIndex = 40
        Me.cmdNOT.Text = "not"
        '
        'ConditionsList
        '
        Me.ConditionsList.HorizontalScrollbar = True
        Me.ConditionsList.Location = New System.Drawing.Point(176, 32)
        Me.ConditionsList.Name = "ConditionsList"
        Me.ConditionsList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ConditionsList.Size = New System.Drawing.Size(336, 251)
        Me.ConditionsList.TabIndex = 34
        '
        'ValueBox
        '
        Me.ValueBox.DropDownWidth = 450
        Me.ValueBox.Location = New System.Drawing.Point(8, 96)
        Me.ValueBox.Name = "ValueBox"
        Me.ValueBox.Size = New System.Drawing.Size(168, 21)
        Me.ValueBox.TabIndex = 33
        Me.ValueBox.Text = "Select Value"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.NotEqualButton)
        Me.GroupBox4.Controls.Add(Me.EqualButton)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(168, 32)
        Me.GroupBox4.TabIndex = 32
        Me.GroupBox4.TabStop = False
        '
        'NotEqualButton
        '
        Me.NotEqualButton.Location = New System.Drawing.Point(96, 8)
        Me.NotEqualButton.Name = "NotEqualButton"
        Me.NotEqualButton.Size = New System.Drawing.Size(56, 16)
        Me.NotEqualButton.TabIndex = 1
        Me.NotEqualButton.Text = "Not ="
        '
        'EqualButton
        '
        Me.EqualButton.Checked = True
        Me.EqualButton.Location = New System.Drawing.Point(24, 8)
        Me.EqualButton.Name = "EqualButton"
        Me.EqualButton.Size = New System.Drawing.Size(56, 16)
        Me.EqualButton.TabIndex = 0
        Me.EqualButton.TabStop = True
        Me.EqualButton.Text = "="
        '
        'PropertyBox
        '
        Me.PropertyBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PropertyBox.DropDownWidth = 450
        Me.PropertyBox.Location = New System.Drawing.Point(8, 32)
        Me.PropertyBox.Name = "PropertyBox"
        Me.PropertyBox.Size = New System.Drawing.Size(168, 21)
        Me.PropertyBox.TabIndex = 31
        '
        'cmdAddCondition
        '
        Me.cmdAddCondition.Enabled = False
        Me.cmdAddCondition.Location = New System.Drawing.Point(8, 120)
        Me.cmdAddCondition.Name = "cmdAddCondition"
        Me.cmdAddCondition.Size = New System.Drawing.Size(168, 24)
        Me.cmdAddCondition.TabIndex = 39
        Me.cmdAddCondition.Text = "Add Condition"
        '
        'cmdOR
        '
        Me.cmdOR.Enabled = False
        Me.cmdOR.Location = New System.Drawing.Point(8, 232)
        Me.cmdOR.Name = "cmdOR"
        Me.cmdOR.Size = New System.Drawing.Size(168, 24)
        Me.cmdOR.TabIndex = 38
        Me.cmdOR.Text = "or"
        '
        'cmdAnd
        '
        Me.cmdAnd.Enabled = False
        Me.cmdAnd.Location = New System.Drawing.Point(8, 208)
        Me.cmdAnd.Name = "cmdAnd"
        Me.cmdAnd.Size = New System.Drawing.Size(168, 24)
        Me.cmdAnd.TabIndex = 37
        Me.cmdAnd.Text = "and"
        '
        'cmdRemoveCondition
        '
        Me.cmdRemoveCondition.Enabled = False
        Me.cmdRemoveCondition.Location = New System.Drawing.Point(8, 144)
        Me.cmdRemoveCondition.Name = "cmdRemoveCondition"
        Me.cmdRemoveCondition.Size = New System.Drawing.Size(168, 24)
        Me.cmdRemoveCondition.TabIndex = 36
        Me.cmdRemoveCondition.Text = "Remove Condition"
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(8, 168)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(168, 24)
        Me.cmdClear.TabIndex = 35
        Me.cmdClear.Text = "Clear Conditions"
        '
        'cmdDone
        '
        Me.cmdDone.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdDone.Location = New System.Drawing.Point(8, 344)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(504, 40)
        Me.cmdDone.TabIndex = 41
        Me.cmdDone.Text = "Done"
        '
        'lblSelected
        '
        Me.lblSelected.Location = New System.Drawing.Point(8, 328)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(504, 16)
        Me.lblSelected.TabIndex = 42
        Me.lblSelected.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSelect
        '
        Me.cmdSelect.Location = New System.Drawing.Point(8, 288)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(504, 32)
        Me.cmdSelect.TabIndex = 43
        Me.cmdSelect.Text = "Select By Attributes"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS Reference Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(504, 32)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Select Walls By Attributes."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSelectByAttribute
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 390)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.cmdDone)
        Me.Controls.Add(Me.cmdNOT)
        Me.Controls.Add(Me.ConditionsList)
        Me.Controls.Add(Me.ValueBox)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PropertyBox)
        Me.Controls.Add(Me.cmdAddCondition)
        Me.Controls.Add(Me.cmdOR)
        Me.Controls.Add(Me.cmdAnd)
        Me.Controls.Add(Me.cmdRemoveCondition)
        Me.Controls.Add(Me.cmdClear)
        Me.Name = "frmSelectByAttribute"
        Me.Text = "Select Walls By Attributes."
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdDone As System.Windows.Forms.Button
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
