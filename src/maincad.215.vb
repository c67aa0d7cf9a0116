Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KabeGH_X and KabeGH_Y are indexed 0 to 7 in tnm, so both must be allocated with at least
    ''' eight elements before it runs.
    ''' </summary>
    Private KabeGH_X() As Object
    Private KabeGH_Y() As Object

    Private Sub テキスト全選択ToolStripMenuItem_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles テキスト全選択ToolStripMenuItem.Click
        ' The menu item's Checked state picks the branch, and TextSentakuChk and KankyoSettei(98)
        ' follow it, so the saved setting always matches the menu.
        If テキスト全選択ToolStripMenuItem.Checked = False Then
            テキスト全選択ToolStripMenuItem.Checked = True
            ma.mh.TextSentakuChk = True
            ma.mh.KankyoSettei(98) = ma.ml.mxc()
        Else
            テキスト全選択ToolStripMenuItem.Checked = False
            ma.mh.TextSentakuChk = False
            ma.mh.KankyoSettei(98) = ma.ml.kjj()
        End If
    End Sub

    ''' <summary>
    ''' Runs once for each GH_XY value (1 and 2) and each floor section, then shows at most four
    ''' messages once every pass is done.
    ''' </summary>
    Private Sub tnm()
        Dim Kaisu_Bak As Integer

        Dim Index As Integer

        Dim KaisuChk(,) As Object

        Dim YukaIndex As Integer

        Dim LineIndex As Integer

        Dim Kukaku_YukaNo As Integer
        Dim KukakuKansei_YukaNo As Integer
        Dim LineData_GH As Integer

        Dim Option_Alt As Boolean

        Dim GH_XY As Integer

        Dim LoopCount As Integer
        Dim LoopCount2 As Integer


        LineData_GH = 0

        ' Kaisu is overwritten with GH_XY on every pass, so the caller's value is kept here and
        ' put back at the end.
        Kaisu_Bak = ma.mh.Kaisu

        ' Indices 0 to 2 are allocated, but only rows and columns 1 and 2 are ever set or read,
        ' because Kaisu is always 1 or 2 here.
        ReDim KaisuChk(2, 2)

        Option_Alt = False

        Dim StrOptionAlt As String = ""

        ' These are cleared only once, before all passes, not for each section.
        For Index = 0 To 7
            KabeGH_X(Index) = 0
            KabeGH_Y(Index) = 0
        Next

        For Kukaku_YukaNo = 0 To 2
            For KukakuKansei_YukaNo = 0 To 2
                KaisuChk(Kukaku_YukaNo, KukakuKansei_YukaNo) = 0
            Next
        Next

        'カウント 
        For GH_XY = 1 To 2

            'カウント = 有り無し判定用
            For YukaIndex = 1 To ma.mh.YukaKukakuCount

                ' Later matches overwrite earlier ones, so the last matching line in the list
                ' becomes LineData_GH. If nothing matches, LineData_GH keeps its previous value,
                ' which is 0 on the first pass.
                For LineIndex = 1 To ma.mh.LineCount
                    If ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineIndex, 9) = YukaIndex And ma.mh.CadData(LineIndex, 8) = GH_XY Then
                        LineData_GH = LineIndex
                        ma.mh.Kaisu = GH_XY
                        Option_Alt = False
                        ' Option_Alt is reset on each match, so only the last matching line's text
                        ' decides it. ma.ml.khk is searched from one character past the start of
                        ' ma.ml.khh.
                        If InStr(ma.mh.CadData(LineIndex, 14), ma.ml.khh) > 0 Then
                            StrOptionAlt = Mid(ma.mh.CadData(LineIndex, 14), InStr(ma.mh.CadData(LineIndex, 14), ma.ml.khh) + 1)
                            If InStr(StrOptionAlt, ma.ml.khk) > 0 Then
                                Option_Alt = True
                            End If

                        End If
                    End If

                Next
                ' The first matching axis-aligned line sets the starting extents. Every later line
                ' is compared against them.
                LoopCount = 0

                'gxy
                For LineIndex = 1 To ma.mh.LineCount
                    ' When column 6 of the chosen line is 1, only horizontal lines (y1 = y2) pass.
                    ' Y(0) and Y(1) hold the lowest and highest y. X(0..1) hold the ends of the
                    ' lowest line and X(2..3) the ends of the highest line.
                    If ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 1 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) And ma.mh.CadData(LineIndex, 2) = ma.mh.CadData(LineIndex, 4) Then
                        '3Dデータではない
                        If LoopCount = 0 Then
                            '初期設定
                            LoopCount = 1
                            KabeGH_Y(0) = ma.mh.CadData(LineIndex, 2)
                            KabeGH_Y(1) = ma.mh.CadData(LineIndex, 2)
                            KabeGH_X(0) = ma.mh.CadData(LineIndex, 1)
                            KabeGH_X(1) = ma.mh.CadData(LineIndex, 3)

                            KabeGH_X(2) = ma.mh.CadData(LineIndex, 1)
                            KabeGH_X(3) = ma.mh.CadData(LineIndex, 3)

                        Else
                            If KabeGH_Y(0) > ma.mh.CadData(LineIndex, 2) Then
                                KabeGH_Y(0) = ma.mh.CadData(LineIndex, 2)
                                KabeGH_X(0) = ma.mh.CadData(LineIndex, 1)
                                KabeGH_X(1) = ma.mh.CadData(LineIndex, 3)

                            End If
                            If KabeGH_Y(1) < ma.mh.CadData(LineIndex, 2) Then
                                KabeGH_Y(1) = ma.mh.CadData(LineIndex, 2)

                                KabeGH_X(2) = ma.mh.CadData(LineIndex, 1)
                                KabeGH_X(3) = ma.mh.CadData(LineIndex, 3)

                            End If
                        End If
                    ElseIf ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 2 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) And ma.mh.CadData(LineIndex, 1) = ma.mh.CadData(LineIndex, 3) Then
                        '3Dデータではない
                        If LoopCount = 0 Then
                            '初期設定
                            LoopCount = 1
                            KabeGH_X(0) = ma.mh.CadData(LineIndex, 1)
                            KabeGH_X(1) = ma.mh.CadData(LineIndex, 1)
                            KabeGH_Y(0) = ma.mh.CadData(LineIndex, 2)
                            KabeGH_Y(1) = ma.mh.CadData(LineIndex, 4)

                            KabeGH_Y(2) = ma.mh.CadData(LineIndex, 2)
                            KabeGH_Y(3) = ma.mh.CadData(LineIndex, 4)
                        Else
                            If KabeGH_X(0) > ma.mh.CadData(LineIndex, 1) Then
                                KabeGH_X(0) = ma.mh.CadData(LineIndex, 1)
                                KabeGH_Y(0) = ma.mh.CadData(LineIndex, 2)
                                KabeGH_Y(1) = ma.mh.CadData(LineIndex, 4)

                            End If
                            If KabeGH_X(1) < ma.mh.CadData(LineIndex, 1) Then

                                KabeGH_X(1) = ma.mh.CadData(LineIndex, 1)

                                KabeGH_Y(2) = ma.mh.CadData(LineIndex, 2)
                                KabeGH_Y(3) = ma.mh.CadData(LineIndex, 4)

                            End If
                        End If
                        'gxy・ここまで
                    ElseIf ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 1 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) Then
                        ' Non-horizontal lines only widen the y range, using their start y, and
                        ' never change the stored x ends.
                        If KabeGH_Y(0) > ma.mh.CadData(LineIndex, 2) Then
                            KabeGH_Y(0) = ma.mh.CadData(LineIndex, 2)
                        End If
                        If KabeGH_Y(1) < ma.mh.CadData(LineIndex, 2) Then
                            KabeGH_Y(1) = ma.mh.CadData(LineIndex, 2)
                        End If
                    ElseIf ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 2 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) Then
                        If KabeGH_X(0) > ma.mh.CadData(LineIndex, 1) Then
                            KabeGH_X(0) = ma.mh.CadData(LineIndex, 1)
                        End If
                        If KabeGH_X(1) < ma.mh.CadData(LineIndex, 1) Then
                            KabeGH_X(1) = ma.mh.CadData(LineIndex, 1)
                        End If
                    End If
                Next

                ' This scan keeps the first other line lying on the lowest or highest edge in
                ' slots 4..5 or 6..7.
                LoopCount = 0
                LoopCount2 = 0
                '平行比較

                For LineIndex = 1 To ma.mh.LineCount
                    If ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 1 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) And ma.mh.CadData(LineIndex, 2) = ma.mh.CadData(LineIndex, 4) And ma.mh.CadData(LineIndex, 2) = KabeGH_Y(0) Then
                        '3Dデータではない
                        If KabeGH_X(0) = ma.mh.CadData(LineIndex, 1) And KabeGH_X(1) = ma.mh.CadData(LineIndex, 3) Then
                            ' This leaves the whole scan, not just this line. Any line later in
                            ' the list is never looked at.
                            Exit For
                        End If

                        If LoopCount = 0 Then
                            '初期設定
                            LoopCount = 1
                            KabeGH_X(4) = ma.mh.CadData(LineIndex, 1)
                            KabeGH_X(5) = ma.mh.CadData(LineIndex, 3)
                        End If

                    ElseIf ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 1 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) And ma.mh.CadData(LineIndex, 2) = ma.mh.CadData(LineIndex, 4) And ma.mh.CadData(LineIndex, 2) = KabeGH_Y(1) Then
                        '3Dデータではない
                        If KabeGH_X(2) = ma.mh.CadData(LineIndex, 1) And KabeGH_X(3) = ma.mh.CadData(LineIndex, 3) Then
                            Exit For
                        End If

                        If LoopCount2 = 0 Then
                            '初期設定
                            LoopCount2 = 1
                            KabeGH_X(6) = ma.mh.CadData(LineIndex, 1)
                            KabeGH_X(7) = ma.mh.CadData(LineIndex, 3)

                        End If

                    End If

                    ' This is a separate If, but it cannot overlap the block above, because column
                    ' 6 is either 1 or 2.
                    If ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 2 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) And ma.mh.CadData(LineIndex, 1) = ma.mh.CadData(LineIndex, 3) And ma.mh.CadData(LineIndex, 1) = KabeGH_X(0) Then
                        '3Dデータではない
                        If KabeGH_Y(0) = ma.mh.CadData(LineIndex, 2) And KabeGH_Y(1) = ma.mh.CadData(LineIndex, 4) Then
                            Exit For
                        End If

                        If LoopCount = 0 Then

                            '初期設定
                            LoopCount = 1
                            KabeGH_Y(4) = ma.mh.CadData(LineIndex, 2)
                            KabeGH_Y(5) = ma.mh.CadData(LineIndex, 4)

                        End If

                    ElseIf ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 2 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) And ma.mh.CadData(LineIndex, 1) = ma.mh.CadData(LineIndex, 3) And ma.mh.CadData(LineIndex, 1) = KabeGH_X(1) Then
                        '3Dデータではない
                        If KabeGH_Y(2) = ma.mh.CadData(LineIndex, 2) And KabeGH_Y(3) = ma.mh.CadData(LineIndex, 4) Then
                            Exit For
                        End If


                        If LoopCount2 = 0 Then

                            '初期設定
                            LoopCount2 = 1
                            KabeGH_Y(6) = ma.mh.CadData(LineIndex, 2)
                            KabeGH_Y(7) = ma.mh.CadData(LineIndex, 4)

                        End If

                    End If
                Next

                ' The band is pulled inward by SakuzuGosa + 10 from both ends. Example: y from 0
                ' to 3000 with SakuzuGosa 5 gives YWidth3(0,1) = 2985 and YWidth3(2,3) = 15. The
                ' larger bound always goes into slots 0 and 1.
                If ma.mh.CadData(LineData_GH, 6) = 1 Then
                    '「高さ」かつ「縦」検索 
                    '======================
                    '※「壁高さ」の計算はいらない。必ずXY方向は、チェックさせる。

                    If KabeGH_Y(0) < KabeGH_Y(1) Then
                        ma.mh.YWidth3(0) = KabeGH_Y(1) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(1) = KabeGH_Y(1) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(2) = KabeGH_Y(0) + ma.mh.SakuzuGosa + 10
                        ma.mh.YWidth3(3) = KabeGH_Y(0) + ma.mh.SakuzuGosa + 10

                    Else
                        ma.mh.YWidth3(0) = KabeGH_Y(0) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(1) = KabeGH_Y(0) - ma.mh.SakuzuGosa - 10
                        ma.mh.YWidth3(2) = KabeGH_Y(1) + ma.mh.SakuzuGosa + 10
                        ma.mh.YWidth3(3) = KabeGH_Y(1) + ma.mh.SakuzuGosa + 10

                    End If

                    'タテ方向の高さをチェック
                    '========================
                    ma.mh.XWidth3(0) = -100000
                    ' ±100000 leaves the x direction effectively unbounded, and it must be set
                    ' before YukaHaniSanteiXhoko is called.
                    ma.mh.XWidth3(1) = 100000
                    ma.mh.XWidth3(2) = -100000
                    ma.mh.XWidth3(3) = 100000
                    ma.mh.YukaHaniSanteiXhoko()

                    If Math.Abs(ma.mh.XWidth1(2) - ma.mh.XWidth1(3)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する　　
                    End If

                    ' Only a nonzero difference between XWidth1(4) and XWidth1(5) raises a
                    ' warning, and a line whose text carries ma.ml.khk after ma.ml.khh is exempt.
                    If Math.Abs(ma.mh.XWidth1(4) - ma.mh.XWidth1(5)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する
                        If Option_Alt = False Then
                            ' The row is the GH_XY pass and column 1 marks a column-6 value of 1.
                            ' Repeated hits only set the same flag again, so each pair warns at
                            ' most once.
                            KaisuChk(ma.mh.Kaisu, 1) = 1

                        End If

                    End If


                    If Math.Abs(ma.mh.XWidth1(6) - ma.mh.XWidth1(7)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する　　

                    End If

                ElseIf ma.mh.CadData(LineData_GH, 6) = 2 Then

                    'max min入れ替え
                    '①「高さXY」Max Min比較
                    '===========================
                    If KabeGH_X(0) < KabeGH_X(1) Then
                        ma.mh.XWidth3(0) = KabeGH_X(0) + ma.mh.SakuzuGosa + 10
                        ma.mh.XWidth3(1) = KabeGH_X(0) + ma.mh.SakuzuGosa + 10

                        ma.mh.XWidth3(2) = KabeGH_X(1) - ma.mh.SakuzuGosa - 10
                        ma.mh.XWidth3(3) = KabeGH_X(1) - ma.mh.SakuzuGosa - 10
                    Else
                        ma.mh.XWidth3(0) = KabeGH_X(1) + ma.mh.SakuzuGosa + 10
                        ma.mh.XWidth3(1) = KabeGH_X(1) + ma.mh.SakuzuGosa + 10

                        ma.mh.XWidth3(2) = KabeGH_X(0) - ma.mh.SakuzuGosa - 10
                        ma.mh.XWidth3(3) = KabeGH_X(0) - ma.mh.SakuzuGosa - 10
                    End If

                    ' This mirrors the x case: y is left effectively unbounded for
                    ' YukaHaniSanteiYhoko.
                    ma.mh.YWidth3(0) = -100000
                    ma.mh.YWidth3(1) = 100000
                    ma.mh.YWidth3(2) = -100000
                    ma.mh.YWidth3(3) = 100000
                    ma.mh.YukaHaniSanteiYhoko()

                    If Math.Abs(ma.mh.YWidth1(2) - ma.mh.YWidth1(3)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する　　

                    End If

                    ' Column 2 of KaisuChk records a width mismatch found while column 6 is 2.
                    If Math.Abs(ma.mh.YWidth1(4) - ma.mh.YWidth1(5)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する
                        If Option_Alt = False Then
                            KaisuChk(ma.mh.Kaisu, 2) = 1

                        End If
                    End If


                    If Math.Abs(ma.mh.YWidth1(6) - ma.mh.YWidth1(7)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する　　
                    End If


                End If
            Next

        Next

        ' Kaisu is restored before any message is shown.
        ma.mh.Kaisu = Kaisu_Bak

        ' Each flagged pass and direction pair gets its own message, in a fixed order.
        If KaisuChk(1, 1) = 1 Then

            MessageBox.Show(ma.ml.lmv, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

        If KaisuChk(1, 2) = 1 Then

            MessageBox.Show(ma.ml.lmw, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

        If KaisuChk(2, 1) = 1 Then

            MessageBox.Show(ma.ml.lmx, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

        If KaisuChk(2, 2) = 1 Then

            MessageBox.Show(ma.ml.lmy, ma.ml.ғ, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

    End Sub


End Class
