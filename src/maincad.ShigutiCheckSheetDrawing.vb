' Draws a check-sheet image into ShigutiSubBord as one or two ruled tables. Each table has a
' 100-pixel label column and one 40-pixel column per entry from 1 to mh.KenkokuSetugoCount. Each
' row prints a label taken from ml, then loops over the columns and reads fields of
' mh.KenkokuSetugo1 or mh.KenkokuSetugo2, printing only where the entry's field 15 passes the
' ml.lnv test. When the axis and width conditions on mh select the through-axis case, the first
' table shows KenkokuSetugo1 values and the routine ends there. Otherwise the first table shows
' KenkokuSetugo2 values, and a second table of KenkokuSetugo1 values follows with a closing
' comparison row. The vertical position flows through Y0, while Y2 keeps each table's top edge for
' the vertical rules.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Drawing surface for the bitmap that DrawShigutiCheckSheet builds. It is created from the new
    ''' image partway through the routine and disposed at JmpEnd, so it is used only inside that
    ''' call.
    ''' </summary>
    Private ShigutiGraphics As Graphics

    ''' <summary>
    ''' Rebuilds the whole sheet from scratch on each call: it resizes the board, swaps in a fresh
    ''' bitmap and redraws every row. Entries are read at indexes 1 to KenkokuSetugoCount, using
    ''' fields 0 and 6 to 15 and fields 19 and 20 of the two arrays, so both arrays must be filled
    ''' for that range before the call.
    ''' </summary>
    Private Sub DrawShigutiCheckSheet()
        ' Becomes 1 when any column of the second table is highlighted, and that decides whether
        ' the ml.osl note is printed under the second table.
        Dim kara As Integer = 0
        ' kabe1 is the KanaITIRAN index found for the KenkokuSetugo1 field-13 value in the final
        ' comparison row, or 11 when nothing matches.
        Dim kabe1 As Integer = 0
        ' kabe is the KanaITIRAN index found for the KenkokuSetugo2 field-13 value, or 0 when
        ' nothing matches.
        Dim kabe As Integer = 0
        ' One-based column index: column k spans x = 100+(k-1)*40 to 100+k*40, so its right edge
        ' is 100+k*40.
        Dim hosain As Integer
        ' Fill for highlighted columns. The Kaidate = 2 exit disposes it, and so does the cleanup
        ' at JmpFree.
        Dim brus As New SolidBrush(ColorTranslator.FromOle(RGB(255, 208, 255)))
        Dim fonts As Font
        Dim sizef1 As SizeF
        Dim X1, Y1 As Single
        ' Declared as Object, so the arithmetic on them is late-bound under Option Strict Off. Y0
        ' is the running y coordinate and Y2 remembers the top rule of the table being drawn.
        Dim Y0, Y2 As Object
        Dim bar As String
        ' Records which array the current column's label came from (1 or 2), so that the field-8
        ' test after Jmp reads the same array.
        Dim barType As Object
        ' msgs and msgt hold the field-15 text of KenkokuSetugo2 and KenkokuSetugo1 for the
        ' current column. They stay "" whenever that text parses to a nonzero number.
        Dim msgs As String = ""
        Dim msgt As String = ""

        ' Any runtime error inside the routine makes execution continue with the next statement
        ' instead of leaving the routine.
        On Error Resume Next
        Call ted() '検討書切り替え
        ShigutiSubBord.Visible = True
        ShigutiSubBord.BackColor = Color.White
        ' Width reserves 100 pixels on the right beyond the table's right edge at 100+n*40. For
        ' example, n = 3 gives a 320-pixel board with the table ending at x = 220.
        ShigutiSubBord.Width = 200 + mh.KenkokuSetugoCount * 40

        ' 215 pixels holds one table: heading at y 4, top rule at 21, then eight 20-pixel rows
        ' ending at 181, and a note at 186. 500 pixels also fits the second table, whose eleven
        ' rows end at 448. This test covers only JikuHyoji 1 and 2.
        If (mh.JikuHyoji = 1 And mh.XWidth2(0) = mh.XWidth2(1) And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 2 And mh.YWidth2(0) = mh.YWidth2(1) And mh.HariYWidth2 = 0) Then
            ShigutiSubBord.Height = 215
        Else
            ShigutiSubBord.Height = 500
        End If


        ' For Kaidate = 2 nothing is drawn. The board stays visible at its new size, while the
        ' main board is hidden.
        If mh.Kaidate = 2 Then
            '直行・部分
            ShigutiMainBord.Visible = False
            brus.Dispose()
            Exit Sub
        End If

        ' The font is created only after the early exit above, so that exit has only the brush to
        ' dispose.
        fonts = New Font(ml.Ό, 9, FontStyle.Regular)
        Dim sf As New StringFormat()

        '描画先とするImageオブジェクトを作成する
        If ShigutiSubBord.Width < 10 Then GoTo JmpFree
        If ShigutiSubBord.Height < 10 Then GoTo JmpFree

        ' The bitmap matches the board size exactly, so anything drawn past the computed height or
        ' width is clipped.
        Dim canvas As New Bitmap(ShigutiSubBord.Width, ShigutiSubBord.Height)

        'ImageオブジェクトのGraphicsオブジェクトを作成する
        Dim oldImage As Image = ShigutiSubBord.Image
        ShigutiSubBord.Image = canvas
        If oldImage IsNot Nothing Then oldImage.Dispose()

        ' Drawing targets the board's Image, which is the canvas just assigned.
        ShigutiGraphics = Graphics.FromImage(ShigutiSubBord.Image)
        ShigutiGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit


        ' The heading is ml.oro for the through-axis cases and ml.orp otherwise. The choice is
        ' kept in midasi and decides later which note appears under the first table. The JikuHyoji
        ' = 3 test here does not look at HariXWidth2 or HariYWidth2.
        If mh.JikuHyoji = 1 And mh.XWidth2(0) = mh.XWidth2(1) And mh.HariXWidth2 = 0 Then
            Y0 = 4
            bar = ml.oro()

        ElseIf mh.JikuHyoji = 2 And mh.YWidth2(0) = mh.YWidth2(1) And mh.HariYWidth2 = 0 Then
            Y0 = 4
            bar = ml.oro()
        ElseIf mh.JikuHyoji = 3 And ((mh.NanameSinData(mh.NTori, 0) = 3 And mh.XWidth2(0) = mh.XWidth2(1)) Or (mh.NanameSinData(mh.NTori, 0) = 4 And mh.YWidth2(0) = mh.YWidth2(1))) Then
            'X方向通り・左
            Y0 = 4
            bar = ml.oro()


        Else
            Y0 = 4
            bar = ml.orp()

        End If

        ' Kept apart from bar because bar is reused for every cell. The note lookup at the end
        ' compares midasi with ml.orp and ml.oro.
        Dim midasi As String = bar
        ' The measured size is not used for the heading; the heading is drawn with its top-left
        ' corner at (17, 4).
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)


        If mh.JikuHyoji = 1 And mh.XWidth2(0) = mh.XWidth2(1) And mh.HariXWidth2 = 0 Then
            'X方向通り・左

        ElseIf mh.JikuHyoji = 2 And mh.YWidth2(0) = mh.YWidth2(1) And mh.HariYWidth2 = 0 Then
            'Y方向通り・左

        ElseIf mh.JikuHyoji = 3 And ((mh.NanameSinData(mh.NTori, 0) = 3 And mh.XWidth2(0) = mh.XWidth2(1)) Or (mh.NanameSinData(mh.NTori, 0) = 4 And mh.YWidth2(0) = mh.YWidth2(1))) Then
            'X方向通り・左
        Else
            ' The highlight is drawn before any text or rule, so later drawing lands on top of it.
            ' It uses KenkokuSetugo2 field 19, and only in the non-through-axis case.
            If mh.KenkokuSetugoCount > 0 Then
                'X方向'通り・間柱あり
                For hosain = 1 To mh.KenkokuSetugoCount
                    If mh.KenkokuSetugo2(hosain, 19) = 1 Then
                        Dim rect1 As Rectangle
                        '選択色
                        rect1.X = 100 + (hosain - 1) * 40
                        ' With Y0 = 4 this is 21, the top rule. The 160-pixel height covers the
                        ' eight 20-pixel rows down to the bottom rule at 181.
                        rect1.Y = Y0 + 17
                        rect1.Width = 40
                        rect1.Height = 160
                        ShigutiGraphics.FillRectangle(brus, rect1)
                    End If
                Next
            End If

        End If

        ' Moves from the heading line to the table's top rule.
        Y0 = Y0 + 17


        ' Y2 keeps the top edge so the vertical rules drawn after the last row can span the whole
        ' table.
        Y2 = Y0
        ' Every horizontal rule runs from the left border at x = 10 to the last column's right
        ' edge at 100+n*40.
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '***********************************************************************************************
        '***********************************************************************************************
        Y0 = Y0 + 10
        ' Each row follows one pattern: Y0 moves 10 pixels to the row's text center, cells are
        ' drawn, then Y0 moves 10 more to the rule below. That makes every row 20 pixels tall.
        bar = ml.orq()
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        ' Centers the text vertically on Y0. For example, a measured height of 14 at Y0 = 31 gives
        ' a top at y 24.
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

        If mh.KenkokuSetugoCount <> 0 Then
            ' barType is set to 0 once before the loop and is then overwritten by the label branch
            ' of each column that reaches Jmp.
            barType = 0
            'X方向間柱あり
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                ' Val is 0 for text with no leading number and for a zero value. Only then is
                ' field 15 kept for the ml.lnv comparison; a nonzero number leaves the column
                ' unmatched.
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                ' Through-axis case in X: labels and values come from KenkokuSetugo1, gated by
                ' msgt. The following ElseIf branches handle the Y through-axis case, then the X
                ' and Y cases that read KenkokuSetugo2 gated by msgs.
                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then

                        ' A zero in field 0 means there is no axis number to print. The label is
                        ' skipped, but the field-8 marker after Jmp is still checked.
                        If mh.KenkokuSetugo1(hosain, 0) = 0 Then
                            barType = 1
                            GoTo Jmp
                        End If

                        ' There are three ways to name the column. With the free-name menu
                        ' checked, field 20 is used, shown blank when it equals ml.kfb. With the
                        ' default menu checked, ml.kjh is prefixed to field 0. Otherwise XJikumei
                        ' decides between the prefixed form, the bare number, or the name built by
                        ' JikumeiHenko.
                        If 任意軸名ToolStripMenuItem.Checked = True Then
                            '任意軸名
                            If mh.KenkokuSetugo1(hosain, 20) = ml.kfb Then
                                bar = ""
                            Else
                                bar = mh.KenkokuSetugo1(hosain, 20)
                            End If
                        ElseIf デフォルトToolStripMenuItem.Checked = True Then
                            bar = ml.kjh & mh.KenkokuSetugo1(hosain, 0)
                        Else
                            If mh.XJikumei = 0 Then
                                bar = ml.kjh & mh.KenkokuSetugo1(hosain, 0)
                            ElseIf mh.XJikumei = 3 Then
                                bar = mh.KenkokuSetugo1(hosain, 0)
                            Else
                                ' JikumeiHoko and JikumeiSuji must be set before JikumeiHenko
                                ' runs, because its result is read back from JikuNameHen.
                                ' JikumeiHoko is 1 for the X direction here and 2 in the Y
                                ' branches.
                                mh.JikumeiHoko = 1
                                mh.JikumeiSuji = mh.KenkokuSetugo1(hosain, 0)
                                mh.JikumeiHenko()
                                bar = mh.JikuNameHen
                            End If
                        End If

                        barType = 1

                    Else
                        ' An unmatched column gets no label and no marker. Jumping to JmpE goes
                        ' straight to the next column.
                        GoTo JmpE
                    End If

                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then

                        ' The Y branch mirrors the X branch, but uses prefix ml.kji, setting
                        ' YJikumei and JikumeiHoko = 2.
                        If mh.KenkokuSetugo1(hosain, 0) = 0 Then
                            barType = 1
                            GoTo Jmp
                        End If

                        If 任意軸名ToolStripMenuItem.Checked = True Then
                            '任意軸名
                            If mh.KenkokuSetugo1(hosain, 20) = ml.kfb Then
                                bar = ""
                            Else
                                bar = mh.KenkokuSetugo1(hosain, 20)
                            End If
                        ElseIf デフォルトToolStripMenuItem.Checked = True Then
                            bar = ml.kji & mh.KenkokuSetugo1(hosain, 0)
                        Else
                            If mh.YJikumei = 0 Then
                                bar = ml.kji & mh.KenkokuSetugo1(hosain, 0)
                            ElseIf mh.YJikumei = 3 Then
                                bar = mh.KenkokuSetugo1(hosain, 0)
                            Else
                                mh.JikumeiHoko = 2
                                mh.JikumeiSuji = mh.KenkokuSetugo1(hosain, 0)
                                mh.JikumeiHenko()
                                bar = mh.JikuNameHen
                            End If
                        End If

                        barType = 1

                    Else
                        GoTo JmpE
                    End If
                ElseIf mh.JikuHyoji = 1 Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3) Then
                    'X方向通り・斜め
                    '上階チェックなし
                    If msgs = ml.lnv Then

                        ' For the non-through-axis cases the label comes from KenkokuSetugo2, and
                        ' the column is gated by msgs rather than msgt.
                        If mh.KenkokuSetugo2(hosain, 0) = 0 Then
                            barType = 2
                            GoTo Jmp
                        End If

                        If 任意軸名ToolStripMenuItem.Checked = True Then
                            '任意軸名
                            If mh.KenkokuSetugo2(hosain, 20) = ml.kfb Then
                                bar = ""
                            Else
                                bar = mh.KenkokuSetugo2(hosain, 20)
                            End If
                        ElseIf デフォルトToolStripMenuItem.Checked = True Then
                            bar = ml.kjh & mh.KenkokuSetugo2(hosain, 0)
                        Else
                            If mh.XJikumei = 0 Then
                                bar = ml.kjh & mh.KenkokuSetugo2(hosain, 0)
                            ElseIf mh.XJikumei = 3 Then
                                bar = mh.KenkokuSetugo2(hosain, 0)
                            Else
                                mh.JikumeiHoko = 1
                                mh.JikumeiSuji = mh.KenkokuSetugo2(hosain, 0)
                                mh.JikumeiHenko()
                                bar = mh.JikuNameHen
                            End If
                        End If

                        barType = 2


                    Else
                        GoTo JmpE
                    End If

                ElseIf mh.JikuHyoji = 2 Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4) Then
                    'Y方向通り
                    If msgs = ml.lnv Then

                        ' Same as the X branch above, but for the Y direction with prefix ml.kji
                        ' and JikumeiHoko = 2.
                        If mh.KenkokuSetugo2(hosain, 0) = 0 Then
                            barType = 2
                            GoTo Jmp
                        End If

                        If 任意軸名ToolStripMenuItem.Checked = True Then
                            '任意軸名
                            If mh.KenkokuSetugo2(hosain, 20) = ml.kfb Then
                                bar = ""
                            Else
                                bar = mh.KenkokuSetugo2(hosain, 20)
                            End If
                        ElseIf デフォルトToolStripMenuItem.Checked = True Then
                            bar = ml.kji & mh.KenkokuSetugo2(hosain, 0)
                        Else
                            If mh.YJikumei = 0 Then
                                bar = ml.kji & mh.KenkokuSetugo2(hosain, 0)
                            ElseIf mh.YJikumei = 3 Then
                                bar = mh.KenkokuSetugo2(hosain, 0)
                            Else
                                mh.JikumeiHoko = 2
                                mh.JikumeiSuji = mh.KenkokuSetugo2(hosain, 0)
                                mh.JikumeiHenko()
                                bar = mh.JikuNameHen
                            End If
                        End If

                        barType = 2

                    Else
                        GoTo JmpE
                    End If
                End If

                ' Labels are centered in their column. The left edge is the column's right edge
                ' minus half of (text width + 40).
                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                X1 = (hosain * 40 + 100)
                ' For example, column 2 with a 24-pixel label: the right edge is 180, Int(64)/2 =
                ' 32, so X1 = 148. The text then spans 148 to 172, centered in the cell from 140
                ' to 180.
                X1 = X1 - Int(sizef1.Width + 40) / 2
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

' Reached after a label is drawn, or directly when field 0 is zero. In both cases barType already
' names the array to test.
Jmp:

                If barType = 1 Then
                    ' The marker is placed 20 pixels above the row center. In the first row that
                    ' is y 11, inside the heading band above the top rule at 21, and centered in
                    ' the column like the label.
                    If mh.KenkokuSetugo1(hosain, 8) = 0.8 Then
                        '取合い
                        bar = ml.kjb
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100)
                        X1 = X1 - Int(sizef1.Width + 40) / 2
                        Y1 = Y0 - 20 - Int(sizef1.Height / 2)
                        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                    End If

                ElseIf barType = 2 Then
                    ' Same marker for KenkokuSetugo2 columns, driven by that array's field 8.
                    If mh.KenkokuSetugo2(hosain, 8) = 0.8 Then
                        '取合い
                        bar = ml.kjb
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100)
                        X1 = X1 - Int(sizef1.Width + 40) / 2
                        Y1 = Y0 - 20 - Int(sizef1.Height / 2)
                        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                    End If

                End If
' Target for unmatched columns, which skip both the label and the marker.
JmpE:
            Next hosain


        End If

        Y0 = Y0 + 10
        ' Closes the label row. The next rows print numeric fields 6 through 10 formatted with
        ' ml.kfa.
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '***********************************************************************************************************************
        '***********************************************************************************************************************
        Y0 = Y0 + 10

        ' The row label depends on the through-axis test, as in the first row. The values below
        ' follow the same array choice: KenkokuSetugo1 for through-axis cases, KenkokuSetugo2
        ' otherwise.
        If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
            'X方向通り・通り芯/上階
            bar = ml.orr
        ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
            'Y方向通り・通り芯/上階
            bar = ml.orr
        Else
            bar = ml.ors
        End If

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        ' With no columns only the row label is drawn. The For loop would not run anyway when the
        ' count is zero.
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then
                        ' Field 6 is formatted with the ml.kfa format string.
                        bar = Format(mh.KenkokuSetugo1(hosain, 6), ml.kfa)
                    Else
                        GoTo Jmp0
                    End If
                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo1(hosain, 6), ml.kfa)
                    Else
                        GoTo Jmp0
                    End If
                Else
                    '間柱
                    If msgs = ml.lnv Then
                        ' In the non-through-axis case the value comes from KenkokuSetugo2 field 6
                        ' and is gated by msgs.
                        bar = Format(mh.KenkokuSetugo2(hosain, 6), ml.kfa)
                    Else
                        GoTo Jmp0
                    End If
                End If

                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                ' Numbers are right-aligned to the column's right edge. For example, column 3 with
                ' a 20-pixel string gives X1 = 220 - 20 = 200.
                X1 = (hosain * 40 + 100) - sizef1.Width
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
' Unmatched columns leave their cell blank.
Jmp0:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '************************************************************************************************************************
        '************************************************************************************************************************
        Y0 = Y0 + 10
        ' This label does not vary with the axis case; the cells show field 7.
        bar = ml.ort
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo1(hosain, 7), ml.kfa)
                    Else
                        GoTo Jmp1
                    End If
                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo1(hosain, 7), ml.kfa)
                    Else
                        GoTo Jmp1
                    End If
                Else
                    '間柱
                    If msgs = ml.lnv Then
                        ' Non-through-axis value for this row: KenkokuSetugo2 field 7.
                        bar = Format(mh.KenkokuSetugo2(hosain, 7), ml.kfa)
                    Else
                        GoTo Jmp1
                    End If
                End If

                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                X1 = (hosain * 40 + 100) - sizef1.Width
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
Jmp1:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '*****************************************************************************************************************************
        '*****************************************************************************************************************************
        Y0 = Y0 + 10

        ' The label choice pairs ml.oru with the through-axis case and ml.orv otherwise. The cells
        ' show field 8, the same field that drives the marker.
        If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
            bar = ml.oru
        ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
            bar = ml.oru
        Else
            bar = ml.orv
        End If

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then
                        ' Field 8 formatted with ml.kfa. The marker test compares this raw field
                        ' with 0.8.
                        bar = Format(mh.KenkokuSetugo1(hosain, 8), ml.kfa)
                    Else
                        GoTo Jmp2
                    End If
                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo1(hosain, 8), ml.kfa)
                    Else
                        GoTo Jmp2
                    End If
                Else
                    '間柱
                    If msgs = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo2(hosain, 8), ml.kfa)
                    Else
                        GoTo Jmp2
                    End If
                End If

                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                X1 = (hosain * 40 + 100) - sizef1.Width
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
Jmp2:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '**************************************************************************************************************************
        '**************************************************************************************************************************
        Y0 = Y0 + 10

        ' ml.orw and ml.orx pair with the through-axis test. The cells show field 9.
        If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
            bar = ml.orw
        ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
            bar = ml.orw
        Else
            bar = ml.orx
        End If

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then
                        ' Field 9 formatted with ml.kfa.
                        bar = Format(mh.KenkokuSetugo1(hosain, 9), ml.kfa)
                    Else
                        GoTo Jmp3
                    End If
                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo1(hosain, 9), ml.kfa)
                    Else
                        GoTo Jmp3
                    End If
                Else
                    '間柱
                    If msgs = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo2(hosain, 9), ml.kfa)
                    Else
                        GoTo Jmp3
                    End If
                End If

                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                X1 = (hosain * 40 + 100) - sizef1.Width
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
Jmp3:
            Next hosain

        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '*******************************************************************************************************************************
        '*******************************************************************************************************************************
        Y0 = Y0 + 10

        ' ml.ory and ml.orz pair with the through-axis test. The cells show field 10.
        If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
            bar = ml.ory
        ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
            bar = ml.ory
        Else
            bar = ml.orz
        End If

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then
                        ' Field 10 formatted with ml.kfa.
                        bar = Format(mh.KenkokuSetugo1(hosain, 10), ml.kfa)
                    Else
                        GoTo Jmp4
                    End If
                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo1(hosain, 10), ml.kfa)
                    Else
                        GoTo Jmp4
                    End If
                Else
                    '間柱
                    If msgs = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo2(hosain, 10), ml.kfa)
                    Else
                        GoTo Jmp4
                    End If
                End If

                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                X1 = (hosain * 40 + 100) - sizef1.Width
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
Jmp4:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '**************************************************************************************************************************
        '**************************************************************************************************************************
        Y0 = Y0 + 10
        ' This row shows field 12 with its own format string, ml.җ.
        bar = ml.osa
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then
                        ' Position is measured with ml.luy appended, but only the number is drawn.
                        ' The number therefore ends the width of ml.luy short of the right edge,
                        ' matching where it would sit if the suffix were printed.
                        bar = Format(mh.KenkokuSetugo1(hosain, 12), ml.җ) & ml.luy
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100) - sizef1.Width
                        Y1 = Y0 - Int(sizef1.Height / 2)
                        ' bar is replaced after measuring, so the DrawString after the If prints
                        ' the number alone at the position computed with the suffix.
                        bar = Format(mh.KenkokuSetugo1(hosain, 12), ml.җ)
                    Else
                        GoTo jmp6
                    End If
                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo1(hosain, 12), ml.җ) & ml.luy
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100) - sizef1.Width
                        Y1 = Y0 - Int(sizef1.Height / 2)
                        bar = Format(mh.KenkokuSetugo1(hosain, 12), ml.җ)
                    Else
                        GoTo jmp6
                    End If
                Else
                    '間柱
                    If msgs = ml.lnv Then
                        bar = Format(mh.KenkokuSetugo2(hosain, 12), ml.җ) & ml.luy
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100) - sizef1.Width
                        Y1 = Y0 - Int(sizef1.Height / 2)
                        bar = Format(mh.KenkokuSetugo2(hosain, 12), ml.җ)
                    Else
                        GoTo jmp6
                    End If
                End If

                ' A single draw serves all three branches. Unmatched columns jump past it.
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
jmp6:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)


        '**************************************************************************************************************************
        '**************************************************************************************************************************
        Y0 = Y0 + 10
        ' This row prints field 13 as text rather than as a formatted number.
        bar = ml.osb
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
                    'X方向通り・通り芯/上階
                    '上階チェックなし
                    If msgt = ml.lnv Then
                        ' Field 13 is drawn centered in its column, like the axis labels, rather
                        ' than right-aligned. Each branch draws its own cell, so unmatched columns
                        ' simply fall through.
                        bar = mh.KenkokuSetugo1(hosain, 13)
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100) - (Int(sizef1.Width + 40) / 2)
                        Y1 = Y0 - Int(sizef1.Height / 2)
                        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                    End If
                ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
                    'Y方向通り・通り芯/上階
                    If msgt = ml.lnv Then
                        bar = mh.KenkokuSetugo1(hosain, 13)
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100) - (Int(sizef1.Width + 40) / 2)
                        Y1 = Y0 - Int(sizef1.Height / 2)
                        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                    End If

                Else
                    '間柱
                    If msgs = ml.lnv Then
                        bar = mh.KenkokuSetugo2(hosain, 13)
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100) - (Int(sizef1.Width + 40) / 2)
                        Y1 = Y0 - Int(sizef1.Height / 2)
                        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                    End If

                End If


            Next hosain
        End If

        Y0 = Y0 + 10
        ' This is the bottom rule of the first table, at y 181 when the heading starts at 4.
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '**************************************************************************************************************************
        '**************************************************************************************************************************
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y2, 10, Y0)
        ' Vertical rules run from Y2 to Y0: x = 10 just above, x = 100 for the label column's
        ' right side, then one line per column right edge.
        ShigutiGraphics.DrawLine(Pens.Black, 100, Y2, 100, Y0)

        'X方向間柱
        For hosain = 1 To mh.KenkokuSetugoCount
            ' For example, with n = 3 the column lines fall at x = 140, 180 and 220.
            ShigutiGraphics.DrawLine(Pens.Black, 100 + (hosain * 40), Y2, 100 + (hosain * 40), Y0)
        Next hosain

        ' The note under the first table uses the heading chosen at the top. An ml.orp heading
        ' reads NchiHosei(2); an ml.oro heading reads NchiHosei(0) or NchiHosei(1), depending on
        ' Kaidate.
        If midasi = ml.orp Then
            ' A value of exactly 1 prints no note. Any other value is formatted with ml.kfa
            ' between the ml.osc and ml.osd strings.
            If Val(mh.NchiHosei(2)) = 1 Then
                GoTo Jmp7
            Else
                bar = ml.osc & Format(Val(mh.NchiHosei(2)), ml.kfa) & ml.osd
            End If
        ElseIf midasi = ml.oro Then

            ' The note text pairs are ml.ose with ml.osf for Kaidate 0, and ml.osg with ml.osh for
            ' Kaidate 1.
            If mh.Kaidate = 0 Then
                If Val(mh.NchiHosei(0)) = 1 Then
                    GoTo Jmp7
                Else
                    bar = ml.ose & Format(Val(mh.NchiHosei(0)), ml.kfa) & ml.osf
                End If
            ElseIf mh.Kaidate = 1 Then
                If Val(mh.NchiHosei(1)) = 1 Then
                    GoTo Jmp7
                Else
                    bar = ml.osg & Format(Val(mh.NchiHosei(1)), ml.kfa) & ml.osh
                End If
            End If
        End If

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        ' The note sits 5 pixels below the bottom rule, flush with the label column's text at x =
        ' 17.
        Y1 = Y0 + 5
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
' Reached after the note is drawn or when the note is skipped.
Jmp7:


        ' Through-axis cases end here. Their first table already showed the KenkokuSetugo1 values,
        ' so no second table is drawn.
        If ((mh.JikuHyoji = 1 And mh.HariXWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) And mh.XWidth2(0) = mh.XWidth2(1) Then
            GoTo JmpEnd
        ElseIf ((mh.JikuHyoji = 2 And mh.HariYWidth2 = 0) Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) And mh.YWidth2(0) = mh.YWidth2(1) Then
            GoTo JmpEnd
        End If


        '金物選択あり
        kara = 0

        ' The second table highlights by KenkokuSetugo1 field 19, while the first table used
        ' KenkokuSetugo2 field 19. kara records that at least one column was filled.
        If mh.KenkokuSetugoCount > 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount

                If mh.KenkokuSetugo1(hosain, 19) = 1 Then

                    Dim rect1 As Rectangle
                    '選択色
                    kara = 1
                    rect1.X = 100 + (hosain - 1) * 40
                    ' Y0 is still the first table's bottom rule, so Y0+47 is the second table's
                    ' top rule. For example, 181+47 = 228, and the height of 220 spans its eleven
                    ' 20-pixel rows.
                    rect1.Y = Y0 + 47
                    rect1.Width = 40
                    rect1.Height = 220
                    ShigutiGraphics.FillRectangle(brus, rect1)
                End If

            Next hosain
        End If
        ' Leaves a 30-pixel gap below the first table for its note. The second heading is drawn at
        ' the new Y0.
        Y0 = Y0 + 30
        ' The second heading is always ml.oro, whatever heading the first table used.
        bar = ml.oro
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)


        Y0 = Y0 + 17
        ' Y2 is reset to the second table's top rule, so its vertical rules start there and not at
        ' the first table's top.
        Y2 = Y0
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '***********************************************************************************************
        '***********************************************************************************************
        Y0 = Y0 + 10
        ' The second table reads only KenkokuSetugo1 and is gated only by msgt.
        bar = ml.orq()
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            'X方向間柱
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                'X方向基準で検討

                If msgt = ml.lnv Then
                    ' A zero field 0 skips the label, but the field-8 marker below is still
                    ' checked.
                    If mh.KenkokuSetugo1(hosain, 0) = 0 Then
                        GoTo Jmp20
                    End If


                    ' The naming rules match the first table: the X direction uses ml.kjh,
                    ' XJikumei and JikumeiHoko = 1; the Y direction uses ml.kji, YJikumei and
                    ' JikumeiHoko = 2.
                    If (mh.JikuHyoji = 1 Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 3)) Then

                        If 任意軸名ToolStripMenuItem.Checked = True Then
                            '任意軸名
                            If mh.KenkokuSetugo1(hosain, 20) = ml.kfb Then
                                bar = ""
                            Else
                                bar = mh.KenkokuSetugo1(hosain, 20)
                            End If
                        ElseIf デフォルトToolStripMenuItem.Checked = True Then
                            bar = ml.kjh & mh.KenkokuSetugo1(hosain, 0)
                        Else
                            If mh.XJikumei = 0 Then
                                bar = ml.kjh & mh.KenkokuSetugo1(hosain, 0)
                            ElseIf mh.XJikumei = 3 Then
                                bar = mh.KenkokuSetugo1(hosain, 0)
                            Else
                                mh.JikumeiHoko = 1
                                mh.JikumeiSuji = mh.KenkokuSetugo1(hosain, 0)
                                mh.JikumeiHenko()
                                bar = mh.JikuNameHen
                            End If
                        End If

                    ElseIf (mh.JikuHyoji = 2 Or (mh.JikuHyoji = 3 And mh.NanameSinData(mh.NTori, 0) = 4)) Then

                        If 任意軸名ToolStripMenuItem.Checked = True Then
                            '任意軸名
                            If mh.KenkokuSetugo1(hosain, 20) = ml.kfb Then
                                bar = ""
                            Else
                                bar = mh.KenkokuSetugo1(hosain, 20)
                            End If
                        ElseIf デフォルトToolStripMenuItem.Checked = True Then
                            bar = ml.kji & mh.KenkokuSetugo1(hosain, 0)
                        Else
                            If mh.YJikumei = 0 Then
                                bar = ml.kji & mh.KenkokuSetugo1(hosain, 0)
                            ElseIf mh.YJikumei = 3 Then
                                bar = mh.KenkokuSetugo1(hosain, 0)
                            Else
                                mh.JikumeiHoko = 2
                                mh.JikumeiSuji = mh.KenkokuSetugo1(hosain, 0)
                                mh.JikumeiHenko()
                                bar = mh.JikuNameHen
                            End If
                        End If

                    End If
                Else
                    ' Unmatched columns skip both the label and the marker.
                    GoTo Jmp20e
                End If

                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                ' Centering works as in the first table: right edge minus half of (text width +
                ' 40).
                X1 = (hosain * 40 + 100) - Int(sizef1.Width + 40) / 2
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

Jmp20:

                ' The marker is placed 20 pixels above the row center, in the band between the
                ' heading and the top rule.
                If mh.KenkokuSetugo1(hosain, 8) = 0.8 Then
                    '取合い
                    bar = ml.kjb
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100)
                    X1 = X1 - Int(sizef1.Width + 40) / 2
                    Y1 = Y0 - 20 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                End If
Jmp20e:
            Next hosain


        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '***********************************************************************************************************************
        '***********************************************************************************************************************
        Y0 = Y0 + 10
        ' Row labels are fixed in this table because only the non-through-axis case reaches it.
        bar = ml.orr

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                ' Fields 6 to 10 in the rows that follow are right-aligned at each column's right
                ' edge, with the ml.kfa format.
                If msgt = ml.lnv Then

                    bar = Format(mh.KenkokuSetugo1(hosain, 6), ml.kfa)
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - sizef1.Width
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

                Else
                    GoTo jmp21
                End If
jmp21:
            Next hosain
        End If
        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '************************************************************************************************************************
        '************************************************************************************************************************
        Y0 = Y0 + 10
        bar = ml.ort
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then

                    bar = Format(mh.KenkokuSetugo1(hosain, 7), ml.kfa)
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - sizef1.Width
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

                Else
                    GoTo jmp22
                End If
jmp22:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '*****************************************************************************************************************************
        '*****************************************************************************************************************************
        Y0 = Y0 + 10
        bar = ml.oru
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then

                    bar = Format(mh.KenkokuSetugo1(hosain, 8), ml.kfa)
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - sizef1.Width
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

                Else
                    GoTo jmp23
                End If
jmp23:
            Next hosain
        End If
        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)


        '**************************************************************************************************************************
        '**************************************************************************************************************************
        Y0 = Y0 + 10
        bar = ml.orw

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then

                    bar = Format(mh.KenkokuSetugo1(hosain, 9), ml.kfa)
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - sizef1.Width
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

                Else
                    GoTo jmp24
                End If
jmp24:
            Next hosain
        End If
        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '*******************************************************************************************************************************
        '*******************************************************************************************************************************
        Y0 = Y0 + 10
        bar = ml.ory

        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then

                    bar = Format(mh.KenkokuSetugo1(hosain, 10), ml.kfa)
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - sizef1.Width
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

                Else
                    GoTo jmp25
                End If
jmp25:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '*************************************************************************************************************************
        '*************************************************************************************************************************
        Y0 = Y0 + 10
        ' This row shows field 11, which appears only in the second table.
        bar = ml.osi
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then
                    bar = Format(mh.KenkokuSetugo1(hosain, 11), ml.kfa)
                Else
                    GoTo Jmp26

                End If

                sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                X1 = (hosain * 40 + 100) - sizef1.Width
                Y1 = Y0 - Int(sizef1.Height / 2)
                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
jmp26:
            Next hosain

        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '**************************************************************************************************************************
        '**************************************************************************************************************************
        Y0 = Y0 + 10
        bar = ml.osa
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then
                    ' As in the first table, the number is positioned as if ml.luy followed it but
                    ' is drawn without the suffix.
                    bar = Format(mh.KenkokuSetugo1(hosain, 12), ml.җ) & ml.luy
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - sizef1.Width
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    bar = Format(mh.KenkokuSetugo1(hosain, 12), ml.җ)
                Else
                    GoTo jmp27
                End If

                ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
jmp27:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '**************************************************************************************************************************
        '**************************************************************************************************************************
        Y0 = Y0 + 10
        bar = ml.osb
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then
                    ' Field 13 is drawn as text, centered in the column.
                    bar = mh.KenkokuSetugo1(hosain, 13)
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - Int(sizef1.Width + 40) / 2
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                Else
                    GoTo jmp28
                End If
jmp28:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '**************************************************************************************************************************
        '**************************************************************************************************************************
        Y0 = Y0 + 10
        ' This row shows field 14 as text, centered like field 13.
        bar = ml.osj
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 17
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        If mh.KenkokuSetugoCount <> 0 Then
            For hosain = 1 To mh.KenkokuSetugoCount
                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                If msgt = ml.lnv Then
                    bar = mh.KenkokuSetugo1(hosain, 14)
                    sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                    X1 = (hosain * 40 + 100) - Int(sizef1.Width + 40) / 2
                    Y1 = Y0 - Int(sizef1.Height / 2)
                    ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                Else
                    GoTo jmp29
                End If
jmp29:
            Next hosain
        End If

        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        Y0 = Y0 + 10
        ' This label starts at the table's left border, x = 10, instead of the usual 17.
        bar = ml.osk
        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
        X1 = 10
        Y1 = Y0 - Int(sizef1.Height / 2)
        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)

        If mh.KenkokuSetugoCount > 0 Then


            'X方向間柱
            For hosain = 1 To mh.KenkokuSetugoCount
                msgs = ""
                If Val(mh.KenkokuSetugo2(hosain, 15)) = 0 Then
                    msgs = mh.KenkokuSetugo2(hosain, 15)
                End If

                msgt = ""
                If Val(mh.KenkokuSetugo1(hosain, 15)) = 0 Then
                    msgt = mh.KenkokuSetugo1(hosain, 15)
                End If

                ' A cell is considered only when both the KenkokuSetugo2 and the KenkokuSetugo1
                ' entries of the column match ml.lnv.
                If msgs = ml.lnv And msgt = ml.lnv Then

                    ' Finds the first index from 0 to 10 whose KanaITIRAN(0, index) equals
                    ' KenkokuSetugo2 field 13. A match jumps out with kabe holding that index.
                    For kabe = 0 To 10
                        If mh.KenkokuSetugo2(hosain, 13) = mh.KanaITIRAN(0, kabe) Then
                            GoTo Jmp30
                        End If
                    Next kabe
                    ' With no match, kabe is 0, so the kabe > kabe1 test below can never pass for
                    ' this column.
                    kabe = 0
Jmp30:

                    ' Same lookup for KenkokuSetugo1 field 13, with the result in kabe1.
                    For kabe1 = 0 To 10
                        If mh.KenkokuSetugo1(hosain, 13) = mh.KanaITIRAN(0, kabe1) Then
                            GoTo Jmp31
                        End If
                    Next kabe1
                    ' With no match, kabe1 is 11, above any index the first lookup can return, so
                    ' the test below fails.
                    kabe1 = 11
Jmp31:

                    '上階は下階より強くなることは、ないものとする 
                    If kabe > kabe1 Then
                        '上階の釘の色をつける
                        bar = ml.luy
                        ' The mark is drawn only when the KenkokuSetugo2 value appears later in
                        ' KanaITIRAN than the KenkokuSetugo1 value. For example, kabe = 4 and
                        ' kabe1 = 2 draws ml.luy followed by the KenkokuSetugo2 field 13, centered
                        ' in the column; 2 and 4 draws nothing.
                        bar = bar & mh.KenkokuSetugo2(hosain, 13)
                        sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
                        X1 = (hosain * 40 + 100)
                        X1 = X1 - Int(sizef1.Width + 40) / 2
                        Y1 = Y0 - Int(sizef1.Height / 2)
                        ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
                    End If

                End If

            Next hosain
        End If

        ' This is the bottom rule of the second table, at y 448 in the usual layout.
        Y0 = Y0 + 10
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y0, 100 + (mh.KenkokuSetugoCount * 40), Y0)

        '**************************************************************************************************************************
        '**************************************************************************************************************************
        ShigutiGraphics.DrawLine(Pens.Black, 10, Y2, 10, Y0)
        ' The left border at x = 10 is drawn just above; this adds the label column's right side,
        ' both from the second top rule Y2.
        ShigutiGraphics.DrawLine(Pens.Black, 100, Y2, 100, Y0)

        'X方向間柱
        For hosain = 1 To mh.KenkokuSetugoCount
            ' Column right edges for the second table, at the same x positions as in the first
            ' table.
            ShigutiGraphics.DrawLine(Pens.Black, 100 + (hosain * 40), Y2, 100 + (hosain * 40), Y0)
        Next hosain

        ' This note always reads NchiHosei(1), using ml.osg and ml.osh, and is skipped when the
        ' value is 1.
        If Val(mh.NchiHosei(1)) = 1 Then
        Else
            bar = ml.osg & Format(Val(mh.NchiHosei(1)), ml.kfa) & ml.osh
            sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
            X1 = 17
            Y1 = Y0 + 5
            ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        End If

        ' The ml.osl note is printed only when the second table highlighted a column.
        If kara = 1 Then
            bar = ml.osl
            sizef1 = ShigutiGraphics.MeasureString(bar, fonts, 1000, sf)
            X1 = 17
            ' The note goes 10 pixels lower when the NchiHosei(1) note above was printed at Y0+5,
            ' so the two do not overlap.
            If Val(mh.NchiHosei(1)) = 1 Then
                Y1 = Y0 + 10
            Else
                Y1 = Y0 + 20
            End If
            ShigutiGraphics.DrawString(bar, fonts, Brushes.Black, X1, Y1)
        End If

' Every path that created ShigutiGraphics reaches here, including the through-axis early end.
JmpEnd:
        ' Only the Graphics object is released; the canvas stays as the board's image.
        ShigutiGraphics.Dispose()
' Target for the too-small case, which never created ShigutiGraphics, so only the string format,
' font and brush are released.
JmpFree:
        sf.Dispose()
        fonts.Dispose()
        brus.Dispose()
    End Sub

End Class
