Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SetugoKekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both arrays hold eight slots, indices 0 to 7, because a Visual Basic array bound is the
    ''' upper index, not the length.
    ''' </summary>
    Dim strFloor() As Object = New Object(7) {}
    ''' <summary>
    ''' Elements are typed Object, so each slot stays Nothing until code stores into it, and any
    ''' read of a slot is late-bound.
    ''' </summary>
    Dim strFudodome() As Object = New Object(7) {}
    'テンプのパス
    Dim strTempPath As String = Path.GetTempPath
    Dim intKaiType As Integer
    Dim vFirstRange As Object
    Dim Keisansita As Boolean
    Dim blRefresh As Boolean
    Dim blMovingMeterial As Boolean
    ''' <summary>
    ''' The single As Integer clause types all three names in this Dim, so each is an Integer that
    ''' starts at 0.
    ''' </summary>
    Dim intShowWhat, intFloor, intCurrentImagelocationX As Integer
    Dim bolCut As Boolean
    Dim vCopyTarget As Object
    Dim vFirstID As Object
    Dim vLastRange As Object
    Dim intPageNumber As Integer
    Dim vF1 As Object
    Dim vF2 As Object
    Dim vX As Object
    Dim vY As Object
    Dim bolCopy As Boolean
    ''' <summary>
    ''' The explicit False matches the default that every Boolean field here already gets without an
    ''' initializer.
    ''' </summary>
    Dim blDragging As Boolean = False
    Dim bolPictureMoving As Boolean
    ''' <summary>
    ''' Point is a structure, so this field is never Nothing; it starts at (0, 0).
    ''' </summary>
    Dim pctMousePoint As Point
    ''' <summary>
    ''' Same rule for both dimensions: 51 rows (0 to 50) by 5 columns (0 to 4).
    ''' </summary>
    Dim BunkiJyouken(50, 4) As String
    Dim pctWheelDeltaDivision As Integer
    Dim currentpicnum As Integer

    ''' <summary>
    ''' InitializeComponent has to run first, since every control field stays Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if disposing the components throws.
        Try
            ' AndAlso skips the container when disposing is False, the finalizer path, where other
            ' managed objects must not be touched. It also skips it when components was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                ' The container owns ToolTip1, which InitializeComponent created with it, so the
                ' tooltip is released here.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetugoKekka))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Radio２階 = New System.Windows.Forms.RadioButton()
        Me.Radio１階 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button計算 = New System.Windows.Forms.Button()
        Me.Radio胴差柱 = New System.Windows.Forms.RadioButton()
        Me.Radio床倍率 = New System.Windows.Forms.RadioButton()
        Me.Radio火打梁 = New System.Windows.Forms.RadioButton()
        Me.Radio耐力壁線 = New System.Windows.Forms.RadioButton()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button２階からの補正 = New System.Windows.Forms.Button()
        Me.Button次頁 = New System.Windows.Forms.Button()
        Me.Button前頁 = New System.Windows.Forms.Button()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(460, 326)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(222, 143)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox16.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox16.Controls.Add(Me.Radio２階)
        Me.GroupBox16.Controls.Add(Me.Radio１階)
        Me.GroupBox16.ForeColor = System.Drawing.Color.Black
        Me.GroupBox16.Location = New System.Drawing.Point(468, 0)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(27, 59)
        Me.GroupBox16.TabIndex = 11
        Me.GroupBox16.TabStop = False
        '
        'Radio２階
        '
        Me.Radio２階.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio２階.BackColor = System.Drawing.Color.Lime
        Me.Radio２階.Image = CType(resources.GetObject("Radio２階.Image"), System.Drawing.Image)
        Me.Radio２階.Location = New System.Drawing.Point(2, 32)
        Me.Radio２階.Name = "Radio２階"
        Me.Radio２階.Size = New System.Drawing.Size(24, 24)
        Me.Radio２階.TabIndex = 69
        Me.Radio２階.TabStop = True
        Me.Radio２階.Tag = "Γ"
        Me.ToolTip1.SetToolTip(Me.Radio２階, "2階部分の補正を表示します")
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
        Me.Radio１階.Tag = "kfb"
        Me.ToolTip1.SetToolTip(Me.Radio１階, "代表的な1階部分の補正を表示します")
        Me.Radio１階.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Button計算)
        Me.GroupBox1.Controls.Add(Me.Radio胴差柱)
        Me.GroupBox1.Controls.Add(Me.Radio床倍率)
        Me.GroupBox1.Controls.Add(Me.Radio火打梁)
        Me.GroupBox1.Controls.Add(Me.Radio耐力壁線)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(468, 65)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(27, 130)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'Button計算
        '
        Me.Button計算.Enabled = False
        Me.Button計算.Image = CType(resources.GetObject("Button計算.Image"), System.Drawing.Image)
        Me.Button計算.Location = New System.Drawing.Point(2, 103)
        Me.Button計算.Name = "Button計算"
        Me.Button計算.Size = New System.Drawing.Size(24, 24)
        Me.Button計算.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.Button計算, "以下の補正計算を行います")
        Me.Button計算.UseVisualStyleBackColor = True
        '
        'Radio胴差柱
        '
        Me.Radio胴差柱.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio胴差柱.BackColor = System.Drawing.Color.Lime
        Me.Radio胴差柱.Image = CType(resources.GetObject("Radio胴差柱.Image"), System.Drawing.Image)
        Me.Radio胴差柱.Location = New System.Drawing.Point(2, 55)
        Me.Radio胴差柱.Name = "Radio胴差柱"
        Me.Radio胴差柱.Size = New System.Drawing.Size(24, 24)
        Me.Radio胴差柱.TabIndex = 71
        Me.Radio胴差柱.TabStop = True
        Me.Radio胴差柱.Tag = "Λ"
        Me.ToolTip1.SetToolTip(Me.Radio胴差柱, "左官, 金物,巾木固定下地,床仕上げ,天井下地に影響を与えかねない補正です")
        Me.Radio胴差柱.UseVisualStyleBackColor = False
        '
        'Radio床倍率
        '
        Me.Radio床倍率.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio床倍率.BackColor = System.Drawing.Color.Lime
        Me.Radio床倍率.Image = CType(resources.GetObject("Radio床倍率.Image"), System.Drawing.Image)
        Me.Radio床倍率.Location = New System.Drawing.Point(2, 78)
        Me.Radio床倍率.Name = "Radio床倍率"
        Me.Radio床倍率.Size = New System.Drawing.Size(24, 24)
        Me.Radio床倍率.TabIndex = 70
        Me.Radio床倍率.TabStop = True
        Me.Radio床倍率.Tag = "Α"
        Me.ToolTip1.SetToolTip(Me.Radio床倍率, "左官, 金物,巾木固定下地,床仕上げ,天井下地に影響を与えかねない補正です")
        Me.Radio床倍率.UseVisualStyleBackColor = False
        '
        'Radio火打梁
        '
        Me.Radio火打梁.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio火打梁.BackColor = System.Drawing.Color.Lime
        Me.Radio火打梁.Image = CType(resources.GetObject("Radio火打梁.Image"), System.Drawing.Image)
        Me.Radio火打梁.Location = New System.Drawing.Point(2, 32)
        Me.Radio火打梁.Name = "Radio火打梁"
        Me.Radio火打梁.Size = New System.Drawing.Size(24, 24)
        Me.Radio火打梁.TabIndex = 69
        Me.Radio火打梁.TabStop = True
        Me.Radio火打梁.Tag = "Γ"
        Me.ToolTip1.SetToolTip(Me.Radio火打梁, "火打梁に影響を与えかねない補正です")
        Me.Radio火打梁.UseVisualStyleBackColor = False
        '
        'Radio耐力壁線
        '
        Me.Radio耐力壁線.Appearance = System.Windows.Forms.Appearance.Button
        Me.Radio耐力壁線.BackColor = System.Drawing.Color.Lime
        Me.Radio耐力壁線.Image = CType(resources.GetObject("Radio耐力壁線.Image"), System.Drawing.Image)
        Me.Radio耐力壁線.Location = New System.Drawing.Point(2, 9)
        Me.Radio耐力壁線.Name = "Radio耐力壁線"
        Me.Radio耐力壁線.Size = New System.Drawing.Size(24, 24)
        Me.Radio耐力壁線.TabIndex = 68
        Me.Radio耐力壁線.TabStop = True
        Me.Radio耐力壁線.Tag = "kfb"
        Me.ToolTip1.SetToolTip(Me.Radio耐力壁線, "耐力壁に影響を与えかねない補正です")
        Me.Radio耐力壁線.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(468, 320)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(57, 16)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 13
        Me.ListBox1.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(472, 263)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(57, 16)
        Me.ListBox2.Sorted = True
        Me.ListBox2.TabIndex = 14
        Me.ListBox2.Visible = False
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(470, 219)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(57, 16)
        Me.ListBox3.Sorted = True
        Me.ListBox3.TabIndex = 15
        Me.ListBox3.Visible = False
        '
        'Button２階からの補正
        '
        Me.Button２階からの補正.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button２階からの補正.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button２階からの補正.Location = New System.Drawing.Point(468, 214)
        Me.Button２階からの補正.Name = "Button２階からの補正"
        Me.Button２階からの補正.Size = New System.Drawing.Size(27, 100)
        Me.Button２階からの補正.TabIndex = 20
        Me.Button２階からの補正.Text = "２階・１階を同時に表示"
        Me.ToolTip1.SetToolTip(Me.Button２階からの補正, "２階の補正結果を１階の上に重ねて表示します")
        Me.Button２階からの補正.UseVisualStyleBackColor = False
        Me.Button２階からの補正.Visible = False
        '
        'Button次頁
        '
        Me.Button次頁.Image = CType(resources.GetObject("Button次頁.Image"), System.Drawing.Image)
        Me.Button次頁.Location = New System.Drawing.Point(2, 32)
        Me.Button次頁.Name = "Button次頁"
        Me.Button次頁.Size = New System.Drawing.Size(24, 24)
        Me.Button次頁.TabIndex = 1
        Me.Button次頁.Tag = ""
        Me.ToolTip1.SetToolTip(Me.Button次頁, "次の頁に進みます")
        Me.Button次頁.UseVisualStyleBackColor = True
        '
        'Button前頁
        '
        Me.Button前頁.Image = CType(resources.GetObject("Button前頁.Image"), System.Drawing.Image)
        Me.Button前頁.Location = New System.Drawing.Point(2, 9)
        Me.Button前頁.Name = "Button前頁"
        Me.Button前頁.Size = New System.Drawing.Size(24, 24)
        Me.Button前頁.TabIndex = 0
        Me.Button前頁.Tag = ""
        Me.ToolTip1.SetToolTip(Me.Button前頁, "前の頁に戻ります")
        Me.Button前頁.UseVisualStyleBackColor = True
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.ItemHeight = 12
        Me.ListBox4.Location = New System.Drawing.Point(470, 241)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(57, 16)
        Me.ListBox4.Sorted = True
        Me.ListBox4.TabIndex = 16
        Me.ListBox4.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Button次頁)
        Me.GroupBox2.Controls.Add(Me.Button前頁)
        Me.GroupBox2.Location = New System.Drawing.Point(472, 198)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(27, 58)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'SetugoKekka
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(500, 339)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button２階からの補正)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("MingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "SetugoKekka"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "補正結果"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Handles clauses attach to these WithEvents fields by name, so renaming a field breaks any
    ''' handler that names it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio２階 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio１階 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Radio床倍率 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio火打梁 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio耐力壁線 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The four list boxes start hidden and sorted, so items added to them are kept in sorted order
    ''' without being shown.
    ''' </summary>
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' The other controls are owned through Controls collections, but this one is owned by
    ''' components and is disposed with it.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Radio胴差柱 As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Starts hidden, as does GroupBox2 with the page buttons, while Button計算 starts disabled.
    ''' </summary>
    Friend WithEvents Button２階からの補正 As System.Windows.Forms.Button
    Friend WithEvents Button計算 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button次頁 As System.Windows.Forms.Button
    Friend WithEvents Button前頁 As System.Windows.Forms.Button
End Class
