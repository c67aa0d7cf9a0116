' Fills the form with one stored row of mh.Beta基礎梁 when one of ten symbol radio buttons changes,
' and then checks the loaded values. The shared handler can first offer, in a Yes/No box, to call
' tal() when the design fields differ from the row being left. It then takes the row index from
' whichever radio is checked and copies that row's columns into text boxes, labels, combos and
' radios. Last, it runs two load checks that can blank form fields and stored cells. Five private
' properties alias other class fields, and those values carry state from one CheckedChanged event
' to the next.
Partial Public Class betakiso
    Inherits System.Windows.Forms.Form

    ' The beam handler reaches the beam index and the prompt flags of the other input handlers
    ' under its own names: 基礎梁番号 is 基礎梁Row, 基礎梁一覧選択 SkipNextSavePrompt, 空白削除判定 基礎梁RadioFirstDone, 削除判定 bil and
    ' 囲み符号重複判定 RadioEventParity.
    Private Property 基礎梁番号 As Integer
        Get
            Return 基礎梁Row
        End Get
        Set(ByVal value As Integer)
            基礎梁Row = value
        End Set
    End Property
    ''' <summary>
    ''' When True, the next change event skips the save prompt once, and the handler sets it back to
    ''' False.
    ''' </summary>
    Private Property 基礎梁一覧選択 As Boolean
        Get
            Return SkipNextSavePrompt
        End Get
        Set(ByVal value As Boolean)
            SkipNextSavePrompt = value
        End Set
    End Property
    ''' <summary>
    ''' Used as a 0/1 flag. At 0, the next event only sets it to 1, so the first radio change never
    ''' prompts.
    ''' </summary>
    Private Property 空白削除判定 As Integer
        Get
            Return 基礎梁RadioFirstDone
        End Get
        Set(ByVal value As Integer)
            基礎梁RadioFirstDone = value
        End Set
    End Property
    Private Property 削除判定 As Boolean
        Get
            Return bil
        End Get
        Set(ByVal value As Boolean)
            bil = value
        End Set
    End Property
    ''' <summary>
    ''' Toggles between 0 and 1 on successive events. The prompt runs only when it is 1, and the
    ''' load checks run only when it is 0.
    ''' </summary>
    Private Property 囲み符号重複判定 As Integer
        Get
            Return RadioEventParity
        End Get
        Set(ByVal value As Integer)
            RadioEventParity = value
        End Set
    End Property

    '基礎梁符号選択
    Private Sub 基礎梁符号選択(ByVal 基礎梁選択 As Object, ByVal e As System.EventArgs) Handles Radio基礎梁符号3.CheckedChanged, Radio基礎梁符号2.CheckedChanged, Radio基礎梁符号1.CheckedChanged, Radio基礎梁符号4.CheckedChanged, Radio基礎梁符号5.CheckedChanged, Radio基礎梁符号6.CheckedChanged, Radio基礎梁符号7.CheckedChanged, Radio基礎梁符号8.CheckedChanged, Radio基礎梁符号9.CheckedChanged, Radio基礎梁符号10.CheckedChanged
        ' Both CheckedChanged events of a switch reach this handler, the one for the radio being
        ' unchecked and the one for the radio being checked, so the parity flag above decides
        ' which event does which work.
        Dim 基礎梁状態番号 As Integer
        Dim 基礎梁支持番号 As Integer
        Dim 基礎梁画面作成 As Boolean
        Dim 基礎梁一覧可能 As Boolean

        ' Every symbol radio goes back to the default colour here, so that only the checked one is
        ' highlighted further down.
        Radio基礎梁符号1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号4.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号5.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号6.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号7.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号8.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号9.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Radio基礎梁符号10.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

        ' Skip order: a pending one-time skip comes first, then the very first change, then a
        ' deletion in progress. Only when the parity flag is 1 are the fields compared.
        If 基礎梁一覧選択 = True Then
            基礎梁一覧選択 = False
        Else
            If 空白削除判定 = 0 Then
                空白削除判定 = 1
            Else
                If 削除判定 = False Then
                    If 囲み符号重複判定 = 1 Then
                        ' Compares the stored design cells 44, 45, 46 and 60 by numeric value
                        ' (Val), and cell 83 as text, against the form. For example, stored "4"
                        ' against typed "4.0" counts as equal. This has to run before 基礎梁番号 and
                        ' the text boxes are overwritten below, or it would compare the new row
                        ' with itself.
                        If Not Val(mh.Beta基礎梁(基礎梁番号, 44)) = Val(Text基礎梁主筋設計a.Text) Or Not Val(mh.Beta基礎梁(基礎梁番号, 45)) = Val(Text基礎梁主筋設計c.Text) Or Not Val(mh.Beta基礎梁(基礎梁番号, 46)) = Val(Text基礎梁主筋設計b.Text) Or Not Val(mh.Beta基礎梁(基礎梁番号, 60)) = Val(Text基礎梁あばら筋設計.Text) Or mh.Beta基礎梁(基礎梁番号, 83) <> Labelフック有無.Text Then
                            If MessageBox.Show(ml.Τѕ(), ml.kfm(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                tal()
                            End If
                        End If
                    End If
                End If
            End If
        End If

        基礎梁画面作成 = True
        基礎梁一覧可能 = True

    '符号選択
    If Radio基礎梁符号1.Checked = True Then
        ' Radios 1 to 10 map to row indexes 0 to 9. If none is checked, 基礎梁番号 keeps its previous
        ' value and the same row is reloaded.
        Radio基礎梁符号1.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 0
    ElseIf Radio基礎梁符号2.Checked = True Then
        Radio基礎梁符号2.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 1
    ElseIf Radio基礎梁符号3.Checked = True Then
        Radio基礎梁符号3.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 2
    ElseIf Radio基礎梁符号4.Checked = True Then
        Radio基礎梁符号4.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 3
    ElseIf Radio基礎梁符号5.Checked = True Then
        Radio基礎梁符号5.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 4
    ElseIf Radio基礎梁符号6.Checked = True Then
        Radio基礎梁符号6.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 5
    ElseIf Radio基礎梁符号7.Checked = True Then
        Radio基礎梁符号7.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 6
    ElseIf Radio基礎梁符号8.Checked = True Then
        Radio基礎梁符号8.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 7
    ElseIf Radio基礎梁符号9.Checked = True Then
        Radio基礎梁符号9.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 8
    ElseIf Radio基礎梁符号10.Checked = True Then
        Radio基礎梁符号10.BackColor = Color.FromArgb(192, 255, 255) '水色
        基礎梁番号 = 9
    End If

    '符号・巾・基礎梁高さ
    Text基礎梁符号.Text = mh.Beta基礎梁(基礎梁番号, 0)
    Text基礎梁巾.Text = mh.Beta基礎梁(基礎梁番号, 1)
    Text基礎梁高.Text = mh.Beta基礎梁(基礎梁番号, 2)
    ' The b and D labels mirror the width and height just loaded from cells 1 and 2.
    Label基礎梁b.Text = Text基礎梁巾.Text
    Label基礎梁D.Text = Text基礎梁高.Text

    '状態・支持
    '配置状態
    If Val(mh.Beta基礎梁(基礎梁番号, 4)) = 0 Then
        ' Setting False before True forces a CheckedChanged event even when state A was already
        ' checked, because WinForms raises the event only when the value actually changes.
        Radio基礎梁状態A.Checked = False
        Radio基礎梁状態A.Checked = True
        ' Cell 81 picks one of three copy/input radios. A value matching none of them leaves those
        ' radios as they were.
        If mh.Beta基礎梁(基礎梁番号, 81) = ml.Γ() Then '外壁複写
            Radio基礎外壁複写.Checked = True
        ElseIf mh.Beta基礎梁(基礎梁番号, 81) = ml.Α() Then '内壁複写
            Radio基礎内壁複写.Checked = True
        ElseIf mh.Beta基礎梁(基礎梁番号, 81) = ml.Λ() Then
            Radio基礎直接入力.Checked = True
        End If
    Else
        基礎梁状態番号 = CInt(Val(mh.Beta基礎梁(基礎梁番号, 4)))
        ' Reached only when Val is non-zero, yet CInt can still round to 0. For example, "0.3"
        ' gives 0, so state A is chosen. A value such as 6 matches no branch and leaves the state
        ' radios unchanged.
        If 基礎梁状態番号 = 0 Then
            Radio基礎梁状態A.Checked = False
            Radio基礎梁状態A.Checked = True
        ElseIf 基礎梁状態番号 = 1 Then
            Radio基礎梁状態B.Checked = True
        ElseIf 基礎梁状態番号 = 2 Then
            Radio基礎梁状態C.Checked = True
        ElseIf 基礎梁状態番号 = 3 Then
            Radio基礎梁状態D.Checked = True
        ElseIf 基礎梁状態番号 = 4 Then
            Radio基礎梁状態E.Checked = True
        ElseIf 基礎梁状態番号 = 5 Then
            Radio基礎梁状態F.Checked = True
        End If
    End If

    '支持
    If Radio基礎梁状態A.Checked = False Then
        If Val(mh.Beta基礎梁(基礎梁番号, 3)) = 0 Then
            Radio基礎梁支持1.Checked = True
        Else
            基礎梁支持番号 = CInt(Val(mh.Beta基礎梁(基礎梁番号, 3)))
            If 基礎梁支持番号 = 0 Then
                Radio基礎梁支持1.Checked = True
            ElseIf 基礎梁支持番号 = 1 Then
                Radio基礎梁支持2.Checked = True
            ElseIf 基礎梁支持番号 = 2 Then
                Radio基礎梁支持3.Checked = True
            ElseIf 基礎梁支持番号 = 3 Then
                Radio基礎梁支持4.Checked = True
            End If
        End If
    End If

    '基礎梁寸法
    If Val(mh.Beta基礎梁(基礎梁番号, 5)) = 0 Then
        Text基礎梁寸法.Text = ""
    Else
        Text基礎梁寸法.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 5)), ml.lmt())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 6)) = 0 Then
        Text基礎梁寸法L3.Text = ""
    Else
        Text基礎梁寸法L3.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 6)), ml.lmt())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 7)) = 0 Then
        Text基礎梁荷重w1.Text = ""
    Else
        Text基礎梁荷重w1.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 7)), ml.kfa())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 8)) = 0 Then
        Text基礎梁荷重w2.Text = ""
    Else
        Text基礎梁荷重w2.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 8)), ml.kfa())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 9)) = 0 Then
        Text基礎梁寸法a1.Text = ""
    Else
        Text基礎梁寸法a1.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 9)), ml.lmt())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 10)) = 0 Then
        Text基礎梁寸法a2.Text = ""
    Else
        Text基礎梁寸法a2.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 10)), ml.lmt())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 11)) = 0 Then
        Text基礎梁寸法a3.Text = ""
    Else
        Text基礎梁寸法a3.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 11)), ml.lmt())
        ' Cell 11 turns its box light green when non-zero. This handler sets no other colour for
        ' that box.
        Text基礎梁寸法a3.BackColor = Color.FromArgb(192, 255, 192) '薄緑
    End If

    ' Wh and both short-term radios are cleared first so nothing from the previous row remains. Wh
    ' is refilled only in the option-2 branch.
    Text基礎梁短期計算Wh.Text = ""
    Radio基礎梁短期計算1.Checked = False
    Radio基礎梁短期計算2.Checked = False
    ' If cell 12 equals ml.mxc(), the check box is ticked. Cell 13 equal to the same marker
    ' selects option 1. Otherwise option 2 is selected and Wh is taken from cell 14.
    If mh.Beta基礎梁(基礎梁番号, 12) = ml.mxc() Then
        Check基礎梁短期計算.Checked = True
        If mh.Beta基礎梁(基礎梁番号, 13) = ml.mxc() Then
            Radio基礎梁短期計算1.Checked = True
        Else
            Radio基礎梁短期計算2.Checked = True
            Text基礎梁短期計算Wh.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 14)), ml.kfa())
        End If
    Else
        Check基礎梁短期計算.Checked = False
    End If

    If mh.Beta基礎梁(基礎梁番号, 63) = ml.mxc() Then
        Check基礎梁同荷重.Checked = True
    Else
        Check基礎梁同荷重.Checked = False
    End If


    '短期使用荷重
    Text基礎梁A端.Text = mh.Beta基礎梁(基礎梁番号, 15)
    Text基礎梁B端.Text = mh.Beta基礎梁(基礎梁番号, 16)


    '長期応力度
    Label基礎梁MLa.Text = mh.Beta基礎梁(基礎梁番号, 17)
    Label基礎梁MLc.Text = mh.Beta基礎梁(基礎梁番号, 18)
    Label基礎梁MLb.Text = mh.Beta基礎梁(基礎梁番号, 19)
    If Val(mh.Beta基礎梁(基礎梁番号, 20)) = 0 Then
        Text基礎梁Mha.Text = ""
    Else
        Text基礎梁Mha.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 20)), ml.kfa())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 21)) = 0 Then
        Text基礎梁Mhc.Text = ""
    Else
        Text基礎梁Mhc.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 21)), ml.kfa())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 22)) = 0 Then
        Text基礎梁Mhb.Text = ""
    Else
        Text基礎梁Mhb.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 22)), ml.kfa())
    End If


    '短期応力度
    Label基礎梁MSa.Text = mh.Beta基礎梁(基礎梁番号, 23)
    Label基礎梁MSc.Text = mh.Beta基礎梁(基礎梁番号, 24)
    Label基礎梁MSb.Text = mh.Beta基礎梁(基礎梁番号, 25)
    Label基礎梁QLa.Text = mh.Beta基礎梁(基礎梁番号, 26)
    Label基礎梁QLb.Text = mh.Beta基礎梁(基礎梁番号, 27)
    If Val(mh.Beta基礎梁(基礎梁番号, 28)) = 0 Then
        Text基礎梁Qha.Text = ""
    Else
        Text基礎梁Qha.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 28)), ml.kfa())
    End If
    If Val(mh.Beta基礎梁(基礎梁番号, 29)) = 0 Then
        Text基礎梁Qhb.Text = ""
    Else
        Text基礎梁Qhb.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 29)), ml.kfa())
    End If
    Label基礎梁QSa.Text = mh.Beta基礎梁(基礎梁番号, 30)
    Label基礎梁QSb.Text = mh.Beta基礎梁(基礎梁番号, 31)


    '主筋・STP
    If mh.Beta基礎梁(基礎梁番号, 32) = "" Then
        ' Empty cells 32 to 35 fall back to defaults from ml, so the combos are never left blank.
        Combo基礎梁Fc.Text = ml.ΤҖ()
    Else
        Combo基礎梁Fc.Text = mh.Beta基礎梁(基礎梁番号, 32)
    End If
    If mh.Beta基礎梁(基礎梁番号, 33) = "" Then
        Combo基礎梁主筋強度.Text = ml.Τҗ()
    Else
        Combo基礎梁主筋強度.Text = mh.Beta基礎梁(基礎梁番号, 33)
    End If
    If mh.Beta基礎梁(基礎梁番号, 34) = "" Then
        Combo基礎梁STP筋強度.Text = ml.Τҗ()
    Else
        Combo基礎梁STP筋強度.Text = mh.Beta基礎梁(基礎梁番号, 34)
    End If

    If mh.Beta基礎梁(基礎梁番号, 35) = "" Then
        Combo基礎梁主筋.Text = ml.ΣΞ()
    Else
        Combo基礎梁主筋.Text = mh.Beta基礎梁(基礎梁番号, 35)
    End If

    Text基礎梁dd.Text = mh.Beta基礎梁(基礎梁番号, 36)
    Label基礎梁j.Text = mh.Beta基礎梁(基礎梁番号, 37)

    Label基礎梁主筋ata.Text = mh.Beta基礎梁(基礎梁番号, 38)
    Label基礎梁主筋atc.Text = mh.Beta基礎梁(基礎梁番号, 39)
    Label基礎梁主筋atb.Text = mh.Beta基礎梁(基礎梁番号, 40)


    Label基礎梁主筋計算a.Text = mh.Beta基礎梁(基礎梁番号, 41)
    Label基礎梁主筋計算c.Text = mh.Beta基礎梁(基礎梁番号, 42)
    Label基礎梁主筋計算b.Text = mh.Beta基礎梁(基礎梁番号, 43)


    Text基礎梁主筋設計a.Text = mh.Beta基礎梁(基礎梁番号, 44)
    Text基礎梁主筋設計c.Text = mh.Beta基礎梁(基礎梁番号, 45)
    Text基礎梁主筋設計b.Text = mh.Beta基礎梁(基礎梁番号, 46)


    Label基礎梁周長設計a.Text = mh.Beta基礎梁(基礎梁番号, 47)
    Label基礎梁周長設計b.Text = mh.Beta基礎梁(基礎梁番号, 48)


    Label基礎梁周長a.Text = mh.Beta基礎梁(基礎梁番号, 49)
    Label基礎梁周長b.Text = mh.Beta基礎梁(基礎梁番号, 50)


    Label基礎梁周長判定a.Text = mh.Beta基礎梁(基礎梁番号, 51)
    Label基礎梁周長判定b.Text = mh.Beta基礎梁(基礎梁番号, 52)

    'せん断
    Label基礎梁せん断a.Text = mh.Beta基礎梁(基礎梁番号, 53)
    Label基礎梁せん断b.Text = mh.Beta基礎梁(基礎梁番号, 54)


    Label基礎梁せん断判a.Text = mh.Beta基礎梁(基礎梁番号, 55)
    Label基礎梁せん断判b.Text = mh.Beta基礎梁(基礎梁番号, 56)

    Label基礎梁せん断Pw.Text = mh.Beta基礎梁(基礎梁番号, 57)


    If mh.Beta基礎梁(基礎梁番号, 58) = "" Then
        Combo基礎梁STP.Text = ml.ΤҚ()
    Else
        Combo基礎梁STP.Text = mh.Beta基礎梁(基礎梁番号, 58)
    End If

    Label基礎梁あばら筋計算.Text = mh.Beta基礎梁(基礎梁番号, 59)
    Text基礎梁あばら筋設計.Text = mh.Beta基礎梁(基礎梁番号, 60)

    Label長期短期.Text = mh.Beta基礎梁(基礎梁番号, 61)
    If Val(mh.Beta基礎梁(基礎梁番号, 62)) = 0 Then
        Text基礎梁荷重w3.Text = ""
    Else
        ' Unlike w1 and w2, cell 62 is copied as stored, without Format.
        Text基礎梁荷重w3.Text = mh.Beta基礎梁(基礎梁番号, 62)
    End If

    Label基礎梁長せん断a.Text = mh.Beta基礎梁(基礎梁番号, 64)
    Label基礎梁長せん断b.Text = mh.Beta基礎梁(基礎梁番号, 65)
    Label基礎梁短せん断a.Text = mh.Beta基礎梁(基礎梁番号, 66)
    Label基礎梁短せん断b.Text = mh.Beta基礎梁(基礎梁番号, 67)

    ' Cells 68 to 79 are tested for "" rather than Val = 0, so a stored "0" is shown as a
    ' formatted zero instead of a blank.
    If mh.Beta基礎梁(基礎梁番号, 68) = "" Then
        Text基礎梁屋根荷重.Text = ""
    Else
        Text基礎梁屋根荷重.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 68)), ml.kfa())
    End If
    If mh.Beta基礎梁(基礎梁番号, 69) = "" Then
        Text基礎梁屋根負担巾.Text = ""
    Else
        Text基礎梁屋根負担巾.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 69)), ml.lmt())
    End If
    If mh.Beta基礎梁(基礎梁番号, 70) = "" Then
        Text基礎梁壁荷重1.Text = ""
    Else
        Text基礎梁壁荷重1.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 70)), ml.kfa())
    End If
    If mh.Beta基礎梁(基礎梁番号, 71) = "" Then
        Text基礎梁壁高1.Text = ""
    Else
        Text基礎梁壁高1.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 71)), ml.lmt())
    End If
    If mh.Beta基礎梁(基礎梁番号, 72) = "" Then
        Text基礎梁床荷重1.Text = ""
    Else
        Text基礎梁床荷重1.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 72)), ml.kfa())
    End If
    If mh.Beta基礎梁(基礎梁番号, 73) = "" Then
        Text基礎梁床負担巾1.Text = ""
    Else
        Text基礎梁床負担巾1.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 73)), ml.lmt())
    End If
    If mh.Beta基礎梁(基礎梁番号, 74) = "" Then
        Label基礎梁検討荷重1.Text = ""
    Else
        Label基礎梁検討荷重1.Text = mh.Beta基礎梁(基礎梁番号, 74)
    End If
    If mh.Beta基礎梁(基礎梁番号, 75) = "" Then
        Text基礎梁壁荷重2.Text = ""
    Else
        Text基礎梁壁荷重2.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 75)), ml.kfa())
    End If
    If mh.Beta基礎梁(基礎梁番号, 76) = "" Then
        Text基礎梁壁高2.Text = ""
    Else
        Text基礎梁壁高2.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 76)), ml.lmt())
    End If
    If mh.Beta基礎梁(基礎梁番号, 77) = "" Then
        Text基礎梁床荷重2.Text = ""
    Else
        Text基礎梁床荷重2.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 77)), ml.kfa())
    End If
    If mh.Beta基礎梁(基礎梁番号, 78) = "" Then
        Text基礎梁床負担巾2.Text = ""
    Else
        Text基礎梁床負担巾2.Text = Format(Val(mh.Beta基礎梁(基礎梁番号, 78)), ml.lmt())
    End If
    If mh.Beta基礎梁(基礎梁番号, 79) = "" Then
        Label基礎梁検討荷重2.Text = ""
    Else
        Label基礎梁検討荷重2.Text = mh.Beta基礎梁(基礎梁番号, 79)
    End If
    ' Any cell 80 value other than ml.mxc(), empty included, selects stirrup option 1.
    If mh.Beta基礎梁(基礎梁番号, 80) = ml.mxc() Then
        Radio基礎梁あばら筋2.Checked = True
    Else
        Radio基礎梁あばら筋1.Checked = True
    End If
    If mh.Beta基礎梁(基礎梁番号, 82) = "" Then
        Comboあばら筋フック.Text = ml.ΣҢ()
    Else
        Comboあばら筋フック.Text = mh.Beta基礎梁(基礎梁番号, 82)
    End If
    ' Cell 83 is loaded last. The next prompt check compares this label with the stored cell.
    Labelフック有無.Text = mh.Beta基礎梁(基礎梁番号, 83)


    ' At parity 0 the checks run and parity becomes 1. At parity 1 parity just returns to 0, so
    ' the load checks run on alternate events only.
    If 削除判定 = False Then
        If 囲み符号重複判定 = 0 Then
            囲み符号重複判定 = 1
            ' KeisanHoho = 11 together with 建物重量選択Chk selects the 地耐力 reference boxes on maincad.
            ' Any other combination selects the 簡地耐力 boxes. Both branches apply the same rule, and
            ' every path ends in a GoTo.
            If mh.KeisanHoho = 11 And mh.建物重量選択Chk = True Then
                If Radio基礎梁状態A.Checked = False And Val(Text基礎梁荷重w1.Text) > 0 Then
                    ' A warning is raised only when the state is not A, w1 > 0, and w1 matches
                    ' neither positive reference. For example, w1 = 5 with 平家無 = 5 passes, while
                    ' w1 = 6 with 平家無 = 5 and その他無 = 0 warns.
                    If Val(maincad.Text地耐力上屋平家無.Text) > 0 And Val(Text基礎梁荷重w1.Text) = Val(maincad.Text地耐力上屋平家無.Text) Then
                        GoTo 警告表示しません
                    ElseIf Val(maincad.Text地耐力上屋その他無.Text) > 0 And Val(Text基礎梁荷重w1.Text) = Val(maincad.Text地耐力上屋その他無.Text) Then
                        GoTo 警告表示しません
                    Else
                        GoTo 警告表示する
                    End If
                Else
                    GoTo 警告表示しません
                End If
            Else
                If Radio基礎梁状態A.Checked = False And Val(Text基礎梁荷重w1.Text) > 0 Then
                    If Val(maincad.Text簡地耐力上屋平家無.Text) > 0 And Val(Text基礎梁荷重w1.Text) = Val(maincad.Text簡地耐力上屋平家無.Text) Then
                        GoTo 警告表示しません
                    ElseIf Val(maincad.Text簡地耐力上屋その他無.Text) > 0 And Val(Text基礎梁荷重w1.Text) = Val(maincad.Text簡地耐力上屋その他無.Text) Then
                        GoTo 警告表示しません
                    Else
                        GoTo 警告表示する
                    End If
                Else
                    GoTo 警告表示しません
                End If

