' Records which of eight wall-spec radio buttons is selected and refreshes the wall list box to
' match. The single handler serves all eight buttons: it resets their background colours, tints
' the checked one, and stores its number (1 to 8) in one of nine fields chosen by mh.WorkStyle (9
' to 17). It then uses mh.TutiKABEBairituChk to choose between rebuilding ListBox8 and hiding it.
' When rebuilding, mh.KabeNyuryokujiSiyouChk must be True, and the construction-method radio picks
' which list routine runs. The field is written before the list is touched, so the stored
' selection is current when either list routine is called.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form


#Region "壁量計算"

    'リストボックスのスタイルによって入力データが変わるので
    'このマクロ内でも変わる
    '1/2 1階   9
    '2/2　　　10
    '2/1　　　11
    '1/1　　　12
    '屋上　　　13
    'RC標準 14
    '1/2 1階   9
    '2/1 1階  15
    '1/1 1階  16
    'RC標準 17
    '出力用に
    '入力壁仕様の内容が

    'WorkStyleが９の時は１ならば
    '1/2　木工塗材仕上

    Private Sub Radio壁仕様1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio壁仕様1.CheckedChanged, Radio壁仕様2.CheckedChanged, Radio壁仕様3.CheckedChanged, Radio壁仕様4.CheckedChanged, Radio壁仕様5.CheckedChanged, Radio壁仕様6.CheckedChanged, Radio壁仕様7.CheckedChanged, _
             Radio壁仕様8.CheckedChanged
        ' All eight buttons are reset to the system control colour first, so the previous
        ' highlight is cleared before the checked button is tinted below; without this reset, two
        ' buttons could stay highlighted.
        Radio壁仕様1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様4.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様5.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様6.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様7.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio壁仕様8.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        ' The ElseIf chain acts only on the first checked button, and button n stores the value n.
        ' CheckedChanged also fires for the button being unchecked, so one click can run this
        ' handler twice; both runs find the same checked button and store the same value. If no
        ' button is checked, nothing is stored and nothing is tinted.
        If Radio壁仕様1.Checked = True Then
            Radio壁仕様1.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)

            ' mh.WorkStyle selects the one field that receives the number: 9 goes to iqw, 10 to
            ' iqx, and so on up to 17 to ire. For example, WorkStyle 12 with button 1 checked sets
            ' iqz to 1 and leaves the other eight fields untouched, so each style keeps its own
            ' last choice. A WorkStyle outside 9 to 17 stores nothing.
            If mh.WorkStyle = 9 Then iqw = 1

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 1
            If mh.WorkStyle = 11 Then iqy = 1
            If mh.WorkStyle = 12 Then iqz = 1
            If mh.WorkStyle = 13 Then ira = 1
            If mh.WorkStyle = 14 Then irb = 1
            If mh.WorkStyle = 15 Then irc = 1
            If mh.WorkStyle = 16 Then ird = 1
            If mh.WorkStyle = 17 Then ire = 1
        ElseIf Radio壁仕様2.Checked = True Then
            Radio壁仕様2.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            ' This branch uses the same WorkStyle-to-field mapping as button 1, storing 2; the
            ' branches for buttons 3 to 8 differ only in the value stored.
            If mh.WorkStyle = 9 Then iqw = 2

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 2
            If mh.WorkStyle = 11 Then iqy = 2
            If mh.WorkStyle = 12 Then iqz = 2
            If mh.WorkStyle = 13 Then ira = 2
            If mh.WorkStyle = 14 Then irb = 2
            If mh.WorkStyle = 15 Then irc = 2
            If mh.WorkStyle = 16 Then ird = 2
            If mh.WorkStyle = 17 Then ire = 2
        ElseIf Radio壁仕様3.Checked = True Then
            Radio壁仕様3.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            If mh.WorkStyle = 9 Then iqw = 3

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 3
            If mh.WorkStyle = 11 Then iqy = 3
            If mh.WorkStyle = 12 Then iqz = 3
            If mh.WorkStyle = 13 Then ira = 3
            If mh.WorkStyle = 14 Then irb = 3
            If mh.WorkStyle = 15 Then irc = 3
            If mh.WorkStyle = 16 Then ird = 3
            If mh.WorkStyle = 17 Then ire = 3
        ElseIf Radio壁仕様4.Checked = True Then
            Radio壁仕様4.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            If mh.WorkStyle = 9 Then iqw = 4

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 4
            If mh.WorkStyle = 11 Then iqy = 4
            If mh.WorkStyle = 12 Then iqz = 4
            If mh.WorkStyle = 13 Then ira = 4
            If mh.WorkStyle = 14 Then irb = 4
            If mh.WorkStyle = 15 Then irc = 4
            If mh.WorkStyle = 16 Then ird = 4
            If mh.WorkStyle = 17 Then ire = 4
        ElseIf Radio壁仕様5.Checked = True Then
            Radio壁仕様5.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            If mh.WorkStyle = 9 Then iqw = 5

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 5
            If mh.WorkStyle = 11 Then iqy = 5
            If mh.WorkStyle = 12 Then iqz = 5
            If mh.WorkStyle = 13 Then ira = 5
            If mh.WorkStyle = 14 Then irb = 5
            If mh.WorkStyle = 15 Then irc = 5
            If mh.WorkStyle = 16 Then ird = 5
            If mh.WorkStyle = 17 Then ire = 5
        ElseIf Radio壁仕様6.Checked = True Then
            Radio壁仕様6.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            If mh.WorkStyle = 9 Then iqw = 6

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 6
            If mh.WorkStyle = 11 Then iqy = 6
            If mh.WorkStyle = 12 Then iqz = 6
            If mh.WorkStyle = 13 Then ira = 6
            If mh.WorkStyle = 14 Then irb = 6
            If mh.WorkStyle = 15 Then irc = 6
            If mh.WorkStyle = 16 Then ird = 6
            If mh.WorkStyle = 17 Then ire = 6
        ElseIf Radio壁仕様7.Checked = True Then
            Radio壁仕様7.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            If mh.WorkStyle = 9 Then iqw = 7

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 7
            If mh.WorkStyle = 11 Then iqy = 7
            If mh.WorkStyle = 12 Then iqz = 7
            If mh.WorkStyle = 13 Then ira = 7
            If mh.WorkStyle = 14 Then irb = 7
            If mh.WorkStyle = 15 Then irc = 7
            If mh.WorkStyle = 16 Then ird = 7
            If mh.WorkStyle = 17 Then ire = 7
        ElseIf Radio壁仕様8.Checked = True Then
            Radio壁仕様8.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
            If mh.WorkStyle = 9 Then iqw = 8

            '6/18にロジックの変更があったので合わせる
            If mh.WorkStyle = 10 Then iqx = 8
            If mh.WorkStyle = 11 Then iqy = 8
            If mh.WorkStyle = 12 Then iqz = 8
            If mh.WorkStyle = 13 Then ira = 8
            If mh.WorkStyle = 14 Then irb = 8
            If mh.WorkStyle = 15 Then irc = 8
            If mh.WorkStyle = 16 Then ird = 8
            If mh.WorkStyle = 17 Then ire = 8
        End If

        '取消はどっちも出ない
        If mh.TutiKABEBairituChk = False Then

            '取消がない場合は仕様ごとに壁倍率値が表示される
            '既存は戻す。

            If mh.KabeNyuryokujiSiyouChk = True Then

                ' The construction-method radio decides whether ListJikugumiKabeMemo or ListWakugumiKabeMemo refreshes the list.
                ' When KabeNyuryokujiSiyouChk is False, ListBox8 is neither refreshed nor hidden.
                If Radio軸組工法.Checked = True Then
                    ' The refresh is reached only when TutiKABEBairituChk is False and
                    ' KabeNyuryokujiSiyouChk is True. By then the field for the current WorkStyle
                    ' already holds the new selection.
                    Call ListJikugumiKabeMemo()
                Else
                    ' Any state other than Radio軸組工法 being checked ends up here, including the
                    ' case where no construction radio is checked.
                    Call ListWakugumiKabeMemo()
                End If
            End If
            '土壁の場合は壁倍率チェックは全て無効のままに。
        Else

            ' When TutiKABEBairituChk is True, the list is emptied and hidden on every wall-spec
            ' change, whatever KabeNyuryokujiSiyouChk holds. The selection field above is still
            ' written first.
            ListBox8.Items.Clear()
            ListBox8.Visible = False

        End If
    End Sub

#End Region
End Class
