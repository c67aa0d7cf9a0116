' Two form timers track edits and drive autosave. Timer1 polls the shared mh state on each tick
' and compares the active input mode's coordinates and attributes with the last values cached in
' inn. On any difference it refreshes the cache, sets mh.HozonCHK and redraws. Timer2 counts its
' ticks in mh.HozonTime. When the autosave interval is reached, it saves only if mh.HozonCHK is
' set. Timer1 raises that flag and Timer2 reads it.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Runtime.InteropServices

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs its checks in a fixed order: a pending origin move first, then the one branch chosen by
    ''' mh.WorkSentakuSyile, then spreading the dirty flag. A mode value with no branch changes
    ''' nothing.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Dim sendf(1) As String
        Dim strCell1 As String
        Dim strCell2 As String
        strCell1 = ""
        strCell2 = ""
        ' An origin move counts only when at least one offset is nonzero. Timer1 is switched off
        ' afterwards, but the rest of this tick still runs, so a mode branch below can redraw a
        ' second time.
        If mh.GentenIDOChk = True Then
            If mh.GentenIDOX <> 0 Or mh.GentenIDOY <> 0 Then
                mh.HozonCHK = True
                GamenSaihyoji()
                ' DoEvents processes pending window messages, so the redraw is painted before the
                ' move flag is cleared and the timer stopped.
                Application.DoEvents()
                mh.GentenIDOChk = False
                Timer1.Enabled = False
            End If
        End If

        ' Each branch follows one pattern. It compares the inn slots with live values, and on any
        ' difference copies them all back so the next tick sees no change, marks the drawing
        ' modified and refreshes. The meaning of slot 4 and above differs per mode, so after a
        ' mode switch the cached slots can mismatch and cause one refresh.
        If mh.WorkSentakuSyile = 1 Then '梁入力の場合
            If inn(0) <> mh.WWxx1 Or _
               inn(1) <> mh.WWxx2 Or _
               inn(2) <> mh.WWyy1 Or _
               inn(3) <> mh.WWyy2 Or _
               (inn(4) <> mh.CadData(mh.WWorkLine, 9)) Or _
               inn(5) <> mh.CadData(mh.WWorkLine, 10) Or _
               inn(6) <> mh.CadData(mh.WWorkLine, 11) Or _
               inn(7) <> mh.CadData(mh.WWorkLine, 5) Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                inn(4) = mh.CadData(mh.WWorkLine, 9)
                inn(5) = mh.CadData(mh.WWorkLine, 10)
                inn(6) = mh.CadData(mh.WWorkLine, 11)
                inn(7) = mh.CadData(mh.WWorkLine, 5)
                mh.HozonCHK = True
                GamenSaihyoji()

            End If
        ElseIf mh.WorkSentakuSyile = 0 Then '柱入力の場合
            ' Compares seven slots: four coordinates plus the mh.Situmei, mh.YukaZokuSei and
            ' mh.SitumeiHyoji values, not columns of the current CadData row.
            If inn(0) <> mh.WWxx1 Or _
              inn(1) <> mh.WWxx2 Or _
              inn(2) <> mh.WWyy1 Or _
              inn(3) <> mh.WWyy2 Or _
              inn(4) <> mh.Situmei Or _
              inn(5) <> mh.YukaZokuSei Or _
              inn(6) <> mh.SitumeiHyoji Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                inn(4) = mh.Situmei
                inn(5) = mh.YukaZokuSei
                inn(6) = mh.SitumeiHyoji
                mh.HozonCHK = True
                ' A row whose column 0 is 1 gets the full redraw. Any other row takes SelectSmallestElement instead.
                If mh.CadData(mh.WWorkLine, 0) = 1 Then
                    GamenSaihyoji()
                Else
                    SelectSmallestElement()
                End If
            End If
        ElseIf mh.WorkSentakuSyile = 6 Then '筋交い入力の場合
            If inn(0) <> mh.WWxx1 Or _
              inn(1) <> mh.WWxx2 Or _
              inn(2) <> mh.WWyy1 Or _
              inn(3) <> mh.WWyy2 Or _
              inn(4) <> mh.KoyaTakasa Or _
              inn(5) <> mh.TaiyoPanel Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                inn(4) = mh.KoyaTakasa
                inn(5) = mh.TaiyoPanel
                mh.HozonCHK = True
                SelectSmallestElement()
            End If
        ElseIf mh.WorkSentakuSyile = 3 Then '窓入力の場合
            ''    モジュール順
            If mh.CadData(mh.WWorkLine, 0) = 6 Then '窓
                If inn(0) <> mh.WWxx1 Or inn(2) <> mh.WWyy1 Then
                    inn(0) = mh.WWxx1
                    inn(2) = mh.WWyy1
                    mh.HozonCHK = True
                    GamenSaihyoji()
                End If
            ElseIf mh.CadData(mh.WWorkLine, 0) = 400 Then '開口入力の場合
                If inn(4) <> mh.CadData(mh.WWorkLine, 11) Then
                    inn(4) = mh.CadData(mh.WWorkLine, 11)
                    mh.HozonCHK = True
                    GamenSaihyoji()
                End If
            End If
        ElseIf mh.WorkSentakuSyile = 4 Then '土台入力の場合
            If inn(0) <> mh.WWxx1 Or _
            inn(1) <> mh.WWxx2 Or _
            inn(2) <> mh.WWyy1 Or _
            inn(3) <> mh.WWyy2 Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                mh.HozonCHK = True
                GamenSaihyoji()
            End If
        ElseIf mh.WorkSentakuSyile = 8 Then '防火戸入力の場合
            ' Both values go through String slots first, so the comparison is done on their string
            ' forms rather than on the raw cached values.
            sendf(0) = inn(4)
            sendf(1) = mh.CadData(mh.WWorkLine, 5)

            If (sendf(0)) <> (sendf(1)) Then
                inn(4) = mh.CadData(mh.WWorkLine, 5)
                mh.HozonCHK = True
                GamenSaihyoji()
            End If
        ElseIf mh.WorkSentakuSyile = 9 Then '間仕切り入力の場合
            '           ◆モジュール順
            If inn(0) <> mh.WWxx1 Or _
             inn(1) <> mh.WWxx2 Or _
             inn(2) <> mh.WWyy1 Or _
             inn(3) <> mh.WWyy2 Or _
             inn(4) <> mh.CadData(mh.WWorkLine, 5) Or _
         inn(5) <> mh.CadData(mh.WWorkLine, 9) Or _
             inn(6) <> mh.CadData(mh.WWorkLine, 10) Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                inn(4) = mh.CadData(mh.WWorkLine, 5)
                inn(5) = mh.CadData(mh.WWorkLine, 9)
                inn(6) = mh.CadData(mh.WWorkLine, 10)
                mh.HozonCHK = True
                GamenSaihyoji()
            End If

        ElseIf mh.WorkSentakuSyile = 11 Then '筋入力の場合
            ' Row type 12 compares all four coordinates plus column 9. Row type 13 compares only
            ' column 10 against inn(4). Other row types are ignored.
            If (mh.CadData(mh.WWorkLine, 0) = 12) And _
               (inn(0) <> mh.WWxx1 Or _
                inn(1) <> mh.WWxx2 Or _
                inn(2) <> mh.WWyy1 Or _
                inn(3) <> mh.WWyy2 Or _
                inn(4) <> mh.CadData(mh.WWorkLine, 9)) Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                inn(4) = mh.CadData(mh.WWorkLine, 9)
                mh.HozonCHK = True
                GamenSaihyoji()
            ElseIf (mh.CadData(mh.WWorkLine, 0) = 13) And _
                inn(4) <> mh.CadData(mh.WWorkLine, 10) Then
                inn(4) = mh.CadData(mh.WWorkLine, 10)
                mh.HozonCHK = True
                GamenSaihyoji()
            End If
        ElseIf mh.WorkSentakuSyile = 2 And mh.WorkStyle = 6 Then '新入力の場合
            ' This mode reads column 18 of SinData at mh.SinWorkLine instead of a CadData row at
            ' mh.WWorkLine, again compared as strings.
            strCell2 = mh.SinData(mh.SinWorkLine, 18)
            strCell1 = inn(4)
            If (strCell1) <> (strCell2) Then
                inn(4) = mh.SinData(mh.SinWorkLine, 18)
                mh.HozonCHK = True
                GamenSaihyoji()
            End If
        ElseIf mh.WorkSentakuSyile = 12 Then '筋入力の場合
            If inn(0) <> mh.WWxx1 Or _
              inn(1) <> mh.WWxx2 Or _
              inn(2) <> mh.WWyy1 Or _
              inn(3) <> mh.WWyy2 Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                mh.HozonCHK = True
                GamenSaihyoji()
            End If
        ElseIf mh.WorkSentakuSyile = 13 Then 'CID入力
            If inn(0) <> mh.WWxx1 Or _
              inn(1) <> mh.WWxx2 Or _
              inn(2) <> mh.WWyy1 Or _
              inn(3) <> mh.WWyy2 Or _
              inn(4) <> mh.KabetyoData(mh.WWorkLine, 6) Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                inn(4) = mh.KabetyoData(mh.WWorkLine, 6)
                mh.HozonCHK = True
                GamenSaihyoji()
            End If
        ElseIf mh.WorkSentakuSyile = 20 Then 'バトルヘルプの場合  2016 2/17
            If inn(0) <> mh.WWxx1 Or _
              inn(1) <> mh.WWxx2 Or _
              inn(2) <> mh.WWyy1 Or _
              inn(3) <> mh.WWyy2 Or _
              inn(4) <> mh.BunkatuData(mh.WWorkLine, 7) Then
                inn(0) = mh.WWxx1
                inn(1) = mh.WWxx2
                inn(2) = mh.WWyy1
                inn(3) = mh.WWyy2
                inn(4) = mh.BunkatuData(mh.WWorkLine, 7)
                mh.HozonCHK = True
                GamenSaihyoji()
            End If

        End If
        ' The dirty flag is copied to six further flags only when it is set. A False leaves them
        ' unchanged, so this step raises them but never lowers them.
        If mh.HozonCHK = True Then
            mh.stuvwxy = mh.HozonCHK
            mh.stuuwxy = mh.HozonCHK
            mh.stuvvxy = mh.HozonCHK
            mh.stuvxxy = mh.HozonCHK
            mh.sttvwxy = mh.HozonCHK
            mh.stuwwxy = mh.HozonCHK
        End If
    End Sub
    ''' <summary>
    ''' Counts ticks towards the autosave interval. With mh.JidoHozonTime = 5 the threshold is 300,
    ''' so the save step runs on the 300th tick and the counter restarts at 0. A value of 0 gives a
    ''' threshold of 0, which every tick reaches.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        mh.HozonTime += 1
        If mh.HozonTime >= (mh.JidoHozonTime * 60) Then
            ' AutoSaveRunning stays True only while the save runs.
            AutoSaveRunning = True
            ' FileChk is set to 3 before the save step whether or not a save follows.
            mh.FileChk = 3
            If mh.HozonCHK Then
                savefileALL()
            End If
            AutoSaveRunning = False
            ' The counter resets even when nothing was saved, so an unchanged drawing waits a full
            ' interval before the next check.
            mh.HozonTime = 0
        End If
    End Sub
End Class
