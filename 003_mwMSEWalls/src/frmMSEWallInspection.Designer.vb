Partial Class frmMSEWallInspection
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInspectors = New System.Windows.Forms.TextBox()
        Me.txtObservations = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdGeneralPhotos = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox66 = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ComboBox67 = New System.Windows.Forms.ComboBox()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.ComboBox68 = New System.Windows.Forms.ComboBox()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.ComboBox69 = New System.Windows.Forms.ComboBox()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.ComboBox70 = New System.Windows.Forms.ComboBox()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.ComboBox71 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.ComboBox72 = New System.Windows.Forms.ComboBox()
        Me.Button72 = New System.Windows.Forms.Button()
        Me.ComboBox73 = New System.Windows.Forms.ComboBox()
        Me.Button73 = New System.Windows.Forms.Button()
        Me.ComboBox74 = New System.Windows.Forms.ComboBox()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.ComboBox75 = New System.Windows.Forms.ComboBox()
        Me.Button75 = New System.Windows.Forms.Button()
        Me.ComboBox76 = New System.Windows.Forms.ComboBox()
        Me.Button76 = New System.Windows.Forms.Button()
        Me.ComboBox77 = New System.Windows.Forms.ComboBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.ComboBox56 = New System.Windows.Forms.ComboBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.ComboBox65 = New System.Windows.Forms.ComboBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.ComboBox64 = New System.Windows.Forms.ComboBox()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.ComboBox63 = New System.Windows.Forms.ComboBox()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.ComboBox62 = New System.Windows.Forms.ComboBox()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.ComboBox61 = New System.Windows.Forms.ComboBox()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.ComboBox60 = New System.Windows.Forms.ComboBox()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.ComboBox59 = New System.Windows.Forms.ComboBox()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.ComboBox58 = New System.Windows.Forms.ComboBox()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.ComboBox57 = New System.Windows.Forms.ComboBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.ComboBox55 = New System.Windows.Forms.ComboBox()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.ComboBox54 = New System.Windows.Forms.ComboBox()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.ComboBox53 = New System.Windows.Forms.ComboBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.ComboBox52 = New System.Windows.Forms.ComboBox()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.ComboBox51 = New System.Windows.Forms.ComboBox()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.ComboBox50 = New System.Windows.Forms.ComboBox()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.ComboBox49 = New System.Windows.Forms.ComboBox()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.ComboBox48 = New System.Windows.Forms.ComboBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Button77 = New System.Windows.Forms.Button()
        Me.ComboBox78 = New System.Windows.Forms.ComboBox()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.ComboBox47 = New System.Windows.Forms.ComboBox()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.ComboBox46 = New System.Windows.Forms.ComboBox()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.ComboBox45 = New System.Windows.Forms.ComboBox()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.ComboBox44 = New System.Windows.Forms.ComboBox()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.ComboBox43 = New System.Windows.Forms.ComboBox()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.ComboBox42 = New System.Windows.Forms.ComboBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.ComboBox41 = New System.Windows.Forms.ComboBox()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.ComboBox40 = New System.Windows.Forms.ComboBox()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.ComboBox39 = New System.Windows.Forms.ComboBox()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.ComboBox38 = New System.Windows.Forms.ComboBox()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.ComboBox37 = New System.Windows.Forms.ComboBox()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.ComboBox36 = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.ComboBox35 = New System.Windows.Forms.ComboBox()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.ComboBox34 = New System.Windows.Forms.ComboBox()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.ComboBox33 = New System.Windows.Forms.ComboBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.ComboBox32 = New System.Windows.Forms.ComboBox()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.ComboBox31 = New System.Windows.Forms.ComboBox()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.ComboBox30 = New System.Windows.Forms.ComboBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.ComboBox29 = New System.Windows.Forms.ComboBox()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.ComboBox28 = New System.Windows.Forms.ComboBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.ComboBox27 = New System.Windows.Forms.ComboBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.ComboBox26 = New System.Windows.Forms.ComboBox()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.ComboBox25 = New System.Windows.Forms.ComboBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.ComboBox24 = New System.Windows.Forms.ComboBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TabPage8.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(12, 24)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowTodayCircle = False
        Me.MonthCalendar1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Inspection Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(199, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Inspector Names:"
        '
        'txtInspectors
        '
        Me.txtInspectors.Location = New System.Drawing.Point(202, 23)
        Me.txtInspectors.Name = "txtInspectors"
        Me.txtInspectors.Size = New System.Drawing.Size(477, 20)
        Me.txtInspectors.TabIndex = 5
        '
        'txtObservations
        '
        Me.txtObservations.Location = New System.Drawing.Point(6, 16)
        Me.txtObservations.Multiline = True
        Me.txtObservations.Name = "txtObservations"
        Me.txtObservations.Size = New System.Drawing.Size(227, 108)
        Me.txtObservations.TabIndex = 6
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(685, 7)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(194, 85)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "Save And Exit"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdGeneralPhotos
        '
        Me.cmdGeneralPhotos.Location = New System.Drawing.Point(685, 98)
        Me.cmdGeneralPhotos.Name = "cmdGeneralPhotos"
        Me.cmdGeneralPhotos.Size = New System.Drawing.Size(194, 81)
        Me.cmdGeneralPhotos.TabIndex = 8
        Me.cmdGeneralPhotos.Text = "General Photos Of Wall At Time Of Inspection"
        Me.cmdGeneralPhotos.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(678, 321)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(179, 23)
        Me.Button1.TabIndex = 55
        Me.Button1.Text = "There are 0 Photos of This Issue"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox66
        '
        Me.ComboBox66.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox66.FormattingEnabled = True
        Me.ComboBox66.Location = New System.Drawing.Point(453, 321)
        Me.ComboBox66.Name = "ComboBox66"
        Me.ComboBox66.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox66.TabIndex = 54
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(678, 270)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(179, 23)
        Me.Button2.TabIndex = 53
        Me.Button2.Text = "There are 0 Photos of This Issue"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ComboBox67
        '
        Me.ComboBox67.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox67.FormattingEnabled = True
        Me.ComboBox67.Location = New System.Drawing.Point(453, 270)
        Me.ComboBox67.Name = "ComboBox67"
        Me.ComboBox67.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox67.TabIndex = 52
        '
        'Button67
        '
        Me.Button67.Location = New System.Drawing.Point(678, 210)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(179, 23)
        Me.Button67.TabIndex = 51
        Me.Button67.Text = "There are 0 Photos of This Issue"
        Me.Button67.UseVisualStyleBackColor = True
        '
        'ComboBox68
        '
        Me.ComboBox68.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox68.FormattingEnabled = True
        Me.ComboBox68.Location = New System.Drawing.Point(453, 210)
        Me.ComboBox68.Name = "ComboBox68"
        Me.ComboBox68.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox68.TabIndex = 50
        '
        'Button68
        '
        Me.Button68.Location = New System.Drawing.Point(678, 164)
        Me.Button68.Name = "Button68"
        Me.Button68.Size = New System.Drawing.Size(179, 23)
        Me.Button68.TabIndex = 49
        Me.Button68.Text = "There are 0 Photos of This Issue"
        Me.Button68.UseVisualStyleBackColor = True
        '
        'ComboBox69
        '
        Me.ComboBox69.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox69.FormattingEnabled = True
        Me.ComboBox69.Location = New System.Drawing.Point(551, 164)
        Me.ComboBox69.Name = "ComboBox69"
        Me.ComboBox69.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox69.TabIndex = 48
        '
        'Button69
        '
        Me.Button69.Location = New System.Drawing.Point(678, 68)
        Me.Button69.Name = "Button69"
        Me.Button69.Size = New System.Drawing.Size(179, 23)
        Me.Button69.TabIndex = 47
        Me.Button69.Text = "There are 0 Photos of This Issue"
        Me.Button69.UseVisualStyleBackColor = True
        '
        'ComboBox70
        '
        Me.ComboBox70.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox70.FormattingEnabled = True
        Me.ComboBox70.Location = New System.Drawing.Point(357, 68)
        Me.ComboBox70.Name = "ComboBox70"
        Me.ComboBox70.Size = New System.Drawing.Size(315, 21)
        Me.ComboBox70.TabIndex = 46
        '
        'Button70
        '
        Me.Button70.Location = New System.Drawing.Point(678, 12)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(179, 23)
        Me.Button70.TabIndex = 45
        Me.Button70.Text = "There are 0 Photos of This Issue"
        Me.Button70.UseVisualStyleBackColor = True
        '
        'ComboBox71
        '
        Me.ComboBox71.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox71.FormattingEnabled = True
        Me.ComboBox71.Location = New System.Drawing.Point(357, 12)
        Me.ComboBox71.Name = "ComboBox71"
        Me.ComboBox71.Size = New System.Drawing.Size(315, 21)
        Me.ComboBox71.TabIndex = 44
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(339, 380)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(116, 20)
        Me.TextBox1.TabIndex = 18
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(109, 347)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(116, 20)
        Me.TextBox2.TabIndex = 17
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(109, 298)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(116, 20)
        Me.TextBox23.TabIndex = 16
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(109, 244)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(116, 20)
        Me.TextBox24.TabIndex = 15
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(235, 471)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(116, 20)
        Me.TextBox25.TabIndex = 14
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(109, 40)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(116, 20)
        Me.TextBox26.TabIndex = 13
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(29, 301)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(74, 13)
        Me.Label92.TabIndex = 12
        Me.Label92.Text = "Measurement:"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(6, 383)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(323, 13)
        Me.Label93.TabIndex = 11
        Me.Label93.Text = "Maximum Height of wall burial line above surrounding ground level?"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(6, 331)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(0, 13)
        Me.Label94.TabIndex = 10
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(29, 350)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(74, 13)
        Me.Label95.TabIndex = 9
        Me.Label95.Text = "Measurement:"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(6, 326)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(368, 13)
        Me.Label96.TabIndex = 8
        Me.Label96.Text = "Please record the max slope behind the wall? (Percentage of Wall affected?)"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(6, 280)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(398, 13)
        Me.Label97.TabIndex = 7
        Me.Label97.Text = "Please record the max slope in the front of the wall? (Percentage of Wall affecte" & _
            "d?)"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(29, 247)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(74, 13)
        Me.Label98.TabIndex = 6
        Me.Label98.Text = "Measurement:"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(6, 215)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(433, 13)
        Me.Label99.TabIndex = 5
        Me.Label99.Text = "Is there a slope greatere than H 1.5 V 1 in front of the wall? (Percentage of Wal" & _
            "l affected?)"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(155, 474)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(74, 13)
        Me.Label100.TabIndex = 4
        Me.Label100.Text = "Measurement:"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(6, 150)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(660, 13)
        Me.Label101.TabIndex = 3
        Me.Label101.Text = "Is there a four foot bench along the base of the wall before the slope changes? I" & _
            "f not record width of bench (Percentage of Wall affected?)"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(6, 73)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(290, 13)
        Me.Label102.TabIndex = 2
        Me.Label102.Text = "Is the leveling pad exposed? (Percentage of Wall affected?)"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(29, 43)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(74, 13)
        Me.Label103.TabIndex = 1
        Me.Label103.Text = "Measurement:"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(6, 17)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(345, 13)
        Me.Label104.TabIndex = 0
        Me.Label104.Text = "What is the location/depth of level pad? (Percentage of Wall affected?)"
        '
        'Button71
        '
        Me.Button71.Location = New System.Drawing.Point(678, 321)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(179, 23)
        Me.Button71.TabIndex = 55
        Me.Button71.Text = "There are 0 Photos of This Issue"
        Me.Button71.UseVisualStyleBackColor = True
        '
        'ComboBox72
        '
        Me.ComboBox72.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox72.FormattingEnabled = True
        Me.ComboBox72.Location = New System.Drawing.Point(453, 321)
        Me.ComboBox72.Name = "ComboBox72"
        Me.ComboBox72.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox72.TabIndex = 54
        '
        'Button72
        '
        Me.Button72.Location = New System.Drawing.Point(678, 270)
        Me.Button72.Name = "Button72"
        Me.Button72.Size = New System.Drawing.Size(179, 23)
        Me.Button72.TabIndex = 53
        Me.Button72.Text = "There are 0 Photos of This Issue"
        Me.Button72.UseVisualStyleBackColor = True
        '
        'ComboBox73
        '
        Me.ComboBox73.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox73.FormattingEnabled = True
        Me.ComboBox73.Location = New System.Drawing.Point(453, 270)
        Me.ComboBox73.Name = "ComboBox73"
        Me.ComboBox73.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox73.TabIndex = 52
        '
        'Button73
        '
        Me.Button73.Location = New System.Drawing.Point(678, 210)
        Me.Button73.Name = "Button73"
        Me.Button73.Size = New System.Drawing.Size(179, 23)
        Me.Button73.TabIndex = 51
        Me.Button73.Text = "There are 0 Photos of This Issue"
        Me.Button73.UseVisualStyleBackColor = True
        '
        'ComboBox74
        '
        Me.ComboBox74.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox74.FormattingEnabled = True
        Me.ComboBox74.Location = New System.Drawing.Point(453, 210)
        Me.ComboBox74.Name = "ComboBox74"
        Me.ComboBox74.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox74.TabIndex = 50
        '
        'Button74
        '
        Me.Button74.Location = New System.Drawing.Point(678, 164)
        Me.Button74.Name = "Button74"
        Me.Button74.Size = New System.Drawing.Size(179, 23)
        Me.Button74.TabIndex = 49
        Me.Button74.Text = "There are 0 Photos of This Issue"
        Me.Button74.UseVisualStyleBackColor = True
        '
        'ComboBox75
        '
        Me.ComboBox75.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox75.FormattingEnabled = True
        Me.ComboBox75.Location = New System.Drawing.Point(551, 164)
        Me.ComboBox75.Name = "ComboBox75"
        Me.ComboBox75.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox75.TabIndex = 48
        '
        'Button75
        '
        Me.Button75.Location = New System.Drawing.Point(678, 68)
        Me.Button75.Name = "Button75"
        Me.Button75.Size = New System.Drawing.Size(179, 23)
        Me.Button75.TabIndex = 47
        Me.Button75.Text = "There are 0 Photos of This Issue"
        Me.Button75.UseVisualStyleBackColor = True
        '
        'ComboBox76
        '
        Me.ComboBox76.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox76.FormattingEnabled = True
        Me.ComboBox76.Location = New System.Drawing.Point(357, 68)
        Me.ComboBox76.Name = "ComboBox76"
        Me.ComboBox76.Size = New System.Drawing.Size(315, 21)
        Me.ComboBox76.TabIndex = 46
        '
        'Button76
        '
        Me.Button76.Location = New System.Drawing.Point(678, 12)
        Me.Button76.Name = "Button76"
        Me.Button76.Size = New System.Drawing.Size(179, 23)
        Me.Button76.TabIndex = 45
        Me.Button76.Text = "There are 0 Photos of This Issue"
        Me.Button76.UseVisualStyleBackColor = True
        '
        'ComboBox77
        '
        Me.ComboBox77.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox77.FormattingEnabled = True
        Me.ComboBox77.Location = New System.Drawing.Point(357, 12)
        Me.ComboBox77.Name = "ComboBox77"
        Me.ComboBox77.Size = New System.Drawing.Size(315, 21)
        Me.ComboBox77.TabIndex = 44
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(339, 380)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(116, 20)
        Me.TextBox27.TabIndex = 18
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(109, 347)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(116, 20)
        Me.TextBox28.TabIndex = 17
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(109, 298)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(116, 20)
        Me.TextBox29.TabIndex = 16
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(109, 244)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(116, 20)
        Me.TextBox30.TabIndex = 15
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(235, 471)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(116, 20)
        Me.TextBox31.TabIndex = 14
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(109, 40)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(116, 20)
        Me.TextBox32.TabIndex = 13
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(29, 301)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(74, 13)
        Me.Label105.TabIndex = 12
        Me.Label105.Text = "Measurement:"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(6, 383)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(323, 13)
        Me.Label106.TabIndex = 11
        Me.Label106.Text = "Maximum Height of wall burial line above surrounding ground level?"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(6, 331)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(0, 13)
        Me.Label107.TabIndex = 10
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(29, 350)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(74, 13)
        Me.Label108.TabIndex = 9
        Me.Label108.Text = "Measurement:"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(6, 326)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(368, 13)
        Me.Label109.TabIndex = 8
        Me.Label109.Text = "Please record the max slope behind the wall? (Percentage of Wall affected?)"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(6, 280)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(398, 13)
        Me.Label110.TabIndex = 7
        Me.Label110.Text = "Please record the max slope in the front of the wall? (Percentage of Wall affecte" & _
            "d?)"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(29, 247)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(74, 13)
        Me.Label111.TabIndex = 6
        Me.Label111.Text = "Measurement:"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(6, 215)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(433, 13)
        Me.Label112.TabIndex = 5
        Me.Label112.Text = "Is there a slope greatere than H 1.5 V 1 in front of the wall? (Percentage of Wal" & _
            "l affected?)"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(155, 474)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(74, 13)
        Me.Label113.TabIndex = 4
        Me.Label113.Text = "Measurement:"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(6, 150)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(660, 13)
        Me.Label114.TabIndex = 3
        Me.Label114.Text = "Is there a four foot bench along the base of the wall before the slope changes? I" & _
            "f not record width of bench (Percentage of Wall affected?)"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(6, 73)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(290, 13)
        Me.Label115.TabIndex = 2
        Me.Label115.Text = "Is the leveling pad exposed? (Percentage of Wall affected?)"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(29, 43)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(74, 13)
        Me.Label116.TabIndex = 1
        Me.Label116.Text = "Measurement:"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(6, 17)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(345, 13)
        Me.Label117.TabIndex = 0
        Me.Label117.Text = "What is the location/depth of level pad? (Percentage of Wall affected?)"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TextBox40)
        Me.TabPage8.Controls.Add(Me.Label126)
        Me.TabPage8.Controls.Add(Me.Button58)
        Me.TabPage8.Controls.Add(Me.ComboBox56)
        Me.TabPage8.Controls.Add(Me.Label81)
        Me.TabPage8.Controls.Add(Me.ComboBox65)
        Me.TabPage8.Controls.Add(Me.CheckBox2)
        Me.TabPage8.Controls.Add(Me.Button66)
        Me.TabPage8.Controls.Add(Me.ComboBox64)
        Me.TabPage8.Controls.Add(Me.Button65)
        Me.TabPage8.Controls.Add(Me.ComboBox63)
        Me.TabPage8.Controls.Add(Me.Button64)
        Me.TabPage8.Controls.Add(Me.ComboBox62)
        Me.TabPage8.Controls.Add(Me.Button63)
        Me.TabPage8.Controls.Add(Me.ComboBox61)
        Me.TabPage8.Controls.Add(Me.Button62)
        Me.TabPage8.Controls.Add(Me.ComboBox60)
        Me.TabPage8.Controls.Add(Me.Button61)
        Me.TabPage8.Controls.Add(Me.ComboBox59)
        Me.TabPage8.Controls.Add(Me.Button60)
        Me.TabPage8.Controls.Add(Me.ComboBox58)
        Me.TabPage8.Controls.Add(Me.Button59)
        Me.TabPage8.Controls.Add(Me.ComboBox57)
        Me.TabPage8.Controls.Add(Me.Label91)
        Me.TabPage8.Controls.Add(Me.Label90)
        Me.TabPage8.Controls.Add(Me.Label89)
        Me.TabPage8.Controls.Add(Me.Label88)
        Me.TabPage8.Controls.Add(Me.Label87)
        Me.TabPage8.Controls.Add(Me.Label86)
        Me.TabPage8.Controls.Add(Me.Label85)
        Me.TabPage8.Controls.Add(Me.Label84)
        Me.TabPage8.Controls.Add(Me.Label83)
        Me.TabPage8.Controls.Add(Me.Label82)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(872, 517)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Text = "Miscellaneous"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(9, 458)
        Me.TextBox40.Multiline = True
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(857, 53)
        Me.TextBox40.TabIndex = 86
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(6, 442)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(108, 13)
        Me.Label126.TabIndex = 85
        Me.Label126.Text = "Miscellaneous Notes:"
        '
        'Button58
        '
        Me.Button58.Location = New System.Drawing.Point(687, 16)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(179, 23)
        Me.Button58.TabIndex = 84
        Me.Button58.TabStop = False
        Me.Button58.Text = "There are 0 Photos of This Issue"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'ComboBox56
        '
        Me.ComboBox56.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox56.FormattingEnabled = True
        Me.ComboBox56.Location = New System.Drawing.Point(414, 16)
        Me.ComboBox56.Name = "ComboBox56"
        Me.ComboBox56.Size = New System.Drawing.Size(267, 21)
        Me.ComboBox56.TabIndex = 83
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(6, 21)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(383, 13)
        Me.Label81.TabIndex = 82
        Me.Label81.Text = "Are there acute angles as part of the MSE Wall? (Percentage of Wall affected?)"
        '
        'ComboBox65
        '
        Me.ComboBox65.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox65.FormattingEnabled = True
        Me.ComboBox65.Location = New System.Drawing.Point(129, 96)
        Me.ComboBox65.Name = "ComboBox65"
        Me.ComboBox65.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox65.TabIndex = 81
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(363, 66)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(195, 17)
        Me.CheckBox2.TabIndex = 80
        Me.CheckBox2.Text = "Yes an initial drawing was available."
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Button66
        '
        Me.Button66.Location = New System.Drawing.Point(687, 390)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(179, 23)
        Me.Button66.TabIndex = 79
        Me.Button66.TabStop = False
        Me.Button66.Text = "There are 0 Photos of This Issue"
        Me.Button66.UseVisualStyleBackColor = True
        '
        'ComboBox64
        '
        Me.ComboBox64.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox64.FormattingEnabled = True
        Me.ComboBox64.Location = New System.Drawing.Point(560, 390)
        Me.ComboBox64.Name = "ComboBox64"
        Me.ComboBox64.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox64.TabIndex = 78
        '
        'Button65
        '
        Me.Button65.Location = New System.Drawing.Point(687, 353)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(179, 23)
        Me.Button65.TabIndex = 77
        Me.Button65.TabStop = False
        Me.Button65.Text = "There are 0 Photos of This Issue"
        Me.Button65.UseVisualStyleBackColor = True
        '
        'ComboBox63
        '
        Me.ComboBox63.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox63.FormattingEnabled = True
        Me.ComboBox63.Location = New System.Drawing.Point(560, 353)
        Me.ComboBox63.Name = "ComboBox63"
        Me.ComboBox63.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox63.TabIndex = 76
        '
        'Button64
        '
        Me.Button64.Location = New System.Drawing.Point(687, 317)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(179, 23)
        Me.Button64.TabIndex = 75
        Me.Button64.TabStop = False
        Me.Button64.Text = "There are 0 Photos of This Issue"
        Me.Button64.UseVisualStyleBackColor = True
        '
        'ComboBox62
        '
        Me.ComboBox62.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox62.FormattingEnabled = True
        Me.ComboBox62.Location = New System.Drawing.Point(560, 317)
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox62.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox62.TabIndex = 74
        '
        'Button63
        '
        Me.Button63.Location = New System.Drawing.Point(687, 282)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(179, 23)
        Me.Button63.TabIndex = 73
        Me.Button63.TabStop = False
        Me.Button63.Text = "There are 0 Photos of This Issue"
        Me.Button63.UseVisualStyleBackColor = True
        '
        'ComboBox61
        '
        Me.ComboBox61.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox61.FormattingEnabled = True
        Me.ComboBox61.Location = New System.Drawing.Point(560, 282)
        Me.ComboBox61.Name = "ComboBox61"
        Me.ComboBox61.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox61.TabIndex = 72
        '
        'Button62
        '
        Me.Button62.Location = New System.Drawing.Point(687, 222)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(179, 23)
        Me.Button62.TabIndex = 71
        Me.Button62.TabStop = False
        Me.Button62.Text = "There are 0 Photos of This Issue"
        Me.Button62.UseVisualStyleBackColor = True
        '
        'ComboBox60
        '
        Me.ComboBox60.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox60.FormattingEnabled = True
        Me.ComboBox60.Location = New System.Drawing.Point(560, 222)
        Me.ComboBox60.Name = "ComboBox60"
        Me.ComboBox60.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox60.TabIndex = 70
        '
        'Button61
        '
        Me.Button61.Location = New System.Drawing.Point(687, 190)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(179, 23)
        Me.Button61.TabIndex = 69
        Me.Button61.TabStop = False
        Me.Button61.Text = "There are 0 Photos of This Issue"
        Me.Button61.UseVisualStyleBackColor = True
        '
        'ComboBox59
        '
        Me.ComboBox59.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox59.FormattingEnabled = True
        Me.ComboBox59.Location = New System.Drawing.Point(560, 190)
        Me.ComboBox59.Name = "ComboBox59"
        Me.ComboBox59.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox59.TabIndex = 68
        '
        'Button60
        '
        Me.Button60.Location = New System.Drawing.Point(687, 158)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(179, 23)
        Me.Button60.TabIndex = 67
        Me.Button60.TabStop = False
        Me.Button60.Text = "There are 0 Photos of This Issue"
        Me.Button60.UseVisualStyleBackColor = True
        '
        'ComboBox58
        '
        Me.ComboBox58.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox58.FormattingEnabled = True
        Me.ComboBox58.Location = New System.Drawing.Point(560, 158)
        Me.ComboBox58.Name = "ComboBox58"
        Me.ComboBox58.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox58.TabIndex = 66
        '
        'Button59
        '
        Me.Button59.Location = New System.Drawing.Point(687, 128)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(179, 23)
        Me.Button59.TabIndex = 65
        Me.Button59.TabStop = False
        Me.Button59.Text = "There are 0 Photos of This Issue"
        Me.Button59.UseVisualStyleBackColor = True
        '
        'ComboBox57
        '
        Me.ComboBox57.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox57.FormattingEnabled = True
        Me.ComboBox57.Location = New System.Drawing.Point(560, 128)
        Me.ComboBox57.Name = "ComboBox57"
        Me.ComboBox57.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox57.TabIndex = 64
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(6, 395)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(459, 13)
        Me.Label91.TabIndex = 9
        Me.Label91.Text = "Are the piles of other deck support systems located in abutment? (Percentage of W" & _
            "all affected?)"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(6, 358)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(477, 13)
        Me.Label90.TabIndex = 8
        Me.Label90.Text = "Have local property owners changed the initial dynamics of the wall? (Percentage o" & _
            "f Wall affected?)"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(6, 322)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(515, 13)
        Me.Label89.TabIndex = 7
        Me.Label89.Text = "Have there been any excavations or evidence of excavations near the wall? (Percen" & _
            "tage of Wall affected?)"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(6, 263)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(552, 13)
        Me.Label88.TabIndex = 6
        Me.Label88.Text = "Are there any irrigation, utilities, or intrusions that were not part of the init" & _
            "ial drawings? (Percentage of Wall affected?)"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(6, 227)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(553, 13)
        Me.Label87.TabIndex = 5
        Me.Label87.Text = "Are there any structures on or near wall that were not included in the initial dr" & _
            "awings? (Percentage of Wall affected?)"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(6, 195)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(396, 13)
        Me.Label86.TabIndex = 4
        Me.Label86.Text = "Was Geofoam used in the construction of the wall? (Percentage of Wall affected?)"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(6, 163)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(286, 13)
        Me.Label85.TabIndex = 3
        Me.Label85.Text = "Are the panels cast in place (Percentage of Wall affected?)"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(6, 133)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(394, 13)
        Me.Label84.TabIndex = 2
        Me.Label84.Text = "Is the layout in general accordance with drawings? (Percentage of Wall affected?)" & _
            ""
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(47, 99)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(76, 13)
        Me.Label83.TabIndex = 1
        Me.Label83.Text = "Drawing Type:"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(6, 67)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(341, 13)
        Me.Label82.TabIndex = 0
        Me.Label82.Text = "Are there available drawings for the wall? If so please indicate the type."
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TextBox39)
        Me.TabPage7.Controls.Add(Me.Label125)
        Me.TabPage7.Controls.Add(Me.Button57)
        Me.TabPage7.Controls.Add(Me.ComboBox55)
        Me.TabPage7.Controls.Add(Me.Button56)
        Me.TabPage7.Controls.Add(Me.ComboBox54)
        Me.TabPage7.Controls.Add(Me.Button55)
        Me.TabPage7.Controls.Add(Me.ComboBox53)
        Me.TabPage7.Controls.Add(Me.Label80)
        Me.TabPage7.Controls.Add(Me.Label79)
        Me.TabPage7.Controls.Add(Me.Label78)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(872, 517)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Impact And Collision"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(9, 458)
        Me.TextBox39.Multiline = True
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(857, 53)
        Me.TextBox39.TabIndex = 65
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(6, 442)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(136, 13)
        Me.Label125.TabIndex = 64
        Me.Label125.Text = "Impact And Collision Notes:"
        '
        'Button57
        '
        Me.Button57.Location = New System.Drawing.Point(687, 165)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(179, 23)
        Me.Button57.TabIndex = 63
        Me.Button57.TabStop = False
        Me.Button57.Text = "There are 0 Photos of This Issue"
        Me.Button57.UseVisualStyleBackColor = True
        '
        'ComboBox55
        '
        Me.ComboBox55.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox55.FormattingEnabled = True
        Me.ComboBox55.Location = New System.Drawing.Point(560, 165)
        Me.ComboBox55.Name = "ComboBox55"
        Me.ComboBox55.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox55.TabIndex = 62
        '
        'Button56
        '
        Me.Button56.Location = New System.Drawing.Point(687, 93)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(179, 23)
        Me.Button56.TabIndex = 61
        Me.Button56.TabStop = False
        Me.Button56.Text = "There are 0 Photos of This Issue"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'ComboBox54
        '
        Me.ComboBox54.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox54.FormattingEnabled = True
        Me.ComboBox54.Location = New System.Drawing.Point(560, 93)
        Me.ComboBox54.Name = "ComboBox54"
        Me.ComboBox54.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox54.TabIndex = 60
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(687, 50)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(179, 23)
        Me.Button55.TabIndex = 59
        Me.Button55.TabStop = False
        Me.Button55.Text = "There are 0 Photos of This Issue"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'ComboBox53
        '
        Me.ComboBox53.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox53.FormattingEnabled = True
        Me.ComboBox53.Location = New System.Drawing.Point(560, 50)
        Me.ComboBox53.Name = "ComboBox53"
        Me.ComboBox53.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox53.TabIndex = 58
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(6, 144)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(648, 13)
        Me.Label80.TabIndex = 2
        Me.Label80.Text = "Does it appear that the walls functionality and integtity has been compromised by" & _
            " a collision or accident?  (Percentage of Wall affected?)"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(6, 98)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(410, 13)
        Me.Label79.TabIndex = 1
        Me.Label79.Text = "Does it appear that the wall has been in an accident?  (Percentage of Wall affecte" & _
            "d?)"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(6, 55)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(453, 13)
        Me.Label78.TabIndex = 0
        Me.Label78.Text = "Are guard rails/walls protection in place at the base of the wall? (Percentage of" & _
            " Wall affected?)"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TextBox38)
        Me.TabPage6.Controls.Add(Me.Label124)
        Me.TabPage6.Controls.Add(Me.TextBox22)
        Me.TabPage6.Controls.Add(Me.CheckBox1)
        Me.TabPage6.Controls.Add(Me.Button54)
        Me.TabPage6.Controls.Add(Me.ComboBox52)
        Me.TabPage6.Controls.Add(Me.Button53)
        Me.TabPage6.Controls.Add(Me.ComboBox51)
        Me.TabPage6.Controls.Add(Me.Button52)
        Me.TabPage6.Controls.Add(Me.ComboBox50)
        Me.TabPage6.Controls.Add(Me.Button51)
        Me.TabPage6.Controls.Add(Me.ComboBox49)
        Me.TabPage6.Controls.Add(Me.Button50)
        Me.TabPage6.Controls.Add(Me.ComboBox48)
        Me.TabPage6.Controls.Add(Me.Label77)
        Me.TabPage6.Controls.Add(Me.Label76)
        Me.TabPage6.Controls.Add(Me.Label75)
        Me.TabPage6.Controls.Add(Me.Label74)
        Me.TabPage6.Controls.Add(Me.Label73)
        Me.TabPage6.Controls.Add(Me.Label72)
        Me.TabPage6.Controls.Add(Me.Label71)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(872, 517)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Metal Corrosion"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(9, 458)
        Me.TextBox38.Multiline = True
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(857, 53)
        Me.TextBox38.TabIndex = 63
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(6, 442)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(114, 13)
        Me.Label124.TabIndex = 62
        Me.Label124.Text = "Metal Corrosion Notes:"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(102, 181)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(116, 20)
        Me.TextBox22.TabIndex = 61
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(374, 153)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(141, 17)
        Me.CheckBox1.TabIndex = 60
        Me.CheckBox1.Text = "Yes a sample was taken"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(687, 232)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(179, 23)
        Me.Button54.TabIndex = 59
        Me.Button54.TabStop = False
        Me.Button54.Text = "There are 0 Photos of This Issue"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'ComboBox52
        '
        Me.ComboBox52.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox52.FormattingEnabled = True
        Me.ComboBox52.Location = New System.Drawing.Point(560, 232)
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox52.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox52.TabIndex = 58
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(687, 115)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(179, 23)
        Me.Button53.TabIndex = 57
        Me.Button53.TabStop = False
        Me.Button53.Text = "There are 0 Photos of This Issue"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'ComboBox51
        '
        Me.ComboBox51.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox51.FormattingEnabled = True
        Me.ComboBox51.Location = New System.Drawing.Point(560, 115)
        Me.ComboBox51.Name = "ComboBox51"
        Me.ComboBox51.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox51.TabIndex = 56
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(687, 86)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(179, 23)
        Me.Button52.TabIndex = 55
        Me.Button52.TabStop = False
        Me.Button52.Text = "There are 0 Photos of This Issue"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'ComboBox50
        '
        Me.ComboBox50.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox50.FormattingEnabled = True
        Me.ComboBox50.Location = New System.Drawing.Point(560, 86)
        Me.ComboBox50.Name = "ComboBox50"
        Me.ComboBox50.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox50.TabIndex = 54
        '
        'Button51
        '
        Me.Button51.Location = New System.Drawing.Point(687, 48)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(179, 23)
        Me.Button51.TabIndex = 53
        Me.Button51.TabStop = False
        Me.Button51.Text = "There are 0 Photos of This Issue"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'ComboBox49
        '
        Me.ComboBox49.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox49.FormattingEnabled = True
        Me.ComboBox49.Location = New System.Drawing.Point(560, 48)
        Me.ComboBox49.Name = "ComboBox49"
        Me.ComboBox49.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox49.TabIndex = 52
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(687, 15)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(179, 23)
        Me.Button50.TabIndex = 51
        Me.Button50.TabStop = False
        Me.Button50.Text = "There are 0 Photos of This Issue"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'ComboBox48
        '
        Me.ComboBox48.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox48.FormattingEnabled = True
        Me.ComboBox48.Location = New System.Drawing.Point(560, 15)
        Me.ComboBox48.Name = "ComboBox48"
        Me.ComboBox48.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox48.TabIndex = 50
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(5, 215)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(641, 13)
        Me.Label77.TabIndex = 6
        Me.Label77.Text = "Is there any indication of rebar corrosion( i.e. ""swelling bars"", rust, exposed m" & _
            "etal inside epoxy coating)? (Percentage of Wall affected?)"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(19, 184)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(77, 13)
        Me.Label76.TabIndex = 5
        Me.Label76.Text = "Measurement: "
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(6, 153)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(344, 13)
        Me.Label75.TabIndex = 4
        Me.Label75.Text = "If a resitivity sample was taken please indicate sample taken and depth."
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(6, 120)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(401, 13)
        Me.Label74.TabIndex = 3
        Me.Label74.Text = "If straps are exposed is there evidence of corrosion? (Percentage of Wall affecte" & _
            "d?)"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(6, 86)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(334, 13)
        Me.Label73.TabIndex = 2
        Me.Label73.Text = "Are any internal MSE straps exposed? (Percentage of Wall affected?)"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(6, 53)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(465, 13)
        Me.Label72.TabIndex = 1
        Me.Label72.Text = "Are there significant rust stains along the panel faces and/or joints (Percentage" & _
            " of Wall affected?)"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(6, 20)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(505, 13)
        Me.Label71.TabIndex = 0
        Me.Label71.Text = "Is there excessive corrosion on guard rails or or other metals near the wall? (Pe" & _
            "rcentage of Wall affected?)"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TextBox37)
        Me.TabPage5.Controls.Add(Me.Label123)
        Me.TabPage5.Controls.Add(Me.Label118)
        Me.TabPage5.Controls.Add(Me.Button77)
        Me.TabPage5.Controls.Add(Me.ComboBox78)
        Me.TabPage5.Controls.Add(Me.Button49)
        Me.TabPage5.Controls.Add(Me.ComboBox47)
        Me.TabPage5.Controls.Add(Me.Button48)
        Me.TabPage5.Controls.Add(Me.ComboBox46)
        Me.TabPage5.Controls.Add(Me.Button47)
        Me.TabPage5.Controls.Add(Me.ComboBox45)
        Me.TabPage5.Controls.Add(Me.Button46)
        Me.TabPage5.Controls.Add(Me.ComboBox44)
        Me.TabPage5.Controls.Add(Me.Button45)
        Me.TabPage5.Controls.Add(Me.ComboBox43)
        Me.TabPage5.Controls.Add(Me.Button44)
        Me.TabPage5.Controls.Add(Me.ComboBox42)
        Me.TabPage5.Controls.Add(Me.TextBox21)
        Me.TabPage5.Controls.Add(Me.TextBox20)
        Me.TabPage5.Controls.Add(Me.TextBox19)
        Me.TabPage5.Controls.Add(Me.TextBox18)
        Me.TabPage5.Controls.Add(Me.TextBox17)
        Me.TabPage5.Controls.Add(Me.TextBox16)
        Me.TabPage5.Controls.Add(Me.Label70)
        Me.TabPage5.Controls.Add(Me.Label69)
        Me.TabPage5.Controls.Add(Me.Label68)
        Me.TabPage5.Controls.Add(Me.Label67)
        Me.TabPage5.Controls.Add(Me.Label66)
        Me.TabPage5.Controls.Add(Me.Label65)
        Me.TabPage5.Controls.Add(Me.Label64)
        Me.TabPage5.Controls.Add(Me.Label63)
        Me.TabPage5.Controls.Add(Me.Label62)
        Me.TabPage5.Controls.Add(Me.Label61)
        Me.TabPage5.Controls.Add(Me.Label60)
        Me.TabPage5.Controls.Add(Me.Label59)
        Me.TabPage5.Controls.Add(Me.Label58)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(872, 517)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Foundation Conditions & External Stability"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(10, 458)
        Me.TextBox37.Multiline = True
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(857, 53)
        Me.TextBox37.TabIndex = 60
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(7, 442)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(235, 13)
        Me.Label123.TabIndex = 59
        Me.Label123.Text = "Foundation Conditions && External Stability Notes:"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(6, 110)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(343, 13)
        Me.Label118.TabIndex = 58
        Me.Label118.Text = "Is there cracking in the leveling pad? If so, please record the crack size"
        '
        'Button77
        '
        Me.Button77.Location = New System.Drawing.Point(678, 107)
        Me.Button77.Name = "Button77"
        Me.Button77.Size = New System.Drawing.Size(179, 23)
        Me.Button77.TabIndex = 57
        Me.Button77.TabStop = False
        Me.Button77.Text = "There are 0 Photos of This Issue"
        Me.Button77.UseVisualStyleBackColor = True
        '
        'ComboBox78
        '
        Me.ComboBox78.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox78.FormattingEnabled = True
        Me.ComboBox78.Location = New System.Drawing.Point(357, 107)
        Me.ComboBox78.Name = "ComboBox78"
        Me.ComboBox78.Size = New System.Drawing.Size(315, 21)
        Me.ComboBox78.TabIndex = 56
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(678, 331)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(179, 23)
        Me.Button49.TabIndex = 55
        Me.Button49.TabStop = False
        Me.Button49.Text = "There are 0 Photos of This Issue"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'ComboBox47
        '
        Me.ComboBox47.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox47.FormattingEnabled = True
        Me.ComboBox47.Location = New System.Drawing.Point(453, 331)
        Me.ComboBox47.Name = "ComboBox47"
        Me.ComboBox47.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox47.TabIndex = 54
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(678, 280)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(179, 23)
        Me.Button48.TabIndex = 53
        Me.Button48.TabStop = False
        Me.Button48.Text = "There are 0 Photos of This Issue"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'ComboBox46
        '
        Me.ComboBox46.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox46.FormattingEnabled = True
        Me.ComboBox46.Location = New System.Drawing.Point(453, 280)
        Me.ComboBox46.Name = "ComboBox46"
        Me.ComboBox46.Size = New System.Drawing.Size(219, 21)
        Me.ComboBox46.TabIndex = 52
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(678, 220)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(179, 23)
        Me.Button47.TabIndex = 51
        Me.Button47.TabStop = False
        Me.Button47.Text = "There are 0 Photos of This Issue"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'ComboBox45
        '
        Me.ComboBox45.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox45.FormattingEnabled = True
        Me.ComboBox45.Location = New System.Drawing.Point(463, 220)
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBox45.Size = New System.Drawing.Size(209, 21)
        Me.ComboBox45.TabIndex = 50
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(678, 174)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(179, 23)
        Me.Button46.TabIndex = 49
        Me.Button46.TabStop = False
        Me.Button46.Text = "There are 0 Photos of This Issue"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'ComboBox44
        '
        Me.ComboBox44.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox44.FormattingEnabled = True
        Me.ComboBox44.Location = New System.Drawing.Point(551, 174)
        Me.ComboBox44.Name = "ComboBox44"
        Me.ComboBox44.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox44.TabIndex = 48
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(678, 68)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(179, 23)
        Me.Button45.TabIndex = 47
        Me.Button45.TabStop = False
        Me.Button45.Text = "There are 0 Photos of This Issue"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'ComboBox43
        '
        Me.ComboBox43.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox43.FormattingEnabled = True
        Me.ComboBox43.Location = New System.Drawing.Point(357, 68)
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox43.Size = New System.Drawing.Size(315, 21)
        Me.ComboBox43.TabIndex = 46
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(678, 12)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(179, 23)
        Me.Button44.TabIndex = 45
        Me.Button44.TabStop = False
        Me.Button44.Text = "There are 0 Photos of This Issue"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'ComboBox42
        '
        Me.ComboBox42.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox42.FormattingEnabled = True
        Me.ComboBox42.Location = New System.Drawing.Point(375, 12)
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox42.Size = New System.Drawing.Size(297, 21)
        Me.ComboBox42.TabIndex = 44
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(339, 390)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(116, 20)
        Me.TextBox21.TabIndex = 18
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(109, 357)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(116, 20)
        Me.TextBox20.TabIndex = 17
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(109, 308)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(116, 20)
        Me.TextBox19.TabIndex = 16
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(109, 192)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(116, 20)
        Me.TextBox18.TabIndex = 15
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(109, 130)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(116, 20)
        Me.TextBox17.TabIndex = 14
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(109, 40)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(116, 20)
        Me.TextBox16.TabIndex = 13
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(29, 301)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(74, 13)
        Me.Label70.TabIndex = 12
        Me.Label70.Text = "Measurement:"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(6, 393)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(321, 13)
        Me.Label69.TabIndex = 11
        Me.Label69.Text = "Maximum height of wall burial line above surrounding ground level?"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(6, 331)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(0, 13)
        Me.Label68.TabIndex = 10
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(29, 350)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(74, 13)
        Me.Label67.TabIndex = 9
        Me.Label67.Text = "Measurement:"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(6, 336)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(368, 13)
        Me.Label66.TabIndex = 8
        Me.Label66.Text = "Please record the max slope behind the wall? (Percentage of Wall affected?)"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(6, 290)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(398, 13)
        Me.Label65.TabIndex = 7
        Me.Label65.Text = "Please record the max slope in the front of the wall? (Percentage of Wall affecte" & _
            "d?)"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(29, 185)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(74, 13)
        Me.Label64.TabIndex = 6
        Me.Label64.Text = "Measurement:"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(6, 225)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(427, 13)
        Me.Label63.TabIndex = 5
        Me.Label63.Text = "Is there a slope greater than H 1.5 V 1 in front of the wall? (Percentage of Wall" & _
            " affected?)"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(29, 133)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(74, 13)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "Measurement:"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(6, 160)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(660, 13)
        Me.Label61.TabIndex = 3
        Me.Label61.Text = "Is there a four foot bench along the base of the wall before the slope changes? I" & _
            "f not record width of bench (Percentage of Wall affected?)"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(6, 73)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(290, 13)
        Me.Label60.TabIndex = 2
        Me.Label60.Text = "Is the leveling pad exposed? (Percentage of Wall affected?)"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(29, 43)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(74, 13)
        Me.Label59.TabIndex = 1
        Me.Label59.Text = "Measurement:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(6, 17)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(345, 13)
        Me.Label58.TabIndex = 0
        Me.Label58.Text = "What is the location/depth of level pad? (Percentage of Wall affected?)"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TextBox36)
        Me.TabPage4.Controls.Add(Me.Label122)
        Me.TabPage4.Controls.Add(Me.TextBox15)
        Me.TabPage4.Controls.Add(Me.TextBox14)
        Me.TabPage4.Controls.Add(Me.TextBox13)
        Me.TabPage4.Controls.Add(Me.TextBox12)
        Me.TabPage4.Controls.Add(Me.TextBox11)
        Me.TabPage4.Controls.Add(Me.Button43)
        Me.TabPage4.Controls.Add(Me.ComboBox41)
        Me.TabPage4.Controls.Add(Me.Button42)
        Me.TabPage4.Controls.Add(Me.ComboBox40)
        Me.TabPage4.Controls.Add(Me.Button41)
        Me.TabPage4.Controls.Add(Me.ComboBox39)
        Me.TabPage4.Controls.Add(Me.Button40)
        Me.TabPage4.Controls.Add(Me.ComboBox38)
        Me.TabPage4.Controls.Add(Me.Button39)
        Me.TabPage4.Controls.Add(Me.ComboBox37)
        Me.TabPage4.Controls.Add(Me.Button38)
        Me.TabPage4.Controls.Add(Me.ComboBox36)
        Me.TabPage4.Controls.Add(Me.Label57)
        Me.TabPage4.Controls.Add(Me.Label55)
        Me.TabPage4.Controls.Add(Me.Label53)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.Label56)
        Me.TabPage4.Controls.Add(Me.Label54)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.Label50)
        Me.TabPage4.Controls.Add(Me.Label49)
        Me.TabPage4.Controls.Add(Me.Label48)
        Me.TabPage4.Controls.Add(Me.Label47)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(872, 517)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "MSE Top of Wall"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(9, 458)
        Me.TextBox36.Multiline = True
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(857, 53)
        Me.TextBox36.TabIndex = 58
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(6, 442)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(96, 13)
        Me.Label122.TabIndex = 57
        Me.Label122.Text = "Top of Wall Notes:"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(101, 314)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(141, 20)
        Me.TextBox15.TabIndex = 56
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(101, 256)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(141, 20)
        Me.TextBox14.TabIndex = 55
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(101, 196)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(141, 20)
        Me.TextBox13.TabIndex = 54
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(101, 139)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(141, 20)
        Me.TextBox12.TabIndex = 53
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(101, 79)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(141, 20)
        Me.TextBox11.TabIndex = 52
        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(687, 305)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(179, 23)
        Me.Button43.TabIndex = 51
        Me.Button43.TabStop = False
        Me.Button43.Text = "There are 0 Photos of This Issue"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'ComboBox41
        '
        Me.ComboBox41.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox41.FormattingEnabled = True
        Me.ComboBox41.Location = New System.Drawing.Point(560, 305)
        Me.ComboBox41.Name = "ComboBox41"
        Me.ComboBox41.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox41.TabIndex = 50
        '
        'Button42
        '
        Me.Button42.Location = New System.Drawing.Point(687, 243)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(179, 23)
        Me.Button42.TabIndex = 49
        Me.Button42.TabStop = False
        Me.Button42.Text = "There are 0 Photos of This Issue"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'ComboBox40
        '
        Me.ComboBox40.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox40.FormattingEnabled = True
        Me.ComboBox40.Location = New System.Drawing.Point(560, 243)
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox40.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox40.TabIndex = 48
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(687, 189)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(179, 23)
        Me.Button41.TabIndex = 47
        Me.Button41.TabStop = False
        Me.Button41.Text = "There are 0 Photos of This Issue"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'ComboBox39
        '
        Me.ComboBox39.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox39.FormattingEnabled = True
        Me.ComboBox39.Location = New System.Drawing.Point(560, 189)
        Me.ComboBox39.Name = "ComboBox39"
        Me.ComboBox39.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox39.TabIndex = 46
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(687, 107)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(179, 23)
        Me.Button40.TabIndex = 45
        Me.Button40.TabStop = False
        Me.Button40.Text = "There are 0 Photos of This Issue"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'ComboBox38
        '
        Me.ComboBox38.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox38.FormattingEnabled = True
        Me.ComboBox38.Location = New System.Drawing.Point(452, 107)
        Me.ComboBox38.Name = "ComboBox38"
        Me.ComboBox38.Size = New System.Drawing.Size(229, 21)
        Me.ComboBox38.TabIndex = 44
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(687, 45)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(179, 23)
        Me.Button39.TabIndex = 43
        Me.Button39.TabStop = False
        Me.Button39.Text = "There are 0 Photos of This Issue"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'ComboBox37
        '
        Me.ComboBox37.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox37.FormattingEnabled = True
        Me.ComboBox37.Location = New System.Drawing.Point(560, 45)
        Me.ComboBox37.Name = "ComboBox37"
        Me.ComboBox37.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox37.TabIndex = 42
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(687, 15)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(179, 23)
        Me.Button38.TabIndex = 41
        Me.Button38.TabStop = False
        Me.Button38.Text = "There are 0 Photos of This Issue"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'ComboBox36
        '
        Me.ComboBox36.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox36.FormattingEnabled = True
        Me.ComboBox36.Location = New System.Drawing.Point(452, 15)
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox36.Size = New System.Drawing.Size(229, 21)
        Me.ComboBox36.TabIndex = 40
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(21, 317)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(74, 13)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "Measurement:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(21, 259)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(74, 13)
        Me.Label55.TabIndex = 12
        Me.Label55.Text = "Measurement:"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(21, 199)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(74, 13)
        Me.Label53.TabIndex = 11
        Me.Label53.Text = "Measurement:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(21, 142)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(74, 13)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = "Measurement:"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(6, 290)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(654, 13)
        Me.Label56.TabIndex = 9
        Me.Label56.Text = "Is the coping/wall pulling away from the pavement and roadway section? if so plea" & _
            "se recore measurement (Percentage of Wall Affected?)"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(6, 229)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(599, 13)
        Me.Label54.TabIndex = 7
        Me.Label54.Text = "At the abutments has the joint between the wall coping and abutment opened up sig" & _
            "nificantly? (Percentage of Wall Affected?)"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 173)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(624, 13)
        Me.Label52.TabIndex = 5
        Me.Label52.Text = "Is there a large gap between approach slab and approach pavement? If so, please re" & _
            "cord gap size. (Percentage of Wall Affected?)"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 112)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(422, 13)
        Me.Label50.TabIndex = 3
        Me.Label50.Text = "Have the construction joints in the concrete opened up? (Percentage of Wall Affect" & _
            "ed?)"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(21, 82)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(74, 13)
        Me.Label49.TabIndex = 2
        Me.Label49.Text = "Measurement:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 50)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(534, 13)
        Me.Label48.TabIndex = 1
        Me.Label48.Text = "Are there any non-hairline cracks in the coping? if so please measure crack size." & _
            " (Percentage of Wall Affected?)"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 20)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(406, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Is there evidence of settlement at the top of the wall? (Percentage of Wall Affect" & _
            "ed?)"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TextBox35)
        Me.TabPage3.Controls.Add(Me.Label121)
        Me.TabPage3.Controls.Add(Me.TextBox10)
        Me.TabPage3.Controls.Add(Me.TextBox9)
        Me.TabPage3.Controls.Add(Me.TextBox8)
        Me.TabPage3.Controls.Add(Me.Button37)
        Me.TabPage3.Controls.Add(Me.ComboBox35)
        Me.TabPage3.Controls.Add(Me.Button36)
        Me.TabPage3.Controls.Add(Me.ComboBox34)
        Me.TabPage3.Controls.Add(Me.Button35)
        Me.TabPage3.Controls.Add(Me.ComboBox33)
        Me.TabPage3.Controls.Add(Me.Button34)
        Me.TabPage3.Controls.Add(Me.ComboBox32)
        Me.TabPage3.Controls.Add(Me.Button33)
        Me.TabPage3.Controls.Add(Me.ComboBox31)
        Me.TabPage3.Controls.Add(Me.Button32)
        Me.TabPage3.Controls.Add(Me.ComboBox30)
        Me.TabPage3.Controls.Add(Me.Button31)
        Me.TabPage3.Controls.Add(Me.ComboBox29)
        Me.TabPage3.Controls.Add(Me.Button30)
        Me.TabPage3.Controls.Add(Me.ComboBox28)
        Me.TabPage3.Controls.Add(Me.Button29)
        Me.TabPage3.Controls.Add(Me.ComboBox27)
        Me.TabPage3.Controls.Add(Me.Button28)
        Me.TabPage3.Controls.Add(Me.ComboBox26)
        Me.TabPage3.Controls.Add(Me.Button27)
        Me.TabPage3.Controls.Add(Me.ComboBox25)
        Me.TabPage3.Controls.Add(Me.Button26)
        Me.TabPage3.Controls.Add(Me.ComboBox24)
        Me.TabPage3.Controls.Add(Me.Button25)
        Me.TabPage3.Controls.Add(Me.ComboBox23)
        Me.TabPage3.Controls.Add(Me.Label46)
        Me.TabPage3.Controls.Add(Me.Label45)
        Me.TabPage3.Controls.Add(Me.Label44)
        Me.TabPage3.Controls.Add(Me.Label43)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.Label40)
        Me.TabPage3.Controls.Add(Me.Label39)
        Me.TabPage3.Controls.Add(Me.Label38)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.Label35)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.Label32)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(872, 517)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Wall Facing"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(9, 458)
        Me.TextBox35.Multiline = True
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(857, 53)
        Me.TextBox35.TabIndex = 46
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(6, 442)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(97, 13)
        Me.Label121.TabIndex = 45
        Me.Label121.Text = "Wall Facing Notes:"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(126, 376)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(118, 20)
        Me.TextBox10.TabIndex = 44
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(126, 130)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(118, 20)
        Me.TextBox9.TabIndex = 43
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(126, 81)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(118, 20)
        Me.TextBox8.TabIndex = 42
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(687, 400)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(179, 23)
        Me.Button37.TabIndex = 41
        Me.Button37.TabStop = False
        Me.Button37.Text = "There are 0 Photos of This Issue"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'ComboBox35
        '
        Me.ComboBox35.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox35.FormattingEnabled = True
        Me.ComboBox35.Location = New System.Drawing.Point(425, 400)
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox35.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox35.TabIndex = 40
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(687, 350)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(179, 23)
        Me.Button36.TabIndex = 39
        Me.Button36.TabStop = False
        Me.Button36.Text = "There are 0 Photos of This Issue"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'ComboBox34
        '
        Me.ComboBox34.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox34.FormattingEnabled = True
        Me.ComboBox34.Location = New System.Drawing.Point(560, 350)
        Me.ComboBox34.Name = "ComboBox34"
        Me.ComboBox34.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox34.TabIndex = 38
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(687, 320)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(179, 23)
        Me.Button35.TabIndex = 37
        Me.Button35.TabStop = False
        Me.Button35.Text = "There are 0 Photos of This Issue"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'ComboBox33
        '
        Me.ComboBox33.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox33.FormattingEnabled = True
        Me.ComboBox33.Location = New System.Drawing.Point(425, 320)
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox33.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox33.TabIndex = 36
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(687, 295)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(179, 23)
        Me.Button34.TabIndex = 35
        Me.Button34.TabStop = False
        Me.Button34.Text = "There are 0 Photos of This Issue"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'ComboBox32
        '
        Me.ComboBox32.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox32.FormattingEnabled = True
        Me.ComboBox32.Location = New System.Drawing.Point(425, 295)
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox32.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox32.TabIndex = 34
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(687, 269)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(179, 23)
        Me.Button33.TabIndex = 33
        Me.Button33.TabStop = False
        Me.Button33.Text = "There are 0 Photos of This Issue"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'ComboBox31
        '
        Me.ComboBox31.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31.FormattingEnabled = True
        Me.ComboBox31.Location = New System.Drawing.Point(425, 269)
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox31.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox31.TabIndex = 32
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(687, 241)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(179, 23)
        Me.Button32.TabIndex = 31
        Me.Button32.TabStop = False
        Me.Button32.Text = "There are 0 Photos of This Issue"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'ComboBox30
        '
        Me.ComboBox30.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox30.FormattingEnabled = True
        Me.ComboBox30.Location = New System.Drawing.Point(489, 241)
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox30.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox30.TabIndex = 30
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(687, 213)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(179, 23)
        Me.Button31.TabIndex = 29
        Me.Button31.TabStop = False
        Me.Button31.Text = "There are 0 Photos of This Issue"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'ComboBox29
        '
        Me.ComboBox29.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox29.FormattingEnabled = True
        Me.ComboBox29.Location = New System.Drawing.Point(489, 213)
        Me.ComboBox29.Name = "ComboBox29"
        Me.ComboBox29.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox29.TabIndex = 28
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(687, 183)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(179, 23)
        Me.Button30.TabIndex = 27
        Me.Button30.TabStop = False
        Me.Button30.Text = "There are 0 Photos of This Issue"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'ComboBox28
        '
        Me.ComboBox28.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox28.FormattingEnabled = True
        Me.ComboBox28.Location = New System.Drawing.Point(560, 183)
        Me.ComboBox28.Name = "ComboBox28"
        Me.ComboBox28.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox28.TabIndex = 26
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(687, 154)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(179, 23)
        Me.Button29.TabIndex = 25
        Me.Button29.TabStop = False
        Me.Button29.Text = "There are 0 Photos of This Issue"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'ComboBox27
        '
        Me.ComboBox27.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox27.FormattingEnabled = True
        Me.ComboBox27.Location = New System.Drawing.Point(489, 154)
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox27.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox27.TabIndex = 24
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(687, 103)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(179, 23)
        Me.Button28.TabIndex = 23
        Me.Button28.TabStop = False
        Me.Button28.Text = "There are 0 Photos of This Issue"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'ComboBox26
        '
        Me.ComboBox26.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox26.FormattingEnabled = True
        Me.ComboBox26.Location = New System.Drawing.Point(506, 103)
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox26.Size = New System.Drawing.Size(175, 21)
        Me.ComboBox26.TabIndex = 22
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(687, 54)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(179, 23)
        Me.Button27.TabIndex = 21
        Me.Button27.TabStop = False
        Me.Button27.Text = "There are 0 Photos of This Issue"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'ComboBox25
        '
        Me.ComboBox25.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox25.FormattingEnabled = True
        Me.ComboBox25.Location = New System.Drawing.Point(489, 54)
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox25.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox25.TabIndex = 20
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(687, 31)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(179, 23)
        Me.Button26.TabIndex = 19
        Me.Button26.TabStop = False
        Me.Button26.Text = "There are 0 Photos of This Issue"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'ComboBox24
        '
        Me.ComboBox24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox24.FormattingEnabled = True
        Me.ComboBox24.Location = New System.Drawing.Point(425, 31)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox24.TabIndex = 18
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(687, 8)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(179, 23)
        Me.Button25.TabIndex = 17
        Me.Button25.TabStop = False
        Me.Button25.Text = "There are 0 Photos of This Issue"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'ComboBox23
        '
        Me.ComboBox23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox23.FormattingEnabled = True
        Me.ComboBox23.Location = New System.Drawing.Point(425, 8)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(256, 21)
        Me.ComboBox23.TabIndex = 16
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 405)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(396, 13)
        Me.Label46.TabIndex = 15
        Me.Label46.Text = "Is there excessive degradation of wall panel faces? (Percentage of Wall affected?" & _
            ")"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 355)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(533, 13)
        Me.Label45.TabIndex = 14
        Me.Label45.Text = "Is there tipping at the top or bottom of the wall? if so record batter measuremen" & _
            "t? (Percentage of Wall affected?)"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(24, 379)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(74, 13)
        Me.Label44.TabIndex = 13
        Me.Label44.Text = "Measurement:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 325)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(297, 13)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "Do the panels exhibit bulging? (Percentage of Wall affected?)"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(6, 300)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(333, 13)
        Me.Label42.TabIndex = 11
        Me.Label42.Text = "Are the panels in danger of falling off? (Percentage of Wall affected?)"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 274)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(379, 13)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "Are the coping and parapets loose or detaching (Percentage of Wall affected?)"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 246)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(365, 13)
        Me.Label40.TabIndex = 9
        Me.Label40.Text = "Does overlying coping exhibit vertical offset? (Percentage of Wall affected?)"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 218)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(398, 13)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "Does crack spacing suggest differential settlement? (Percentage of Wall affected?" & _
            ")"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(6, 188)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(536, 13)
        Me.Label38.TabIndex = 7
        Me.Label38.Text = "Are the panel corners ""popped-off"" or chipped from contact with adjacent panel? " & _
            "(Percentage of Wall affected?)"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 159)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(381, 13)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "Are the panels making contact with each other? (Percentage of Wall affected?)"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(24, 133)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(74, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "Measurement:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 108)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(476, 13)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Are there cracks that continue horizontally through adjacent panels? (Percentage " & _
            "of Wall affected?)"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(24, 84)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(74, 13)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "Measurement:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 59)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(465, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Are there cracks that continue vertically through adjacent panels? (Percentage of" & _
            " Wall affected?)"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 36)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(335, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "Is there excessive cracking in panels? (Percentage of Wall affected?)"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 13)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(382, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Are the panels built using ""Tilt-up"" construction? (Percentage of Wall affected?)"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBox34)
        Me.TabPage2.Controls.Add(Me.Label120)
        Me.TabPage2.Controls.Add(Me.TextBox7)
        Me.TabPage2.Controls.Add(Me.TextBox6)
        Me.TabPage2.Controls.Add(Me.TextBox5)
        Me.TabPage2.Controls.Add(Me.TextBox4)
        Me.TabPage2.Controls.Add(Me.TextBox3)
        Me.TabPage2.Controls.Add(Me.Button24)
        Me.TabPage2.Controls.Add(Me.ComboBox22)
        Me.TabPage2.Controls.Add(Me.Button23)
        Me.TabPage2.Controls.Add(Me.ComboBox21)
        Me.TabPage2.Controls.Add(Me.Button22)
        Me.TabPage2.Controls.Add(Me.ComboBox20)
        Me.TabPage2.Controls.Add(Me.Button21)
        Me.TabPage2.Controls.Add(Me.ComboBox19)
        Me.TabPage2.Controls.Add(Me.Button20)
        Me.TabPage2.Controls.Add(Me.ComboBox18)
        Me.TabPage2.Controls.Add(Me.Button19)
        Me.TabPage2.Controls.Add(Me.ComboBox17)
        Me.TabPage2.Controls.Add(Me.Button18)
        Me.TabPage2.Controls.Add(Me.ComboBox16)
        Me.TabPage2.Controls.Add(Me.Button17)
        Me.TabPage2.Controls.Add(Me.ComboBox15)
        Me.TabPage2.Controls.Add(Me.Button16)
        Me.TabPage2.Controls.Add(Me.ComboBox14)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(872, 517)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "MSE Wall Joints"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(12, 448)
        Me.TextBox34.Multiline = True
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(857, 53)
        Me.TextBox34.TabIndex = 42
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(9, 432)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(87, 13)
        Me.Label120.TabIndex = 41
        Me.Label120.Text = "Wall Joint Notes:"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(107, 366)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(100, 20)
        Me.TextBox7.TabIndex = 37
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(107, 309)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 20)
        Me.TextBox6.TabIndex = 36
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(107, 252)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 20)
        Me.TextBox5.TabIndex = 35
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(107, 193)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        Me.TextBox4.TabIndex = 34
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(107, 35)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 33
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(687, 336)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(179, 23)
        Me.Button24.TabIndex = 32
        Me.Button24.TabStop = False
        Me.Button24.Text = "There are 0 Photos of This Issue"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'ComboBox22
        '
        Me.ComboBox22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Location = New System.Drawing.Point(545, 336)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(136, 21)
        Me.ComboBox22.TabIndex = 31
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(687, 275)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(179, 23)
        Me.Button23.TabIndex = 30
        Me.Button23.TabStop = False
        Me.Button23.Text = "There are 0 Photos of This Issue"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'ComboBox21
        '
        Me.ComboBox21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Location = New System.Drawing.Point(480, 275)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(201, 21)
        Me.ComboBox21.TabIndex = 29
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(687, 221)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(179, 23)
        Me.Button22.TabIndex = 28
        Me.Button22.TabStop = False
        Me.Button22.Text = "There are 0 Photos of This Issue"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'ComboBox20
        '
        Me.ComboBox20.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Location = New System.Drawing.Point(480, 221)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(201, 21)
        Me.ComboBox20.TabIndex = 27
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(687, 168)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(179, 23)
        Me.Button21.TabIndex = 26
        Me.Button21.TabStop = False
        Me.Button21.Text = "There are 0 Photos of This Issue"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'ComboBox19
        '
        Me.ComboBox19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Location = New System.Drawing.Point(480, 168)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(201, 21)
        Me.ComboBox19.TabIndex = 25
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(687, 141)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(179, 23)
        Me.Button20.TabIndex = 24
        Me.Button20.TabStop = False
        Me.Button20.Text = "There are 0 Photos of This Issue"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'ComboBox18
        '
        Me.ComboBox18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.Location = New System.Drawing.Point(555, 141)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(126, 21)
        Me.ComboBox18.TabIndex = 23
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(687, 112)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(179, 23)
        Me.Button19.TabIndex = 22
        Me.Button19.TabStop = False
        Me.Button19.Text = "There are 0 Photos of This Issue"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'ComboBox17
        '
        Me.ComboBox17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Location = New System.Drawing.Point(369, 112)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(312, 21)
        Me.ComboBox17.TabIndex = 21
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(687, 86)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(179, 23)
        Me.Button18.TabIndex = 20
        Me.Button18.TabStop = False
        Me.Button18.Text = "There are 0 Photos of This Issue"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'ComboBox16
        '
        Me.ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Location = New System.Drawing.Point(426, 86)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(255, 21)
        Me.ComboBox16.TabIndex = 19
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(687, 61)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(179, 23)
        Me.Button17.TabIndex = 18
        Me.Button17.TabStop = False
        Me.Button17.Text = "There are 0 Photos of This Issue"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'ComboBox15
        '
        Me.ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(495, 61)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(186, 21)
        Me.ComboBox15.TabIndex = 17
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(687, 14)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(179, 23)
        Me.Button16.TabIndex = 16
        Me.Button16.TabStop = False
        Me.Button16.Text = "There are 0 Photos of This Issue"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'ComboBox14
        '
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(584, 14)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(97, 21)
        Me.ComboBox14.TabIndex = 15
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(24, 369)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(74, 13)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Measurement:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 341)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(515, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Does the fabric appear brittle or that it had undergone excess sun exposure? (Per" & _
            "centage of Wall affected?)"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(24, 312)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(77, 13)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "Measurement: "
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 280)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(436, 13)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "Are the panels offset at the joints either in or out of the wall? (Percentage of " & _
            "Wall affected?)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(24, 252)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(74, 13)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "Measurement:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 226)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(414, 13)
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "Do the joints have a non-uniform vertical spacing/size? (Percentage of Wall affec" & _
            "ted?)"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(24, 200)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(77, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Measurement: "
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 173)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(425, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Do the joints have a non-uniform horizontal spacing/size? (Percentage of Wall aff" & _
            "ected?)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 146)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(543, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Is there evidence of backfill or water leaking through tears in fabric behind pan" & _
            "els? (Percentage of Wall affected?)"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 117)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(299, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Are there visible tears in fabric?(Percentage of Wall affected?)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(384, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Is exposed backfill visible in the horizontal joints? (Percentage of Wall affecte" & _
            "d?)"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(464, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Are the joints wide enough to see fabric of backfill behind panels? (Percentage o" & _
            "f Wall affected?)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(24, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Measurement: "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(572, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Is backfill coming out of panel joints and/or piles of backfill accumulating at b" & _
            "ase of wall? (Percentage of Wall affected?)"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox33)
        Me.TabPage1.Controls.Add(Me.Label119)
        Me.TabPage1.Controls.Add(Me.Button15)
        Me.TabPage1.Controls.Add(Me.ComboBox13)
        Me.TabPage1.Controls.Add(Me.Button14)
        Me.TabPage1.Controls.Add(Me.ComboBox12)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.ComboBox11)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.ComboBox10)
        Me.TabPage1.Controls.Add(Me.Button11)
        Me.TabPage1.Controls.Add(Me.ComboBox9)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.ComboBox8)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.ComboBox7)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.ComboBox6)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.ComboBox5)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.ComboBox4)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.ComboBox3)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.ComboBox2)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(872, 517)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Drainage"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(9, 458)
        Me.TextBox33.Multiline = True
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(857, 53)
        Me.TextBox33.TabIndex = 40
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(6, 442)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(84, 13)
        Me.Label119.TabIndex = 39
        Me.Label119.Text = "Drainage Notes:"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(627, 406)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(239, 23)
        Me.Button15.TabIndex = 38
        Me.Button15.TabStop = False
        Me.Button15.Text = "There are 0 Photos of This Issue"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'ComboBox13
        '
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(500, 406)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox13.TabIndex = 37
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(627, 372)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(239, 23)
        Me.Button14.TabIndex = 36
        Me.Button14.TabStop = False
        Me.Button14.Text = "There are 0 Photos of This Issue"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(412, 372)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(209, 21)
        Me.ComboBox12.TabIndex = 35
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(627, 341)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(239, 23)
        Me.Button13.TabIndex = 34
        Me.Button13.TabStop = False
        Me.Button13.Text = "There are 0 Photos of This Issue"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'ComboBox11
        '
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(478, 341)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox11.TabIndex = 33
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(628, 311)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(239, 23)
        Me.Button12.TabIndex = 32
        Me.Button12.TabStop = False
        Me.Button12.Text = "There are 0 Photos of This Issue"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(380, 311)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(242, 21)
        Me.ComboBox10.TabIndex = 31
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(627, 278)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(239, 23)
        Me.Button11.TabIndex = 30
        Me.Button11.TabStop = False
        Me.Button11.Text = "There are 0 Photos of This Issue"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(434, 278)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(187, 21)
        Me.ComboBox9.TabIndex = 29
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(627, 244)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(239, 23)
        Me.Button10.TabIndex = 28
        Me.Button10.TabStop = False
        Me.Button10.Text = "There are 0 Photos of This Issue"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(468, 244)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(153, 21)
        Me.ComboBox8.TabIndex = 27
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(627, 213)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(239, 23)
        Me.Button9.TabIndex = 26
        Me.Button9.TabStop = False
        Me.Button9.Text = "There are 0 Photos of This Issue"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(459, 213)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(162, 21)
        Me.ComboBox7.TabIndex = 25
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(627, 155)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(239, 23)
        Me.Button8.TabIndex = 24
        Me.Button8.TabStop = False
        Me.Button8.Text = "There are 0 Photos of This Issue"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(424, 155)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(197, 21)
        Me.ComboBox6.TabIndex = 23
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(627, 186)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(239, 23)
        Me.Button7.TabIndex = 22
        Me.Button7.TabStop = False
        Me.Button7.Text = "There are 0 Photos of This Issue"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(361, 186)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(260, 21)
        Me.ComboBox5.TabIndex = 21
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(627, 128)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(239, 23)
        Me.Button6.TabIndex = 20
        Me.Button6.TabStop = False
        Me.Button6.Text = "There are 0 Photos of This Issue"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(293, 128)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(328, 21)
        Me.ComboBox4.TabIndex = 19
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(627, 99)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(239, 23)
        Me.Button5.TabIndex = 18
        Me.Button5.TabStop = False
        Me.Button5.Text = "There are 0 Photos of This Issue"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(400, 99)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(221, 21)
        Me.ComboBox3.TabIndex = 17
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(627, 68)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(239, 23)
        Me.Button4.TabIndex = 16
        Me.Button4.TabStop = False
        Me.Button4.Text = "There are 0 Photos of This Issue"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(500, 68)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2.TabIndex = 15
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(627, 39)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(239, 23)
        Me.Button3.TabIndex = 14
        Me.Button3.TabStop = False
        Me.Button3.Text = "There are 0 Photos of This Issue"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(460, 41)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(161, 21)
        Me.ComboBox1.TabIndex = 13
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 194)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(331, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Is there erosion along the wing walls? (Percentage of Wall affected?)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 414)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(489, 13)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Is there evidence at discharge point of fill washing through drain pipes? (Percen" & _
            "tage of Wall affected?)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 380)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(400, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Can Water enter the wall between coping and slab? (Percentage of Wall affected?)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 349)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(448, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Are the deck drains and outlets at the top of the wall blocked? (Percentage of Wa" & _
            "ll affected?)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 319)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(353, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Is there vegetation growing in panel joints?(Percentage of Wall affected?)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 288)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(410, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Does the backfill or joint fabric appear to be saturated?(Percentage of Wall affe" & _
            "cted?)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 252)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(456, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Is there less than 14 feet Between Irrigation Sprinklers and Wall?(Percentage of " & _
            "Wall affected?)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 221)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(435, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Are there any signs of water flow along the base of the wall?(Percentage of Wall " & _
            "affected?)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(409, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Is there erosion at the base of the wall or leveling pad?(Percentage of Wall affec" & _
            "ted?)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(267, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Are there vertical drains that travel through the backfill?"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 107)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(370, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Are there Culverts protruding through the wall?(Percentage of Wall affected?)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(472, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "If applicable are the Catch Basins at the Base of the Wall Blocked? (Percentage o" & _
            "f Wall affected?)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(542, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Is there an active water source near the toe of the wall (especially scour potent" & _
            "ial)?(Percentage of Wall affected?)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Location = New System.Drawing.Point(3, 183)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(880, 543)
        Me.TabControl1.TabIndex = 0
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(6, 16)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(142, 108)
        Me.ListBox1.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdExport)
        Me.GroupBox1.Controls.Add(Me.cmdRemove)
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(441, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(238, 130)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Related Files"
        '
        'cmdExport
        '
        Me.cmdExport.Enabled = False
        Me.cmdExport.Location = New System.Drawing.Point(154, 95)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(78, 29)
        Me.cmdExport.TabIndex = 12
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Enabled = False
        Me.cmdRemove.Location = New System.Drawing.Point(154, 63)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(78, 30)
        Me.cmdRemove.TabIndex = 11
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(154, 16)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(78, 45)
        Me.cmdAdd.TabIndex = 10
        Me.cmdAdd.Text = "Add File"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtObservations)
        Me.GroupBox2.Location = New System.Drawing.Point(196, 49)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(239, 130)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Important Overall Observations"
        '
        'frmMSEWallInspection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 729)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdGeneralPhotos)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtInspectors)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMSEWallInspection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MSE Wall Inspection"
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
