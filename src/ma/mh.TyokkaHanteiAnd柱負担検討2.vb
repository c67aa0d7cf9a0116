' Checks drawn lines and points against the CAD rows of the layer below, and fills the column-load
' tool fields on the main form. The two 直下 checks both read a target from TyokkaZahyo (columns 1–4
' as two end points, column 5 as the layer). They scan CadData rows 1 to LineCount, keeping only
' rows whose column 8 equals that layer minus one, and they compare with SakuzuGosa as a ±
' tolerance. A match sets TyokkaZahyo(0) to 1 and ends the scan. The caller has to fill
' TyokkaZahyo before the call and read column 0 afterwards.
Imports KabeChk6
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks

Namespace Global.ma
Partial Module mh



#Region "直下壁判定"
    ''' <summary>
    ''' Sets the flag to 1 but never clears it, so when nothing matches, the flag keeps whatever
    ''' value it had before the call.
    ''' </summary>
    Public Sub TyokkaKabeHantei()

        Dim Cnt As Integer
        ' The branch is picked by which coordinate pair is equal. When columns 2 and 4 are equal,
        ' columns 1 and 3 give the span. When columns 1 and 3 are equal, columns 2 and 4 give it.
        ' A target where neither pair is equal is not checked at all.
        If TyokkaZahyo(2) = TyokkaZahyo(4) Then  '縦線
            For Cnt = 1 To LineCount
                ' Only kind-4 rows that share the constant coordinate are kept: the row's own
                ' columns 2 and 4 must be equal, and its column 2 must be within SakuzuGosa of the
                ' target's.
                If (CadData(Cnt, 8) = TyokkaZahyo(5) - 1) And (CadData(Cnt, 0) = 4) And CadData(Cnt, 2) = CadData(Cnt, 4) And CadData(Cnt, 2) >= TyokkaZahyo(2) - SakuzuGosa And CadData(Cnt, 2) <= TyokkaZahyo(2) + SakuzuGosa Then

                    If CadData(Cnt, 1) < CadData(Cnt, 3) Then
                        ' Example with SakuzuGosa 5 and a target span of 100–200. A lower row
                        ' spanning 90–210 contains the target, so the flag is set here. A row
                        ' spanning 120–180 lies inside the target, falls to the empty ElseIf, and
                        ' the scan goes on. A row spanning 150–250 reaches the Else and sets the
                        ' flag.
                        If (TyokkaZahyo(1) >= CadData(Cnt, 1) - SakuzuGosa And TyokkaZahyo(3) >= CadData(Cnt, 1) - SakuzuGosa) And (TyokkaZahyo(1) <= CadData(Cnt, 3) + SakuzuGosa And TyokkaZahyo(3) <= CadData(Cnt, 3) + SakuzuGosa) Then
                            TyokkaZahyo(0) = 1
                            Exit For
                        ElseIf (CadData(Cnt, 1) >= TyokkaZahyo(1) - SakuzuGosa And CadData(Cnt, 3) >= TyokkaZahyo(1) - SakuzuGosa) And (CadData(Cnt, 1) <= TyokkaZahyo(3) + SakuzuGosa And CadData(Cnt, 3) <= TyokkaZahyo(3) + SakuzuGosa) Then
                        Else
                            ' Every arrangement that is neither containment above lands here.
                            TyokkaZahyo(0) = 1
                            Exit For
                        End If
                    Else

                        ' Here the lower line runs in descending order, so its ends swap roles,
                        ' and the flag is set in the same cases as above.
                        If (TyokkaZahyo(1) >= CadData(Cnt, 3) - SakuzuGosa And TyokkaZahyo(3) >= CadData(Cnt, 3) - SakuzuGosa) And (TyokkaZahyo(1) <= CadData(Cnt, 1) + SakuzuGosa And TyokkaZahyo(3) <= CadData(Cnt, 1) + SakuzuGosa) Then
                            TyokkaZahyo(0) = 1
                            Exit For
                        ElseIf (CadData(Cnt, 1) >= TyokkaZahyo(3) - SakuzuGosa And CadData(Cnt, 3) >= TyokkaZahyo(3) - SakuzuGosa) And (CadData(Cnt, 1) <= TyokkaZahyo(1) + SakuzuGosa And CadData(Cnt, 3) <= TyokkaZahyo(1) + SakuzuGosa) Then
                            TyokkaZahyo(0) = 1
                            Exit For
                        ElseIf (CadData(Cnt, 1) >= TyokkaZahyo(1) - SakuzuGosa And CadData(Cnt, 3) >= TyokkaZahyo(1) - SakuzuGosa) And (CadData(Cnt, 1) <= TyokkaZahyo(3) + SakuzuGosa And CadData(Cnt, 3) <= TyokkaZahyo(3) + SakuzuGosa) Then
                        Else
                            TyokkaZahyo(0) = 1
                            Exit For
                        End If
                    End If

                End If
            Next Cnt
        ElseIf TyokkaZahyo(1) = TyokkaZahyo(3) Then
            ' Mirrors the branch above with the column roles swapped. Columns 1 and 3 must be
            ' equal and match the target within tolerance, and columns 2 and 4 give the span.
            For Cnt = 1 To LineCount
                If (CadData(Cnt, 8) = TyokkaZahyo(5) - 1) And (CadData(Cnt, 0) = 4) And CadData(Cnt, 1) = CadData(Cnt, 3) And CadData(Cnt, 1) >= TyokkaZahyo(1) - SakuzuGosa And CadData(Cnt, 1) <= TyokkaZahyo(1) + SakuzuGosa Then
                    If CadData(Cnt, 2) < CadData(Cnt, 4) Then
                        If (TyokkaZahyo(2) >= CadData(Cnt, 2) - SakuzuGosa And TyokkaZahyo(4) >= CadData(Cnt, 2) - SakuzuGosa) And (TyokkaZahyo(2) <= CadData(Cnt, 4) + SakuzuGosa And TyokkaZahyo(4) <= CadData(Cnt, 4) + SakuzuGosa) Then
                            TyokkaZahyo(0) = 1
                            Exit For
                        ElseIf (CadData(Cnt, 2) >= TyokkaZahyo(2) - SakuzuGosa And CadData(Cnt, 4) >= TyokkaZahyo(2) - SakuzuGosa) And (CadData(Cnt, 2) <= TyokkaZahyo(4) + SakuzuGosa And CadData(Cnt, 4) <= TyokkaZahyo(4) + SakuzuGosa) Then
                        Else
                            TyokkaZahyo(0) = 1
                            Exit For
                        End If
                    Else

                        If (TyokkaZahyo(2) >= CadData(Cnt, 4) - SakuzuGosa And TyokkaZahyo(4) >= CadData(Cnt, 4) - SakuzuGosa) And (TyokkaZahyo(2) <= CadData(Cnt, 2) + SakuzuGosa And TyokkaZahyo(4) <= CadData(Cnt, 2) + SakuzuGosa) Then
                            TyokkaZahyo(0) = 1
                            Exit For
                        ElseIf (CadData(Cnt, 2) >= TyokkaZahyo(4) - SakuzuGosa And CadData(Cnt, 4) >= TyokkaZahyo(4) - SakuzuGosa) And (CadData(Cnt, 2) <= TyokkaZahyo(2) + SakuzuGosa And CadData(Cnt, 4) <= TyokkaZahyo(2) + SakuzuGosa) Then
                            TyokkaZahyo(0) = 1
                            Exit For
                        ElseIf (CadData(Cnt, 2) >= TyokkaZahyo(2) - SakuzuGosa And CadData(Cnt, 4) >= TyokkaZahyo(2) - SakuzuGosa) And (CadData(Cnt, 2) <= TyokkaZahyo(4) + SakuzuGosa And CadData(Cnt, 4) <= TyokkaZahyo(4) + SakuzuGosa) Then
                        Else
                            TyokkaZahyo(0) = 1
                            Exit For
                        End If
                    End If

                End If
            Next Cnt

        End If

    End Sub

    ''' <summary>
    ''' Point test: the target point (columns 1 and 2) must be within SakuzuGosa of a row end on
    ''' both coordinates. The first matching row sets the flag and stops the loop.
    ''' </summary>
    Public Sub TyokkaHasiraHantei()
        Dim Cnt As Integer
        For Cnt = 1 To LineCount
            ' Rows of kind 4, 41 and 6 are tested at their start point (columns 1 and 2).
            If CadData(Cnt, 8) = TyokkaZahyo(5) - 1 And (CadData(Cnt, 0) = 4 Or CadData(Cnt, 0) = 41 Or CadData(Cnt, 0) = 6) Then
                If TyokkaZahyo(1) >= CadData(Cnt, 1) - SakuzuGosa And TyokkaZahyo(1) <= CadData(Cnt, 1) + SakuzuGosa And TyokkaZahyo(2) >= CadData(Cnt, 2) - SakuzuGosa And TyokkaZahyo(2) <= CadData(Cnt, 2) + SakuzuGosa Then
                    TyokkaZahyo(0) = 1
                    Exit For
                End If
            End If
            ' Only kinds 4 and 41 are tested at their end point (columns 3 and 4). A kind-6 row
            ' can match by its start point alone.
            If CadData(Cnt, 8) = TyokkaZahyo(5) - 1 And (CadData(Cnt, 0) = 4 Or CadData(Cnt, 0) = 41) Then
                If TyokkaZahyo(1) >= CadData(Cnt, 3) - SakuzuGosa And TyokkaZahyo(1) <= CadData(Cnt, 3) + SakuzuGosa And TyokkaZahyo(2) >= CadData(Cnt, 4) - SakuzuGosa And TyokkaZahyo(2) <= CadData(Cnt, 4) + SakuzuGosa Then
                    TyokkaZahyo(0) = 1
                    Exit For
                End If
            End If
        Next Cnt


    End Sub