警告表示する:
                ' Reached only through GoTo 警告表示する. After the message, the load boxes on the form
                ' are blanked.
                MessageBox.Show(ml.Υω(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Text基礎梁屋根荷重.Text = ""
                Text基礎梁壁荷重1.Text = ""
                Text基礎梁床荷重1.Text = ""
                Label基礎梁検討荷重1.Text = ""
                Text基礎梁壁荷重2.Text = ""
                Text基礎梁床荷重2.Text = ""
                Text基礎梁荷重w3.Text = ""
                Text基礎梁荷重w1.Text = ""
                Text基礎梁荷重w2.Text = ""
                ' The matching load cells 7, 8, 62, 68, 70, 72, 74, 75 and 77 are also emptied in
                ' the stored row. The width and height cells 69, 71, 73, 76 and 78 are kept.
                mh.Beta基礎梁(基礎梁番号, 7) = ""
                mh.Beta基礎梁(基礎梁番号, 8) = ""
                mh.Beta基礎梁(基礎梁番号, 62) = ""
                mh.Beta基礎梁(基礎梁番号, 68) = ""
                mh.Beta基礎梁(基礎梁番号, 70) = ""
                mh.Beta基礎梁(基礎梁番号, 72) = ""
                mh.Beta基礎梁(基礎梁番号, 74) = ""
                mh.Beta基礎梁(基礎梁番号, 75) = ""
                mh.Beta基礎梁(基礎梁番号, 77) = ""
            End If
警告表示しません:
            ' Runs after either path of the check above. If short-term calculation is on (cell 12
            ' equals ml.mxc()) and both mh.Beta水平荷重(63) and cell 14 are positive but differ, for
            ' example 3 and 2.5, the Wh box and cell 14 are cleared. The row then no longer holds
            ' the older Wh value.
            If mh.Beta基礎梁(基礎梁番号, 12) = ml.mxc() And Val(mh.Beta水平荷重(63)) > 0 And Val(mh.Beta基礎梁(基礎梁番号, 14)) > 0 And Not Val(mh.Beta水平荷重(63)) = Val(mh.Beta基礎梁(基礎梁番号, 14)) Then
                MessageBox.Show(ml.Υϊ(), ml.ª(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Text基礎梁短期計算Wh.Text = ""
                mh.Beta基礎梁(基礎梁番号, 14) = ""
            End If

        Else
            囲み符号重複判定 = 0
        End If
    End If

    基礎梁画面作成 = False

End Sub


'******************************************
End Class
