' Decides whether the wall segment described by RenkabeDATAChk connects to any other segment in
' CadData, and reports the answer through the shared Renkabe flag. RenkabeChk scans segments 1 to
' LineCount and filters them by kind, by matching columns and by a combined length. It then
' applies one of three proximity tests, chosen by RenkabeDATAChk(6). The first segment that passes
' jumps to the S006 label, which sets Renkabe to True; if none pass, Renkabe stays False.
' RenkabeDATAChk, CadData, LineCount and SumSyahen must be filled before the call.
Imports KabeChk6
Namespace Global.ma
Partial Module mh

    ''' <summary>
    ''' Added to each candidate segment's truncated length before the 899 threshold test in
    ''' RenkabeChk; this routine reads it but never assigns it.
    ''' </summary>
    Public SumSyahen As Object

#Region "連結壁チェック（壁用)"

    ''' <summary>
    ''' Takes no arguments and returns nothing, so its answer is the Renkabe flag. Columns 1 to 4 of
    ''' CadData and entries 1 to 4 of RenkabeDATAChk hold X1, Y1, X2, Y2 of a segment.
    ''' </summary>
    Sub RenkabeChk()
        ' The tolerance is inclusive on both sides: a candidate X of 1000 matches a selected X of
        ' 1008 because 990 <= 1008 <= 1010.
        Dim Kabm As Object = 10             '連結壁判定幅（10mm以下..連結と判断）
        Dim dMIN As Object = 0.01           '連結壁判定角度用定数（0.01if 線の角度が同一(0.01度)）

        ' Reset first so that a True left by an earlier call cannot carry into this result.
        Renkabe = False  '連結壁　＝　無し

        Dim dSyomon_No As Object    '線分データカウント用変数

        For dSyomon_No = 1 To LineCount

            ' Only rows whose column 0 is 4 and whose column 8 equals RenkabeDATAChk(5) are
            ' considered; the later tests also require column 12 to equal RenkabeDATAChk(6).
            If CadData(dSyomon_No, 0) = 4 _
                        And CadData(dSyomon_No, 8) = RenkabeDATAChk(5) Then

                ' A row with exactly the selected endpoints is the selected segment itself, so it
                ' is skipped. Otherwise the length test follows: a segment from (0,0) to (300,400)
                ' has length 500, so with SumSyahen at 400 the sum of 900 reaches 899.
                If CadData(dSyomon_No, 1) = RenkabeDATAChk(1) And CadData(dSyomon_No, 2) = RenkabeDATAChk(2) _
                        And CadData(dSyomon_No, 3) = RenkabeDATAChk(3) And CadData(dSyomon_No, 4) = RenkabeDATAChk(4) Then
                    '連結壁判定　※2DCAD選択線分が短壁（短く入力した壁で連結していない２壁）で連結状態と判定された場合のプロセスです
                    Continue For ' 次の要素へ
                ElseIf CadData(dSyomon_No, 12) = RenkabeDATAChk(6) And SumSyahen + Fix(Math.Sqrt((CadData(dSyomon_No, 3) - CadData(dSyomon_No, 1)) ^ 2 + (CadData(dSyomon_No, 4) - CadData(dSyomon_No, 2)) ^ 2)) >= 899 Then
                    'RenkabeDATAChk(6) =1　OR 2
                    If RenkabeDATAChk(6) = 1 And (CadData(dSyomon_No, 1) - Kabm <= RenkabeDATAChk(1) And CadData(dSyomon_No, 1) + Kabm >= RenkabeDATAChk(1) Or CadData(dSyomon_No, 3) - Kabm <= RenkabeDATAChk(1) And CadData(dSyomon_No, 3) + Kabm >= RenkabeDATAChk(1) Or CadData(dSyomon_No, 1) - Kabm <= RenkabeDATAChk(3) And CadData(dSyomon_No, 1) + Kabm >= RenkabeDATAChk(3) Or CadData(dSyomon_No, 3) - Kabm <= RenkabeDATAChk(3) And CadData(dSyomon_No, 3) + Kabm >= RenkabeDATAChk(3)) Then
                        '線分の頂点A座標（X）と選択壁の頂点A座標（X）が連結している and
                        '線分の頂点B座標（Y）と選択壁の頂点A座標（Y）が連結している or
                        '上の条件でX,Bを入れかえた組み合わせの場合 
                        '※2DCAD選択線分が長壁（短壁が３つ以上で連結している壁）で連結状態と判定された場合のプロセスです
                        If CadData(dSyomon_No, 2) - Kabm <= RenkabeDATAChk(2) And CadData(dSyomon_No, 2) + Kabm >= RenkabeDATAChk(2) Then
                            ' Mode 1 passes when either candidate X lies within Kabm of either
                            ' selected X and the candidate's first Y lies within Kabm of the
                            ' selected first Y.
                            GoTo S006
                        Else
                            Continue For
                        End If
                    ElseIf RenkabeDATAChk(6) = 2 And (CadData(dSyomon_No, 2) - Kabm <= RenkabeDATAChk(2) And CadData(dSyomon_No, 2) + Kabm >= RenkabeDATAChk(2) Or CadData(dSyomon_No, 4) - Kabm <= RenkabeDATAChk(2) And CadData(dSyomon_No, 4) + Kabm >= RenkabeDATAChk(2) Or CadData(dSyomon_No, 2) - Kabm <= RenkabeDATAChk(4) And CadData(dSyomon_No, 2) + Kabm >= RenkabeDATAChk(4) Or CadData(dSyomon_No, 4) - Kabm <= RenkabeDATAChk(4) And CadData(dSyomon_No, 4) + Kabm >= RenkabeDATAChk(4)) Then
                        '線分の頂点A座標（Y）と選択壁の頂点A座標（Y）が連結している or
                        '線分の頂点B座標（Y）と選択壁の頂点A座標（Y）が連結している or 
                        '上の条件でY,Yをms/入れかえた組み合わせの場合
                        '※2DCAD選択線分が短壁（短く入力した壁で連結していない２壁）で連結状態と判定された場合のプロセスです
                        If CadData(dSyomon_No, 1) - Kabm <= RenkabeDATAChk(1) And CadData(dSyomon_No, 1) + Kabm >= RenkabeDATAChk(1) Then
                            ' Mode 2 mirrors mode 1 with the axes swapped: any Y pair must lie
                            ' within Kabm, then the first X pair.
                            GoTo S006
                        Else
                            Continue For
                        End If
                    ElseIf (RenkabeDATAChk(6) = 3 Or RenkabeDATAChk(6) = 4) And (CadData(dSyomon_No, 1) - Kabm <= RenkabeDATAChk(1) And CadData(dSyomon_No, 1) + Kabm >= RenkabeDATAChk(1) And CadData(dSyomon_No, 2) - Kabm <= RenkabeDATAChk(2) And CadData(dSyomon_No, 2) + Kabm >= RenkabeDATAChk(2) Or CadData(dSyomon_No, 3) - Kabm <= RenkabeDATAChk(1) And CadData(dSyomon_No, 3) + Kabm >= RenkabeDATAChk(1) And CadData(dSyomon_No, 4) - Kabm <= RenkabeDATAChk(2) And CadData(dSyomon_No, 4) + Kabm >= RenkabeDATAChk(2) Or CadData(dSyomon_No, 1) - Kabm <= RenkabeDATAChk(3) And CadData(dSyomon_No, 1) + Kabm >= RenkabeDATAChk(3) And CadData(dSyomon_No, 2) - Kabm <= RenkabeDATAChk(4) And CadData(dSyomon_No, 2) + Kabm >= RenkabeDATAChk(4) Or CadData(dSyomon_No, 3) - Kabm <= RenkabeDATAChk(3) And CadData(dSyomon_No, 3) + Kabm >= RenkabeDATAChk(3) And CadData(dSyomon_No, 4) - Kabm <= RenkabeDATAChk(4) And CadData(dSyomon_No, 4) + Kabm >= RenkabeDATAChk(4)) Then
                        '線分の頂点A座標線X、Y座標1（X、Y）と選択壁の頂点A座標（X、Y）座標2が連結している or
                        '線分の頂点B座標線X、Y座標1（X、Y）と選択壁の頂点A座標（X、Y）座標2が連結している or
                        '線分の頂点A座標線X、Y座標1（X、Y）と選択壁の頂点B座標（X、Y）座標2が連結している or
                        '線分の頂点B座標線X、Y座標1（X、Y）と選択壁の座標2が連結している
                        '※2DCAD選択線分が短壁（短く入力した壁で連結していない２壁）で連結状態と判定された場合のプロセスです
                        If Math.Abs(CadData(dSyomon_No, 1) - CadData(dSyomon_No, 3)) / Math.Abs(CadData(dSyomon_No, 2) - CadData(dSyomon_No, 4)) - dMIN <= Math.Abs(RenkabeDATAChk(1) - RenkabeDATAChk(3)) / Math.Abs(RenkabeDATAChk(2) - RenkabeDATAChk(4)) And Math.Abs(CadData(dSyomon_No, 1) - CadData(dSyomon_No, 3)) / Math.Abs(CadData(dSyomon_No, 2) - CadData(dSyomon_No, 4)) + dMIN >= Math.Abs(RenkabeDATAChk(1) - RenkabeDATAChk(3)) / Math.Abs(RenkabeDATAChk(2) - RenkabeDATAChk(4)) Then
                            ' Modes 3 and 4 need a full endpoint pair, both X and Y, within Kabm.
                            ' The |dX|/|dY| ratios of the candidate and the selected segment must
                            ' then agree within dMIN: ratios of 0.750 and 0.755 pass, while 0.750
                            ' and 0.765 do not.
                            GoTo S006
                        Else
                            Continue For
                        End If
                    End If
                End If
            End If
        Next

        ' Reached only when the loop finds no connection, which leaves Renkabe False; a connection
        ' bypasses this line through GoTo.
        Exit Sub

        '*************'*************'*************
S006:   '連結しているとみなす
        '**************************'**************************'**************************

        Renkabe = True                            '連結壁=あり

        '**************************'**************************'**************************

    End Sub

#End Region

End Module
End Namespace
