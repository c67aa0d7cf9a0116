<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class zokuseihensyu1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(zokuseihensyu1))
        Me.Group基準点 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Text基準Ｙ = New System.Windows.Forms.TextBox
        Me.Text基準Ｘ = New System.Windows.Forms.TextBox
        Me.Group移動量 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Text移動Ｙ = New System.Windows.Forms.TextBox
        Me.Text移動Ｘ = New System.Windows.Forms.TextBox
        Me.Group耐力壁 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Text通り芯座標 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Text斜め軸番号２ = New System.Windows.Forms.TextBox
        Me.Text斜め軸番号１ = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Text耐力壁起座標 = New System.Windows.Forms.TextBox
        Me.Text耐力壁奥行長 = New System.Windows.Forms.TextBox
        Me.Check外周設定 = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Text耐力壁通 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Buttonキャンセル = New System.Windows.Forms.Button
        Me.ButtonＯＫ = New System.Windows.Forms.Button
        Me.Button図示 = New System.Windows.Forms.Button
        Me.Group計算 = New System.Windows.Forms.GroupBox
        Me.Buttonクリア = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Text合計 = New System.Windows.Forms.TextBox
        Me.Text計算5 = New System.Windows.Forms.TextBox
        Me.Text計算4 = New System.Windows.Forms.TextBox
        Me.Text計算3 = New System.Windows.Forms.TextBox
        Me.Text計算2 = New System.Windows.Forms.TextBox
        Me.Text計算1 = New System.Windows.Forms.TextBox
        Me.Group火打ち計算 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Button火打クリア = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Text火打計算3 = New System.Windows.Forms.TextBox
        Me.Text火打計算2 = New System.Windows.Forms.TextBox
        Me.Text火打計算1 = New System.Windows.Forms.TextBox
        Me.Group基準点.SuspendLayout()
        Me.Group移動量.SuspendLayout()
        Me.Group耐力壁.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Group計算.SuspendLayout()
        Me.Group火打ち計算.SuspendLayout()
        Me.SuspendLayout()
        '
        'Group基準点
        '
        Me.Group基準点.BackColor = System.Drawing.SystemColors.Control
        Me.Group基準点.Controls.Add(Me.Label6)
        Me.Group基準点.Controls.Add(Me.Label5)
        Me.Group基準点.Controls.Add(Me.Text基準Ｙ)
        Me.Group基準点.Controls.Add(Me.Text基準Ｘ)
        Me.Group基準点.ForeColor = System.Drawing.Color.Black
        Me.Group基準点.Location = New System.Drawing.Point(8, 4)
        Me.Group基準点.Name = Global.KabeChk6.My.Resources.Form各パーツ1
        Me.Group基準点.Size = New System.Drawing.Size(157, 81)
        Me.Group基準点.TabIndex = 10
        Me.Group基準点.TabStop = False
        Me.Group基準点.Text = Global.KabeChk6.My.Resources.Form各パーツ2
        Me.Group基準点.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 45)
        Me.Label6.Name = Global.KabeChk6.My.Resources.Form各パーツ4
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 86
        Me.Label6.Text = Global.KabeChk6.My.Resources.Form各パーツ5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 21)
        Me.Label5.Name = Global.KabeChk6.My.Resources.Form各パーツ6
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 85
        Me.Label5.Text = Global.KabeChk6.My.Resources.Form各パーツ7
        '
        'Text基準Ｙ
        '
        Me.Text基準Ｙ.Location = New System.Drawing.Point(60, 42)
        Me.Text基準Ｙ.Name = Global.KabeChk6.My.Resources.Form各パーツ8
        Me.Text基準Ｙ.Size = New System.Drawing.Size(61, 19)
        Me.Text基準Ｙ.TabIndex = 80
        Me.Text基準Ｙ.Tag = Global.KabeChk6.My.Resources.Form各パーツ9
        Me.Text基準Ｙ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text基準Ｘ
        '
        Me.Text基準Ｘ.Location = New System.Drawing.Point(60, 18)
        Me.Text基準Ｘ.Name = Global.KabeChk6.My.Resources.Form各パーツ10
        Me.Text基準Ｘ.Size = New System.Drawing.Size(61, 19)
        Me.Text基準Ｘ.TabIndex = 78
        Me.Text基準Ｘ.Tag = Global.KabeChk6.My.Resources.Form各パーツ11
        Me.Text基準Ｘ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Group移動量
        '
        Me.Group移動量.BackColor = System.Drawing.SystemColors.Control
        Me.Group移動量.Controls.Add(Me.Label1)
        Me.Group移動量.Controls.Add(Me.Label2)
        Me.Group移動量.Controls.Add(Me.Text移動Ｙ)
        Me.Group移動量.Controls.Add(Me.Text移動Ｘ)
        Me.Group移動量.ForeColor = System.Drawing.Color.Black
        Me.Group移動量.Location = New System.Drawing.Point(8, 91)
        Me.Group移動量.Name = Global.KabeChk6.My.Resources.Form各パーツ12
        Me.Group移動量.Size = New System.Drawing.Size(157, 81)
        Me.Group移動量.TabIndex = 11
        Me.Group移動量.TabStop = False
        Me.Group移動量.Text = Global.KabeChk6.My.Resources.Form各パーツ13
        Me.Group移動量.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 45)
        Me.Label1.Name = Global.KabeChk6.My.Resources.Form各パーツ14
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = Global.KabeChk6.My.Resources.Form各パーツ5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 21)
        Me.Label2.Name = Global.KabeChk6.My.Resources.Form各パーツ15
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = Global.KabeChk6.My.Resources.Form各パーツ7
        '
        'Text移動Ｙ
        '
        Me.Text移動Ｙ.Location = New System.Drawing.Point(60, 42)
        Me.Text移動Ｙ.Name = Global.KabeChk6.My.Resources.Form各パーツ16
        Me.Text移動Ｙ.Size = New System.Drawing.Size(61, 19)
        Me.Text移動Ｙ.TabIndex = 80
        Me.Text移動Ｙ.Tag = Global.KabeChk6.My.Resources.Form各パーツ17
        Me.Text移動Ｙ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text移動Ｘ
        '
        Me.Text移動Ｘ.Location = New System.Drawing.Point(60, 18)
        Me.Text移動Ｘ.Name = Global.KabeChk6.My.Resources.Form各パーツ18
        Me.Text移動Ｘ.Size = New System.Drawing.Size(61, 19)
        Me.Text移動Ｘ.TabIndex = 78
        Me.Text移動Ｘ.Tag = Global.KabeChk6.My.Resources.Form各パーツ19
        Me.Text移動Ｘ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Group耐力壁
        '
        Me.Group耐力壁.BackColor = System.Drawing.SystemColors.Control
        Me.Group耐力壁.Controls.Add(Me.GroupBox1)
        Me.Group耐力壁.Controls.Add(Me.GroupBox6)
        Me.Group耐力壁.Controls.Add(Me.GroupBox5)
        Me.Group耐力壁.Controls.Add(Me.GroupBox3)
        Me.Group耐力壁.ForeColor = System.Drawing.Color.Black
        Me.Group耐力壁.Location = New System.Drawing.Point(360, 12)
        Me.Group耐力壁.Name = Global.KabeChk6.My.Resources.Form各パーツ20
        Me.Group耐力壁.Size = New System.Drawing.Size(245, 320)
        Me.Group耐力壁.TabIndex = 12
        Me.Group耐力壁.TabStop = False
        Me.Group耐力壁.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Text通り芯座標)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(3, 268)
        Me.GroupBox1.Name = Global.KabeChk6.My.Resources.Form各パーツ21
        Me.GroupBox1.Size = New System.Drawing.Size(239, 50)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "通り芯座標"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(183, 23)
        Me.Label14.Name = Global.KabeChk6.My.Resources.Form各パーツ22
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.TabIndex = 86
        Me.Label14.Text = Global.KabeChk6.My.Resources.Form各パーツ23
        '
        'Text通り芯座標
        '
        Me.Text通り芯座標.Location = New System.Drawing.Point(88, 20)
        Me.Text通り芯座標.Name = Global.KabeChk6.My.Resources.Form各パーツ24
        Me.Text通り芯座標.Size = New System.Drawing.Size(93, 19)
        Me.Text通り芯座標.TabIndex = 79
        Me.Text通り芯座標.Tag = Global.KabeChk6.My.Resources.Form各パーツ25
        Me.Text通り芯座標.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(30, 23)
        Me.Label15.Name = Global.KabeChk6.My.Resources.Form各パーツ26
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = Global.KabeChk6.My.Resources.Form各パーツ7
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Text斜め軸番号２)
        Me.GroupBox6.Controls.Add(Me.Text斜め軸番号１)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(3, 182)
        Me.GroupBox6.Name = Global.KabeChk6.My.Resources.Form各パーツ27
        Me.GroupBox6.Size = New System.Drawing.Size(239, 80)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "斜め配置時の軸番号"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(29, 52)
        Me.Label13.Name = Global.KabeChk6.My.Resources.Form各パーツ28
        Me.Label13.Size = New System.Drawing.Size(65, 12)
        Me.Label13.TabIndex = 89
        Me.Label13.Text = "～"
        '
        'Text斜め軸番号２
        '
        Me.Text斜め軸番号２.Location = New System.Drawing.Point(144, 49)
        Me.Text斜め軸番号２.Name = Global.KabeChk6.My.Resources.Form各パーツ29
        Me.Text斜め軸番号２.Size = New System.Drawing.Size(38, 19)
        Me.Text斜め軸番号２.TabIndex = 81
        Me.Text斜め軸番号２.Tag = Global.KabeChk6.My.Resources.Form各パーツ30
        '
        'Text斜め軸番号１
        '
        Me.Text斜め軸番号１.Location = New System.Drawing.Point(100, 49)
        Me.Text斜め軸番号１.Name = Global.KabeChk6.My.Resources.Form各パーツ31
        Me.Text斜め軸番号１.Size = New System.Drawing.Size(38, 19)
        Me.Text斜め軸番号１.TabIndex = 80
        Me.Text斜め軸番号１.Tag = Global.KabeChk6.My.Resources.Form各パーツ32
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 15)
        Me.Label12.Name = Global.KabeChk6.My.Resources.Form各パーツ33
        Me.Label12.Size = New System.Drawing.Size(161, 24)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = Global.KabeChk6.My.Resources.Form各パーツ34
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Text耐力壁起座標)
        Me.GroupBox5.Controls.Add(Me.Text耐力壁奥行長)
        Me.GroupBox5.Controls.Add(Me.Check外周設定)
        Me.GroupBox5.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(3, 71)
        Me.GroupBox5.Name = Global.KabeChk6.My.Resources.Form各パーツ35
        Me.GroupBox5.Size = New System.Drawing.Size(239, 106)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "位置配置"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(29, 78)
        Me.Label11.Name = Global.KabeChk6.My.Resources.Form各パーツ36
        Me.Label11.Size = New System.Drawing.Size(185, 12)
        Me.Label11.TabIndex = 91
        Me.Label11.Text = "ￆ位置は中心線とする"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(164, 59)
        Me.Label10.Name = Global.KabeChk6.My.Resources.Form各パーツ37
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 90
        Me.Label10.Text = Global.KabeChk6.My.Resources.Form各パーツ23
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(164, 36)
        Me.Label9.Name = Global.KabeChk6.My.Resources.Form各パーツ38
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 89
        Me.Label9.Text = Global.KabeChk6.My.Resources.Form各パーツ23
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 59)
        Me.Label8.Name = Global.KabeChk6.My.Resources.Form各パーツ39
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = Global.KabeChk6.My.Resources.Form各パーツ40
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(29, 36)
        Me.Label7.Name = Global.KabeChk6.My.Resources.Form各パーツ41
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 87
        Me.Label7.Text = "起座標Ｙ"
        '
        'Text耐力壁起座標
        '
        Me.Text耐力壁起座標.Location = New System.Drawing.Point(100, 56)
        Me.Text耐力壁起座標.Name = Global.KabeChk6.My.Resources.Form各パーツ42
        Me.Text耐力壁起座標.Size = New System.Drawing.Size(61, 19)
        Me.Text耐力壁起座標.TabIndex = 81
        Me.Text耐力壁起座標.Tag = Global.KabeChk6.My.Resources.Form各パーツ43
        Me.Text耐力壁起座標.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text耐力壁奥行長
        '
        Me.Text耐力壁奥行長.Location = New System.Drawing.Point(100, 33)
        Me.Text耐力壁奥行長.Name = Global.KabeChk6.My.Resources.Form各パーツ44
        Me.Text耐力壁奥行長.Size = New System.Drawing.Size(61, 19)
        Me.Text耐力壁奥行長.TabIndex = 80
        Me.Text耐力壁奥行長.Tag = Global.KabeChk6.My.Resources.Form各パーツ45
        Me.Text耐力壁奥行長.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Check外周設定
        '
        Me.Check外周設定.AutoSize = True
        Me.Check外周設定.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Check外周設定.Location = New System.Drawing.Point(31, 15)
        Me.Check外周設定.Name = Global.KabeChk6.My.Resources.Form各パーツ46
        Me.Check外周設定.Size = New System.Drawing.Size(132, 16)
        Me.Check外周設定.TabIndex = 0
        Me.Check外周設定.Text = "耐力壁を外周とする"
        Me.Check外周設定.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Text耐力壁通)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(3, 10)
        Me.GroupBox3.Name = Global.KabeChk6.My.Resources.Form各パーツ47
        Me.GroupBox3.Size = New System.Drawing.Size(239, 57)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "壁配置時の軸番号"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(213, 23)
        Me.Label4.Name = Global.KabeChk6.My.Resources.Form各パーツ48
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 86
        Me.Label4.Text = "通"
        '
        'Text耐力壁通
        '
        Me.Text耐力壁通.Location = New System.Drawing.Point(172, 20)
        Me.Text耐力壁通.Name = Global.KabeChk6.My.Resources.Form各パーツ49
        Me.Text耐力壁通.Size = New System.Drawing.Size(38, 19)
        Me.Text耐力壁通.TabIndex = 79
        Me.Text耐力壁通.Tag = Global.KabeChk6.My.Resources.Form各パーツ50
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 23)
        Me.Label3.Name = Global.KabeChk6.My.Resources.Form各パーツ51
        Me.Label3.Size = New System.Drawing.Size(161, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = Global.KabeChk6.My.Resources.Form各パーツ52
        '
        'Buttonキャンセル
        '
        Me.Buttonキャンセル.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Buttonキャンセル.Location = New System.Drawing.Point(138, 278)
        Me.Buttonキャンセル.Name = Global.KabeChk6.My.Resources.Form各パーツ53
        Me.Buttonキャンセル.Size = New System.Drawing.Size(83, 25)
        Me.Buttonキャンセル.TabIndex = 94
        Me.Buttonキャンセル.Tag = Global.KabeChk6.My.Resources.Form各パーツ11
        Me.Buttonキャンセル.Text = Global.KabeChk6.My.Resources.Form各パーツ54
        Me.Buttonキャンセル.UseVisualStyleBackColor = False
        '
        'ButtonＯＫ
        '
        Me.ButtonＯＫ.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonＯＫ.Location = New System.Drawing.Point(38, 278)
        Me.ButtonＯＫ.Name = Global.KabeChk6.My.Resources.Form各パーツ55
        Me.ButtonＯＫ.Size = New System.Drawing.Size(83, 25)
        Me.ButtonＯＫ.TabIndex = 93
        Me.ButtonＯＫ.Tag = Global.KabeChk6.My.Resources.FormCAD50
        Me.ButtonＯＫ.Text = Global.KabeChk6.My.Resources.Form各パーツ56
        Me.ButtonＯＫ.UseVisualStyleBackColor = False
        '
        'Button図示
        '
        Me.Button図示.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button図示.Location = New System.Drawing.Point(172, 60)
        Me.Button図示.Name = Global.KabeChk6.My.Resources.Form各パーツ57
        Me.Button図示.Size = New System.Drawing.Size(83, 25)
        Me.Button図示.TabIndex = 95
        Me.Button図示.Tag = Global.KabeChk6.My.Resources.Form各パーツ9
        Me.Button図示.Text = Global.KabeChk6.My.Resources.Form各パーツ58
        Me.Button図示.UseVisualStyleBackColor = False
        '
        'Group計算
        '
        Me.Group計算.BackColor = System.Drawing.SystemColors.Control
        Me.Group計算.Controls.Add(Me.Buttonクリア)
        Me.Group計算.Controls.Add(Me.Label16)
        Me.Group計算.Controls.Add(Me.Text合計)
        Me.Group計算.Controls.Add(Me.Text計算5)
        Me.Group計算.Controls.Add(Me.Text計算4)
        Me.Group計算.Controls.Add(Me.Text計算3)
        Me.Group計算.Controls.Add(Me.Text計算2)
        Me.Group計算.Controls.Add(Me.Text計算1)
        Me.Group計算.ForeColor = System.Drawing.Color.Black
        Me.Group計算.Location = New System.Drawing.Point(190, 102)
        Me.Group計算.Name = Global.KabeChk6.My.Resources.Form各パーツ59
        Me.Group計算.Size = New System.Drawing.Size(150, 140)
        Me.Group計算.TabIndex = 96
        Me.Group計算.TabStop = False
        Me.Group計算.Text = "計算機"
        Me.Group計算.Visible = False
        '
        'Buttonクリア
        '
        Me.Buttonクリア.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Buttonクリア.Location = New System.Drawing.Point(78, 17)
        Me.Buttonクリア.Name = Global.KabeChk6.My.Resources.Form各パーツ60
        Me.Buttonクリア.Size = New System.Drawing.Size(61, 20)
        Me.Buttonクリア.TabIndex = 100
        Me.Buttonクリア.Tag = Global.KabeChk6.My.Resources.Form各パーツ11
        Me.Buttonクリア.Text = Global.KabeChk6.My.Resources.Form各パーツ61
        Me.Buttonクリア.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(95, 98)
        Me.Label16.Name = Global.KabeChk6.My.Resources.Form各パーツ62
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 87
        Me.Label16.Text = "合計"
        '
        'Text合計
        '
        Me.Text合計.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Text合計.Location = New System.Drawing.Point(78, 113)
        Me.Text合計.Name = Global.KabeChk6.My.Resources.Form各パーツ63
        Me.Text合計.ReadOnly = True
        Me.Text合計.Size = New System.Drawing.Size(61, 19)
        Me.Text合計.TabIndex = 84
        Me.Text合計.Tag = Global.KabeChk6.My.Resources.Form各パーツ64
        Me.Text合計.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text計算5
        '
        Me.Text計算5.Location = New System.Drawing.Point(12, 113)
        Me.Text計算5.Name = Global.KabeChk6.My.Resources.Form各パーツ65
        Me.Text計算5.Size = New System.Drawing.Size(61, 19)
        Me.Text計算5.TabIndex = 83
        Me.Text計算5.Tag = Global.KabeChk6.My.Resources.Form各パーツ66
        Me.Text計算5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text計算4
        '
        Me.Text計算4.Location = New System.Drawing.Point(12, 89)
        Me.Text計算4.Name = Global.KabeChk6.My.Resources.Form各パーツ67
        Me.Text計算4.Size = New System.Drawing.Size(61, 19)
        Me.Text計算4.TabIndex = 82
        Me.Text計算4.Tag = Global.KabeChk6.My.Resources.Form各パーツ68
        Me.Text計算4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text計算3
        '
        Me.Text計算3.Location = New System.Drawing.Point(12, 65)
        Me.Text計算3.Name = Global.KabeChk6.My.Resources.Form各パーツ69
        Me.Text計算3.Size = New System.Drawing.Size(61, 19)
        Me.Text計算3.TabIndex = 81
        Me.Text計算3.Tag = Global.KabeChk6.My.Resources.Form各パーツ70
        Me.Text計算3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text計算2
        '
        Me.Text計算2.Location = New System.Drawing.Point(12, 41)
        Me.Text計算2.Name = Global.KabeChk6.My.Resources.Form各パーツ71
        Me.Text計算2.Size = New System.Drawing.Size(61, 19)
        Me.Text計算2.TabIndex = 80
        Me.Text計算2.Tag = Global.KabeChk6.My.Resources.Form各パーツ72
        Me.Text計算2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text計算1
        '
        Me.Text計算1.Location = New System.Drawing.Point(12, 17)
        Me.Text計算1.Name = Global.KabeChk6.My.Resources.Form各パーツ73
        Me.Text計算1.Size = New System.Drawing.Size(61, 19)
        Me.Text計算1.TabIndex = 78
        Me.Text計算1.Tag = Global.KabeChk6.My.Resources.Form各パーツ74
        Me.Text計算1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Group火打ち計算
        '
        Me.Group火打ち計算.BackColor = System.Drawing.SystemColors.Control
        Me.Group火打ち計算.Controls.Add(Me.Label20)
        Me.Group火打ち計算.Controls.Add(Me.Label19)
        Me.Group火打ち計算.Controls.Add(Me.Label18)
        Me.Group火打ち計算.Controls.Add(Me.Button火打クリア)
        Me.Group火打ち計算.Controls.Add(Me.Label17)
        Me.Group火打ち計算.Controls.Add(Me.Text火打計算3)
        Me.Group火打ち計算.Controls.Add(Me.Text火打計算2)
        Me.Group火打ち計算.Controls.Add(Me.Text火打計算1)
        Me.Group火打ち計算.ForeColor = System.Drawing.Color.Black
        Me.Group火打ち計算.Location = New System.Drawing.Point(12, 182)
        Me.Group火打ち計算.Name = Global.KabeChk6.My.Resources.Form各パーツ75
        Me.Group火打ち計算.Size = New System.Drawing.Size(259, 90)
        Me.Group火打ち計算.TabIndex = 97
        Me.Group火打ち計算.TabStop = False
        Me.Group火打ち計算.Text = "計算機"
        Me.Group火打ち計算.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(165, 37)
        Me.Label20.Name = Global.KabeChk6.My.Resources.Form各パーツ76
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 103
        Me.Label20.Text = "％"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(90, 18)
        Me.Label19.Name = Global.KabeChk6.My.Resources.Form各パーツ77
        Me.Label19.Size = New System.Drawing.Size(77, 12)
        Me.Label19.TabIndex = 102
        Me.Label19.Text = "壁割合(%)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(23, 18)
        Me.Label18.Name = Global.KabeChk6.My.Resources.Form各パーツ78
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 101
        Me.Label18.Text = "総長"
        '
        'Button火打クリア
        '
        Me.Button火打クリア.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button火打クリア.Location = New System.Drawing.Point(10, 61)
        Me.Button火打クリア.Name = Global.KabeChk6.My.Resources.Form各パーツ79
        Me.Button火打クリア.Size = New System.Drawing.Size(61, 20)
        Me.Button火打クリア.TabIndex = 100
        Me.Button火打クリア.Tag = Global.KabeChk6.My.Resources.Form各パーツ11
        Me.Button火打クリア.Text = Global.KabeChk6.My.Resources.Form各パーツ61
        Me.Button火打クリア.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font(Global.KabeChk6.My.Resources.Form各パーツ3, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(72, 37)
        Me.Label17.Name = Global.KabeChk6.My.Resources.Form各パーツ80
        Me.Label17.Size = New System.Drawing.Size(17, 12)
        Me.Label17.TabIndex = 87
        Me.Label17.Text = "／"
        '
        'Text火打計算3
        '
        Me.Text火打計算3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Text火打計算3.Location = New System.Drawing.Point(190, 33)
        Me.Text火打計算3.Name = Global.KabeChk6.My.Resources.Form各パーツ81
        Me.Text火打計算3.ReadOnly = True
        Me.Text火打計算3.Size = New System.Drawing.Size(61, 19)
        Me.Text火打計算3.TabIndex = 84
        Me.Text火打計算3.Tag = Global.KabeChk6.My.Resources.Form各パーツ64
        Me.Text火打計算3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text火打計算2
        '
        Me.Text火打計算2.Location = New System.Drawing.Point(92, 33)
        Me.Text火打計算2.Name = Global.KabeChk6.My.Resources.Form各パーツ82
        Me.Text火打計算2.Size = New System.Drawing.Size(61, 19)
        Me.Text火打計算2.TabIndex = 80
        Me.Text火打計算2.Tag = Global.KabeChk6.My.Resources.Form各パーツ72
        Me.Text火打計算2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text火打計算1
        '
        Me.Text火打計算1.Location = New System.Drawing.Point(10, 33)
        Me.Text火打計算1.Name = Global.KabeChk6.My.Resources.Form各パーツ83
        Me.Text火打計算1.Size = New System.Drawing.Size(61, 19)
        Me.Text火打計算1.TabIndex = 78
        Me.Text火打計算1.Tag = Global.KabeChk6.My.Resources.Form各パーツ74
        Me.Text火打計算1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'zokuseihensyu1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(640, 376)
        Me.Controls.Add(Me.Group火打ち計算)
        Me.Controls.Add(Me.Group計算)
        Me.Controls.Add(Me.Button図示)
        Me.Controls.Add(Me.Buttonキャンセル)
        Me.Controls.Add(Me.ButtonＯＫ)
        Me.Controls.Add(Me.Group耐力壁)
        Me.Controls.Add(Me.Group移動量)
        Me.Controls.Add(Me.Group基準点)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(ma.ml.П()), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = Global.KabeChk6.My.Resources.Form各パーツ85
        Me.ShowInTaskbar = False
        Me.Text = Global.KabeChk6.My.Resources.Form各パーツ86
        Me.Group基準点.ResumeLayout(False)
        Me.Group基準点.PerformLayout()
        Me.Group移動量.ResumeLayout(False)
        Me.Group移動量.PerformLayout()
        Me.Group耐力壁.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Group計算.ResumeLayout(False)
        Me.Group計算.PerformLayout()
        Me.Group火打ち計算.ResumeLayout(False)
        Me.Group火打ち計算.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Group基準点 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Text基準Ｙ As System.Windows.Forms.TextBox
    Friend WithEvents Text基準Ｘ As System.Windows.Forms.TextBox
    Friend WithEvents Group移動量 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text移動Ｙ As System.Windows.Forms.TextBox
    Friend WithEvents Text移動Ｘ As System.Windows.Forms.TextBox
    Friend WithEvents Group耐力壁 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Text斜め軸番号２ As System.Windows.Forms.TextBox
    Friend WithEvents Text斜め軸番号１ As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Text耐力壁起座標 As System.Windows.Forms.TextBox
    Friend WithEvents Text耐力壁奥行長 As System.Windows.Forms.TextBox
    Friend WithEvents Check外周設定 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Text耐力壁通 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Buttonキャンセル As System.Windows.Forms.Button
    Friend WithEvents ButtonＯＫ As System.Windows.Forms.Button
    Friend WithEvents Button図示 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Text通り芯座標 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Group計算 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Text合計 As System.Windows.Forms.TextBox
    Friend WithEvents Text計算5 As System.Windows.Forms.TextBox
    Friend WithEvents Text計算4 As System.Windows.Forms.TextBox
    Friend WithEvents Text計算3 As System.Windows.Forms.TextBox
    Friend WithEvents Text計算2 As System.Windows.Forms.TextBox
    Friend WithEvents Text計算1 As System.Windows.Forms.TextBox
    Friend WithEvents Buttonクリア As System.Windows.Forms.Button
    Friend WithEvents Group火打ち計算 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button火打クリア As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Text火打計算3 As System.Windows.Forms.TextBox
    Friend WithEvents Text火打計算2 As System.Windows.Forms.TextBox
    Friend WithEvents Text火打計算1 As System.Windows.Forms.TextBox
End Class
