Partial Class keisan_kekka
    Inherits System.Windows.Forms.Form

    'メモ: 以下の手順を使って Windows フォーム デザイナーで変更できます。  
    'Windows フォーム デザイナーを使用して変更してください。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(keisan_kekka))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ListView6 = New System.Windows.Forms.ListView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.ListView7 = New System.Windows.Forms.ListView
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ListView5 = New System.Windows.Forms.ListView
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.ListView8 = New System.Windows.Forms.ListView
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.ListView9 = New System.Windows.Forms.ListView
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label性能表示計算無 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.ListView13 = New System.Windows.Forms.ListView
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.ListView12 = New System.Windows.Forms.ListView
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.ListView11 = New System.Windows.Forms.ListView
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.ListView10 = New System.Windows.Forms.ListView
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Radio性能表示 = New System.Windows.Forms.RadioButton
        Me.Radio一般計算 = New System.Windows.Forms.RadioButton
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.Radio３階 = New System.Windows.Forms.RadioButton
        Me.Radio２階 = New System.Windows.Forms.RadioButton
        Me.Radio１階 = New System.Windows.Forms.RadioButton
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.LabelＸ方向準耐力壁判定 = New System.Windows.Forms.Label
        Me.LabelＸ方向準耐力壁割合 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.LabelＸ方向全耐力壁耐力 = New System.Windows.Forms.Label
        Me.LabelＸ方向準耐力壁耐力 = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.LabelＹ方向準耐力壁判定 = New System.Windows.Forms.Label
        Me.LabelＹ方向準耐力壁割合 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.LabelＹ方向全耐力壁耐力 = New System.Windows.Forms.Label
        Me.LabelＹ方向準耐力壁耐力 = New System.Windows.Forms.Label
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Label斜準耐力15超 = New System.Windows.Forms.Label
        Me.LabelＹ方向準耐力15超 = New System.Windows.Forms.Label
        Me.LabelＸ方向準耐力15超 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ListView3)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "@@kabekosadisp@@"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(510, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "B方向"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(350, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "A方向"
        '
        'ListView3
        '
        Me.ListView3.AutoArrange = False
        Me.ListView3.BackColor = System.Drawing.Color.White
        Me.ListView3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView3.GridLines = True
        Me.ListView3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView3.Location = New System.Drawing.Point(3, 26)
        Me.ListView3.MultiSelect = False
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Scrollable = False
        Me.ListView3.Size = New System.Drawing.Size(627, 67)
        Me.ListView3.TabIndex = 1
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.ListView6)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(341, 85)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "@@kowa1@@"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Location = New System.Drawing.Point(315, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(17, 12)
        Me.Label21.TabIndex = 17
        Me.Label21.Text = "側面"
        '
        'ListView6
        '
        Me.ListView6.BackColor = System.Drawing.Color.White
        Me.ListView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView6.GridLines = True
        Me.ListView6.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView6.Location = New System.Drawing.Point(3, 15)
        Me.ListView6.Name = "ListView6"
        Me.ListView6.Scrollable = False
        Me.ListView6.Size = New System.Drawing.Size(335, 67)
        Me.ListView6.TabIndex = 16
        Me.ListView6.UseCompatibleStateImageBehavior = False
        Me.ListView6.View = System.Windows.Forms.View.Details
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.ListView7)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(350, 108)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(341, 85)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "@@kowa2@@"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Location = New System.Drawing.Point(315, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "側面"
        '
        'ListView7
        '
        Me.ListView7.BackColor = System.Drawing.Color.White
        Me.ListView7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView7.GridLines = True
        Me.ListView7.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView7.Location = New System.Drawing.Point(3, 15)
        Me.ListView7.Name = "ListView7"
        Me.ListView7.Scrollable = False
        Me.ListView7.Size = New System.Drawing.Size(335, 67)
        Me.ListView7.TabIndex = 17
        Me.ListView7.UseCompatibleStateImageBehavior = False
        Me.ListView7.View = System.Windows.Forms.View.Details
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.ListView4)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.ListView1)
        Me.GroupBox4.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(6, 199)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(341, 288)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "@@kowa1@@"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(253, 200)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(63, 12)
        Me.Label17.TabIndex = 13
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(187, 200)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 12
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Location = New System.Drawing.Point(132, 200)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "全て"
        '
        'ListView4
        '
        Me.ListView4.BackColor = System.Drawing.Color.White
        Me.ListView4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListView4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView4.GridLines = True
        Me.ListView4.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView4.Location = New System.Drawing.Point(3, 218)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Scrollable = False
        Me.ListView4.Size = New System.Drawing.Size(335, 67)
        Me.ListView4.TabIndex = 10
        Me.ListView4.UseCompatibleStateImageBehavior = False
        Me.ListView4.View = System.Windows.Forms.View.Details
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(305, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 11)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "≦"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Location = New System.Drawing.Point(260, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "し壁長"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(190, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "判定"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(128, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "面積m2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(75, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "高さm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(17, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "壁 種"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.Location = New System.Drawing.Point(3, 33)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(335, 164)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 15)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(335, 270)
        Me.ShapeContainer1.TabIndex = 8
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 288
        Me.LineShape1.X2 = 300
        Me.LineShape1.Y1 = 1
        Me.LineShape1.Y2 = 1
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.ListView5)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.ListView2)
        Me.GroupBox5.Controls.Add(Me.ShapeContainer2)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(350, 199)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(341, 288)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "@@kowa2@@"
        '
        'ListView5
        '
        Me.ListView5.BackColor = System.Drawing.Color.White
        Me.ListView5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListView5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView5.GridLines = True
        Me.ListView5.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView5.Location = New System.Drawing.Point(3, 218)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Scrollable = False
        Me.ListView5.Size = New System.Drawing.Size(335, 67)
        Me.ListView5.TabIndex = 15
        Me.ListView5.UseCompatibleStateImageBehavior = False
        Me.ListView5.View = System.Windows.Forms.View.Details
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(253, 200)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(63, 12)
        Me.Label20.TabIndex = 14
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(187, 200)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 13
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Location = New System.Drawing.Point(132, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "全て"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(305, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(11, 11)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "≦"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Location = New System.Drawing.Point(260, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 12)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "し壁長"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Location = New System.Drawing.Point(190, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "判定"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Location = New System.Drawing.Point(128, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "面積m2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Location = New System.Drawing.Point(75, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 12)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "高さm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Location = New System.Drawing.Point(17, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "壁 種"
        '
        'ListView2
        '
        Me.ListView2.BackColor = System.Drawing.Color.White
        Me.ListView2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView2.GridLines = True
        Me.ListView2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView2.Location = New System.Drawing.Point(3, 33)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(335, 164)
        Me.ListView2.TabIndex = 1
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(3, 15)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2})
        Me.ShapeContainer2.Size = New System.Drawing.Size(335, 270)
        Me.ShapeContainer2.TabIndex = 11
        Me.ShapeContainer2.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 288
        Me.LineShape2.X2 = 300
        Me.LineShape2.Y1 = 1
        Me.LineShape2.Y2 = 1
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.ListView8)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(6, 493)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(341, 69)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "@@kowa1@@"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(302, 50)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(35, 12)
        Me.Label25.TabIndex = 14
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(302, 33)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 12)
        Me.Label24.TabIndex = 13
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(302, 17)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(35, 12)
        Me.Label23.TabIndex = 12
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListView8
        '
        Me.ListView8.BackColor = System.Drawing.Color.White
        Me.ListView8.Dock = System.Windows.Forms.DockStyle.Left
        Me.ListView8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView8.GridLines = True
        Me.ListView8.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView8.Location = New System.Drawing.Point(3, 15)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Scrollable = False
        Me.ListView8.Size = New System.Drawing.Size(296, 51)
        Me.ListView8.TabIndex = 11
        Me.ListView8.UseCompatibleStateImageBehavior = False
        Me.ListView8.View = System.Windows.Forms.View.Details
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.ListView9)
        Me.GroupBox7.ForeColor = System.Drawing.Color.Black
        Me.GroupBox7.Location = New System.Drawing.Point(350, 493)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(341, 69)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "@@kowa2@@"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(302, 50)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 12)
        Me.Label28.TabIndex = 15
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(302, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(35, 12)
        Me.Label27.TabIndex = 14
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(302, 17)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(35, 12)
        Me.Label26.TabIndex = 13
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListView9
        '
        Me.ListView9.BackColor = System.Drawing.Color.White
        Me.ListView9.Dock = System.Windows.Forms.DockStyle.Left
        Me.ListView9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView9.GridLines = True
        Me.ListView9.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView9.Location = New System.Drawing.Point(3, 15)
        Me.ListView9.Name = "ListView9"
        Me.ListView9.Scrollable = False
        Me.ListView9.Size = New System.Drawing.Size(296, 51)
        Me.ListView9.TabIndex = 12
        Me.ListView9.UseCompatibleStateImageBehavior = False
        Me.ListView9.View = System.Windows.Forms.View.Details
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.Label性能表示計算無)
        Me.GroupBox8.Controls.Add(Me.GroupBox10)
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(694, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(175, 491)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "@@kowa_k@@"
        '
        'Label性能表示計算無
        '
        Me.Label性能表示計算無.BackColor = System.Drawing.Color.White
        Me.Label性能表示計算無.ForeColor = System.Drawing.Color.Red
        Me.Label性能表示計算無.Location = New System.Drawing.Point(7, 25)
        Me.Label性能表示計算無.Name = "Label性能表示計算無"
        Me.Label性能表示計算無.Size = New System.Drawing.Size(160, 20)
        Me.Label性能表示計算無.TabIndex = 21
        Me.Label性能表示計算無.Text = "性能表示計算せず"
        Me.Label性能表示計算無.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label性能表示計算無.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label34)
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.Label32)
        Me.GroupBox10.Controls.Add(Me.GroupBox14)
        Me.GroupBox10.Controls.Add(Me.GroupBox13)
        Me.GroupBox10.ForeColor = System.Drawing.Color.Black
        Me.GroupBox10.Location = New System.Drawing.Point(3, 253)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(169, 233)
        Me.GroupBox10.TabIndex = 9
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "B方向"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Location = New System.Drawing.Point(6, 213)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(41, 12)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "壁 種"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Location = New System.Drawing.Point(55, 196)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 12)
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "壁 種"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Location = New System.Drawing.Point(6, 196)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(41, 12)
        Me.Label32.TabIndex = 12
        Me.Label32.Text = "◎判定"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.ListView13)
        Me.GroupBox14.ForeColor = System.Drawing.Color.Black
        Me.GroupBox14.Location = New System.Drawing.Point(3, 105)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(164, 85)
        Me.GroupBox14.TabIndex = 11
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "@@kowa2@@"
        '
        'ListView13
        '
        Me.ListView13.BackColor = System.Drawing.Color.White
        Me.ListView13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView13.GridLines = True
        Me.ListView13.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView13.Location = New System.Drawing.Point(3, 15)
        Me.ListView13.Name = "ListView13"
        Me.ListView13.Scrollable = False
        Me.ListView13.Size = New System.Drawing.Size(158, 67)
        Me.ListView13.TabIndex = 19
        Me.ListView13.UseCompatibleStateImageBehavior = False
        Me.ListView13.View = System.Windows.Forms.View.Details
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.ListView12)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox13.ForeColor = System.Drawing.Color.Black
        Me.GroupBox13.Location = New System.Drawing.Point(3, 15)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(163, 85)
        Me.GroupBox13.TabIndex = 10
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "@@kowa1@@"
        '
        'ListView12
        '
        Me.ListView12.BackColor = System.Drawing.Color.White
        Me.ListView12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView12.GridLines = True
        Me.ListView12.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView12.Location = New System.Drawing.Point(3, 15)
        Me.ListView12.Name = "ListView12"
        Me.ListView12.Scrollable = False
        Me.ListView12.Size = New System.Drawing.Size(157, 67)
        Me.ListView12.TabIndex = 19
        Me.ListView12.UseCompatibleStateImageBehavior = False
        Me.ListView12.View = System.Windows.Forms.View.Details
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.Label30)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.GroupBox12)
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(3, 50)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(169, 233)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "A方向"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Location = New System.Drawing.Point(6, 213)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(41, 12)
        Me.Label31.TabIndex = 13
        Me.Label31.Text = "壁 種"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.Control
        Me.Label30.Location = New System.Drawing.Point(55, 196)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(41, 12)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "壁 種"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.Control
        Me.Label29.Location = New System.Drawing.Point(6, 196)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(41, 12)
        Me.Label29.TabIndex = 11
        Me.Label29.Text = "◎判定"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.ListView11)
        Me.GroupBox12.ForeColor = System.Drawing.Color.Black
        Me.GroupBox12.Location = New System.Drawing.Point(3, 105)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(163, 85)
        Me.GroupBox12.TabIndex = 10
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "@@kowa2@@"
        '
        'ListView11
        '
        Me.ListView11.BackColor = System.Drawing.Color.White
        Me.ListView11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView11.GridLines = True
        Me.ListView11.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView11.Location = New System.Drawing.Point(3, 15)
        Me.ListView11.Name = "ListView11"
        Me.ListView11.Scrollable = False
        Me.ListView11.Size = New System.Drawing.Size(157, 67)
        Me.ListView11.TabIndex = 19
        Me.ListView11.UseCompatibleStateImageBehavior = False
        Me.ListView11.View = System.Windows.Forms.View.Details
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.ListView10)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox11.ForeColor = System.Drawing.Color.Black
        Me.GroupBox11.Location = New System.Drawing.Point(3, 15)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(163, 85)
        Me.GroupBox11.TabIndex = 9
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "@@kowa1@@"
        '
        'ListView10
        '
        Me.ListView10.BackColor = System.Drawing.Color.White
        Me.ListView10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListView10.GridLines = True
        Me.ListView10.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView10.Location = New System.Drawing.Point(3, 15)
        Me.ListView10.Name = "ListView10"
        Me.ListView10.Scrollable = False
        Me.ListView10.Size = New System.Drawing.Size(157, 67)
        Me.ListView10.TabIndex = 18
        Me.ListView10.UseCompatibleStateImageBehavior = False
        Me.ListView10.View = System.Windows.Forms.View.Details
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Radio性能表示)
        Me.GroupBox15.Controls.Add(Me.Radio一般計算)
        Me.GroupBox15.ForeColor = System.Drawing.Color.Black
        Me.GroupBox15.Location = New System.Drawing.Point(640, 16)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(51, 34)
        Me.GroupBox15.TabIndex = 8
        Me.GroupBox15.TabStop = False
        '
        'Radio性能表示
        '
        Me.Radio性能表示.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio性能表示.BackColor = System.Drawing.Color.Lime
        Me.Radio性能表示.Image = CType(resources.GetObject("Radio性能表示.Image"), System.Drawing.Image)
        Me.Radio性能表示.Location = New System.Drawing.Point(25, 9)
        Me.Radio性能表示.Name = "Radio性能表示"
        Me.Radio性能表示.Size = New System.Drawing.Size(24, 24)
        Me.Radio性能表示.TabIndex = 68
        Me.Radio性能表示.TabStop = True
        Me.Radio性能表示.Tag = "≦"
        Me.ToolTip1.SetToolTip(Me.Radio性能表示, "性能表示")
        Me.Radio性能表示.UseVisualStyleBackColor = False
        '
        'Radio一般計算
        '
        Me.Radio一般計算.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio一般計算.BackColor = System.Drawing.Color.Lime
        Me.Radio一般計算.Image = CType(resources.GetObject("Radio一般計算.Image"), System.Drawing.Image)
        Me.Radio一般計算.Location = New System.Drawing.Point(2, 9)
        Me.Radio一般計算.Name = "Radio一般計算"
        Me.Radio一般計算.Size = New System.Drawing.Size(24, 24)
        Me.Radio一般計算.TabIndex = 67
        Me.Radio一般計算.TabStop = True
        Me.Radio一般計算.Tag = "Γ"
        Me.ToolTip1.SetToolTip(Me.Radio一般計算, "令46条に基づく")
        Me.Radio一般計算.UseVisualStyleBackColor = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Radio３階)
        Me.GroupBox16.Controls.Add(Me.Radio２階)
        Me.GroupBox16.Controls.Add(Me.Radio１階)
        Me.GroupBox16.ForeColor = System.Drawing.Color.Black
        Me.GroupBox16.Location = New System.Drawing.Point(640, 55)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(51, 34)
        Me.GroupBox16.TabIndex = 9
        Me.GroupBox16.TabStop = False
        '
        'Radio３階
        '
        Me.Radio３階.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio３階.BackColor = System.Drawing.Color.Lime
        Me.Radio３階.Image = CType(resources.GetObject("Radio３階.Image"), System.Drawing.Image)
        Me.Radio３階.Location = New System.Drawing.Point(36, 37)
        Me.Radio３階.Name = "Radio３階"
        Me.Radio３階.Size = New System.Drawing.Size(24, 24)
        Me.Radio３階.TabIndex = 70
        Me.Radio３階.TabStop = True
        Me.Radio３階.Tag = "Λ"
        Me.Radio３階.UseVisualStyleBackColor = False
        Me.Radio３階.Visible = False
        '
        'Radio２階
        '
        Me.Radio２階.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio２階.BackColor = System.Drawing.Color.Lime
        Me.Radio２階.Image = CType(resources.GetObject("Radio２階.Image"), System.Drawing.Image)
        Me.Radio２階.Location = New System.Drawing.Point(25, 9)
        Me.Radio２階.Name = "Radio２階"
        Me.Radio２階.Size = New System.Drawing.Size(24, 24)
        Me.Radio２階.TabIndex = 69
        Me.Radio２階.TabStop = True
        Me.Radio２階.Tag = "≦"
        Me.ToolTip1.SetToolTip(Me.Radio２階, "各階")
        Me.Radio２階.UseVisualStyleBackColor = False
        '
        'Radio１階
        '
        Me.Radio１階.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio１階.BackColor = System.Drawing.Color.Lime
        Me.Radio１階.Image = CType(resources.GetObject("Radio１階.Image"), System.Drawing.Image)
        Me.Radio１階.Location = New System.Drawing.Point(2, 9)
        Me.Radio１階.Name = "Radio１階"
        Me.Radio１階.Size = New System.Drawing.Size(24, 24)
        Me.Radio１階.TabIndex = 68
        Me.Radio１階.TabStop = True
        Me.Radio１階.Tag = "Γ"
        Me.ToolTip1.SetToolTip(Me.Radio１階, "１階のみ")
        Me.Radio１階.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(646, 3)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(71, 16)
        Me.ListBox1.TabIndex = 10
        Me.ListBox1.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(644, 94)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(200, 16)
        Me.ListBox2.TabIndex = 10
        Me.ListBox2.Visible = False
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox17.Controls.Add(Me.Label41)
        Me.GroupBox17.Controls.Add(Me.Label40)
        Me.GroupBox17.Controls.Add(Me.Label39)
        Me.GroupBox17.Controls.Add(Me.Label38)
        Me.GroupBox17.Controls.Add(Me.Label44)
        Me.GroupBox17.Controls.Add(Me.Label43)
        Me.GroupBox17.Controls.Add(Me.Label42)
        Me.GroupBox17.ForeColor = System.Drawing.Color.Black
        Me.GroupBox17.Location = New System.Drawing.Point(694, 502)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(175, 60)
        Me.GroupBox17.TabIndex = 11
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "@@kowa_k@@"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.SystemColors.Control
        Me.Label41.Location = New System.Drawing.Point(68, 29)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(41, 12)
        Me.Label41.TabIndex = 19
        Me.Label41.Text = "B方向"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Location = New System.Drawing.Point(68, 14)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(41, 12)
        Me.Label40.TabIndex = 18
        Me.Label40.Text = "A方向"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Location = New System.Drawing.Point(22, 44)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(17, 12)
        Me.Label39.TabIndex = 17
        Me.Label39.Text = "戸数"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.SystemColors.Control
        Me.Label38.Location = New System.Drawing.Point(22, 14)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(41, 12)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "住戸数"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(115, 44)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(35, 12)
        Me.Label44.TabIndex = 15
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(115, 29)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(35, 12)
        Me.Label43.TabIndex = 14
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(115, 14)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(35, 12)
        Me.Label42.TabIndex = 13
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.LabelＸ方向準耐力壁判定)
        Me.GroupBox18.Controls.Add(Me.LabelＸ方向準耐力壁割合)
        Me.GroupBox18.Controls.Add(Me.Label37)
        Me.GroupBox18.Controls.Add(Me.LabelＸ方向全耐力壁耐力)
        Me.GroupBox18.Controls.Add(Me.LabelＸ方向準耐力壁耐力)
        Me.GroupBox18.Location = New System.Drawing.Point(6, 568)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(341, 45)
        Me.GroupBox18.TabIndex = 12
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "@@kowa2@@"
        '
        'LabelＸ方向準耐力壁判定
        '
        Me.LabelＸ方向準耐力壁判定.BackColor = System.Drawing.Color.White
        Me.LabelＸ方向準耐力壁判定.Location = New System.Drawing.Point(305, 20)
        Me.LabelＸ方向準耐力壁判定.Name = "LabelＸ方向準耐力壁判定"
        Me.LabelＸ方向準耐力壁判定.Size = New System.Drawing.Size(30, 12)
        Me.LabelＸ方向準耐力壁判定.TabIndex = 22
        Me.LabelＸ方向準耐力壁判定.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelＸ方向準耐力壁割合
        '
        Me.LabelＸ方向準耐力壁割合.BackColor = System.Drawing.Color.White
        Me.LabelＸ方向準耐力壁割合.Location = New System.Drawing.Point(205, 20)
        Me.LabelＸ方向準耐力壁割合.Name = "LabelＸ方向準耐力壁割合"
        Me.LabelＸ方向準耐力壁割合.Size = New System.Drawing.Size(95, 12)
        Me.LabelＸ方向準耐力壁割合.TabIndex = 21
        Me.LabelＸ方向準耐力壁割合.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.Location = New System.Drawing.Point(10, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 12)
        Me.Label37.TabIndex = 20
        Me.Label37.Text = "X方向 "
        '
        'LabelＸ方向全耐力壁耐力
        '
        Me.LabelＸ方向全耐力壁耐力.BackColor = System.Drawing.Color.White
        Me.LabelＸ方向全耐力壁耐力.Location = New System.Drawing.Point(127, 20)
        Me.LabelＸ方向全耐力壁耐力.Name = "LabelＸ方向全耐力壁耐力"
        Me.LabelＸ方向全耐力壁耐力.Size = New System.Drawing.Size(73, 12)
        Me.LabelＸ方向全耐力壁耐力.TabIndex = 14
        Me.LabelＸ方向全耐力壁耐力.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelＸ方向準耐力壁耐力
        '
        Me.LabelＸ方向準耐力壁耐力.BackColor = System.Drawing.Color.White
        Me.LabelＸ方向準耐力壁耐力.Location = New System.Drawing.Point(70, 20)
        Me.LabelＸ方向準耐力壁耐力.Name = "LabelＸ方向準耐力壁耐力"
        Me.LabelＸ方向準耐力壁耐力.Size = New System.Drawing.Size(52, 12)
        Me.LabelＸ方向準耐力壁耐力.TabIndex = 13
        Me.LabelＸ方向準耐力壁耐力.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.LabelＹ方向準耐力壁判定)
        Me.GroupBox19.Controls.Add(Me.LabelＹ方向準耐力壁割合)
        Me.GroupBox19.Controls.Add(Me.Label45)
        Me.GroupBox19.Controls.Add(Me.LabelＹ方向全耐力壁耐力)
        Me.GroupBox19.Controls.Add(Me.LabelＹ方向準耐力壁耐力)
        Me.GroupBox19.Location = New System.Drawing.Point(350, 568)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(341, 45)
        Me.GroupBox19.TabIndex = 13
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "@@kowa1@@"
        '
        'LabelＹ方向準耐力壁判定
        '
        Me.LabelＹ方向準耐力壁判定.BackColor = System.Drawing.Color.White
        Me.LabelＹ方向準耐力壁判定.Location = New System.Drawing.Point(305, 20)
        Me.LabelＹ方向準耐力壁判定.Name = "LabelＹ方向準耐力壁判定"
        Me.LabelＹ方向準耐力壁判定.Size = New System.Drawing.Size(30, 12)
        Me.LabelＹ方向準耐力壁判定.TabIndex = 22
        Me.LabelＹ方向準耐力壁判定.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelＹ方向準耐力壁割合
        '
        Me.LabelＹ方向準耐力壁割合.BackColor = System.Drawing.Color.White
        Me.LabelＹ方向準耐力壁割合.Location = New System.Drawing.Point(205, 20)
        Me.LabelＹ方向準耐力壁割合.Name = "LabelＹ方向準耐力壁割合"
        Me.LabelＹ方向準耐力壁割合.Size = New System.Drawing.Size(95, 12)
        Me.LabelＹ方向準耐力壁割合.TabIndex = 21
        Me.LabelＹ方向準耐力壁割合.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.SystemColors.Control
        Me.Label45.Location = New System.Drawing.Point(10, 20)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 12)
        Me.Label45.TabIndex = 20
        Me.Label45.Text = "Y方向 "
        '
        'LabelＹ方向全耐力壁耐力
        '
        Me.LabelＹ方向全耐力壁耐力.BackColor = System.Drawing.Color.White
        Me.LabelＹ方向全耐力壁耐力.Location = New System.Drawing.Point(127, 20)
        Me.LabelＹ方向全耐力壁耐力.Name = "LabelＹ方向全耐力壁耐力"
        Me.LabelＹ方向全耐力壁耐力.Size = New System.Drawing.Size(73, 12)
        Me.LabelＹ方向全耐力壁耐力.TabIndex = 14
        Me.LabelＹ方向全耐力壁耐力.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelＹ方向準耐力壁耐力
        '
        Me.LabelＹ方向準耐力壁耐力.BackColor = System.Drawing.Color.White
        Me.LabelＹ方向準耐力壁耐力.Location = New System.Drawing.Point(70, 20)
        Me.LabelＹ方向準耐力壁耐力.Name = "LabelＹ方向準耐力壁耐力"
        Me.LabelＹ方向準耐力壁耐力.Size = New System.Drawing.Size(52, 12)
        Me.LabelＹ方向準耐力壁耐力.TabIndex = 13
        Me.LabelＹ方向準耐力壁耐力.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label斜準耐力15超)
        Me.GroupBox20.Controls.Add(Me.LabelＹ方向準耐力15超)
        Me.GroupBox20.Controls.Add(Me.LabelＸ方向準耐力15超)
        Me.GroupBox20.Location = New System.Drawing.Point(694, 568)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(175, 45)
        Me.GroupBox20.TabIndex = 14
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "@@kowa_k@@"
        '
        'Label斜準耐力15超
        '
        Me.Label斜準耐力15超.BackColor = System.Drawing.Color.White
        Me.Label斜準耐力15超.Location = New System.Drawing.Point(120, 20)
        Me.Label斜準耐力15超.Name = "Label斜準耐力15超"
        Me.Label斜準耐力15超.Size = New System.Drawing.Size(50, 12)
        Me.Label斜準耐力15超.TabIndex = 17
        Me.Label斜準耐力15超.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelＹ方向準耐力15超
        '
        Me.LabelＹ方向準耐力15超.BackColor = System.Drawing.Color.White
        Me.LabelＹ方向準耐力15超.Location = New System.Drawing.Point(65, 20)
        Me.LabelＹ方向準耐力15超.Name = "LabelＹ方向準耐力15超"
        Me.LabelＹ方向準耐力15超.Size = New System.Drawing.Size(50, 12)
        Me.LabelＹ方向準耐力15超.TabIndex = 15
        Me.LabelＹ方向準耐力15超.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelＸ方向準耐力15超
        '
        Me.LabelＸ方向準耐力15超.BackColor = System.Drawing.Color.White
        Me.LabelＸ方向準耐力15超.Location = New System.Drawing.Point(10, 20)
        Me.LabelＸ方向準耐力15超.Name = "LabelＸ方向準耐力15超"
        Me.LabelＸ方向準耐力15超.Size = New System.Drawing.Size(50, 12)
        Me.LabelＸ方向準耐力15超.TabIndex = 14
        Me.LabelＸ方向準耐力15超.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'keisan_kekka
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(875, 622)
        Me.Controls.Add(Me.GroupBox20)
        Me.Controls.Add(Me.GroupBox19)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.GroupBox18)
        Me.Controls.Add(Me.GroupBox17)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "部材検討書-[設定]-計算結果"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
