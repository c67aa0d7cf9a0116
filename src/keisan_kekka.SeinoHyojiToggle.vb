' Switches the results form between a general-calculation layout and a performance-display layout
' when either of two radio buttons changes. The shared handler picks its branch from the sender's
' Tag, records the chosen mode in 性能表示, runs HokoZenkaiHantei, resizes the form and shows or hides
' result group boxes. Each branch then shows one warning dialog for each raised flag in ma.mh.
' Finally, with 自動チェック判定 held at 1, it re-selects the current floor radio button so the floor
' buttons raise CheckedChanged again under the new mode.
Partial Public Class keisan_kekka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True after the Tag 2 branch runs and False after the Tag 1 branch runs. It is assigned
    ''' before HokoZenkaiHantei is called, so that call already sees the new mode.
    ''' </summary>
    Private 性能表示 As Boolean
    ''' <summary>
    ''' Set to 1 only while the floor radio buttons are being toggled by code at the end of the
    ''' handler, and set back to 0 once they are restored.
    ''' </summary>
    Private 自動チェック判定 As Integer

    ''' <summary>
    ''' 性能と普通の計算を表示する
    ''' </summary>
    Private Sub Radio性能表示_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio性能表示.CheckedChanged, Radio一般計算.CheckedChanged

        ' Both buttons are reset to Standard before the branch runs, so only the button its branch
        ' sets to Popup stands out afterwards.
        Me.Radio一般計算.FlatStyle = FlatStyle.Standard
        Me.Radio性能表示.FlatStyle = FlatStyle.Standard

        ' Tag is read late-bound from the sender. Tag 1 runs the general layout, Tag 2 runs the
        ' performance layout, and any other Tag skips both layouts but still runs the floor
        ' re-selection below.
        Select Case sender.tag

            Case 1

                ' When Radio性能表示 is checked, this Tag 1 event is ignored, so the general layout is
                ' built only while Radio性能表示 is not checked.
                If Me.Radio性能表示.Checked = True Then
                    Exit Sub
                Else
                    Me.Radio一般計算.FlatStyle = FlatStyle.Popup

                    性能表示 = False


                    Call HokoZenkaiHantei()

                    ' Both branches set the same width. The layouts differ only in whether
                    ' GroupBox9, GroupBox10 and Label性能表示計算無 are visible.
                    Me.Width = 881
                    Me.GroupBox8.Visible = True
                    Me.GroupBox17.Visible = True
                    Me.GroupBox9.Visible = True
                    Me.GroupBox10.Visible = True
                    Me.Label性能表示計算無.Visible = False
                    Me.Label7.Text = ml.ja1
                    Me.Label13.Text = ml.ja3
                    Me.Label8.Visible = True
                    Me.Label14.Visible = True
                    ' The twelve wall checks below each show their own dialog, prefixed with
                    ' ml.p52. If several flags are set, the user dismisses them one after another.
                    If ma.mh.JunTairyokukabe1XChk = True Then MessageBox.Show(ml.p52 & ml.gkj15, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe2XChk = True Then MessageBox.Show(ml.p52 & ml.gkj16, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe1YChk = True Then MessageBox.Show(ml.p52 & ml.gkj17, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe2YChk = True Then MessageBox.Show(ml.p52 & ml.gkj18, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe1NChk = True Then MessageBox.Show(ml.p52 & ml.gkj19, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe2NChk = True Then MessageBox.Show(ml.p52 & ml.gkj20, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    If ma.mh.KosiTarekabe1XChk = True Then MessageBox.Show(ml.p52 & ml.gkj33, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe2XChk = True Then MessageBox.Show(ml.p52 & ml.gkj34, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe1YChk = True Then MessageBox.Show(ml.p52 & ml.gkj35, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe2YChk = True Then MessageBox.Show(ml.p52 & ml.gkj36, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe1NChk = True Then MessageBox.Show(ml.p52 & ml.gkj37, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe2NChk = True Then MessageBox.Show(ml.p52 & ml.gkj38, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    ' Unlike the wall checks, these show no prefix: the flags ending in 1 show
                    ' ml.p繰り返す and the flags ending in 2 show ml.p繰り返さない.
                    If ma.mh.KoTaRen1XChk = True Then MessageBox.Show(ml.p繰り返す, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen2XChk = True Then MessageBox.Show(ml.p繰り返さない, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen1YChk = True Then MessageBox.Show(ml.p繰り返す, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen2YChk = True Then MessageBox.Show(ml.p繰り返さない, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen1NChk = True Then MessageBox.Show(ml.p繰り返す, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen2NChk = True Then MessageBox.Show(ml.p繰り返さない, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Case 2
                ' Mirrors the guard in the Tag 1 branch: the event is ignored while Radio一般計算 is
                ' checked.
                If Me.Radio一般計算.Checked Then
                    Exit Sub
                Else
                    Radio性能表示.FlatStyle = FlatStyle.Popup

                    性能表示 = True
                    Call HokoZenkaiHantei()

                    Me.Width = 881
                    Me.GroupBox8.Visible = True
                    Me.GroupBox17.Visible = True
                    ' In the performance layout these two group boxes are hidden and the
                    ' no-calculation label is shown in their place.
                    Me.GroupBox9.Visible = False
                    Me.GroupBox10.Visible = False
                    Me.Label性能表示計算無.Visible = True
                    Me.Label7.Text = ml.ja1
                    Me.Label13.Text = ml.ja3
                    Me.Label8.Visible = True
                    Me.Label14.Visible = True
                    ' These warnings are the same as in the Tag 1 branch, so the user sees them
                    ' again on every switch of mode.
                    If ma.mh.JunTairyokukabe1XChk = True Then MessageBox.Show(ml.p52 & ml.gkj15, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe2XChk = True Then MessageBox.Show(ml.p52 & ml.gkj16, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe1YChk = True Then MessageBox.Show(ml.p52 & ml.gkj17, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe2YChk = True Then MessageBox.Show(ml.p52 & ml.gkj18, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe1NChk = True Then MessageBox.Show(ml.p52 & ml.gkj19, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.JunTairyokukabe2NChk = True Then MessageBox.Show(ml.p52 & ml.gkj20, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    If ma.mh.KosiTarekabe1XChk = True Then MessageBox.Show(ml.p52 & ml.gkj33, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe2XChk = True Then MessageBox.Show(ml.p52 & ml.gkj34, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe1YChk = True Then MessageBox.Show(ml.p52 & ml.gkj35, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe2YChk = True Then MessageBox.Show(ml.p52 & ml.gkj36, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe1NChk = True Then MessageBox.Show(ml.p52 & ml.gkj37, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KosiTarekabe2NChk = True Then MessageBox.Show(ml.p52 & ml.gkj38, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    If ma.mh.KoTaRen1XChk = True Then MessageBox.Show(ml.p繰り返す, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen2XChk = True Then MessageBox.Show(ml.p繰り返さない, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen1YChk = True Then MessageBox.Show(ml.p繰り返す, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen2YChk = True Then MessageBox.Show(ml.p繰り返さない, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen1NChk = True Then MessageBox.Show(ml.p繰り返す, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ma.mh.KoTaRen2NChk = True Then MessageBox.Show(ml.p繰り返さない, "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
        End Select


        自動チェック判定 = 1

        ' Checking another floor and then the original one raises CheckedChanged on the floor
        ' buttons twice, while the selected floor ends unchanged. For example, with 2階 selected,
        ' 3階 is checked and then 2階 again. The 1階 and 3階 blocks then find their buttons unchecked
        ' and do nothing.
        If Me.Radio１階.Checked = True Then
            Me.Radio３階.Checked = True
            Me.Radio１階.Checked = True

        End If
        If Me.Radio２階.Checked = True Then
            Me.Radio３階.Checked = True
            Me.Radio２階.Checked = True

        End If
        ' 1階 is used as the temporary choice here because 3階 itself is the floor being restored.
        If Me.Radio３階.Checked = True Then
            Me.Radio１階.Checked = True
            Me.Radio３階.Checked = True

        End If
        自動チェック判定 = 0
    End Sub
End Class
