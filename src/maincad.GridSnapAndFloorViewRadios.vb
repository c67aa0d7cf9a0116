' Drives the maincad form's drawing toolbar. Snap radios set mh.PointStyle and the status text,
' grid-division radios set mh.GridBunkatu, and floor radios step the plan-drawing state
' WORKAOJICHK, which SetLineOptionsForPlanState turns into enabled and checked line options. Each
' radio handler first resets its whole group to FlatStyle.Standard. It then picks the sender by
' the value of the property named in ml.kff and lets only the newly checked button go on, marking
' it with FlatStyle.Popup. A radio raises CheckedChanged before Click, so for the floor buttons
' CheckedChanged seeds WORKAOJICHK and the Click handler then steps it, applies the options and
' redraws through GamenSaihyoji. ListSpanBunkatuPositions separately fills ListBox8 with a length
' and per-direction division entries taken from mh.MenZaiSeino.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When non-zero, a snap change outside DXF editing does not call GamenSaihyoji.
    ''' </summary>
    Dim APHCHGAOJI As Integer       '別階フラグ(初回の平面図は変わりのため)
    ''' <summary>
    ''' Plan-drawing state, stepped by the floor buttons and read by SetLineOptionsForPlanState. States 1 to 8 have option
    ''' sets; 9 is only passed through.
    ''' </summary>
    Dim WORKAOJICHK As Integer
    ''' <summary>
    ''' Set True by every floor radio change; outside plan drawing, later clicks on the checked
    ''' floor button flip it before redrawing.
    ''' </summary>
    Private kaiteichang As Boolean
    ''' <summary>
    ''' Set to 1 by a floor radio change and moved to 2 by the first Click after it.
    ''' </summary>
    Dim KAITEIFORMCHK As Integer        '階表示FORMの表示
    ''' <summary>
    ''' When True, a floor radio change still updates the state and focus but skips its
    ''' GamenSaihyoji call.
    ''' </summary>
    Private KaiteiSaihyojiSkip As Boolean

    ''' <summary>
    ''' Rebuilds ListBox8 from mh.MenZaiSeino. The first entry is ml.д plus the length from column 1
    ''' of the chosen row, formatted with ml.kfa. One or two division entries from column 0 follow;
    ''' an empty entry shows ml.е, and any other shows ml.ж followed by the text.
    ''' </summary>
    Private Sub ListSpanBunkatuPositions() 'PTR:20120925
        '-------------------------------------------------------------------	
        '	機能：スパンの分割位置を表示する
        '	引数： 
        '	戻値： 
        '-------------------------------------------------------------------	
        Dim CI As Integer
        Dim WorkLineLenSum As Single
        WorkLineLenSum = 0
        ListBox8.Items.Clear()
        ' CI is the numeric mh.WorkStyle minus 25. For example, "27" gives 2, so the length comes
        ' from MenZaiSeino(2, 1), while "78" gives 53, which reads row 6 instead of row 53.
        CI = Val(mh.WorkStyle) - 25   'UPDT-092018
        If CI = 53 Then  'UPDT-092018
            WorkLineLenSum = Val(mh.MenZaiSeino(6, 1))  'UPDT-092018
        Else                                                           'UPDT-092018
            WorkLineLenSum = Val(mh.MenZaiSeino(CI, 1))
        End If
        '1:片流れ、2:切妻、3:寄棟、4:方形ではない 5:入隅 

        If CI < 5 Then
            ListBox8.Items.Add(ml.д & Format(WorkLineLenSum, ml.kfa)) 'mkf UPDT-092018
            If mh.MenZaiSeino(CI, 0) = "" Then
                ListBox8.Items.Add(ml.е) '(標準)
            Else
                ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(CI, 0))
            End If
        ElseIf CI = 5 Then  '入隅の処理  1:-- 1&3:屋根の勾配が違う  0:各工区上でスパンの分割があり
            ListBox8.Items.Add(ml.д & Format(WorkLineLenSum, ml.kfa)) 'mkf UPDT-092018
            If mh.MenZaiSeino(5, 0) = ml.з Then   'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(0, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(2, 0))
                End If
            ElseIf mh.MenZaiSeino(5, 0) = ml.и Then    'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(0, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(3, 0))
                End If
            ElseIf mh.MenZaiSeino(5, 0) = ml.й Then    'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(0, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(3, 0))
                End If
            ElseIf mh.MenZaiSeino(5, 0) = ml.Ќ Then    'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(1, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(2, 0))
                End If
            ElseIf mh.MenZaiSeino(5, 0) = ml.Њ Then    'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(1, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(3, 0))
                End If
            ElseIf mh.MenZaiSeino(5, 0) = ml.Ј Then    'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(1, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(4, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(4, 0))
                End If
            End If
        ElseIf CI = 53 Then  'UPDT-092018
            ListBox8.Items.Add(ml.д & Format(WorkLineLenSum, ml.kfa)) 'mkf UPDT-092018
            If mh.MenZaiSeino(6, 0) = ml.з Then 'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(0, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(2, 0))
                End If
            ElseIf mh.MenZaiSeino(6, 0) = ml.и Then 'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(0, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(3, 0))
                End If
            ElseIf mh.MenZaiSeino(6, 0) = ml.й Then 'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(0, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(0, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(3, 0))
                End If
            ElseIf mh.MenZaiSeino(6, 0) = ml.Ќ Then 'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(1, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(2, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(2, 0))
                End If
            ElseIf mh.MenZaiSeino(6, 0) = ml.Њ Then 'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(1, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(3, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(3, 0))
                End If
            ElseIf mh.MenZaiSeino(6, 0) = ml.Ј Then 'UPDT-092018
                '1方向目
                If mh.MenZaiSeino(1, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(1, 0))
                End If
                '2方向目
                If mh.MenZaiSeino(4, 0) = "" Then
                    ListBox8.Items.Add(ml.е) '(標準)
                Else
                    ListBox8.Items.Add(ml.ж & mh.MenZaiSeino(4, 0))
                End If
            End If
        End If
        ' The list is shown for every CI; for a CI that is not below 5, not 5 and not 53 it stays
        ' empty after the Clear.
        ListBox8.Visible = True
    End Sub

    ''' <summary>
    ''' Shared by all seven snap buttons; the sender's value under the property named by ml.kff, 80
    ''' to 86, picks the case.
    ''' </summary>
    Private Sub RadioButtonグリッド_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonグリッド.CheckedChanged, RadioButtonフリー.CheckedChanged, RadioButton中点.CheckedChanged, RadioButton直角点.CheckedChanged, RadioButton線上点.CheckedChanged, RadioButton交点.CheckedChanged, RadioButton端点.CheckedChanged
        ' All seven go back to Standard, so only the button chosen below ends up drawn as Popup.
        RadioButtonグリッド.FlatStyle = FlatStyle.Standard
        RadioButtonフリー.FlatStyle = FlatStyle.Standard
        RadioButton端点.FlatStyle = FlatStyle.Standard
        RadioButton交点.FlatStyle = FlatStyle.Standard
        RadioButton線上点.FlatStyle = FlatStyle.Standard
        RadioButton直角点.FlatStyle = FlatStyle.Standard
        RadioButton中点.FlatStyle = FlatStyle.Standard
        Application.DoEvents()
        ' The division panel is hidden for every mode and shown again only in the grid case.
        Panelグリッド分割.Visible = False
        Select Case CallByName(eventSender, ml.kff, CallType.Get)
            Case 80
                ' The button losing its check also raises CheckedChanged; this guard ends that
                ' call, so only the checked button sets the mode and reaches the redraw.
                If Not RadioButtonグリッド.Checked Then Exit Sub '大項目 - 構造編
                RadioButtonグリッド.FlatStyle = FlatStyle.Popup
                Application.DoEvents()
                Panelグリッド分割.Visible = True
                ' The status text comes from whichever division button is already checked, using
                ' the same texts as RadioButton２分割_CheckedChanged, so switching to grid shows the
                ' current division count.
                If RadioButton２分割.Checked Then
                    ToolStripStatusLabel4.Text = ml.mxp
                ElseIf RadioButton３分割.Checked Then
                    ToolStripStatusLabel4.Text = ml.pis
                ElseIf RadioButton４分割.Checked Then
                    ToolStripStatusLabel4.Text = ml.pit
                ElseIf RadioButton６分割.Checked Then
                    ToolStripStatusLabel4.Text = ml.piu
                End If
                ' PointStyle codes set by this handler: フリー 0, 端点 1, 交点 2, グリッド 3, 中点 4, 線上点 5,
                ' 直角点 6.
                mh.PointStyle = 3
            Case 81
                If Not RadioButtonフリー.Checked Then Exit Sub '大項目 - 構造編
                RadioButtonフリー.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.piv
                mh.PointStyle = 0
            Case 82
                If Not RadioButton端点.Checked Then Exit Sub '大項目 - 構造編
                RadioButton端点.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.piw
                mh.PointStyle = 1
            Case 83
                If Not RadioButton交点.Checked Then Exit Sub '大項目 - 構造編
                RadioButton交点.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.pix
                mh.PointStyle = 2
                ' Only the 交点 mode calls CollectCrossPoints, and it does so before the redraw
                ' below.
                CollectCrossPoints()
            Case 84
                If Not RadioButton線上点.Checked Then Exit Sub '大項目 - 構造編
                RadioButton線上点.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.piy
                mh.PointStyle = 5
            Case 85
                If Not RadioButton直角点.Checked Then Exit Sub '大項目 - 構造編
                RadioButton直角点.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.piz
                mh.PointStyle = 6
            Case 86
                If Not RadioButton中点.Checked Then Exit Sub '大項目 - 構造編
                RadioButton中点.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.pja
                mh.PointStyle = 4
        End Select

        ' No redraw happens here while mh.GRIDONCHK is set. Otherwise, DXF editing redraws through
        ' DrawJikugumiView, and normal drawing redraws through GamenSaihyoji unless APHCHGAOJI is
        ' non-zero.
        If Not mh.GRIDONCHK Then
            If mh.DXF_HyojiChk Then
                DrawJikugumiView()
            Else
                If APHCHGAOJI = 0 Then GamenSaihyoji()
            End If
        End If

        ' While a DXF is being edited, focus goes to sub_bord; otherwise it goes to main_bord when
        ' mh.FocusCHK is set.
        If mh.DXF_HyojiChk Then     'DXFﾌｧｲﾙの編集中の時
            sub_bord.Focus()
        Else
            If mh.FocusCHK Then main_bord.Focus()
        End If
        ' Outside DXF editing, focus ends on main_bord whichever branch above ran.
        If Not mh.DXF_HyojiChk Then main_bord.Focus()
    End Sub

    ''' <summary>
    ''' Shared by the four division buttons (values 90 to 93). Sets mh.GridBunkatu to 2, 3, 4 or 6
    ''' and redraws without the GRIDONCHK and DXF checks that the snap handler makes.
    ''' </summary>
    Private Sub RadioButton２分割_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButton２分割.CheckedChanged, RadioButton３分割.CheckedChanged, RadioButton４分割.CheckedChanged, RadioButton６分割.CheckedChanged
        RadioButton２分割.FlatStyle = FlatStyle.Standard
        RadioButton３分割.FlatStyle = FlatStyle.Standard
        RadioButton４分割.FlatStyle = FlatStyle.Standard
        RadioButton６分割.FlatStyle = FlatStyle.Standard
        Select Case CallByName(eventSender, ml.kff, CallType.Get)
            Case 90
                If Not RadioButton２分割.Checked Then Exit Sub '大項目 - 構造編
                RadioButton２分割.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.mxp
                mh.GridBunkatu = 2
            Case 91
                If Not RadioButton３分割.Checked Then Exit Sub '大項目 - 構造編
                RadioButton３分割.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.pis
                mh.GridBunkatu = 3
            Case 92
                If Not RadioButton４分割.Checked Then Exit Sub '大項目 - 構造編
                RadioButton４分割.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.pit
                mh.GridBunkatu = 4
            Case 93
                If Not RadioButton６分割.Checked Then Exit Sub '大項目 - 構造編
                RadioButton６分割.FlatStyle = FlatStyle.Popup
                ToolStripStatusLabel4.Text = ml.piu
                mh.GridBunkatu = 6
        End Select
        ' Only the newly checked button gets here; the unchecked one has already left through its
        ' guard.
        GamenSaihyoji()
        main_bord.Focus()
    End Sub

    ''' <summary>
    ''' Handles the three floor buttons: 95 for 下階, 96 for 当階, 97 for 上階. The plan state changes
    ''' only while mh.WorkSentakuSyile is 20. Here 下階 and 上階 only seed WORKAOJICHK and leave the
    ''' step itself to RadioButton上階_Click.
    ''' </summary>
    Private Sub RadioButton下階_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButton下階.CheckedChanged, RadioButton当階.CheckedChanged, RadioButton上階.CheckedChanged
        RadioButton下階.FlatStyle = FlatStyle.Standard
        RadioButton当階.FlatStyle = FlatStyle.Standard
        RadioButton上階.FlatStyle = FlatStyle.Standard

        Select Case CallByName(eventSender, ml.kff, CallType.Get)
            Case 95
                If Not RadioButton下階.Checked Then Exit Sub '大項目 - 構造編    追加-090918
                RadioButton下階.FlatStyle = FlatStyle.Popup
                ' Starting from state 1: with mh.Kaidate 0 it becomes 2, which the Click increment
                ' turns into 3. With Kaidate non-zero and Kaisu 1 it stays 1, and the Click makes
                ' it 2. With Kaisu 2 it becomes 2, then 3. Other states are left for the Click
                ' step alone.
                If mh.WorkSentakuSyile = 20 And WORKAOJICHK = 1 Then '伏図作成中
                    If mh.Kaidate = 0 Then '同一モード選択時
                        WORKAOJICHK = 2     '基礎モードから下階へ
                    Else
                        If mh.Kaisu = 1 Then
                            WORKAOJICHK = 1
                        ElseIf mh.Kaisu = 2 Then
                            WORKAOJICHK = 2
                        End If
                    End If
                End If
            Case 96
                If Not RadioButton当階.Checked Then Exit Sub '大項目 - 構造編    追加-090918
                RadioButton当階.FlatStyle = FlatStyle.Popup
                ' This case calls SetLineOptionsForPlanState directly; for the other two cases SetLineOptionsForPlanState runs from the Click
                ' handler.
                If mh.WorkSentakuSyile = 20 Then '伏図作成中
                    ' Selecting the current floor resets the state to 1 from any state.
                    WORKAOJICHK = 1     '当階モードへ
                    SetLineOptionsForPlanState()
                End If
            Case 97
                If Not RadioButton上階.Checked Then Exit Sub '大項目 - 構造編    追加-090918
                RadioButton上階.FlatStyle = FlatStyle.Popup
                ' 9 has no option set in SetLineOptionsForPlanState; the Click handler that follows decrements it to 8.
                If mh.WorkSentakuSyile = 20 And WORKAOJICHK = 1 Then '伏図作成中
                    WORKAOJICHK = 9     '当階モードから上階へ
                End If
        End Select
        ' These steps run for whichever of the three buttons becomes checked, whether or not plan
        ' drawing is active.
        main_bord.Focus()
        kaiteichang = True
        ' The value 1 tells the Click that follows this change, outside plan drawing, not to
        ' redraw a second time.
        KAITEIFORMCHK = 1
        If KaiteiSaihyojiSkip Then Exit Sub
        GamenSaihyoji()
    End Sub


    ''' <summary>
    ''' Runs after CheckedChanged, and also on clicks that leave the check unchanged, so pressing
    ''' the same button again keeps stepping. 下階 adds 1 and 上階 subtracts 1, each wrapping around.
    ''' </summary>
    Private Sub RadioButton上階_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButton下階.Click, RadioButton上階.Click
        If mh.WorkSentakuSyile = 20 Then
            If CallByName(eventSender, ml.kff, CallType.Get) = 95 Then     '下階
                ' On 下階 the state wraps from 9 back to 3 when Kaidate is 0 or Kaisu is 2, and back
                ' to 2 when Kaisu is 1. For example, with Kaidate 0 repeated presses go 3, 4 and
                ' so on to 8, then 9 becomes 3.
                WORKAOJICHK += 1
                If mh.Kaidate = 0 Then  '６層階ではない時
                    If WORKAOJICHK = 9 Then
                        WORKAOJICHK = 3     '屋根伏　→　基礎モード（図はマスク）
                    End If
                Else
                    If mh.Kaisu = 1 Then
                        If WORKAOJICHK = 9 Then
                            WORKAOJICHK = 2     '屋根伏　→　１階伏（図はマスク）
                        End If
                    ElseIf mh.Kaisu = 2 Then
                        If WORKAOJICHK = 9 Then
                            WORKAOJICHK = 3     '屋根伏　→　基礎モード（図はマスク）
                        End If
                    End If
                End If
            ElseIf CallByName(eventSender, ml.kff, CallType.Get) = 97 Then     '上階
                ' On 上階 the state wraps to 8 on reaching 2 (Kaidate 0 or Kaisu 2) or 1 (Kaisu 1).
                ' For example, with Kaidate 0 the seeded 9 becomes 8, then 7, down to 3, and the
                ' next press turns 2 into 8.
                WORKAOJICHK -= 1
                If mh.Kaidate = 0 Then
                    If WORKAOJICHK = 2 Then   '１階伏　→　基礎（２階伏はマスク）
                        WORKAOJICHK = 8     '基礎モード　→　屋根伏（基礎図はマスク）
                    End If
                Else          '４層（または４層なのに入力間違い）
                    If mh.Kaisu = 1 Then
                        If WORKAOJICHK = 1 Then   '１階伏　→　基礎（２階伏はマスク）
                            WORKAOJICHK = 8     '基礎モード　→　屋根伏（基礎図はマスク）
                        End If
                    ElseIf mh.Kaisu = 2 Then
                        If WORKAOJICHK = 2 Then   '１階伏　→　基礎（２階伏はマスク）
                            WORKAOJICHK = 8     '基礎モード　→　屋根伏（基礎図はマスク）
                        End If
                    End If
                End If
            End If
            ' The options are applied before the redraw, so the enabled lines match the new state.
            SetLineOptionsForPlanState()
            GamenSaihyoji()
        Else                                '当階では
            ' Outside plan drawing, the first Click after a change only moves KAITEIFORMCHK to 2,
            ' because CheckedChanged already redrew. Each later Click on the checked button flips
            ' kaiteichang and redraws.
            If KAITEIFORMCHK = 1 Then
                KAITEIFORMCHK = 2
            Else
                If kaiteichang Then
                    kaiteichang = False
                Else
                    kaiteichang = True
                End If
                GamenSaihyoji()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Turns WORKAOJICHK into enabled and checked line and column-share radios. It also sets
    ''' mh.HasiraHutanChk to the number of the column-share radio it checks: 2 in states 2 and 3,
    ''' and 1 in states 1 and 4 to 8.
    ''' </summary>
    Private Sub SetLineOptionsForPlanState()

        ' Both start disabled, and only states 1, 7 and 8 enable them again; a value outside 1 to
        ' 8 changes nothing else.
        RadioButton屋根ライン.Enabled = False
        RadioButton床面積ライン.Enabled = False
        If WORKAOJICHK = 1 Then   '当階(図はマスクなし)
            RadioButton屋根ライン.Enabled = True
            RadioButton床面積ライン.Enabled = True
            RadioButton外壁ライン.Enabled = True
            Radio小梁.Enabled = True
            RadioButton梁配置.Enabled = True
            RadioButton梁配置.Checked = True
            Radio柱負担分割1.Enabled = True
            Radio柱負担分割2.Enabled = True
            Radio柱負担分割3.Enabled = True
            Radio柱負担分割1.Checked = True
            mh.HasiraHutanChk = 1
        ElseIf WORKAOJICHK = 2 Then   '下階(次の図はマスクあり)
            ' States 2 and 3 set identical options: 外壁ライン is off and only Radio柱負担分割2 is
            ' available.
            RadioButton外壁ライン.Enabled = False
            Radio小梁.Enabled = True
            RadioButton梁配置.Enabled = True
            RadioButton梁配置.Checked = True
            Radio柱負担分割1.Enabled = False
            Radio柱負担分割2.Enabled = True
            Radio柱負担分割3.Enabled = False
            Radio柱負担分割2.Checked = True
            mh.HasiraHutanChk = 2
        ElseIf WORKAOJICHK = 3 Then   '下階(次の図はマスクあり,下階の下の図マスクあり)
            RadioButton外壁ライン.Enabled = False
            Radio小梁.Enabled = True
            RadioButton梁配置.Enabled = True
            RadioButton梁配置.Checked = True
            Radio柱負担分割1.Enabled = False
            Radio柱負担分割2.Enabled = True
            Radio柱負担分割3.Enabled = False
            Radio柱負担分割2.Checked = True
            mh.HasiraHutanChk = 2
        ElseIf WORKAOJICHK = 4 Then  '上階
            RadioButton外壁ライン.Enabled = True
            Radio小梁.Enabled = True
            RadioButton梁配置.Enabled = True
            RadioButton梁配置.Checked = True
            Radio柱負担分割1.Enabled = True
            Radio柱負担分割2.Enabled = True
            Radio柱負担分割3.Enabled = False
            Radio柱負担分割1.Checked = True
            mh.HasiraHutanChk = 1
        ElseIf WORKAOJICHK = 5 Then  '小屋伏(屋根ラインは、ここでいう外壁位置)
            RadioButton外壁ライン.Enabled = True
            Radio小梁.Enabled = False
            RadioButton梁配置.Enabled = True
            RadioButton梁配置.Checked = True
            Radio柱負担分割1.Enabled = True
            Radio柱負担分割2.Enabled = False
            Radio柱負担分割3.Enabled = False
            Radio柱負担分割1.Checked = True
            mh.HasiraHutanChk = 1
        ElseIf WORKAOJICHK = 6 Then  '屋根伏　次の図に梁、小梁はマスク、柱はマスク、以下は表示
            ' States 6 and 7 disable RadioButton梁配置 and check RadioButton外壁ライン instead; states 1
            ' to 5 and 8 check RadioButton梁配置.
            RadioButton梁配置.Enabled = False
            RadioButton外壁ライン.Enabled = True
            RadioButton外壁ライン.Checked = True
            Radio小梁.Enabled = False
            Radio柱負担分割1.Enabled = True
            Radio柱負担分割2.Enabled = False
            Radio柱負担分割3.Enabled = False
            Radio柱負担分割1.Checked = True
            mh.HasiraHutanChk = 1
        ElseIf WORKAOJICHK = 7 Then  '基礎モード小屋伏小屋伏(屋根ラインは、ここでいう外壁位置)
            RadioButton梁配置.Enabled = False
            RadioButton外壁ライン.Enabled = True
            RadioButton外壁ライン.Checked = True
            Radio小梁.Enabled = False
            RadioButton屋根ライン.Enabled = True
            RadioButton床面積ライン.Enabled = True
            Radio柱負担分割1.Enabled = True
            Radio柱負担分割2.Enabled = False
            Radio柱負担分割3.Enabled = True
            Radio柱負担分割1.Checked = True
            mh.HasiraHutanChk = 1
        ElseIf WORKAOJICHK = 8 Then  '基礎から上階指定後小屋伏(外壁ラインはここでいう外壁位置)
            RadioButton外壁ライン.Enabled = True
            Radio小梁.Enabled = False
            RadioButton屋根ライン.Enabled = True
            RadioButton床面積ライン.Enabled = True
            RadioButton梁配置.Enabled = True
            RadioButton梁配置.Checked = True
            Radio柱負担分割1.Enabled = True
            Radio柱負担分割2.Enabled = False
            Radio柱負担分割3.Enabled = True
            Radio柱負担分割1.Checked = True
            mh.HasiraHutanChk = 1
        End If
    End Sub

End Class