#End Region

    ''' <summary>
    ''' Looks for a kind-4 CadData row on any layer that runs along the line given by SinData row
    ''' TorisinHenNO. When one is found, it replaces TorisinHenNO with 1000. Otherwise TorisinHenNO
    ''' is left unchanged, and it is also unchanged when that row's column 0 is neither 1 nor 2.
    ''' </summary>
    Public Sub Ippan_TorisinChk()

        Dim kugiCnt As Integer = 0 '釘
        If SinData(TorisinHenNO, 0) = 1 Then
            For kugiCnt = 1 To LineCount
                ' Both ends of the row, columns 1 and 3, must lie within SakuzuGosa of SinData
                ' column 1. For example, with a tolerance of 5 and a SinData value of 300, ends at
                ' 298 and 304 pass, but 298 and 306 fail. Val turns text that is not numeric into
                ' 0.
                If CadData(kugiCnt, 0) = 4 And Val(CadData(kugiCnt, 1)) - SakuzuGosa <= Val(SinData(TorisinHenNO, 1)) And Val(CadData(kugiCnt, 1)) + SakuzuGosa >= Val(SinData(TorisinHenNO, 1)) And Val(CadData(kugiCnt, 3)) - SakuzuGosa <= Val(SinData(TorisinHenNO, 1)) And Val(CadData(kugiCnt, 3)) + SakuzuGosa >= Val(SinData(TorisinHenNO, 1)) Then
                    GoTo TORISIN

                End If
            Next kugiCnt
        ElseIf SinData(TorisinHenNO, 0) = 2 Then
            For kugiCnt = 1 To LineCount
                ' Same test on columns 2 and 4 against SinData column 2.
                If CadData(kugiCnt, 0) = 4 And Val(CadData(kugiCnt, 2)) - SakuzuGosa <= Val(SinData(TorisinHenNO, 2)) And Val(CadData(kugiCnt, 2)) + SakuzuGosa >= Val(SinData(TorisinHenNO, 2)) And Val(CadData(kugiCnt, 4)) - SakuzuGosa <= Val(SinData(TorisinHenNO, 2)) And Val(CadData(kugiCnt, 4)) + SakuzuGosa >= Val(SinData(TorisinHenNO, 2)) Then
                    GoTo TORISIN

                End If
            Next kugiCnt

        End If
        ' Keeps the no-match path from falling into the label, so only a GoTo reaches the
        ' assignment.
        Exit Sub

TORISIN:
        TorisinHenNO = 1000
    End Sub

    Public Sub 壁長さ属性編集()
        '壁チェック表で自分がクリックされた時に、属性変更フォームで一致するラジオをチェックする

        If Val(KabetyoData(WWorkLine, 6)) = 1 Then   '布基礎
            zokuseihensyu.Radio布平家部.Checked = True

        ElseIf Val(KabetyoData(WWorkLine, 6)) = 2 Then
            zokuseihensyu.Radio布２階建以上.Checked = True
        Else
            ' Any value other than 1 or 2 selects this button. That includes 0, blank text and
            ' text that is not numeric, because Val reads all of these as 0.
            zokuseihensyu.Radio布算定無し.Checked = True
        End If

    End Sub

#Region "計算ツール関連"

    ''' <summary>
    ''' Refreshes the tool's inputs from ml values, then blanks the size, height, floor-area,
    ''' finish, load and per-floor load fields so they can be entered again.
    ''' </summary>
    Public Sub 柱負担検討2()
        '柱負担検討ツールを開く
        maincad.Text柱負担せん断力.Text = ml.耐力壁倍率()
        maincad.Label小径地盤種別考慮.Visible = False
        ' Any value below 1 takes the ml default, including 0, negative numbers and text that is
        ' not numeric. Values of 1 or more are shown with the display format that ml returns.
        If Val(KankyoSettei(85)) = 0 Then '指定なし
            maincad.Text柱負担Z.Text = ml.軟弱地盤低減係数()
        ElseIf Val(KankyoSettei(85)) < 1 Then
            maincad.Text柱負担Z.Text = ml.軟弱地盤低減係数()
        Else
            maincad.Text柱負担Z.Text = Format(Val(KankyoSettei(85)), ml.建築面積計算書面積表示())
        End If
        ' The colour is based on the value as shown. Above 1 is red, below 1 is blue, and exactly
        ' 1 is black. The text box and Label461 always change together.
        If Val(maincad.Text柱負担Z.Text) > 1 Then
            maincad.Text柱負担Z.ForeColor = Color.Red
            maincad.Label461.ForeColor = Color.Red
        ElseIf Val(maincad.Text柱負担Z.Text) < 1 Then
            maincad.Text柱負担Z.ForeColor = Color.Blue
            maincad.Label461.ForeColor = Color.Blue
        Else
            maincad.Text柱負担Z.ForeColor = Color.Black
            maincad.Label461.ForeColor = Color.Black
        End If
        ' Def地震地域係数 is read back from the formatted text, so it holds the shown value rather than
        ' the raw setting.
        Def地震地域係数 = Val(maincad.Text柱負担Z.Text)
        maincad.Text柱負担Rt.Text = ml.Ｒｔ
        maincad.Label柱負担床面積比.Text = ""

        maincad.Text柱負担外壁開口率.Text = ml.開口率計算()
        maincad.Text柱負担面積.Text = ""
        maincad.Text詳細柱負担負担面積.Text = ""

        maincad.Text柱負担２階短辺.Text = ""
        maincad.Text柱負担２階長辺.Text = ""
        maincad.Text柱負担１階短辺.Text = ""
        maincad.Text柱負担１階長辺.Text = ""
        maincad.Text柱負担１階短辺.ReadOnly = False
        maincad.Text柱負担１階長辺.ReadOnly = False
        maincad.Text柱負担２階短辺.ReadOnly = False
        maincad.Text柱負担２階長辺.ReadOnly = False
        計算ツールChk = False

        maincad.Combo柱負担屋根仕様.Text = ""
        maincad.Combo柱負担外壁仕様.Text = ""
        maincad.Combo柱負担太陽光.Text = ""
        maincad.Combo柱負担天井断熱.Text = ""
        maincad.Combo柱負担外壁断熱.Text = ""
        maincad.Text柱負担１階階高.Text = ""
        maincad.Text柱負担２階階高.Text = ""
        maincad.Text柱負担１階床面積.Text = ""
        maincad.Text柱負担２階床面積.Text = ""

        maincad.Label柱負担屋根仕上.Text = ""
        maincad.Label柱負担外壁仕上.Text = ""
        maincad.Text柱負担屋根荷重.Text = ""
        maincad.Text柱負担外壁荷重.Text = ""
        maincad.Text柱負担太陽Ｐ荷重.Text = ""
        maincad.Text柱負担天井断熱荷重.Text = ""
        maincad.Text柱負担壁断熱荷重.Text = ""
        maincad.Text柱負担太陽Ｐ荷重.ReadOnly = True
        maincad.Text柱負担天井断熱荷重.ReadOnly = True
        maincad.Text柱負担壁断熱荷重.ReadOnly = True

        maincad.Label柱負担外壁荷重１階.Text = ""
        maincad.Label柱負担外壁荷重２階.Text = ""
        maincad.Label柱負担壁断熱荷重１階.Text = ""
        maincad.Label柱負担壁断熱荷重２階.Text = ""
        maincad.Label柱負担開口部荷重１階.Text = ""
        maincad.Label柱負担開口部荷重２階.Text = ""
        maincad.Label柱負担内壁荷重１階.Text = ""
        maincad.Label柱負担内壁荷重２階.Text = ""

    End Sub
    ''' <summary>
    ''' Fills Z the same way as 柱負担検討2, but fills both area boxes from ml.面積配置() instead of blanking
    ''' them. It leaves the Z colours, combo boxes, finish labels and load text boxes as they were.
    ''' </summary>
    Public Sub 柱負担検討3()
        '柱負担検討ツールを開く
        maincad.Text柱負担せん断力.Text = ml.耐力壁倍率()
        maincad.Label小径地盤種別考慮.Visible = False
        If Val(KankyoSettei(85)) = 0 Then '指定なし
            maincad.Text柱負担Z.Text = ml.軟弱地盤低減係数()
        ElseIf Val(KankyoSettei(85)) < 1 Then
            maincad.Text柱負担Z.Text = ml.軟弱地盤低減係数()
        Else
            maincad.Text柱負担Z.Text = Format(Val(KankyoSettei(85)), ml.建築面積計算書面積表示())
        End If
        Def地震地域係数 = Val(maincad.Text柱負担Z.Text)
        maincad.Text柱負担Rt.Text = ml.軟弱地盤低減係数()
        maincad.Label柱負担床面積比.Text = ""

        maincad.Text柱負担外壁開口率.Text = ml.開口率計算()
        maincad.Text柱負担面積.Text = ml.面積配置()   'CAD入力
        maincad.Text詳細柱負担負担面積.Text = ml.面積配置()   '詳細計算

        maincad.Text柱負担２階短辺.Text = ""
        maincad.Text柱負担２階長辺.Text = ""
        maincad.Text柱負担１階短辺.Text = ""
        maincad.Text柱負担１階長辺.Text = ""
        maincad.Text柱負担１階短辺.ReadOnly = False
        maincad.Text柱負担１階長辺.ReadOnly = False
        maincad.Text柱負担２階短辺.ReadOnly = False
        maincad.Text柱負担２階長辺.ReadOnly = False
        計算ツールChk = False

        maincad.Text柱負担１階階高.Text = ""
        maincad.Text柱負担２階階高.Text = ""
        maincad.Text柱負担１階床面積.Text = ""
        maincad.Text柱負担２階床面積.Text = ""

        maincad.Label柱負担外壁荷重１階.Text = ""
        maincad.Label柱負担外壁荷重２階.Text = ""
        maincad.Label柱負担壁断熱荷重１階.Text = ""
        maincad.Label柱負担壁断熱荷重２階.Text = ""
        maincad.Label柱負担開口部荷重１階.Text = ""
        maincad.Label柱負担開口部荷重２階.Text = ""
        maincad.Label柱負担内壁荷重１階.Text = ""
        maincad.Label柱負担内壁荷重２階.Text = ""

    End Sub
#End Region

End Module
End Namespace
