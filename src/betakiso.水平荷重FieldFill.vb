' Fills one form's controls from a shared string array and from environment settings, and ends the
' application when certain checks fail. Load水平荷重Fields copies stored entries of ma.mh.Beta水平荷重
' into radio buttons, text boxes and labels, passing numbers through Val and Format.
' Set水平荷重Defaults blanks those controls instead, seeding a few of them from ma.mh.KankyoSettei.
' Both methods set the visibility of the grade checkboxes and their extra result labels from
' TaiHuTokyu and TaiSinTokyu. tac and tae clear the bio field when it contains ma.ml.nsq(), and
' otherwise close the form and exit; tag exits when ma.mh.stuvvxy is True.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The stop order is Close, then AP終了Chk = True, then Application.Exit, so the flag is already
    ''' set when the application shuts down.
    ''' </summary>
    Private Sub tac()
        ' InStr gives a 1-based position, or 0 when the text is not found. Clearing bio on success
        ' means the next call fails unless bio is filled again.
        If InStr(bio, ma.ml.nsq()) > 0 Then
            bio = ""
        Else
            Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Numeric entries go through Val before Format, so text that is not a number reads as 0 and a
    ''' number with trailing text keeps its leading value. For example, "12.5m" is shown as 12.5 in
    ''' the ma.ml.lmt() or ma.ml.kfa() pattern.
    ''' </summary>
    Private Sub Load水平荷重Fields()
        ' 見付面積Updating stays True while the fields are filled from saved data and is reset only at the end.
        ' An exception partway through leaves it True.
        見付面積Updating = True
        ' Only index 72 matching ma.ml.mxc() leaves the box checked. The else branch checks and
        ' then unchecks it, so the value really changes and CheckedChanged is raised even when the
        ' box was already unchecked.
        If ma.mh.Beta水平荷重(72) = ma.ml.mxc() Then
            Check風圧見付面積入替.Checked = True
        Else
            Check風圧見付面積入替.Checked = True
            Check風圧見付面積入替.Checked = False
        End If
        If ma.mh.Beta水平荷重(0) = 2 Then
            Radio水平建物形式2.Checked = True
            Label屋根タイプ.Text = ma.ml.ΣΫ()
        Else
            Radio水平建物形式1.Checked = True
            Label屋根タイプ.Text = ma.ml.ΣΪ()
        End If
        If ma.mh.Beta水平荷重(0) = 2 Then
            Radio水平建物形式2.Checked = True
        Else
            Radio水平建物形式1.Checked = True
        End If
        ' Index 1 equal to 2 and any value other than 2 or 3 both put ΤΩ() in Label24. Only 3
        ' gives ΤΨ().
        If ma.mh.Beta水平荷重(1) = 2 Then
            Radio水平屋根形式2.Checked = True
            Label24.Text = ma.ml.ΤΩ()
        ElseIf ma.mh.Beta水平荷重(1) = 3 Then
            Radio水平屋根形式3.Checked = True
            Label24.Text = ma.ml.ΤΨ()
        Else
            Radio水平屋根形式1.Checked = True
            Label24.Text = ma.ml.ΤΩ()
        End If

        If ma.mh.Beta水平荷重(2) = 2 Then
            Radio水平階数2.Checked = True
        Else
            Radio水平階数1.Checked = True
        End If

        Text水平スラブL11.Text = Format(Val(ma.mh.Beta水平荷重(3)), ma.ml.lmt())
        Text水平スラブL12.Text = Format(Val(ma.mh.Beta水平荷重(4)), ma.ml.lmt())
        Text水平スラブL21.Text = Format(Val(ma.mh.Beta水平荷重(5)), ma.ml.lmt())
        Text水平スラブL22.Text = Format(Val(ma.mh.Beta水平荷重(6)), ma.ml.lmt())
        Label水平スラブZ1.Text = Format(Val(ma.mh.Beta水平荷重(7)), ma.ml.kfa())
        Label水平スラブZ2.Text = Format(Val(ma.mh.Beta水平荷重(8)), ma.ml.kfa())
        Text水平建物h0.Text = Format(Val(ma.mh.Beta水平荷重(9)), ma.ml.lmt())
        Text水平建物h1.Text = Format(Val(ma.mh.Beta水平荷重(10)), ma.ml.lmt())
        Text水平建物h2.Text = Format(Val(ma.mh.Beta水平荷重(11)), ma.ml.lmt())
        Text水平建物h3.Text = Format(Val(ma.mh.Beta水平荷重(12)), ma.ml.lmt())
        Text水平建物h4.Text = Format(Val(ma.mh.Beta水平荷重(13)), ma.ml.lmt())
        Label水平建物Σh.Text = Format(Val(ma.mh.Beta水平荷重(14)), ma.ml.lmt())
        Text水平建物H.Text = Format(Val(ma.mh.Beta水平荷重(15)), ma.ml.lmt())
        If ma.mh.Beta水平荷重(16) = 2 Then
            Radio風圧粗度2.Checked = True
        ElseIf ma.mh.Beta水平荷重(16) = 3 Then
            Radio風圧粗度3.Checked = True
        ElseIf ma.mh.Beta水平荷重(16) = 4 Then
            Radio風圧粗度4.Checked = True
        Else
            Radio風圧粗度1.Checked = True
        End If
        ' The combo text and, at index 21, Label風圧速q take the stored string as it is, with no
        ' Val/Format step.
        Combo風圧粗度風速.Text = ma.mh.Beta水平荷重(17)
        Label風圧速Gf.Text = Format(Val(ma.mh.Beta水平荷重(18)), ma.ml.җ())
        Label風圧速Er.Text = Format(Val(ma.mh.Beta水平荷重(19)), ma.ml.lmt())
        Label風圧速E.Text = Format(Val(ma.mh.Beta水平荷重(20)), ma.ml.lmt())
        Label風圧速q.Text = ma.mh.Beta水平荷重(21)
        Label風圧軒位置高1.Text = Format(Val(ma.mh.Beta水平荷重(22)), ma.ml.lmt())
        ' One stored height, index 22, is shown in three labels. The same happens at index 27
        ' below.
        Label風圧軒位置高2.Text = Label風圧軒位置高1.Text
        Label地震軒位置高.Text = Label風圧軒位置高1.Text
        Label風圧軒kz.Text = Format(Val(ma.mh.Beta水平荷重(23)), ma.ml.kfa())
        Label風圧軒CpeU.Text = Format(Val(ma.mh.Beta水平荷重(24)), ma.ml.kfa())
        Label風圧軒Cf.Text = Format(Val(ma.mh.Beta水平荷重(26)), ma.ml.kfa())
        Label風圧2F位置高1.Text = Format(Val(ma.mh.Beta水平荷重(27)), ma.ml.lmt())
        Label風圧2F位置高2.Text = Label風圧2F位置高1.Text
        Label地震2F位置高.Text = Label風圧2F位置高1.Text
        Label風圧2Fkz.Text = Format(Val(ma.mh.Beta水平荷重(28)), ma.ml.kfa())
        Label風圧2FCpeU.Text = Format(Val(ma.mh.Beta水平荷重(29)), ma.ml.kfa())
        Label風圧2FCf.Text = Format(Val(ma.mh.Beta水平荷重(31)), ma.ml.kfa())
        Text風圧軒張見付縦.Text = Format(Val(ma.mh.Beta水平荷重(32)), ma.ml.lmt())
        Text風圧軒張見付巾.Text = Format(Val(ma.mh.Beta水平荷重(33)), ma.ml.lmt())
        Text風圧軒張見付面積.Text = Format(Val(ma.mh.Beta水平荷重(34)), ma.ml.kfa())
        Label風圧軒張Pw.Text = Format(Val(ma.mh.Beta水平荷重(35)), ma.ml.kfa())
        Label風圧軒張M.Text = Format(Val(ma.mh.Beta水平荷重(36)), ma.ml.kfa())
        Text風圧2F張見付縦.Text = Format(Val(ma.mh.Beta水平荷重(37)), ma.ml.lmt())
        Text風圧2F張見付巾.Text = Format(Val(ma.mh.Beta水平荷重(38)), ma.ml.lmt())
        Text風圧2F張見付面積.Text = Format(Val(ma.mh.Beta水平荷重(39)), ma.ml.kfa())
        Label風圧2F張Pw.Text = Format(Val(ma.mh.Beta水平荷重(40)), ma.ml.kfa())
        Label風圧2F張M.Text = Format(Val(ma.mh.Beta水平荷重(41)), ma.ml.kfa())
        Label風圧張ΣM.Text = Format(Val(ma.mh.Beta水平荷重(42)), ma.ml.kfa())
        Label風圧張Whw1.Text = Format(Val(ma.mh.Beta水平荷重(43)), ma.ml.kfa())
        Label水平採用Whw1.Text = Label風圧張Whw1.Text
        Text風圧軒桁見付縦.Text = Format(Val(ma.mh.Beta水平荷重(44)), ma.ml.lmt())
        Text風圧軒桁見付巾.Text = Format(Val(ma.mh.Beta水平荷重(45)), ma.ml.lmt())
        Text風圧軒桁見付面積.Text = Format(Val(ma.mh.Beta水平荷重(46)), ma.ml.kfa())
        Label風圧軒桁Pw.Text = Format(Val(ma.mh.Beta水平荷重(47)), ma.ml.kfa())
        Label風圧軒桁M.Text = Format(Val(ma.mh.Beta水平荷重(48)), ma.ml.kfa())
        Text風圧2F桁見付縦.Text = Format(Val(ma.mh.Beta水平荷重(49)), ma.ml.lmt())
        Text風圧2F桁見付巾.Text = Format(Val(ma.mh.Beta水平荷重(50)), ma.ml.lmt())
        Text風圧2F桁見付面積.Text = Format(Val(ma.mh.Beta水平荷重(51)), ma.ml.kfa())
        Label風圧2F桁Pw.Text = Format(Val(ma.mh.Beta水平荷重(52)), ma.ml.kfa())
        Label風圧2F桁M.Text = Format(Val(ma.mh.Beta水平荷重(53)), ma.ml.kfa())
        Label風圧桁ΣM.Text = Format(Val(ma.mh.Beta水平荷重(54)), ma.ml.kfa())
        Label風圧桁Whw2.Text = Format(Val(ma.mh.Beta水平荷重(55)), ma.ml.kfa())
        Label水平採用Whw2.Text = Label風圧桁Whw2.Text
        ' This clearing has to come after the text boxes are filled above. When index 72 matches
        ' mxc(), it leaves the eight height and width boxes empty and keeps only the area values
        ' from indices 34, 39, 46 and 51.
        If ma.mh.Beta水平荷重(72) = ma.ml.mxc() Then
            Text風圧軒張見付縦.Text = ""
            Text風圧2F張見付縦.Text = ""
            Text風圧軒張見付巾.Text = ""
            Text風圧2F張見付巾.Text = ""
            Text風圧軒桁見付縦.Text = ""
            Text風圧2F桁見付縦.Text = ""
            Text風圧軒桁見付巾.Text = ""
            Text風圧2F桁見付巾.Text = ""
        End If
        ' Stored order alternates, with Qe at 56 and 58 and M at 57 and 59, so the indices here
        ' are not in sequence.
        Text地震軒Qe.Text = Format(Val(ma.mh.Beta水平荷重(56)), ma.ml.kfa())
        Text地震2FQe.Text = Format(Val(ma.mh.Beta水平荷重(58)), ma.ml.kfa())
        Label地震軒M.Text = Format(Val(ma.mh.Beta水平荷重(57)), ma.ml.kfa())
        Label地震2FM.Text = Format(Val(ma.mh.Beta水平荷重(59)), ma.ml.kfa())
        Label地震ΣM.Text = Format(Val(ma.mh.Beta水平荷重(60)), ma.ml.kfa())
        Label地震張Whe1.Text = Format(Val(ma.mh.Beta水平荷重(61)), ma.ml.kfa())
        Label地震桁Whe2.Text = Format(Val(ma.mh.Beta水平荷重(62)), ma.ml.kfa())
        Label水平採用Whe1.Text = Label地震張Whe1.Text
        Label水平採用Whe2.Text = Label地震桁Whe2.Text
        Label風圧軒風圧力.Text = Format(Val(ma.mh.Beta水平荷重(64)), ma.ml.kfa())
        Label風圧2F風圧力.Text = Format(Val(ma.mh.Beta水平荷重(65)), ma.ml.kfa())
        ' The block at index 66 below still runs after this one. A match there makes the
        ' Whw11/Whw21 labels and Label404 visible again, but Check耐風等級2.Visible stays False.
        If ma.mh.TaiHuTokyu = 1 Then
            Check耐風等級2.Checked = False
            Check耐風等級2.Visible = False
            Label水平採用Whw11.Text = ""
            Label水平採用Whw21.Text = ""
            Label水平採用Whw11.Visible = False
            Label水平採用Whw21.Visible = False
            Label404.Visible = False
        End If
        If ma.mh.Beta水平荷重(66) = ma.ml.mxc() Then
            Check耐風等級2.Checked = True
            Label水平採用Whw11.Text = ma.mh.Beta水平荷重(67)
            Label水平採用Whw21.Text = ma.mh.Beta水平荷重(68)
            Label水平採用Whw11.Visible = True
            Label水平採用Whw21.Visible = True
            Label404.Visible = True
        Else
            Check耐風等級2.Checked = False
            Label水平採用Whw11.Text = ""
            Label水平採用Whw21.Text = ""
            Label水平採用Whw11.Visible = False
            Label水平採用Whw21.Visible = False
            Label404.Visible = False
        End If
        ' Only values 1, 2 and 3 are handled. Any other value leaves the checkbox and Label405
        ' text as they were.
        If ma.mh.TaiSinTokyu = 1 Then
            Check耐震等級3.Checked = False
            Check耐震等級3.Visible = False
            Label水平採用Whe11.Text = ""
            Label水平採用Whe21.Text = ""
            Label水平採用Whe11.Visible = False
            Label水平採用Whe21.Visible = False
            Label405.Visible = False
        ElseIf ma.mh.TaiSinTokyu = 2 Then
            Check耐震等級3.Text = ma.ml.ΥΨ()
            Label405.Text = ma.ml.ΥΩ()
        ElseIf ma.mh.TaiSinTokyu = 3 Then
            Check耐震等級3.Text = ma.ml.ΥΪ()
            Label405.Text = ma.ml.ΥΫ()
        End If
        If ma.mh.Beta水平荷重(69) = ma.ml.mxc() Then
            Check耐震等級3.Checked = True
            Label水平採用Whe11.Text = ma.mh.Beta水平荷重(70)
            Label水平採用Whe21.Text = ma.mh.Beta水平荷重(71)
            Label水平採用Whe11.Visible = True
            Label水平採用Whe21.Visible = True
            Label405.Visible = True
        Else
            Check耐震等級3.Checked = False
            Label水平採用Whe11.Text = ""
            Label水平採用Whe21.Text = ""
            Label水平採用Whe11.Visible = False
            Label水平採用Whe21.Visible = False
            Label405.Visible = False
        End If
        ' With 採用応力度表示Chk set, loading also blanks entry 63 in the shared array itself, not just
        ' the label.
        If ma.mh.採用応力度表示Chk Then
            Label水平採用Wh.Text = ""
            ma.mh.Beta水平荷重(63) = ""
        Else
            Label水平採用Wh.Text = Format(Val(ma.mh.Beta水平荷重(63)), ma.ml.kfa())
        End If
        見付面積Updating = False
    End Sub
    Private Sub tae()
        If InStr(bio, ma.ml.nsq()) > 0 Then
            bio = ""
        Else
            Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' The flag 見付面積Updating is not set here, so any handler that tests it runs normally while
    ''' these defaults are written.
    ''' </summary>
    Private Sub Set水平荷重Defaults()
        Radio水平建物形式1.Checked = True
        Radio水平屋根形式1.Checked = True
        Text水平スラブL11.Text = ""
        Text水平スラブL12.Text = ""
        Text水平スラブL21.Text = ""
        Text水平スラブL22.Text = ""
        Label水平スラブZ1.Text = ""
        Label水平スラブZ2.Text = ""
        ' A setting that is empty, zero or not a number leaves the box blank. For example, "3.2"
        ' gives 3.2 in the lmt() pattern, while "0" gives "".
        If Val(ma.mh.KankyoSettei(132)) > 0 Then
            Text水平建物h0.Text = Format(Val(ma.mh.KankyoSettei(132)), ma.ml.lmt())
        Else
            Text水平建物h0.Text = ""
        End If
        If Val(ma.mh.KankyoSettei(133)) > 0 Then
            Text水平建物h1.Text = Format(Val(ma.mh.KankyoSettei(133)), ma.ml.lmt())
        Else
            Text水平建物h1.Text = ""
        End If
        Text水平建物h2.Text = ""
        Text水平建物h3.Text = ""
        Text水平建物h4.Text = ""
        Label水平建物Σh.Text = ""
        Text水平建物H.Text = ""
        ' Empty text and Γ() both pick option 1. A value matching none of the four leaves the
        ' current radio choice as it is.
        If ma.mh.KankyoSettei(130) = "" Then
            Radio風圧粗度1.Checked = True
        ElseIf ma.mh.KankyoSettei(130) = ma.ml.Γ() Then
            Radio風圧粗度1.Checked = True
        ElseIf ma.mh.KankyoSettei(130) = ma.ml.Α() Then
            Radio風圧粗度2.Checked = True
        ElseIf ma.mh.KankyoSettei(130) = ma.ml.Λ() Then
            Radio風圧粗度3.Checked = True
        ElseIf ma.mh.KankyoSettei(130) = ma.ml.Ι() Then
            Radio風圧粗度4.Checked = True
        End If
        If ma.mh.KankyoSettei(131) = "" Then
            ' When the setting is empty, the combo falls back to the string from ma.ml.ΥΧ().
            Combo風圧粗度風速.Text = ma.ml.ΥΧ()
        Else
            Combo風圧粗度風速.Text = ma.mh.KankyoSettei(131)
        End If
        ' The four area boxes are made read-only and blank on a white background, and the area
        ' calculation button is enabled.
        Text風圧軒張見付面積.ReadOnly = True
        Text風圧2F張見付面積.ReadOnly = True
        Text風圧軒桁見付面積.ReadOnly = True
        Text風圧2F桁見付面積.ReadOnly = True
        Text風圧軒張見付面積.Text = ""
        Text風圧2F張見付面積.Text = ""
        Text風圧軒桁見付面積.Text = ""
        Text風圧2F桁見付面積.Text = ""
        Text風圧軒張見付面積.BackColor = Color.White
        Text風圧2F張見付面積.BackColor = Color.White
        Text風圧軒桁見付面積.BackColor = Color.White
        Text風圧2F桁見付面積.BackColor = Color.White
        Button風圧見付面積計算.Enabled = True
        ' VB's Or evaluates both sides. The button shows when TaiHuTokyu is 2 or TaiSinTokyu is
        ' above 1, so TaiSinTokyu = 2 below already has it visible.
        If ma.mh.TaiHuTokyu = 2 Or ma.mh.TaiSinTokyu > 1 Then
            Button耐風耐震時計算.Visible = True
        Else
            Button耐風耐震時計算.Visible = False
        End If
        If ma.mh.TaiHuTokyu = 1 Then
            Check耐風等級2.Checked = False
            Check耐風等級2.Visible = False
            Label水平採用Whw11.Text = ""
            Label水平採用Whw21.Text = ""
            Label水平採用Whw11.Visible = False
            Label水平採用Whw21.Visible = False
            Label404.Visible = False
        End If
        If ma.mh.TaiSinTokyu = 1 Then
            Check耐震等級3.Checked = False
            Check耐震等級3.Visible = False
            Label水平採用Whe11.Text = ""
            Label水平採用Whe21.Text = ""
            Label水平採用Whe11.Visible = False
            Label水平採用Whe21.Visible = False
            Label405.Visible = False
        ElseIf ma.mh.TaiSinTokyu = 2 Then
            Check耐震等級3.Text = ma.ml.ΥΨ()
            Label405.Text = ma.ml.ΥΩ()
            Button耐風耐震時計算.Visible = True
        ElseIf ma.mh.TaiSinTokyu = 3 Then
            Check耐震等級3.Text = ma.ml.ΥΪ()
            Label405.Text = ma.ml.ΥΫ()
        End If
    End Sub
    ''' <summary>
    ''' Unlike tac and tae, nothing is cleared here. A False value simply returns and a True one
    ''' stops the application in the same order.
    ''' </summary>
    Private Sub tag()
        If ma.mh.stuvvxy Then
            Close()
            ma.mh.AP終了Chk = True
            Application.Exit()
        End If
    End Sub
End Class
