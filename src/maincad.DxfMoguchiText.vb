' Writes text records for grouped CAD rows into an output file that is already open under
' dxfFileNumber, using only rows whose column 8 equals selectedLevel. top_Moguchi1 and
' top_Moguchi2 collect the first four kind 2 rows of each group, join their endpoints into a box,
' and place the fourth row's text near the box centre. The two subs differ only in the X offset
' they subtract: DxfWidthX(0) in the first and the textOffsetX field in the second.
' top_TenjoMoguchi instead uses the first kind 500 row of each group and places its text at the
' point stored in columns 12 and 13. Every record is the same fixed run of ma.ml strings around an
' X value, a Y value and the text, and no sub opens or closes the file, so the caller must open it
' and set selectedLevel first.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Object-typed X offset, used only by top_Moguchi2 in place of DxfWidthX(0); it must hold a
    ''' value that can be subtracted numerically when that sub runs.
    ''' </summary>
    Dim textOffsetX As Object
    ''' <summary>
    ''' VB file number passed to every PrintLine call; a file must be open under this number before
    ''' any of the three subs is called.
    ''' </summary>
    Dim dxfFileNumber As Integer
    ''' <summary>
    ''' Level compared with column 8 of each CadData row; all three subs skip rows on any other
    ''' level.
    ''' </summary>
    Dim selectedLevel As Integer
    '*******************************************************************
    ' 文字木口サブルーチン入口
    '（べた文字タイプ）
    '*******************************************************************
    Private Sub top_Moguchi1()
        ' Z counts the matching rows of the current group and restarts at 0 for each I; its value
        ' decides whether a row starts the box, widens it or triggers output.
        Dim I, J, Z As Integer
        Dim zmcwd As String = ""
        ' Nothing is written when there are no rows or no groups; groups are numbered from 1,
        ' which matches the values expected in column 9.
        If ma.mh.LineCount > 0 And ma.mh.Kaku4Count > 0 Then
            For I = 1 To ma.mh.Kaku4Count
                Z = 0
                For J = 1 To ma.mh.LineCount
                    If ma.mh.CadData(J, 9) = I And ma.mh.CadData(J, 8) = selectedLevel And ma.mh.CadData(J, 0) = 2 Then
                        Z = Z + 1
                        If Z = 1 Then
                            ' The first row seeds the box and sorts its endpoints (columns 1,2 and
                            ' 3,4) so that wxx1<=wxx2 and wyy1<=wyy2; the box is held in ma.mh
                            ' fields, not locals, so it stays set after the sub returns.
                            If ma.mh.CadData(J, 1) <= ma.mh.CadData(J, 3) Then
                                ma.mh.wxx1 = ma.mh.CadData(J, 1)
                                ma.mh.wxx2 = ma.mh.CadData(J, 3)
                            Else
                                ma.mh.wxx2 = ma.mh.CadData(J, 1)
                                ma.mh.wxx1 = ma.mh.CadData(J, 3)
                            End If
                            If ma.mh.CadData(J, 2) <= ma.mh.CadData(J, 4) Then
                                ma.mh.wyy1 = ma.mh.CadData(J, 2)
                                ma.mh.wyy2 = ma.mh.CadData(J, 4)
                            Else
                                ma.mh.wyy2 = ma.mh.CadData(J, 2)
                                ma.mh.wyy1 = ma.mh.CadData(J, 4)
                            End If
                        ElseIf Z = 2 Or Z = 3 Or Z = 4 Then
                            ' Rows two to four only widen the box: the smaller endpoint can lower
                            ' the minimum and the larger can raise the maximum. For example, rows
                            ' spanning X 1000–3000 and then 3500–500 give wxx1=500 and wxx2=3500.
                            If ma.mh.CadData(J, 1) <= ma.mh.CadData(J, 3) Then
                                If ma.mh.wxx1 > ma.mh.CadData(J, 1) Then ma.mh.wxx1 = ma.mh.CadData(J, 1)
                                If ma.mh.wxx2 < ma.mh.CadData(J, 3) Then ma.mh.wxx2 = ma.mh.CadData(J, 3)
                            Else
                                If ma.mh.wxx1 > ma.mh.CadData(J, 3) Then ma.mh.wxx1 = ma.mh.CadData(J, 3)
                                If ma.mh.wxx2 < ma.mh.CadData(J, 1) Then ma.mh.wxx2 = ma.mh.CadData(J, 1)
                            End If
                            If ma.mh.CadData(J, 2) <= ma.mh.CadData(J, 4) Then
                                If ma.mh.wyy1 > ma.mh.CadData(J, 2) Then ma.mh.wyy1 = ma.mh.CadData(J, 2)
                                If ma.mh.wyy2 < ma.mh.CadData(J, 4) Then ma.mh.wyy2 = ma.mh.CadData(J, 4)
                            Else
                                If ma.mh.wyy1 > ma.mh.CadData(J, 4) Then ma.mh.wyy1 = ma.mh.CadData(J, 4)
                                If ma.mh.wyy2 < ma.mh.CadData(J, 2) Then ma.mh.wyy2 = ma.mh.CadData(J, 2)
                            End If
                            ' Text is written only when the fourth matching row arrives, so a
                            ' group with fewer than four rows produces nothing, and rows after the
                            ' fourth push Z past 4 and are ignored.
                            If Z = 4 Then
                                zmcwd = ma.mh.CadData(J, 5)
                                ' The Continue For below continues the inner J loop, so a flag of
                                ' 1 skips this group's record while Z keeps counting, and no later
                                ' row of the group can write it.
                                ma.mh.SitumeiHyoji = ma.mh.CadData(J, 14)
                                If ma.mh.SitumeiHyoji = 1 Then Continue For '垂れ壁無しの場合にはデータ出力しない
                                ' The record order is fixed: the ma.ml strings surround an X
                                ' value, a Y value and the text, so reordering these lines changes
                                ' the record layout.
                                PrintLine(dxfFileNumber, ma.ml.oiz())
                                PrintLine(dxfFileNumber, ma.ml.oio())
                                PrintLine(dxfFileNumber, ma.ml.kzp())
                                PrintLine(dxfFileNumber, ma.ml.oir())
                                PrintLine(dxfFileNumber, ma.ml.oja())
                                PrintLine(dxfFileNumber, ma.ml.oif())
                                ' X centres the text on the box at 100 units per character: a box
                                ' of 1000–3000 with DxfWidthX(0)=0 and 3-character text gives
                                ' 2000-0-300=1700.
                                PrintLine(dxfFileNumber, (ma.mh.wxx1 + ma.mh.wxx2) / 2 - ma.mh.DxfWidthX(0) - Len(zmcwd) * 200 / 2)
                                PrintLine(dxfFileNumber, ma.ml.oig())
                                ' Y is the box centre lowered by DxfWidthY(0) and a fixed 125: a
                                ' box of 0–500 with DxfWidthY(0)=0 gives 250-0-125=125.
                                PrintLine(dxfFileNumber, (ma.mh.wyy1 + ma.mh.wyy2) / 2 - ma.mh.DxfWidthY(0) - 125)
                                PrintLine(dxfFileNumber, ma.ml.oih())
                                PrintLine(dxfFileNumber, ma.ml.ojb())
                                PrintLine(dxfFileNumber, ma.ml.oii())
                                PrintLine(dxfFileNumber, zmcwd)
                                PrintLine(dxfFileNumber, ma.ml.oix())
                                ' Only this string depends on DxfCADType: a value of 1 writes the
                                ' same kfb string that is written two lines later, and any other
                                ' value writes the alternative.
                                If ma.mh.DxfCADType = 1 Then
                                    PrintLine(dxfFileNumber, ma.ml.kfb())
                                Else
                                    PrintLine(dxfFileNumber, ma.ml.ªЩ())
                                End If
                                PrintLine(dxfFileNumber, ma.ml.oiy())
                                PrintLine(dxfFileNumber, ma.ml.kfb())
                                PrintLine(dxfFileNumber, ma.ml.oiv())
                            End If
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    '*******************************************************************
    ' 文字木口サブルーチン入口
    '（重ね文字タイプ）
    '*******************************************************************
    Private Sub top_Moguchi2()
        Dim I, J, Z As Integer
        Dim zmcwd As String = ""
        If ma.mh.LineCount > 0 And ma.mh.Kaku4Count > 0 Then
            For I = 1 To ma.mh.Kaku4Count
                Z = 0
                For J = 1 To ma.mh.LineCount
                    If ma.mh.CadData(J, 9) = I And ma.mh.CadData(J, 8) = selectedLevel And ma.mh.CadData(J, 0) = 2 Then
                        Z = Z + 1
                        If Z = 1 Then
                            If ma.mh.CadData(J, 1) <= ma.mh.CadData(J, 3) Then
                                ma.mh.wxx1 = ma.mh.CadData(J, 1)
                                ma.mh.wxx2 = ma.mh.CadData(J, 3)
                            Else
                                ma.mh.wxx2 = ma.mh.CadData(J, 1)
                                ma.mh.wxx1 = ma.mh.CadData(J, 3)
                            End If
                            If ma.mh.CadData(J, 2) <= ma.mh.CadData(J, 4) Then
                                ma.mh.wyy1 = ma.mh.CadData(J, 2)
                                ma.mh.wyy2 = ma.mh.CadData(J, 4)
                            Else
                                ma.mh.wyy2 = ma.mh.CadData(J, 2)
                                ma.mh.wyy1 = ma.mh.CadData(J, 4)
                            End If
                        ElseIf Z = 2 Or Z = 3 Or Z = 4 Then
                            If ma.mh.CadData(J, 1) <= ma.mh.CadData(J, 3) Then
                                If ma.mh.wxx1 > ma.mh.CadData(J, 1) Then ma.mh.wxx1 = ma.mh.CadData(J, 1)
                                If ma.mh.wxx2 < ma.mh.CadData(J, 3) Then ma.mh.wxx2 = ma.mh.CadData(J, 3)
                            Else
                                If ma.mh.wxx1 > ma.mh.CadData(J, 3) Then ma.mh.wxx1 = ma.mh.CadData(J, 3)
                                If ma.mh.wxx2 < ma.mh.CadData(J, 1) Then ma.mh.wxx2 = ma.mh.CadData(J, 1)
                            End If
                            If ma.mh.CadData(J, 2) <= ma.mh.CadData(J, 4) Then
                                If ma.mh.wyy1 > ma.mh.CadData(J, 2) Then ma.mh.wyy1 = ma.mh.CadData(J, 2)
                                If ma.mh.wyy2 < ma.mh.CadData(J, 4) Then ma.mh.wyy2 = ma.mh.CadData(J, 4)
                            Else
                                If ma.mh.wyy1 > ma.mh.CadData(J, 4) Then ma.mh.wyy1 = ma.mh.CadData(J, 4)
                                If ma.mh.wyy2 < ma.mh.CadData(J, 2) Then ma.mh.wyy2 = ma.mh.CadData(J, 2)
                            End If
                            ' As in top_Moguchi1, the record is emitted only on the fourth row,
                            ' using the box built from exactly those four rows.
                            If Z = 4 Then
                                zmcwd = ma.mh.CadData(J, 5)
                                ma.mh.SitumeiHyoji = ma.mh.CadData(J, 14)
                                ' A flag of 1 again continues the J loop, so the group is left
                                ' without a record.
                                If ma.mh.SitumeiHyoji = 1 Then Continue For '垂れ壁無しの場合にはデータ出力しない
                                PrintLine(dxfFileNumber, ma.ml.oiz())
                                PrintLine(dxfFileNumber, ma.ml.oio())
                                PrintLine(dxfFileNumber, ma.ml.kzp())
                                PrintLine(dxfFileNumber, ma.ml.oir())
                                PrintLine(dxfFileNumber, ma.ml.oja())
                                PrintLine(dxfFileNumber, ma.ml.oif())
                                ' textOffsetX takes the place of DxfWidthX(0): a box of 1000–3000
                                ' with textOffsetX=50 and 2-character text gives 2000-50-200=1750.
                                PrintLine(dxfFileNumber, (ma.mh.wxx1 + ma.mh.wxx2) / 2 - textOffsetX - Len(zmcwd) * 200 / 2)
                                PrintLine(dxfFileNumber, ma.ml.oig())
                                PrintLine(dxfFileNumber, (ma.mh.wyy1 + ma.mh.wyy2) / 2 - ma.mh.DxfWidthY(0) - 125)
                                PrintLine(dxfFileNumber, ma.ml.oih())
                                PrintLine(dxfFileNumber, ma.ml.ojb())
                                PrintLine(dxfFileNumber, ma.ml.oii())
                                PrintLine(dxfFileNumber, zmcwd)
                                PrintLine(dxfFileNumber, ma.ml.oix())
                                If ma.mh.DxfCADType = 1 Then
                                    PrintLine(dxfFileNumber, ma.ml.kfb())
                                Else
                                    PrintLine(dxfFileNumber, ma.ml.ªЩ())
                                End If
                                PrintLine(dxfFileNumber, ma.ml.oiy())
                                PrintLine(dxfFileNumber, ma.ml.kfb())
                                PrintLine(dxfFileNumber, ma.ml.oiv())
                            End If
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    Private Sub top_TenjoMoguchi()
        Dim I, J As Integer
        ' wxa and wya hold the insertion point read from the matched row and are converted to
        ' Single on assignment.
        Dim wxa, wya As Single
        ' Here Z only flags that a matching row was found; it does not count rows.
        Dim Z As Integer
        Dim zmcwd As String = ""
        If ma.mh.LineCount > 0 And ma.mh.TakakuYukaCount > 0 Then
            For I = 1 To ma.mh.TakakuYukaCount
                Z = 0
                ' zmcwd is reset for each group, so a row whose text is rejected below writes an
                ' empty string instead of the previous group's text.
                zmcwd = ""
                For J = 1 To ma.mh.LineCount
                    If ma.mh.CadData(J, 9) = I And ma.mh.CadData(J, 8) = selectedLevel And ma.mh.CadData(J, 0) = 500 Then
                        Z = 1
                        ' Text is kept only when Val reads it as 0, meaning it does not start with
                        ' a nonzero number: "AB" and "0" pass, while "12A" reads as 12 and is
                        ' dropped, leaving an empty string.
                        If Val(ma.mh.CadData(J, 5)) = 0 Then
                            zmcwd = ma.mh.CadData(J, 5)
                        End If
                        ma.mh.SitumeiHyoji = ma.mh.CadData(J, 14)
                        wxa = ma.mh.CadData(J, 12)
                        wya = ma.mh.CadData(J, 13)
                        Exit For
                    End If
                Next
                ' A group with no matching row writes nothing.
                If Z = 0 Then
                Else
                    If ma.mh.SitumeiHyoji = 1 Then Continue For '垂れ壁無しの場合にはデータ出力しない
                    PrintLine(dxfFileNumber, ma.ml.oiz())
                    PrintLine(dxfFileNumber, ma.ml.oio())
                    PrintLine(dxfFileNumber, ma.ml.kzp())
                    PrintLine(dxfFileNumber, ma.ml.oir())
                    PrintLine(dxfFileNumber, ma.ml.oja())
                    PrintLine(dxfFileNumber, ma.ml.oif())
                    ' X starts from the stored point rather than a box centre and is shifted by
                    ' DxfWidthX(0) and 100 per character; empty text gives exactly
                    ' wxa-DxfWidthX(0).
                    PrintLine(dxfFileNumber, wxa - ma.mh.DxfWidthX(0) - Len(zmcwd) * 200 / 2)
                    PrintLine(dxfFileNumber, ma.ml.oig())
                    ' Y is the stored point less DxfWidthY(0) and 125, the same offsets the
                    ' box-based subs use.
                    PrintLine(dxfFileNumber, wya - ma.mh.DxfWidthY(0) - 125)
                    PrintLine(dxfFileNumber, ma.ml.oih())
                    PrintLine(dxfFileNumber, ma.ml.ojb())
                    PrintLine(dxfFileNumber, ma.ml.oii())
                    PrintLine(dxfFileNumber, zmcwd)
                    PrintLine(dxfFileNumber, ma.ml.oix())
                    If ma.mh.DxfCADType = 1 Then
                        PrintLine(dxfFileNumber, ma.ml.kfb())
                    Else
                        PrintLine(dxfFileNumber, ma.ml.ªЩ())
                    End If
                    PrintLine(dxfFileNumber, ma.ml.oiy())
                    PrintLine(dxfFileNumber, ma.ml.kfb())
                    PrintLine(dxfFileNumber, ma.ml.oiv())
                End If
            Next
        End If
    End Sub
End Class
