' Clears stale result labels when an input box changes, and fills load boxes when a combo
' selection changes. Each of the eight TextChanged handlers is wired to two text boxes and blanks
' eight labels of one group, so old results never sit beside new inputs. The five
' SelectedIndexChanged handlers compare the combo text with strings held in ma.ml and copy the
' matching string, or a computed number, into a load box. Three options scale a base load by the
' factor shown in Label簡易屋根面積割増係数 when ma.mh.簡易屋根軒勾配Chk is True. Unless AutoCalcRunning is True,
' each combo handler then calls ma.mh.柱負担検討5 and then ClearJisinResultsForRecalc.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An edit to either box of the pair blanks the three numbered labels and the five suffixed
    ''' labels of that group; nothing is recomputed here, so the labels stay empty until a later
    ''' calculation fills them.
    ''' </summary>
    Private Sub Text柱負担３径２階外任11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径２階外任11.TextChanged, Text柱負担３径２階外任12.TextChanged
        Label柱負担３径２階外任11.Text = ""
        Label柱負担３径２階外任12.Text = ""
        Label柱負担３径２階外任13.Text = ""
        Label柱負担３径２階外任1座背1.Text = ""
        Label柱負担３径２階外任1細長1.Text = ""
        Label柱負担３径２階外任1低減1.Text = ""
        Label柱負担３径２階外任1有効1.Text = ""
        Label柱負担３径２階外任1負担1.Text = ""
    End Sub

    ''' <summary>
    ''' Only the labels with 2 in the group suffix are cleared, so results of the first pair in the
    ''' same group stay on screen.
    ''' </summary>
    Private Sub Text柱負担３径２階外任21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径２階外任21.TextChanged, Text柱負担３径２階外任22.TextChanged
        Label柱負担３径２階外任21.Text = ""
        Label柱負担３径２階外任22.Text = ""
        Label柱負担３径２階外任23.Text = ""
        Label柱負担３径２階外任2座背1.Text = ""
        Label柱負担３径２階外任2細長1.Text = ""
        Label柱負担３径２階外任2低減1.Text = ""
        Label柱負担３径２階外任2有効1.Text = ""
        Label柱負担３径２階外任2負担1.Text = ""
    End Sub

    Private Sub Text柱負担３径２階内任11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径２階内任11.TextChanged, Text柱負担３径２階内任12.TextChanged
        Label柱負担３径２階内任11.Text = ""
        Label柱負担３径２階内任12.Text = ""
        Label柱負担３径２階内任13.Text = ""
        Label柱負担３径２階内任1座背1.Text = ""
        Label柱負担３径２階内任1細長1.Text = ""
        Label柱負担３径２階内任1低減1.Text = ""
        Label柱負担３径２階内任1有効1.Text = ""
        Label柱負担３径２階内任1負担1.Text = ""
    End Sub

    Private Sub Text柱負担３径２階内任21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径２階内任21.TextChanged, Text柱負担３径２階内任22.TextChanged
        Label柱負担３径２階内任21.Text = ""
        Label柱負担３径２階内任22.Text = ""
        Label柱負担３径２階内任23.Text = ""
        Label柱負担３径２階内任2座背1.Text = ""
        Label柱負担３径２階内任2細長1.Text = ""
        Label柱負担３径２階内任2低減1.Text = ""
        Label柱負担３径２階内任2有効1.Text = ""
        Label柱負担３径２階内任2負担1.Text = ""
    End Sub

    ''' <summary>
    ''' The four handlers from here repeat the same clearing for the 1階 groups, one label set per
    ''' pair of boxes.
    ''' </summary>
    Private Sub Text柱負担３径１階外任11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径１階外任11.TextChanged, Text柱負担３径１階外任12.TextChanged
        Label柱負担３径１階外任11.Text = ""
        Label柱負担３径１階外任12.Text = ""
        Label柱負担３径１階外任13.Text = ""
        Label柱負担３径１階外任1座背1.Text = ""
        Label柱負担３径１階外任1細長1.Text = ""
        Label柱負担３径１階外任1低減1.Text = ""
        Label柱負担３径１階外任1有効1.Text = ""
        Label柱負担３径１階外任1負担1.Text = ""
    End Sub

    Private Sub Text柱負担３径１階外任21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径１階外任21.TextChanged, Text柱負担３径１階外任22.TextChanged
        Label柱負担３径１階外任21.Text = ""
        Label柱負担３径１階外任22.Text = ""
        Label柱負担３径１階外任23.Text = ""
        Label柱負担３径１階外任2座背1.Text = ""
        Label柱負担３径１階外任2細長1.Text = ""
        Label柱負担３径１階外任2低減1.Text = ""
        Label柱負担３径１階外任2有効1.Text = ""
        Label柱負担３径１階外任2負担1.Text = ""
    End Sub

    Private Sub Text柱負担３径１階内任11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径１階内任11.TextChanged, Text柱負担３径１階内任12.TextChanged
        Label柱負担３径１階内任11.Text = ""
        Label柱負担３径１階内任12.Text = ""
        Label柱負担３径１階内任13.Text = ""
        Label柱負担３径１階内任1座背1.Text = ""
        Label柱負担３径１階内任1細長1.Text = ""
        Label柱負担３径１階内任1低減1.Text = ""
        Label柱負担３径１階内任1有効1.Text = ""
        Label柱負担３径１階内任1負担1.Text = ""
    End Sub

    Private Sub Text柱負担３径１階内任21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担３径１階内任21.TextChanged, Text柱負担３径１階内任22.TextChanged
        Label柱負担３径１階内任21.Text = ""
        Label柱負担３径１階内任22.Text = ""
        Label柱負担３径１階内任23.Text = ""
        Label柱負担３径１階内任2座背1.Text = ""
        Label柱負担３径１階内任2細長1.Text = ""
        Label柱負担３径１階内任2低減1.Text = ""
        Label柱負担３径１階内任2有効1.Text = ""
        Label柱負担３径１階内任2負担1.Text = ""
    End Sub

    ''' <summary>
    ''' The three options share one rule: when the check is on and the factor is above 1, a fixed
    ''' base load is scaled and rounded up to tens; otherwise a stored string from ma.ml is used.
    ''' </summary>
    Private Sub Combo簡易重量屋根仕様_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo簡易重量屋根仕様.SelectedIndexChanged
        '軒の出1/18考慮の係数

        Dim JT As Single = 0.0#
        Dim JG As Single = 0.0#
        Dim JPKS As Single = 0.0#

        '元荷重の表示を消去
        Label簡易屋根元荷重.Text = ""

        ' If the text matches no branch, the finish label and the load box keep their previous
        ' contents.
        If Combo簡易重量屋根仕様.Text = "" Then	'空白の時
            Label簡易重量屋根仕上.Text = ""
            Text簡易重量屋根荷重.Text = ""
        ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlu Then	'粘土瓦の時
            Label簡易重量屋根仕上.Text = ma.ml.mlu
            If ma.mh.簡易屋根軒勾配Chk = True Then
                ' Val returns 0 for empty or non-numeric text, so the scaled branch runs only when
                ' the label holds a number above 1; a factor of exactly 1 also falls to ma.ml.kfb.
                If Val(Label簡易屋根面積割増係数.Text) > 1.0# Then
                    JPKS = CDbl(Val(Label簡易屋根面積割増係数.Text))
                    JT = 990
                    ' Adding 0.9 before Fix rounds up to the next multiple of ten, for example 990
                    ' × 1.05 = 1039.5, /10 = 103.95, +0.9 = 104.85, Fix gives 104, so 1040; a
                    ' fractional part below 0.1 is dropped, so 100.05 becomes 1000.
                    JG = Fix(JT * JPKS / 10 + 0.9) * 10
                    Text簡易重量屋根荷重.Text = CStr(JG)
                Else
                    Text簡易重量屋根荷重.Text = ma.ml.kfb
                End If
                ' The original-load label is filled only while the check is on; otherwise it stays
                ' blank from the clearing at the top.
                Label簡易屋根元荷重.Text = ma.ml.nam
            Else
                Text簡易重量屋根荷重.Text = ma.ml.nar
            End If
        ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlv Then	'なまこ瓦の時
            Label簡易重量屋根仕上.Text = ma.ml.mlv
            If ma.mh.簡易屋根軒勾配Chk = True Then
                If Val(Label簡易屋根面積割増係数.Text) > 1.0# Then
                    JPKS = CDbl(Val(Label簡易屋根面積割増係数.Text))
                    JT = 740
                    ' Same rounding with base 740, for example factor 1.1 gives 81.4 + 0.9 = 82.3,
                    ' so 820.
                    JG = Fix(JT * JPKS / 10 + 0.9) * 10
                    Text簡易重量屋根荷重.Text = CStr(JG)
                Else
                    Text簡易重量屋根荷重.Text = ma.ml.kfb
                End If
                Label簡易屋根元荷重.Text = ma.ml.nan
            Else
                Text簡易重量屋根荷重.Text = ma.ml.nas
            End If
        ElseIf Combo簡易重量屋根仕様.Text = ma.ml.mlw Then	'金属屋根の時
            Label簡易重量屋根仕上.Text = ma.ml.mlw
            If ma.mh.簡易屋根軒勾配Chk = True Then
                If Val(Label簡易屋根面積割増係数.Text) > 1.0# Then
                    JPKS = CDbl(Val(Label簡易屋根面積割増係数.Text))
                    JT = 500
                    ' Same rounding with base 500, for example factor 1.1 gives 55 + 0.9 = 55.9,
                    ' so 550.
                    JG = Fix(JT * JPKS / 10 + 0.9) * 10
                    Text簡易重量屋根荷重.Text = CStr(JG)
                Else
                    Text簡易重量屋根荷重.Text = ma.ml.kfb
                End If
                Label簡易屋根元荷重.Text = ma.ml.nao
            Else
                Text簡易重量屋根荷重.Text = ma.ml.nat
            End If
        End If

        ' When AutoCalcRunning is True, this only fills the load fields; 柱負担検討5 and ClearJisinResultsForRecalc run only when it is
        ' False, and in that order.
        If AutoCalcRunning = False Then
            ma.mh.柱負担検討5()
            ClearJisinResultsForRecalc()
        End If
    End Sub

    ''' <summary>
    ''' The per-floor load labels are blanked on every selection, including an empty one, and no
    ''' factor scaling applies to walls.
    ''' </summary>
    Private Sub Combo簡易重量外壁仕様_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo簡易重量外壁仕様.SelectedIndexChanged
        Label簡易重量外壁荷重１階.Text = ""
        Label簡易重量外壁荷重２階.Text = ""

        ' A text matching no branch leaves the finish label and load box as they were.
        If Combo簡易重量外壁仕様.Text = "" Then	'空白の時
            Label簡易重量外壁仕上.Text = ""
            Text簡易重量外壁荷重.Text = ""
        ElseIf Combo簡易重量外壁仕様.Text = ma.ml.mlx Then	' ﾓﾙﾀﾙの時
            Label簡易重量外壁仕上.Text = ma.ml.mlx
            Text簡易重量外壁荷重.Text = ma.ml.nas
        ElseIf Combo簡易重量外壁仕様.Text = ma.ml.mly Then	'モルタル下地板の時
            Label簡易重量外壁仕上.Text = ma.ml.mly
            Text簡易重量外壁荷重.Text = ma.ml.ndk
        ElseIf Combo簡易重量外壁仕様.Text = ma.ml.mim Then	'ＧＬバンプＳの時
            Label簡易重量外壁仕上.Text = ma.ml.mim
            Text簡易重量外壁荷重.Text = ma.ml.ncy
        ElseIf Combo簡易重量外壁仕様.Text = ma.ml.min Then	'その他の時
            Label簡易重量外壁仕上.Text = ma.ml.min
            Text簡易重量外壁荷重.Text = ma.ml.ndl
        ElseIf Combo簡易重量外壁仕様.Text = ma.ml.mio Then	'ＧＬバンプＳの時
            Label簡易重量外壁仕上.Text = ma.ml.mio
            Text簡易重量外壁荷重.Text = ma.ml.ndm
        End If

        ' The recalculation runs even after an empty selection, so it sees an empty load box.
        If AutoCalcRunning = False Then
            ma.mh.柱負担検討5()
            ClearJisinResultsForRecalc()
        End If
    End Sub

    Private Sub Combo簡易重量太陽光_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo簡易重量太陽光.SelectedIndexChanged
        '軒の出1/18考慮の係数
        Dim JT As Single = 0.0#
        Dim JG As Single = 0.0#
        Dim JPKS As Single = 0.0#

        '元荷重の表示を消去
        Label簡易太陽Ｐ元荷重.Text = ""
        ' The box is locked first, so only the ma.ml.mmb branch below leaves it editable; picking
        ' any other option locks it again.
        Text簡易重量太陽Ｐ荷重.ReadOnly = True

        If Combo簡易重量太陽光.Text = "" Then	'空白の時
            Text簡易重量太陽Ｐ荷重.Text = ""
        ElseIf Combo簡易重量太陽光.Text = ma.ml.mlz Then		'なし
            Text簡易重量太陽Ｐ荷重.Text = ma.ml.kfb
        ElseIf Combo簡易重量太陽光.Text = ma.ml.mma Then		'太陽光パネル
            If ma.mh.簡易屋根軒勾配Chk = True Then
                If Val(Label簡易屋根面積割増係数.Text) > 1.0# Then
                    JPKS = CDbl(Val(Label簡易屋根面積割増係数.Text))
                    ' Base 200 with factor 1.2 gives 200 × 1.2 / 10 = 24, + 0.9 = 24.9, Fix gives
                    ' 24, so 240.
                    JT = 200
                    JG = Fix(JT * JPKS / 10 + 0.9) * 10
                    Text簡易重量太陽Ｐ荷重.Text = CStr(JG)
                Else
                    Text簡易重量太陽Ｐ荷重.Text = ma.ml.kfb
                End If
                Label簡易太陽Ｐ元荷重.Text = ma.ml.nap
            Else
                Text簡易重量太陽Ｐ荷重.Text = ma.ml.nau
            End If
        ElseIf Combo簡易重量太陽光.Text = ma.ml.mmb Then	'その他
            ' The box is emptied and unlocked so the user types the load directly; the typed value
            ' is not checked here.
            Text簡易重量太陽Ｐ荷重.Text = ""
            Text簡易重量太陽Ｐ荷重.ReadOnly = False
        End If

        If AutoCalcRunning = False Then
            ma.mh.柱負担検討5()
            ClearJisinResultsForRecalc()
        End If

    End Sub

    Private Sub Combo簡易重量天井断熱_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo簡易重量天井断熱.SelectedIndexChanged

        ' Same lock-then-unlock rule as the solar box: only the ma.ml.ndh option leaves the field
        ' editable and empty.
        Text簡易重量天井断熱荷重.ReadOnly = True

        If Combo簡易重量天井断熱.Text = "" Then	'空白の時
            Text簡易重量天井断熱荷重.Text = ""
        ElseIf Combo簡易重量天井断熱.Text = ma.ml.ndi Then		'なし
            Text簡易重量天井断熱荷重.Text = ma.ml.ndj
        ElseIf Combo簡易重量天井断熱.Text = ma.ml.ndh Then 	'その他
            Text簡易重量天井断熱荷重.Text = ""
            Text簡易重量天井断熱荷重.ReadOnly = False
        End If

        If AutoCalcRunning = False Then
            ma.mh.柱負担検討5()
            ClearJisinResultsForRecalc()
        End If

    End Sub

    ''' <summary>
    ''' The two per-floor labels are cleared before the box is set, whichever option is chosen.
    ''' </summary>
    Private Sub Combo簡易重量外壁断熱_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo簡易重量外壁断熱.SelectedIndexChanged
        '元荷重の表示を消去
        Label簡易重量壁断熱荷重１階.Text = ""
        Label簡易重量壁断熱荷重２階.Text = ""
        ' Locked by default; only the ma.ml.ndh option unlocks it, so a user value typed earlier
        ' is replaced on any other selection.
        Text簡易重量壁断熱荷重.ReadOnly = True

        If Combo簡易重量外壁断熱.Text = "" Then	'空白の時
            Text簡易重量壁断熱荷重.Text = ""
        ElseIf Combo簡易重量外壁断熱.Text = ma.ml.ndf Then		'なし
            Text簡易重量壁断熱荷重.Text = ma.ml.ndg
        ElseIf Combo簡易重量外壁断熱.Text = ma.ml.ndh Then 	'その他
            Text簡易重量壁断熱荷重.Text = ""
            Text簡易重量壁断熱荷重.ReadOnly = False
        End If

        If AutoCalcRunning = False Then
            ma.mh.柱負担検討5()
            ClearJisinResultsForRecalc()
        End If
    End Sub

End Class
