' Lets a click on a grid-line label open the attribute editor, warns when the drawing holds no
' CadData row of kind 9, and lays out the bracing panel in three forms. tei builds each grid-line
' label's text and bounding box in drawing units from the scale and origin held in mh and the ioc
' graphics object. On a hit it records the line index in mh.WWorkLine, disables the main menus and
' panels, and shows zokuseihensyu1 without waiting. The three layout methods pin Panel筋かい表 to
' main_bord or sub_bord, switch which labels and LineShape glyphs are visible, and take their
' captions from ml.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    Private Sub tei()
        Dim ja As Integer
        Dim jb As Integer
        Dim jc As Integer
        Dim jd As Integer
        Dim je(4) As Integer

        Dim jf As System.Drawing.Font
        Dim jg As Integer
        Dim jh As Integer
        Dim ji As Integer
        Dim jj As Integer
        Dim jk As Integer
        ' Label font size starts at 300 and shrinks in inverse proportion once scaleFactor passes
        ' 0.04, never below 1. At scaleFactor 0.08 it is Fix(300*0.04/0.08) = 150; at 0.04 or less
        ' it stays 300.
        jk = 300
        If mh.scaleFactor > 0.04 Then
            jk = Math.Max(1, Fix(jk * 0.04 / mh.scaleFactor))
        Else
        End If
        jf = New System.Drawing.Font(ml.kty, jk, FontStyle.Bold)
        Dim jl As Single
        Dim jm As Single
        Dim jn As New System.Drawing.StringFormat
        Dim jo As SizeF
        Dim jp As String
        Dim jq As Integer
        Dim jr As Integer
        ja = 0
        jc = 0
        jb = 0
        jd = 0
        If mh.SinCount <> 0 Then
            For ji = 1 To mh.SinCount
                ' The board size is converted from pixels to drawing units by dividing by
                ' scaleFactor, and the origin fractions GentenX and GentenY shift it. jq and jr
                ' are the left and right edges, jh and jg the top and bottom. A 1000-pixel board
                ' at scaleFactor 0.05 spans 20000 units, so with GentenX 0, jq is -10000 and jr is
                ' 10000. jp holds the width here and is reused for the label text below.
                jp = Int(main_bord.Width / mh.scaleFactor)
                BoardPlanHeight = Int(main_bord.Height / mh.scaleFactor)
                jq = Int(-jp / 2# - jp * mh.GentenX)
                jr = Int(jp / 2# - jp * mh.GentenX)
                jh = Int(BoardPlanHeight / 2# + BoardPlanHeight * mh.GentenY)
                jg = Int(-BoardPlanHeight / 2# + BoardPlanHeight * mh.GentenY)
                ' When none of the five ScaleHyoji/threshold pairs holds, jq and jg move inward by
                ' 45 pixels' worth of drawing units (45/scaleFactor, which is 1500 at 0.03).
                ' Examples are ScaleHyoji 0 with scaleFactor 0.03, or any ScaleHyoji outside 0 to
                ' 4. Kind-2 labels are placed from jq and kind-1 labels from jg, so both rows of
                ' hit boxes follow this shift.
                If mh.ScaleHyoji = 0 And mh.scaleFactor > 0.04 Then
                Else
                    If mh.ScaleHyoji = 1 And mh.scaleFactor > 0.045 Then
                    Else
                        If mh.ScaleHyoji = 2 And mh.scaleFactor > 0.05 Then
                        Else
                            If mh.ScaleHyoji = 3 And mh.scaleFactor > 0.055 Then
                            Else
                                If mh.ScaleHyoji = 4 And mh.scaleFactor > 0.06 Then
                                Else
                                    jq = Int(jq + 45 / mh.scaleFactor)
                                    jg = Int(jg + 45 / mh.scaleFactor)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Column 0 of SinData selects the kind. Kind 1 is placed by the x in column 1 and
                ' labelled just above the bottom edge jg. Kind 2 is placed by the y in column 2
                ' and labelled at the left edge jq. No other kind is ever hit.
                If mh.SinData(ji, 0) = 1 Then
                    ' Label text precedence: with 任意軸名 checked, the name in column 18 is used, or
                    ' empty text when it equals ml.kfb. With デフォルト checked, prefix ml.kjh plus the
                    ' number in column 9 is used. Otherwise XJikumei picks prefix plus number (0),
                    ' the bare number (3), or the converted name for any other value.
                    If 任意軸名ToolStripMenuItem.Checked = True Then
                        If mh.SinData(ji, 18) = ml.kfb Then
                            jp = ""
                        Else
                            jp = mh.SinData(ji, 18)      'ユーザー指定軸名
                        End If
                    ElseIf デフォルトToolStripMenuItem.Checked = True Then
                        jp = ml.kjh & mh.SinData(ji, 9)
                    Else
                        If mh.XJikumei = 0 Then
                            jp = ml.kjh & mh.SinData(ji, 9)
                        ElseIf mh.XJikumei = 3 Then
                            jp = mh.SinData(ji, 9)
                        Else
                            ' JikumeiHenko reads JikumeiHoko and JikumeiSuji and leaves its result
                            ' in JikuNameHen, so both inputs must be set before the call; this
                            ' kind uses direction 1.
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = CInt(mh.SinData(ji, 9))
                            mh.JikumeiHenko()
                            jp = mh.JikuNameHen
                        End If
                    End If
                    ' Measuring happens with y flipped, and the second ScaleTransform(1, -1)
                    ' undoes the flip, so ioc's transform is unchanged afterwards. The 4000-unit
                    ' layout width caps the measured width because longer text wraps.
                    ioc.ScaleTransform(1, -1)
                    jo = ioc.MeasureString(jp, jf, 4000, jn)
                    ' The box is centred on the line's x. With x 3000 and a measured width of 401,
                    ' jl is 3000 - 200 = 2800, because Math.Round rounds 200.5 to the even 200.
                    jl = Int(Val(mh.SinData(ji, 1))) - Math.Round(jo.Width / 2, 0)
                    ' With jg -5000 and a label height of 300, jm is 5000 - 300 - 200 = 4500,
                    ' giving a ClickY band from -4800 to -4500.
                    jm = -jg - Math.Round(jo.Height, 0) - 200
                    ioc.ScaleTransform(1, -1)
                    ' ClickX and ClickY are compared with drawing-unit bounds, so they must be in the
                    ' same units with y growing upward. The box runs from jg + 200 up by the label
                    ' height.
                    If ClickY >= -jm - jo.Height And ClickY <= -jm And ClickX >= jl And ClickX <= jl + (jo.Width) Then
                        ' When diagonal lines exist, GaisyuSinChk is recomputed by a min/max scan
                        ' over every kind-1 x, with -500000 marking "not yet set". The clicked
                        ' line counts as outer when its x equals either extreme. When
                        ' NanameSinCount is 0, the flag keeps whatever value it had before.
                        If mh.NanameSinCount > 0 Then
                            mh.GaisyuSinChk = False
                            ja = -500000
                            jb = -500000
                            For jj = 1 To mh.SinCount
                                If mh.SinData(jj, 0) = 1 Then
                                    If ja = -500000 Then
                                        ja = mh.SinData(jj, 1)
                                        jb = mh.SinData(jj, 1)
                                    Else
                                        If ja > mh.SinData(jj, 1) Then
                                            ja = CInt(mh.SinData(jj, 1))
                                        End If
                                        If jb < mh.SinData(jj, 1) Then
                                            jb = CInt(mh.SinData(jj, 1))
                                        End If
                                    End If
                                End If
                            Next jj
                            If ja = mh.SinData(ji, 1) Or jb = mh.SinData(ji, 1) Then
                                mh.GaisyuSinChk = True
                            Else
                                ' For an inner line whose column 8 matches neither mh.Kaisu nor 5,
                                ' Exit For ends the whole scan, so no editor opens for this click.
                                ' Outer lines skip this test.
                                If mh.SinData(ji, 8) <> mh.Kaisu And mh.SinData(ji, 8) <> 5 Then
                                    Exit For
                                Else
                                    If mh.Kaisu = 1 And mh.SinData(ji, 10) <> 1 Then
                                    Else
                                        If mh.Kaisu = 2 And mh.SinData(ji, 11) <> 1 Then
                                        Else
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Without diagonal lines, the same column 8 test applies to every
                            ' clicked kind-1 line.
                            If mh.SinData(ji, 8) <> mh.Kaisu And mh.SinData(ji, 8) <> 5 Then
                                Exit For
                            Else
                                If mh.Kaisu = 1 And mh.SinData(ji, 10) <> 1 Then
                                Else
                                    If mh.Kaisu = 2 And mh.SinData(ji, 11) <> 1 Then
                                    Else
                                    End If
                                End If
                            End If
                        End If
                        ' A hit stores the line index, disables the menus, input panels, toolbar
                        ' and board, and sets HozonCHK. Show returns at once and the loop is not
                        ' left, so a later label whose box also holds the click overwrites
                        ' WWorkLine.
                        mh.WWorkLine = ji
                        ファイルToolStripMenuItem.Enabled = False
                        読込履歴ToolStripMenuItem.Enabled = False
                        編集ToolStripMenuItem.Enabled = False
                        通り芯編集ToolStripMenuItem.Enabled = False
                        表示ToolStripMenuItem.Enabled = False
                        印刷ToolStripMenuItem.Enabled = False
                        環境設定ToolStripMenuItem.Enabled = False
                        ヘルプToolStripMenuItem.Enabled = False
                        ' DoEvents lets queued window messages be processed between disabling the
                        ' menus and disabling the remaining controls.
                        Application.DoEvents()
                        Panel入力状態.Enabled = False
                        GroupBox1.Enabled = False
                        GroupBox2.Enabled = False
                        ToolStrip1.Enabled = False
                        main_bord.Enabled = False
                        ' FromZokuseiHensyu1 gets the same value 2 on both the kind-1 and kind-2
                        ' paths.
                        mh.FromZokuseiHensyu1 = 2
                        mh.HozonCHK = True
                        zokuseihensyu1.Show()
                    End If
                ElseIf mh.SinData(ji, 0) = 2 Then
                    If 任意軸名ToolStripMenuItem.Checked = True Then
                        If mh.SinData(ji, 18) = ml.kfb Then
                            jp = ""
                        Else
                            jp = mh.SinData(ji, 18)      'ユーザー指定軸名
                        End If
                    ElseIf デフォルトToolStripMenuItem.Checked = True Then
                        jp = ml.kji & mh.SinData(ji, 9)
                    Else
                        If mh.YJikumei = 0 Then
                            jp = ml.kji & mh.SinData(ji, 9)
                        ElseIf mh.YJikumei = 3 Then
                            jp = mh.SinData(ji, 9)
                        Else
                            mh.JikumeiHoko = 2
                            mh.JikumeiSuji = CInt(mh.SinData(ji, 9))
                            mh.JikumeiHenko()
                            jp = mh.JikuNameHen
                        End If
                    End If
                    ioc.ScaleTransform(1, -1)
                    jo = ioc.MeasureString(jp, jf, 4000, jn)
                    ' Kind-2 labels start 100 units right of jq and are centred vertically on the
                    ' line's y. With y 4000 and height 300, jm is -4000 - 150 = -4150, so the
                    ' ClickY band runs from 3850 to 4150.
                    jl = jq + 100
                    jm = -Int(Val(mh.SinData(ji, 2))) - Math.Round(jo.Height / 2, 0)
                    ioc.ScaleTransform(1, -1)
                    If ClickY >= -jm - jo.Height And ClickY <= -jm And ClickX >= jl And ClickX <= jl + (jo.Width) Then
                        ' This is the same outer-line test as for kind 1, but it scans the y in
                        ' column 2 of kind-2 lines and reuses jc and jd as the extremes.
                        If mh.NanameSinCount > 0 Then
                            mh.GaisyuSinChk = False
                            jc = -500000
                            jd = -500000
                            For jj = 1 To mh.SinCount
                                If mh.SinData(jj, 0) = 2 Then
                                    If jc = -500000 Then
                                        jc = mh.SinData(jj, 2)
                                        jd = mh.SinData(jj, 2)
                                    Else
                                        If jc > mh.SinData(jj, 2) Then
                                            jc = CInt(mh.SinData(jj, 2))
                                        End If
                                        If jd < mh.SinData(jj, 2) Then
                                            jd = CInt(mh.SinData(jj, 2))
                                        End If
                                    End If
                                End If
                            Next jj
                            If jc = mh.SinData(ji, 2) Or jd = mh.SinData(ji, 2) Then
                                mh.GaisyuSinChk = True
                            Else
                                If mh.SinData(ji, 8) <> mh.Kaisu And mh.SinData(ji, 8) <> 5 Then
                                    Exit For
                                Else
                                    If mh.Kaisu = 1 And mh.SinData(ji, 10) <> 1 Then
                                    Else
                                        If mh.Kaisu = 2 And mh.SinData(ji, 11) <> 1 Then
                                        Else
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Without diagonal lines, every clicked kind-2 line faces the column 8
                            ' test against mh.Kaisu and 5.
                            If mh.SinData(ji, 8) <> mh.Kaisu And mh.SinData(ji, 8) <> 5 Then
                                Exit For
                            Else
                                If mh.Kaisu = 1 And mh.SinData(ji, 10) <> 1 Then
                                Else
                                    If mh.Kaisu = 2 And mh.SinData(ji, 11) <> 1 Then
                                    Else
                                    End If
                                End If
                            End If
                        End If
                        mh.WWorkLine = ji
                        ファイルToolStripMenuItem.Enabled = False
                        読込履歴ToolStripMenuItem.Enabled = False
                        編集ToolStripMenuItem.Enabled = False
                        通り芯編集ToolStripMenuItem.Enabled = False
                        表示ToolStripMenuItem.Enabled = False
                        印刷ToolStripMenuItem.Enabled = False
                        環境設定ToolStripMenuItem.Enabled = False
                        ヘルプToolStripMenuItem.Enabled = False
                        Application.DoEvents()
                        Panel入力状態.Enabled = False
                        GroupBox1.Enabled = False
                        GroupBox2.Enabled = False
                        ToolStrip1.Enabled = False
                        main_bord.Enabled = False
                        mh.FromZokuseiHensyu1 = 2
                        mh.HozonCHK = True
                        zokuseihensyu1.Show()
                    End If
                End If
            Next ji
        End If
        ' Exit For only leaves the loop, so the font and StringFormat created above are still
        ' disposed on that path.
        jf.Dispose()
        jn.Dispose()
    End Sub
    ''' <summary>
    ''' The warning with message ml.oqp and title ml.oqq appears only when LineCount and SinCount
    ''' are both nonzero and no CadData row has 9 in column 0. An empty count returns silently, and
    ''' the first row with 9 returns without a message.
    ''' </summary>
    Private Sub tej()
        Dim ji As Integer
        If mh.LineCount = 0 Then
            Exit Sub
        End If
        If mh.SinCount = 0 Then
            Exit Sub
        End If
        For ji = 1 To mh.LineCount
            If mh.CadData(ji, 0) = 9 Then       '通り芯以外にデータが存在すればそのまま返す
                Exit Sub
            End If
        Next ji
        MessageBox.Show(ml.oqp, ml.oqq, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
    End Sub

    '筋かいパネル表示
    Private Sub LayoutSujikaiLegendPanel()
        ' Legend form: the per-floor labels and all twelve line glyphs are hidden. The four count
        ' labels become coloured swatches (aqua, light pink, red, silver) carrying ml captions.
        Label筋かい階１.Visible = False
        Label筋かい階２.Visible = False
        Label筋かい階３.Visible = False
        Label筋かい階４.Visible = False

        LineShape3.Visible = False
        LineShape4.Visible = False
        LineShape5.Visible = False
        LineShape6.Visible = False
        LineShape7.Visible = False
        LineShape8.Visible = False
        LineShape9.Visible = False
        LineShape10.Visible = False
        LineShape11.Visible = False
        LineShape12.Visible = False
        LineShape13.Visible = False
        LineShape14.Visible = False

        Panel筋かい表.Height = 90
        GroupBox54.Height = 79
        ' The panel is pinned to main_bord's top-right corner by subtracting its own width from
        ' the board's right edge. A board with Left 10 and Width 800 and a panel Width of 100
        ' gives Left 710.
        Panel筋かい表.Left = main_bord.Left + main_bord.Width - Panel筋かい表.Width
        Panel筋かい表.Top = main_bord.Top
        GroupBox54.Text = ml.oql
        Label筋かい数１.Text = ml.oqm
        Label筋かい数２.Text = ml.oqn
        Label筋かい数３.Text = ml.oqo
        Label筋かい数４.Text = ml.kfb
        Label筋かい数１.BackColor = Color.Aqua
        ' RGB yields an OLE colour value, so FromOle is needed to turn it into a Color.
        Label筋かい数２.BackColor = ColorTranslator.FromOle(RGB(255, 208, 255))
        Label筋かい数３.BackColor = Color.Red
        Label筋かい数４.BackColor = Color.Silver
        ' Left 12 and width 57 make the swatches span the strip where the count forms draw their
        ' glyphs, which is why the LineShapes are hidden here.
        Label筋かい数１.Left = 12
        Label筋かい数２.Left = 12
        Label筋かい数３.Left = 12
        Label筋かい数４.Left = 12
        Label筋かい数１.Width = 57
        Label筋かい数２.Width = 57
        Label筋かい数３.Width = 57
        Label筋かい数４.Width = 57
        GroupBox54.Visible = True
    End Sub

    '筋かい表示無しの時軸組図上に表示する筋かい数表示形式設定
    Private Sub LayoutSujikaiCountPanel()
        ' Count form over main_bord: white labels at Left 46 with width 32 show KataSujiHonsu
        ' entries 0 to 3, leaving x 21 to 33 free for the glyphs.
        Label筋かい階１.Visible = False
        Label筋かい階２.Visible = False
        Label筋かい階３.Visible = False
        Label筋かい階４.Visible = False

        ' All twelve glyph lines are shown, but only 9 to 14 are repositioned below; 3 to 8 keep
        ' their current coordinates.
        LineShape3.Visible = True
        LineShape4.Visible = True
        LineShape5.Visible = True
        LineShape6.Visible = True
        LineShape7.Visible = True
        LineShape8.Visible = True
        LineShape9.Visible = True
        LineShape10.Visible = True
        LineShape11.Visible = True
        LineShape12.Visible = True
        LineShape13.Visible = True
        LineShape14.Visible = True

        Panel筋かい表.Height = 90
        GroupBox54.Height = 79
        Panel筋かい表.Left = main_bord.Left + main_bord.Width - Panel筋かい表.Width
        Panel筋かい表.Top = main_bord.Top
        GroupBox54.Text = ml.oqk
        Label筋かい数１.BackColor = Color.White
        Label筋かい数２.BackColor = Color.White
        Label筋かい数３.BackColor = Color.White
        Label筋かい数４.BackColor = Color.White
        Label筋かい数１.Text = mh.KataSujiHonsu(0)
        Label筋かい数２.Text = mh.KataSujiHonsu(1)
        Label筋かい数３.Text = mh.KataSujiHonsu(2)
        Label筋かい数４.Text = mh.KataSujiHonsu(3)
        Label筋かい数１.Left = 46
        Label筋かい数２.Left = 46
        Label筋かい数３.Left = 46
        Label筋かい数４.Left = 46
        Label筋かい数１.Width = 32
        Label筋かい数２.Width = 32
        Label筋かい数３.Width = 32
        Label筋かい数４.Width = 32

        ' LineShape9 to 11 close an upward triangle with corners (21,42), (27,31) and (33,42).
        ' LineShape12 to 14 close a downward one with corners (21,47), (33,47) and (27,58).
        LineShape9.X1 = 21
        LineShape9.X2 = 27
        LineShape9.Y1 = 42
        LineShape9.Y2 = 31

        LineShape10.X1 = 21
        LineShape10.X2 = 33
        LineShape10.Y1 = 42
        LineShape10.Y2 = 42

        LineShape11.X1 = 27
        LineShape11.X2 = 33
        LineShape11.Y1 = 31
        LineShape11.Y2 = 42

        LineShape12.X1 = 21
        LineShape12.X2 = 33
        LineShape12.Y1 = 47
        LineShape12.Y2 = 47

        LineShape13.X1 = 21
        LineShape13.X2 = 27
        LineShape13.Y1 = 47
        LineShape13.Y2 = 58

        LineShape14.X1 = 33
        LineShape14.X2 = 27
        LineShape14.Y1 = 47
        LineShape14.Y2 = 58
        GroupBox54.Visible = True
    End Sub

    '筋かい表示無し1階2階共表示時軸組図上に表示する筋かい数表示形式設定
    Private Sub LayoutSujikaiFloorCountPanel()
        ' GroupBox54 is hidden first and shown again at the end, so its contents are rearranged
        ' while hidden. Unlike the other forms, this one shows the per-floor labels.
        GroupBox54.Visible = False
        Label筋かい階１.Visible = True
        Label筋かい階２.Visible = True
        Label筋かい階３.Visible = True
        Label筋かい階４.Visible = True


        LineShape3.Visible = True
        LineShape4.Visible = True
        LineShape5.Visible = True
        LineShape6.Visible = True
        LineShape7.Visible = True
        LineShape8.Visible = True
        LineShape9.Visible = True
        LineShape10.Visible = True
        LineShape11.Visible = True
        LineShape12.Visible = True
        LineShape13.Visible = True
        LineShape14.Visible = True

        Panel筋かい表.Height = 90
        GroupBox54.Height = 79
        ' This form pins the panel to sub_bord's top-right corner rather than main_bord's, using
        ' the same right-edge subtraction.
        Panel筋かい表.Left = sub_bord.Left + sub_bord.Width - Panel筋かい表.Width
        Panel筋かい表.Top = sub_bord.Top

        ' The count labels' text is not assigned in this form, so they keep whatever text they
        ' last had. Only their colour and geometry change.
        GroupBox54.Text = ml.oqk

        Label筋かい数１.BackColor = Color.White
        Label筋かい数２.BackColor = Color.White
        Label筋かい数３.BackColor = Color.White
        Label筋かい数４.BackColor = Color.White

        Label筋かい数１.Left = 46
        Label筋かい数２.Left = 46
        Label筋かい数３.Left = 46
        Label筋かい数４.Left = 46

        Label筋かい数１.Width = 32
        Label筋かい数２.Width = 32
        Label筋かい数３.Width = 32
        Label筋かい数４.Width = 32

        ' LineShape9 to 11 close a right-pointing triangle with corners (21,29), (21,41) and
        ' (33,35). LineShape12 to 14 close a left-pointing one with corners (21,49), (33,43) and
        ' (33,55).
        LineShape9.X1 = 21
        LineShape9.X2 = 21
        LineShape9.Y1 = 29
        LineShape9.Y2 = 41

        LineShape10.X1 = 21
        LineShape10.X2 = 33
        LineShape10.Y1 = 41
        LineShape10.Y2 = 35

        LineShape11.X1 = 21
        LineShape11.X2 = 33
        LineShape11.Y1 = 29
        LineShape11.Y2 = 35

        LineShape12.X1 = 21
        LineShape12.X2 = 33
        LineShape12.Y1 = 49
        LineShape12.Y2 = 43

        LineShape13.X1 = 21
        LineShape13.X2 = 33
        LineShape13.Y1 = 49
        LineShape13.Y2 = 55

        LineShape14.X1 = 33
        LineShape14.X2 = 33
        LineShape14.Y1 = 43
        LineShape14.Y2 = 55

        GroupBox54.Visible = True
    End Sub
End Class
