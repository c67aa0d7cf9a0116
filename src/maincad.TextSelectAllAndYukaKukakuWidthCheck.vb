' Holds two separate pieces of form behaviour. The first is a menu toggle for select-all-on-entry.
' The toggle stores its state in mh.TextSentakuChk, and one Enter handler and one MouseDown
' handler, shared by the listed text boxes, read that flag. Through MustSelectAll these handlers
' keep the box's text selected when focus arrives by a mouse click. The second is
' CheckYukaKukakuKabeGHWidths, which scans the type-14 rows of mh.CadData for the column-8 values
' 1 and 2, finds the outermost axis-aligned lines, writes a search band into mh.XWidth3 or
' mh.YWidth3, and calls YukaHaniSanteiXhoko or YukaHaniSanteiYhoko. It then flags a 2-by-2 grid
' from XWidth1 or YWidth1 that decides which of four messages appear, and it overwrites mh.Kaisu
' during the scan and restores it at the end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KabeGH_X and KabeGH_Y are indexed 0 to 7 in CheckYukaKukakuKabeGHWidths.
    ''' </summary>
    Private KabeGH_X(7) As Object
    ''' <summary>
    ''' Slots 0 to 3 of both arrays receive the extreme lines from the second scan in CadDataCheck,
    ''' and slots 4 to 7 receive another line lying on the same extreme coordinate from the third
    ''' scan. Both arrays are declared As Object, so under Option Strict Off every comparison and
    ''' subtraction on them is resolved at run time from whatever CadData holds.
    ''' </summary>
    Private KabeGH_Y(7) As Object

    ''' <summary>
    ''' Flips the check mark and copies the new state into mh.TextSentakuChk, which テキスト選択処理 reads
    ''' on every Enter. Slot 98 of KankyoSettei is set from ml.mxc() when turning on and from
    ''' ml.kjj() when turning off.
    ''' </summary>
    Private Sub テキスト全選択ToolStripMenuItem_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles テキスト全選択ToolStripMenuItem.Click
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
    ''' Set by テキスト選択処理 when a mouse click gave the box focus, so that テキスト選択_MouseDown
    ''' selects the text once more after the click has placed the caret.
    ''' </summary>
    Private MustSelectAll As Boolean = False

    ''' <summary>
    ''' Selects the whole text of a box on entry while テキスト全選択 (mh.TextSentakuChk) is on.
    ''' </summary>
    Private Sub テキスト選択処理(ByVal msender As Object, ByVal e As EventArgs) Handles _
            Text100.Enter, Text101.Enter, Text102.Enter, Text103.Enter, _
            Text200.Enter, Text201.Enter, Text202.Enter, Text203.Enter, _
            Text300.Enter, Text301.Enter, Text302.Enter, Text303.Enter, _
            Textばらつき.Enter, Textバル地震時積載1.Enter, Textバル地震時積載2.Enter, Textバル地震時重量1.Enter, _
            Textバル地震時重量2.Enter, Textバル採用重量1.Enter, Textバル採用重量2.Enter, Textバル断熱荷重1.Enter, _
            Textバル断熱荷重2.Enter, Textバル積載1.Enter, Textバル積載2.Enter, Textバル積雪荷重1.Enter, _
            Textバル積雪荷重2.Enter, Textバル荷重1.Enter, Textバル荷重2.Enter, Textバル重量1.Enter, _
            Textバル重量2.Enter, Textバル面積1.Enter, Textバル面積2.Enter, Textベタ基礎コン重.Enter, _
            Textベタ基礎内立厚.Enter, Textベタ基礎内立重.Enter, Textベタ基礎内立長.Enter, Textベタ基礎内立高.Enter, _
            Textベタ基礎厚.Enter, Textベタ基礎合計重量.Enter, Textベタ基礎外立厚.Enter, Textベタ基礎外立重.Enter, _
            Textベタ基礎外立長.Enter, Textベタ基礎外立高.Enter, Textベタ基礎採用重量.Enter, Textベタ基礎重.Enter, _
            Textベタ基礎面.Enter, Text内壁仕上重量11.Enter, Text内壁仕上重量12.Enter, Text内壁仕上重量13.Enter, _
            Text内壁仕上重量21.Enter, Text内壁仕上重量22.Enter, Text内壁仕上重量23.Enter, Text内壁仕上重量31.Enter, _
            Text内壁仕上重量32.Enter, Text内壁仕上重量33.Enter, Text内壁採用重量1.Enter, Text内壁採用重量2.Enter, _
            Text内壁採用重量3.Enter, Text内壁重量1.Enter, Text内壁重量2.Enter, Text内壁重量3.Enter, _
            Text内壁長1.Enter, Text内壁長2.Enter, Text内壁長3.Enter, Text内壁開口率1.Enter, _
            Text内壁開口率2.Enter, Text内壁開口率3.Enter, Text内壁面積1.Enter, Text内壁面積2.Enter, _
            Text内壁面積3.Enter, Text単位グリッド.Enter, Text地耐力その他.Enter, Text地耐力平家.Enter, _
            Text地耐力床面1.Enter, Text地耐力床面2.Enter, Text地耐力床面3.Enter, Text地耐力重量0.Enter, _
            Text地耐力重量1.Enter, Text地耐力重量2.Enter, Text地耐力重量3.Enter, Text地耐力重量計.Enter, _
            Text地耐力階高１階.Enter, Text地耐力階高２階.Enter, Text地耐力階高３階.Enter, Text地震地域係数.Enter, _
            Text壁仕倍率１.Enter, Text壁仕倍率２.Enter, Text壁仕倍率３.Enter, Text壁仕要素１.Enter, _
            Text壁仕要素２.Enter, Text壁仕要素３.Enter, Text外壁仕上重量11.Enter, Text外壁仕上重量12.Enter, _
            Text外壁仕上重量13.Enter, Text外壁仕上重量14.Enter, Text外壁仕上重量21.Enter, Text外壁仕上重量22.Enter, _
            Text外壁仕上重量23.Enter, Text外壁仕上重量24.Enter, Text外壁仕上重量31.Enter, Text外壁仕上重量32.Enter, _
            Text外壁仕上重量33.Enter, Text外壁仕上重量34.Enter, Text外壁採用重量1.Enter, Text外壁採用重量2.Enter, _
            Text外壁採用重量3.Enter, Text外壁重量1.Enter, Text外壁重量2.Enter, Text外壁重量3.Enter, _
            Text外壁長1.Enter, Text外壁長2.Enter, Text外壁長3.Enter, Text外壁開口率1.Enter, _
            Text外壁開口率2.Enter, Text外壁開口率3.Enter, Text外壁面積1.Enter, Text外壁面積2.Enter, _
            Text外壁面積3.Enter, Text天井平家.Enter, Text天井１階.Enter, Text天井２階.Enter, _
            Text小窓高.Enter, Text属性移動座標Ｘ.Enter, Text属性移動座標Ｙ.Enter, Text属性移動Ｘ.Enter, _
            Text属性移動Ｙ.Enter, Text工事名称.Enter, Text工事場所.Enter, Text布地耐力その他均.Enter, _
            Text布地耐力その他重.Enter, Text布地耐力その他長.Enter, Text布地耐力平家均.Enter, Text布地耐力平家重.Enter, _
            Text布地耐力平家長.Enter, Text布基礎コン重.Enter, Text布基礎ベース巾.Enter, Text布基礎単位重.Enter, _
            Text布基礎合計重.Enter, Text布基礎土コン重.Enter, Text布基礎平家重.Enter, Text布基礎平家長.Enter, _
            Text布基礎無し重.Enter, Text布基礎無し長.Enter, Text布基礎立壁厚.Enter, Text布基礎立壁高1.Enter, _
            Text布基礎立壁高2.Enter, Text布基礎２階重.Enter, Text布基礎２階長.Enter, Text布必要地耐力その他.Enter, _
            Text布必要地耐力平家.Enter, Text床仕上重量11.Enter, Text床仕上重量12.Enter, Text床仕上重量13.Enter, _
            Text床仕上重量21.Enter, Text床仕上重量22.Enter, Text床仕上重量23.Enter, Text床仕上重量31.Enter, _
            Text床仕上重量32.Enter, Text床仕上重量33.Enter, Text床倍率1.Enter, Text床倍率2.Enter, _
            Text床倍率3.Enter, Text床倍率4.Enter, Text床倍率5.Enter, Text床倍率仕様1.Enter, _
            Text床倍率仕様2.Enter, Text床倍率仕様3.Enter, Text床倍率仕様4.Enter, Text床倍率仕様5.Enter, _
            Text床地震時積載荷重1.Enter, Text床地震時積載荷重2.Enter, Text床地震時積載荷重3.Enter, Text床地震時重量1.Enter, _
            Text床地震時重量2.Enter, Text床地震時重量3.Enter, Text床採用重量1.Enter, Text床採用重量2.Enter, _
            Text床採用重量3.Enter, Text床積載荷重1.Enter, Text床積載荷重2.Enter, Text床積載荷重3.Enter, _
            Text床重量1.Enter, Text床重量2.Enter, Text床重量3.Enter, Text床面積1.Enter, _
            Text床面積2.Enter, Text床面積3.Enter, Text建物高h.Enter, Text掃出高.Enter, _
            Text提出年月日.Enter, Text横架平家.Enter, Text横架１階.Enter, Text横架２階.Enter, _
            Text準１倍率.Enter, Text準１材質.Enter, Text準２倍率.Enter, Text準３倍率.Enter, _
            Text準３材質.Enter, Text準４倍率.Enter, Text準４材質.Enter, Text準５倍率.Enter, _
            Text準５材質.Enter, Text積雪厚.Enter, Text筋かい面Ｘ１.Enter, Text筋かい面Ｘ２.Enter, _
            Text筋かい面Ｘ３.Enter, Text筋かい面Ｙ１.Enter, Text筋かい面Ｙ２.Enter, Text筋かい面Ｙ３.Enter, _
            Text腰窓中.Enter, Text腰窓大.Enter, Text設計事名１.Enter, Text設計事名２.Enter, _
            Text設計事登録.Enter, Text設計住所１.Enter, Text設計住所２.Enter, Text設計氏名.Enter, _
            Text設計資格.Enter, Text設計郵便.Enter, Text設計電話.Enter, Text階高平家.Enter, _
            Text階高１階.Enter, Text階高２階.Enter, Text１種地盤.Enter, Text２種地盤.Enter, _
            Text３種地盤.Enter
        ' With the mode off the handler returns at once, so the box keeps its default caret
        ' behaviour and MustSelectAll is left unchanged.
        If ma.mh.TextSentakuChk = False Then Exit Sub
        ' DirectCast assumes every control in the Handles list is a TextBox. Wiring any other
        ' control type here would throw InvalidCastException.
        DirectCast(msender, TextBox).SelectAll()
        ' A pressed mouse button means focus came from a click. That click still goes on to place
        ' the caret and drop the selection just made, so the flag asks the MouseDown handler to
        ' select again.
        If Control.MouseButtons <> Windows.Forms.MouseButtons.None Then
            MustSelectAll = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same Handles list as テキスト選択処理, and the two lists have to be kept in step. A box
    ''' added to only the Enter list loses its selection on click and leaves MustSelectAll set for
    ''' whichever box is clicked next. This handler does not test TextSentakuChk, because the flag
    ''' is only ever set while that mode is on.
    ''' </summary>
    Private Sub テキスト選択_MouseDown(ByVal msender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
            Text100.MouseDown, Text101.MouseDown, Text102.MouseDown, Text103.MouseDown, _
            Text200.MouseDown, Text201.MouseDown, Text202.MouseDown, Text203.MouseDown, _
            Text300.MouseDown, Text301.MouseDown, Text302.MouseDown, Text303.MouseDown, _
            Textばらつき.MouseDown, Textバル地震時積載1.MouseDown, Textバル地震時積載2.MouseDown, Textバル地震時重量1.MouseDown, _
            Textバル地震時重量2.MouseDown, Textバル採用重量1.MouseDown, Textバル採用重量2.MouseDown, Textバル断熱荷重1.MouseDown, _
            Textバル断熱荷重2.MouseDown, Textバル積載1.MouseDown, Textバル積載2.MouseDown, Textバル積雪荷重1.MouseDown, _
            Textバル積雪荷重2.MouseDown, Textバル荷重1.MouseDown, Textバル荷重2.MouseDown, Textバル重量1.MouseDown, _
            Textバル重量2.MouseDown, Textバル面積1.MouseDown, Textバル面積2.MouseDown, Textベタ基礎コン重.MouseDown, _
            Textベタ基礎内立厚.MouseDown, Textベタ基礎内立重.MouseDown, Textベタ基礎内立長.MouseDown, Textベタ基礎内立高.MouseDown, _
            Textベタ基礎厚.MouseDown, Textベタ基礎合計重量.MouseDown, Textベタ基礎外立厚.MouseDown, Textベタ基礎外立重.MouseDown, _
            Textベタ基礎外立長.MouseDown, Textベタ基礎外立高.MouseDown, Textベタ基礎採用重量.MouseDown, Textベタ基礎重.MouseDown, _
            Textベタ基礎面.MouseDown, Text内壁仕上重量11.MouseDown, Text内壁仕上重量12.MouseDown, Text内壁仕上重量13.MouseDown, _
            Text内壁仕上重量21.MouseDown, Text内壁仕上重量22.MouseDown, Text内壁仕上重量23.MouseDown, Text内壁仕上重量31.MouseDown, _
            Text内壁仕上重量32.MouseDown, Text内壁仕上重量33.MouseDown, Text内壁採用重量1.MouseDown, Text内壁採用重量2.MouseDown, _
            Text内壁採用重量3.MouseDown, Text内壁重量1.MouseDown, Text内壁重量2.MouseDown, Text内壁重量3.MouseDown, _
            Text内壁長1.MouseDown, Text内壁長2.MouseDown, Text内壁長3.MouseDown, Text内壁開口率1.MouseDown, _
            Text内壁開口率2.MouseDown, Text内壁開口率3.MouseDown, Text内壁面積1.MouseDown, Text内壁面積2.MouseDown, _
            Text内壁面積3.MouseDown, Text単位グリッド.MouseDown, Text地耐力その他.MouseDown, Text地耐力平家.MouseDown, _
            Text地耐力床面1.MouseDown, Text地耐力床面2.MouseDown, Text地耐力床面3.MouseDown, Text地耐力重量0.MouseDown, _
            Text地耐力重量1.MouseDown, Text地耐力重量2.MouseDown, Text地耐力重量3.MouseDown, Text地耐力重量計.MouseDown, _
            Text地耐力階高１階.MouseDown, Text地耐力階高２階.MouseDown, Text地耐力階高３階.MouseDown, Text地震地域係数.MouseDown, _
            Text壁仕倍率１.MouseDown, Text壁仕倍率２.MouseDown, Text壁仕倍率３.MouseDown, Text壁仕要素１.MouseDown, _
            Text壁仕要素２.MouseDown, Text壁仕要素３.MouseDown, Text外壁仕上重量11.MouseDown, Text外壁仕上重量12.MouseDown, _
            Text外壁仕上重量13.MouseDown, Text外壁仕上重量14.MouseDown, Text外壁仕上重量21.MouseDown, Text外壁仕上重量22.MouseDown, _
            Text外壁仕上重量23.MouseDown, Text外壁仕上重量24.MouseDown, Text外壁仕上重量31.MouseDown, Text外壁仕上重量32.MouseDown, _
            Text外壁仕上重量33.MouseDown, Text外壁仕上重量34.MouseDown, Text外壁採用重量1.MouseDown, Text外壁採用重量2.MouseDown, _
            Text外壁採用重量3.MouseDown, Text外壁重量1.MouseDown, Text外壁重量2.MouseDown, Text外壁重量3.MouseDown, _
            Text外壁長1.MouseDown, Text外壁長2.MouseDown, Text外壁長3.MouseDown, Text外壁開口率1.MouseDown, _
            Text外壁開口率2.MouseDown, Text外壁開口率3.MouseDown, Text外壁面積1.MouseDown, Text外壁面積2.MouseDown, _
            Text外壁面積3.MouseDown, Text天井平家.MouseDown, Text天井１階.MouseDown, Text天井２階.MouseDown, _
            Text小窓高.MouseDown, Text属性移動座標Ｘ.MouseDown, Text属性移動座標Ｙ.MouseDown, Text属性移動Ｘ.MouseDown, _
            Text属性移動Ｙ.MouseDown, Text工事名称.MouseDown, Text工事場所.MouseDown, Text布地耐力その他均.MouseDown, _
            Text布地耐力その他重.MouseDown, Text布地耐力その他長.MouseDown, Text布地耐力平家均.MouseDown, Text布地耐力平家重.MouseDown, _
            Text布地耐力平家長.MouseDown, Text布基礎コン重.MouseDown, Text布基礎ベース巾.MouseDown, Text布基礎単位重.MouseDown, _
            Text布基礎合計重.MouseDown, Text布基礎土コン重.MouseDown, Text布基礎平家重.MouseDown, Text布基礎平家長.MouseDown, _
            Text布基礎無し重.MouseDown, Text布基礎無し長.MouseDown, Text布基礎立壁厚.MouseDown, Text布基礎立壁高1.MouseDown, _
            Text布基礎立壁高2.MouseDown, Text布基礎２階重.MouseDown, Text布基礎２階長.MouseDown, Text布必要地耐力その他.MouseDown, _
            Text布必要地耐力平家.MouseDown, Text床仕上重量11.MouseDown, Text床仕上重量12.MouseDown, Text床仕上重量13.MouseDown, _
            Text床仕上重量21.MouseDown, Text床仕上重量22.MouseDown, Text床仕上重量23.MouseDown, Text床仕上重量31.MouseDown, _
            Text床仕上重量32.MouseDown, Text床仕上重量33.MouseDown, Text床倍率1.MouseDown, Text床倍率2.MouseDown, _
            Text床倍率3.MouseDown, Text床倍率4.MouseDown, Text床倍率5.MouseDown, Text床倍率仕様1.MouseDown, _
            Text床倍率仕様2.MouseDown, Text床倍率仕様3.MouseDown, Text床倍率仕様4.MouseDown, Text床倍率仕様5.MouseDown, _
            Text床地震時積載荷重1.MouseDown, Text床地震時積載荷重2.MouseDown, Text床地震時積載荷重3.MouseDown, Text床地震時重量1.MouseDown, _
            Text床地震時重量2.MouseDown, Text床地震時重量3.MouseDown, Text床採用重量1.MouseDown, Text床採用重量2.MouseDown, _
            Text床採用重量3.MouseDown, Text床積載荷重1.MouseDown, Text床積載荷重2.MouseDown, Text床積載荷重3.MouseDown, _
            Text床重量1.MouseDown, Text床重量2.MouseDown, Text床重量3.MouseDown, Text床面積1.MouseDown, _
            Text床面積2.MouseDown, Text床面積3.MouseDown, Text建物高h.MouseDown, Text掃出高.MouseDown, _
            Text提出年月日.MouseDown, Text横架平家.MouseDown, Text横架１階.MouseDown, Text横架２階.MouseDown, _
            Text準１倍率.MouseDown, Text準１材質.MouseDown, Text準２倍率.MouseDown, Text準３倍率.MouseDown, _
            Text準３材質.MouseDown, Text準４倍率.MouseDown, Text準４材質.MouseDown, Text準５倍率.MouseDown, _
            Text準５材質.MouseDown, Text積雪厚.MouseDown, Text筋かい面Ｘ１.MouseDown, Text筋かい面Ｘ２.MouseDown, _
            Text筋かい面Ｘ３.MouseDown, Text筋かい面Ｙ１.MouseDown, Text筋かい面Ｙ２.MouseDown, Text筋かい面Ｙ３.MouseDown, _
            Text腰窓中.MouseDown, Text腰窓大.MouseDown, Text設計事名１.MouseDown, Text設計事名２.MouseDown, _
            Text設計事登録.MouseDown, Text設計住所１.MouseDown, Text設計住所２.MouseDown, Text設計氏名.MouseDown, _
            Text設計資格.MouseDown, Text設計郵便.MouseDown, Text設計電話.MouseDown, Text階高平家.MouseDown, _
            Text階高１階.MouseDown, Text階高２階.MouseDown, Text１種地盤.MouseDown, Text２種地盤.MouseDown, _
            Text３種地盤.MouseDown
        ' Runs only once after a mouse-driven Enter. The flag is cleared so later clicks place the
        ' caret normally.
        If MustSelectAll = True Then
            DirectCast(msender, TextBox).SelectAll()
            MustSelectAll = False
        End If
    End Sub


    ''' <summary>
    ''' Runs two passes, GH_XY = 1 and 2, and in each pass visits every index from 1 to
    ''' mh.YukaKukakuCount. It nests three scans over rows 1 to mh.LineCount of CadData, then makes
    ''' one range call. The method returns nothing, and its only visible output is up to four
    ''' information messages.
    ''' </summary>
    Private Sub CheckYukaKukakuKabeGHWidths()
        Dim Kaisu_Bak As Integer

        Dim Index As Integer

        ' Sized 0..2 by 0..2 below, but only the cells [1..2, 1..2] are ever set. The first index
        ' is the GH_XY value held in mh.Kaisu, and the second is 1 for a hit in mode 1 or 2 for a
        ' hit in mode 2.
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


        ' Starts at row 0. If the first pass finds no matching row, the later scans in that pass
        ' read row 0 of CadData as the chosen row.
        LineData_GH = 0

        ' Saved because the search loop writes GH_XY into mh.Kaisu, and the caller's value is put
        ' back after both passes.
        Kaisu_Bak = ma.mh.Kaisu

        ReDim KaisuChk(2, 2)

        Option_Alt = False

        Dim StrOptionAlt As String = ""

        ' Cleared once only, not between passes. Any slot that a later pass does not overwrite,
        ' such as slots 4 to 7 when no second line is found, keeps the value from an earlier pass.
        For Index = 0 To 7
            KabeGH_X(Index) = 0
            KabeGH_Y(Index) = 0
        Next

        ' Clears all nine cells of KaisuChk; both variables serve only as loop indices here.
        For Kukaku_YukaNo = 0 To 2
            For KukakuKansei_YukaNo = 0 To 2
                KaisuChk(Kukaku_YukaNo, KukakuKansei_YukaNo) = 0
            Next
        Next

        'カウント 
        For GH_XY = 1 To 2

            'カウント = 有り無し判定用
            For YukaIndex = 1 To ma.mh.YukaKukakuCount

                ' Chooses the type-14 row whose column 9 equals YukaIndex and whose column 8
                ' equals GH_XY. The loop never stops early, so when several rows match the last
                ' one wins. When none match, LineData_GH and Option_Alt keep their values from the
                ' previous pass.
                For LineIndex = 1 To ma.mh.LineCount
                    If ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineIndex, 9) = YukaIndex And ma.mh.CadData(LineIndex, 8) = GH_XY Then
                        LineData_GH = LineIndex
                        ma.mh.Kaisu = GH_XY
                        Option_Alt = False
                        ' Option_Alt becomes True only when column 14 contains ml.khh and ml.khk
                        ' appears somewhere after it. Mid starts one character past the start of
                        ' the first khh match, so the khk search covers the rest of the text.
                        If InStr(ma.mh.CadData(LineIndex, 14), ma.ml.khh) > 0 Then
                            StrOptionAlt = Mid(ma.mh.CadData(LineIndex, 14), InStr(ma.mh.CadData(LineIndex, 14), ma.ml.khh) + 1)
                            If InStr(StrOptionAlt, ma.ml.khk) > 0 Then
                                Option_Alt = True
                            End If

                        End If
                    End If

                Next
                ' LoopCount records whether the first qualifying line has already seeded the
                ' extremes in this pass.
                LoopCount = 0

                'gxy
                For LineIndex = 1 To ma.mh.LineCount
                    ' Column 6 of the chosen row picks the mode: 1 looks at horizontal rows, where
                    ' Y1 in column 2 equals Y2 in column 4, and 2 looks at vertical rows, where X1
                    ' in column 1 equals X2 in column 3. Only rows sharing the chosen row's column
                    ' 9 take part.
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
                            ' Y(0) tracks the lowest horizontal Y, with that line's ends in X(0)
                            ' and X(1), and Y(1) tracks the highest, with its ends in X(2) and
                            ' X(3). For example, lines at Y=0 from 0 to 900 and at Y=3000 from 0
                            ' to 910 give Y(0)=0, X(0..1)=0 and 900, Y(1)=3000 and X(2..3)=0 and
                            ' 910. Because the tests are strict, among lines with equal Y only the
                            ' first one in CadData is kept.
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
                            ' Vertical mode mirrors this: X(0) is the smallest X, with that line's
                            ' Y ends in Y(0) and Y(1), and X(1) is the largest X, with its ends in
                            ' Y(2) and Y(3).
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
                        ' A row that is neither horizontal nor vertical only stretches the Y range
                        ' in mode 1, or the X range in mode 2, using its start point. It leaves
                        ' the recorded line ends unchanged, and the comparison is against whatever
                        ' the slots hold at that moment.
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

                ' The third scan looks for another line lying on the same extreme coordinate as
                ' the recorded one. LoopCount fills slots 4 and 5 for the low side, and LoopCount2
                ' fills slots 6 and 7 for the high side.
                LoopCount = 0
                LoopCount2 = 0
                '平行比較

                For LineIndex = 1 To ma.mh.LineCount
                    If ma.mh.CadData(LineIndex, 0) = 14 And ma.mh.CadData(LineData_GH, 6) = 1 And ma.mh.CadData(LineIndex, 9) = ma.mh.CadData(LineData_GH, 9) And ma.mh.CadData(LineIndex, 2) = ma.mh.CadData(LineIndex, 4) And ma.mh.CadData(LineIndex, 2) = KabeGH_Y(0) Then
                        '3Dデータではない
                        If KabeGH_X(0) = ma.mh.CadData(LineIndex, 1) And KabeGH_X(1) = ma.mh.CadData(LineIndex, 3) Then
                            ' Exit For leaves the whole scan, not just this row, as soon as the
                            ' recorded extreme line itself is met. As a result, only rows that
                            ' come earlier in CadData can fill slots 4 to 7, and meeting one
                            ' side's recorded line also ends the search on the other side.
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

                    ' This is a separate If rather than an ElseIf of the block above, so each row
                    ' is tested under both modes. The column-6 test on the chosen row lets only
                    ' one mode match.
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

                ' Mode 1 builds a Y band that sits strictly inside the two extreme horizontal
                ' lines, pulled in by SakuzuGosa plus 10 on each side, and leaves X open.
                If ma.mh.CadData(LineData_GH, 6) = 1 Then
                    '「高さ」かつ「縦」検索 
                    '======================
                    '※「壁高さ」の計算はいらない。必ずXY方向は、チェックさせる。

                    If KabeGH_Y(0) < KabeGH_Y(1) Then
                        ' Example: Y(0)=0, Y(1)=3000 and SakuzuGosa=5 give YWidth3(0..1)=2985 and
                        ' YWidth3(2..3)=15. The higher edge always goes into slots 0 and 1, and
                        ' the Else branch is reached only when the two are equal or Y(0) is
                        ' larger.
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
                    ' The values -100000 and 100000 serve as open limits, so the X direction is
                    ' not narrowed in this mode.
                    ma.mh.XWidth3(1) = 100000
                    ma.mh.XWidth3(2) = -100000
                    ma.mh.XWidth3(3) = 100000
                    ' Both band arrays are filled before this call, and XWidth1 is read straight
                    ' after it.
                    ma.mh.YukaHaniSanteiXhoko()

                    If Math.Abs(ma.mh.XWidth1(2) - ma.mh.XWidth1(3)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する　　
                    End If

                    ' A nonzero gap between XWidth1(4) and XWidth1(5) flags this pass unless
                    ' Option_Alt was set for the chosen row. mh.Kaisu equals GH_XY at this point,
                    ' so the flag lands in KaisuChk(1,1) or (2,1).
                    If Math.Abs(ma.mh.XWidth1(4) - ma.mh.XWidth1(5)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する
                        If Option_Alt = False Then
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
                        ' Mode 2 mirrors the band in X but in the opposite slot order: the smaller
                        ' X plus SakuzuGosa plus 10 goes into slots 0 and 1, and the larger X
                        ' minus the same goes into slots 2 and 3. For example, X from 0 to 5000
                        ' with SakuzuGosa=5 gives 15 and 4985.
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

                    ' Y is opened to the same limits of -100000 and 100000 before
                    ' YukaHaniSanteiYhoko runs.
                    ma.mh.YWidth3(0) = -100000
                    ma.mh.YWidth3(1) = 100000
                    ma.mh.YWidth3(2) = -100000
                    ma.mh.YWidth3(3) = 100000
                    ma.mh.YukaHaniSanteiYhoko()

                    If Math.Abs(ma.mh.YWidth1(2) - ma.mh.YWidth1(3)) > 0 Then
                        'XWidth3のセットの関係上、ここの二つの変数の差と比較する　　

                    End If

                    ' Applies the same test to YWidth1(4) and YWidth1(5), with the same Option_Alt
                    ' exception, flagging KaisuChk(1,2) or (2,2).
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

        ' Puts the caller's mh.Kaisu back, since the search loop replaced it with GH_XY.
        ma.mh.Kaisu = Kaisu_Bak

        ' Each cell shows its own message at most once, however many indices set it. The messages
        ' appear in the order (1,1), (1,2), (2,1), (2,2), and all four pass the same caption
        ' argument.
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
