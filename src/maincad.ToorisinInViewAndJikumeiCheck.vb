' Draws dash-dot lines and their text labels from the rows of ma.mh.SinData onto CanvasGraphics.
' Each label is chosen from the menu state and from the XJikumei and YJikumei settings. thu first
' lets CheckNiniJikumeiSet fall back from 任意軸名ToolStripMenuItem when no row holds a usable name,
' then works out the drawing bounds from main_bord and the scale factor, then walks the rows once.
' Rows flagged for the current Kaisu are appended to imz, with ina as the running count. When
' PointStyle is 2, CollectCrossPoints runs last, after imz is filled.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    Private Sub thu()


        ' CheckNiniJikumeiSet may clear 任意軸名ToolStripMenuItem before any label is chosen, so it has to run before
        ' the loop.
        Call CheckNiniJikumeiSet()

        'スケールファクターをもとにフォントサイズを決定する

        Dim axisPos(4) As Integer
        Dim labelFont As System.Drawing.Font
        Dim bottomY As Integer
        Dim idx As Integer
        Dim topY As Integer
        Dim fontSize As Integer = 300
        ' The font size starts at 300 and shrinks in inverse proportion once the scale factor
        ' passes 0.04, with a floor of 1. For scaleFactor 0.08 it is Fix(300 * 0.04 / 0.08) = 150;
        ' at or below 0.04 it stays 300.
        If ma.mh.scaleFactor > 0.04 Then
            fontSize = Math.Max(1, Fix(fontSize * 0.04 / ma.mh.scaleFactor))
        End If
        labelFont = New System.Drawing.Font(ma.ml.kty(), fontSize, System.Drawing.FontStyle.Bold)

        Dim subname As String
        Dim newsolidBrush As System.Drawing.SolidBrush
        Dim newPen As System.Drawing.Pen
        Dim x As Single
        Dim y As Single

        Dim sf As System.Drawing.StringFormat
        sf = New System.Drawing.StringFormat()


        ' This first pen and brush are never drawn with: the loop disposes them on its first pass
        ' before creating the row's own.
        newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
        newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(245, 255, 255)))

        ' With no rows nothing is drawn, and only the CollectCrossPoints step below can run.
        If ma.mh.SinCount <> 0 Then
            Dim size As SizeF
            ' subname briefly holds the board width in drawing units as a string, and is reused
            ' for labels once the loop starts. A width of 600 at scaleFactor 0.1 gives "6000".
            subname = Int(main_bord.Width / ma.mh.scaleFactor)
            BoardPlanHeight = Int(main_bord.Height / ma.mh.scaleFactor)
            Dim leftX As Integer
            Dim rightX As Integer
            ' The x range is centred, then shifted by GentenX times the width. Width 6000 with
            ' GentenX 0 gives -3000 and 3000; GentenX 0.1 moves both by -600, to -3600 and 2400.
            leftX = Int(-CDbl(subname) / 2 - CDbl(subname) * ma.mh.GentenX)
            rightX = Int(CDbl(subname) / 2 - CDbl(subname) * ma.mh.GentenX)
            ' The height is handled the same way, using BoardPlanHeight and GentenY. Height 6000 with GentenY
            ' 0 gives topY 3000 and bottomY -3000.
            topY = Int(Me.BoardPlanHeight / 2 + Me.BoardPlanHeight * ma.mh.GentenY)
            bottomY = Int(-Me.BoardPlanHeight / 2 + Me.BoardPlanHeight * ma.mh.GentenY)

            ' ScaleHyoji 0 to 4 each have a scale-factor threshold, from 0.04 up to 0.06, above
            ' which the bounds stay as computed. Otherwise, including any other ScaleHyoji value,
            ' leftX and bottomY move inward by 45 / scaleFactor, which is 1500 units at
            ' scaleFactor 0.03.
            If ma.mh.ScaleHyoji = 0 And ma.mh.scaleFactor > 0.04 Then

            ElseIf ma.mh.ScaleHyoji = 1 And ma.mh.scaleFactor > 0.045 Then

            ElseIf ma.mh.ScaleHyoji = 2 And ma.mh.scaleFactor > 0.05 Then

            ElseIf ma.mh.ScaleHyoji = 3 And ma.mh.scaleFactor > 0.055 Then

            ElseIf ma.mh.ScaleHyoji = 4 And ma.mh.scaleFactor > 0.06 Then

            Else
                leftX = Int(leftX + 45 / ma.mh.scaleFactor)
                bottomY = Int(bottomY + 45 / ma.mh.scaleFactor)
            End If


            ' ina counts the imz rows written in this call. Each imz row holds a line's two
            ' endpoints in columns 1 to 4 and the Kaisu in column 8.
            ina = 0

            ' SinData columns used below: 0 is the row kind (1 vertical, 2 horizontal; other kinds
            ' draw nothing), 1 is x, and 2 is y. Columns 5 and 6 hold the second label for Kaisu 1
            ' and 2, column 8 holds the row's Kaisu (5 matches either), column 9 holds the label
            ' text, and columns 10 and 11 hold the flags for Kaisu 1 and 2. Column 18 holds the
            ' name used when 任意軸名ToolStripMenuItem is checked.
            For idx = 1 To ma.mh.SinCount
                newPen.Dispose()
                newsolidBrush.Dispose()

                If ma.mh.SinData(idx, 0) = 1 Then

                    ' A row belonging to the current Kaisu (or to 5) is red if its flag for that
                    ' Kaisu is set and blue if not. A row belonging to another Kaisu is green
                    ' (0,125,0).
                    If ma.mh.SinData(idx, 8) = ma.mh.Kaisu Or ma.mh.SinData(idx, 8) = 5 Then
                        If ma.mh.Kaisu = 1 And ma.mh.SinData(idx, 10) = 1 Then
                            newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        ElseIf ma.mh.Kaisu = 2 And ma.mh.SinData(idx, 11) = 1 Then
                            newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        Else
                            newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                            newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        End If
                    Else
                        newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 125, 0)))
                        newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                    End If
                    newPen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                    ' Lines are drawn only when WorkSentakuSyile is 8. With YukaKukakuHoko 2, only
                    ' flagged rows get a line and an imz entry; with 0, every vertical row gets a
                    ' line but none is recorded; other values draw no vertical line. The labels
                    ' below are drawn in every case.
                    If ma.mh.WorkSentakuSyile = 8 And ma.mh.YukaKukakuHoko = 2 Then
                        If ma.mh.Kaisu = 1 And ma.mh.SinData(idx, 10) = 1 Then
                            axisPos(1) = Int(Val(ma.mh.SinData(idx, 1)))
                            ' The line runs from bottomY + 910 to topY, while the imz entry stores
                            ' bottomY itself as its lower end.
                            CanvasGraphics.DrawLine(newPen, axisPos(1), bottomY + 910, axisPos(1), topY)

                            ina = ina + 1
                            imz(ina, 1) = Val(ma.mh.SinData(idx, 1)) : imz(ina, 2) = bottomY : imz(ina, 3) = Val(ma.mh.SinData(idx, 1)) : imz(ina, 4) = topY : imz(ina, 8) = ma.mh.Kaisu

                        ElseIf ma.mh.Kaisu = 2 And ma.mh.SinData(idx, 11) = 1 Then
                            axisPos(1) = Int(Val(ma.mh.SinData(idx, 1)))
                            CanvasGraphics.DrawLine(newPen, axisPos(1), bottomY + 910, axisPos(1), topY)

                            ina = ina + 1
                            imz(ina, 1) = Val(ma.mh.SinData(idx, 1)) : imz(ina, 2) = bottomY : imz(ina, 3) = Val(ma.mh.SinData(idx, 1)) : imz(ina, 4) = topY : imz(ina, 8) = ma.mh.Kaisu
                        End If

                    ElseIf ma.mh.WorkSentakuSyile = 8 And ma.mh.YukaKukakuHoko = 0 Then
                        axisPos(1) = Int(Val(ma.mh.SinData(idx, 1)))
                        CanvasGraphics.DrawLine(newPen, axisPos(1), bottomY + 910, axisPos(1), topY)

                    End If

                    ' With 任意軸名ToolStripMenuItem checked, column 18 is used as is, or an empty
                    ' label when it equals ma.ml.kfb(). With デフォルトToolStripMenuItem checked,
                    ' column 9 gets the ma.ml.kjh() prefix. Otherwise XJikumei decides.
                    If 任意軸名ToolStripMenuItem.Checked = True Then
                        If ma.mh.SinData(idx, 18) = ma.ml.kfb() Then
                            subname = ""
                        Else
                            subname = ma.mh.SinData(idx, 18)
                        End If
                    ElseIf デフォルトToolStripMenuItem.Checked = True Then
                        subname = ma.ml.kjh() & ma.mh.SinData(idx, 9)
                    Else
                        ' XJikumei 0 gives the same label as デフォルト, and 3 uses column 9 bare. Any
                        ' other value has JikumeiHenko convert column 9 with JikumeiHoko 1, and
                        ' the result is read back from JikuNameHen; these shared ma.mh fields keep
                        ' the values of the last conversion.
                        If ma.mh.XJikumei = 0 Then
                            subname = ma.ml.kjh() & ma.mh.SinData(idx, 9)

                        ElseIf ma.mh.XJikumei = 3 Then
                            subname = ma.mh.SinData(idx, 9)

                        Else
                            ma.mh.JikumeiHoko = 1
                            ma.mh.JikumeiSuji = ma.mh.SinData(idx, 9)
                            ma.mh.JikumeiHenko()
                            subname = ma.mh.JikuNameHen
                        End If
                    End If
                    ' CanvasGraphics is flipped on Y only around the text drawing, and y values
                    ' are negated to match. The second ScaleTransform(1, -1) undoes the flip,
                    ' because the two scales multiply to 1.
                    Me.CanvasGraphics.ScaleTransform(1, -1)

                    size = CanvasGraphics.MeasureString(subname, labelFont, 4000, sf)
                    ' The text is centred on the line's x: x 1200 with a 300-wide label gives
                    ' 1050. The 4000 passed to MeasureString is the layout width.
                    x = (Int(Val(ma.mh.SinData(idx, 1))) - Math.Round(size.Width / 2, 0))
                    y = -(bottomY)
                    ' In the flipped space the label box spans from -bottomY - height - 200 to
                    ' -bottomY - 200, so it ends 200 units short of bottomY. The second label
                    ' below uses 500, which puts it 300 units further away.
                    y = y - Math.Round(size.Height, 0) - 200
                    CanvasGraphics.DrawString(subname, labelFont, newsolidBrush, x, y)

                    Me.CanvasGraphics.ScaleTransform(1, -1)

                    ' A second label is drawn only for rows of the current Kaisu (or 5) whose
                    ' column 5 (Kaisu 1) or column 6 (Kaisu 2) is non-zero. Every other row jumps
                    ' to UweSaki, which ends the vertical branch.
                    If (ma.mh.SinData(idx, 8) = ma.mh.Kaisu Or ma.mh.SinData(idx, 8) = 5) Then
                        If ma.mh.Kaisu = 1 And ma.mh.SinData(idx, 5) <> 0 Then
                            If 任意軸名ToolStripMenuItem.Checked = True Then
                                If ma.mh.SinData(idx, 18) = ma.ml.kfb() Then
                                    subname = ""
                                Else
                                    subname = ma.mh.SinData(idx, 18)
                                End If
                            ElseIf デフォルトToolStripMenuItem.Checked = True Then
                                subname = ma.mh.SinData(idx, 5)
                            Else
                                ' Unlike the first label, XJikumei 0 and 3 both use the column
                                ' value with no prefix.
                                If ma.mh.XJikumei = 0 Or ma.mh.XJikumei = 3 Then
                                    subname = ma.mh.SinData(idx, 5)
                                Else
                                    ma.mh.JikumeiHoko = 1
                                    ma.mh.JikumeiSuji = ma.mh.SinData(idx, 5)
                                    ma.mh.JikumeiHenko()
                                    subname = ma.mh.JikuNameHen
                                End If
                            End If
                        ElseIf ma.mh.Kaisu = 2 And ma.mh.SinData(idx, 6) <> 0 Then
                            If 任意軸名ToolStripMenuItem.Checked = True Then
                                If ma.mh.SinData(idx, 18) = ma.ml.kfb() Then
                                    subname = ""
                                Else
                                    subname = ma.mh.SinData(idx, 18)
                                End If
                            ElseIf デフォルトToolStripMenuItem.Checked = True Then
                                subname = ma.mh.SinData(idx, 6)
                            Else
                                If ma.mh.XJikumei = 0 Or ma.mh.XJikumei = 3 Then
                                    subname = ma.mh.SinData(idx, 6)
                                Else
                                    ma.mh.JikumeiHoko = 1
                                    ma.mh.JikumeiSuji = ma.mh.SinData(idx, 6)
                                    ma.mh.JikumeiHenko()
                                    subname = ma.mh.JikuNameHen
                                End If
                            End If
                        Else
                            GoTo UweSaki
                        End If

                        ' This label uses a fresh red brush whatever the row colour. The old brush
                        ' is disposed first, so only one brush is held at a time.
                        Me.CanvasGraphics.ScaleTransform(1, -1)
                        newsolidBrush.Dispose()
                        newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        size = CanvasGraphics.MeasureString(subname, labelFont, 4000, sf)
                        x = (Int(Val(ma.mh.SinData(idx, 1))) - Math.Round(size.Width / 2, 0))
                        y = -(bottomY)
                        y = y - Math.Round(size.Height, 0) - 500
                        CanvasGraphics.DrawString(subname, labelFont, newsolidBrush, x, y)

                        Me.CanvasGraphics.ScaleTransform(1, -1)
                    End If
UweSaki:
                ElseIf ma.mh.SinData(idx, 0) = 2 Then
                    If ma.mh.SinData(idx, 8) = ma.mh.Kaisu Or ma.mh.SinData(idx, 8) = 5 Then
                        If ma.mh.Kaisu = 1 And ma.mh.SinData(idx, 10) = 1 Then
                            newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        ElseIf ma.mh.Kaisu = 2 And ma.mh.SinData(idx, 11) = 1 Then
                            newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(255, 0, 0)))
                            newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        Else
                            newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 0, 255)))
                            newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 255)))
                        End If
                    Else
                        newPen = New System.Drawing.Pen(ColorTranslator.FromOle(RGB(0, 125, 0)))
                        newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                    End If

                    newPen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
                    ' Horizontal lines follow the vertical rule, with YukaKukakuHoko 1 in place of
                    ' 2. Flagged rows get a line from leftX + 910 to rightX and an imz entry that
                    ' starts at leftX; with 0, every row is drawn but none is recorded.
                    If ma.mh.WorkSentakuSyile = 8 And ma.mh.YukaKukakuHoko = 1 Then
                        If ma.mh.Kaisu = 1 And ma.mh.SinData(idx, 10) = 1 Then
                            axisPos(2) = Int(Val(ma.mh.SinData(idx, 2)))
                            CanvasGraphics.DrawLine(newPen, leftX + 910, axisPos(2), rightX, axisPos(2))

                            ina = ina + 1
                            imz(ina, 1) = leftX : imz(ina, 2) = Val(ma.mh.SinData(idx, 2)) : imz(ina, 3) = rightX : imz(ina, 4) = Val(ma.mh.SinData(idx, 2)) : imz(ina, 8) = ma.mh.Kaisu


                        ElseIf ma.mh.Kaisu = 2 And ma.mh.SinData(idx, 11) = 1 Then
                            axisPos(2) = Int(Val(ma.mh.SinData(idx, 2)))
                            CanvasGraphics.DrawLine(newPen, leftX + 910, axisPos(2), rightX, axisPos(2))

                            ina = ina + 1
                            imz(ina, 1) = leftX : imz(ina, 2) = Val(ma.mh.SinData(idx, 2)) : imz(ina, 3) = rightX : imz(ina, 4) = Val(ma.mh.SinData(idx, 2)) : imz(ina, 8) = ma.mh.Kaisu


                        End If
                    ElseIf ma.mh.WorkSentakuSyile = 8 And ma.mh.YukaKukakuHoko = 0 Then
                        axisPos(2) = Int(Val(ma.mh.SinData(idx, 2)))
                        CanvasGraphics.DrawLine(newPen, leftX + 910, axisPos(2), rightX, axisPos(2))

                    End If


                    ' The label choice is the same as for vertical rows, but uses the ma.ml.kji()
                    ' prefix, YJikumei, and JikumeiHoko 2 for conversion.
                    If 任意軸名ToolStripMenuItem.Checked = True Then
                        If ma.mh.SinData(idx, 18) = ma.ml.kfb() Then
                            subname = ""
                        Else
                            subname = ma.mh.SinData(idx, 18)
                        End If
                    ElseIf デフォルトToolStripMenuItem.Checked = True Then
                        subname = ma.ml.kji() & ma.mh.SinData(idx, 9)
                    Else
                        If ma.mh.YJikumei = 0 Then
                            subname = ma.ml.kji() & ma.mh.SinData(idx, 9)

                        ElseIf ma.mh.YJikumei = 3 Then
                            subname = ma.mh.SinData(idx, 9)

                        Else
                            ma.mh.JikumeiHoko = 2
                            ma.mh.JikumeiSuji = ma.mh.SinData(idx, 9)
                            ma.mh.JikumeiHenko()
                            subname = ma.mh.JikuNameHen
                        End If
                    End If

                    Me.CanvasGraphics.ScaleTransform(1, -1)

                    size = CanvasGraphics.MeasureString(subname, labelFont, 4000, sf)
                    x = (leftX + 100)
                    ' The label sits 100 units past leftX and is centred on the line's height. For
                    ' line y 2000 and text height 240, y = -2000 - 120 = -2120 in the flipped
                    ' space.
                    y = -Int(Val(ma.mh.SinData(idx, 2))) - Math.Round(size.Height / 2, 0)
                    CanvasGraphics.DrawString(subname, labelFont, newsolidBrush, x, y)

                    Me.CanvasGraphics.ScaleTransform(1, -1)

                    ' The second horizontal label follows the same column 5 or 6 rule, and rows
                    ' without one jump to UweMatu.
                    If (ma.mh.SinData(idx, 8)) = ma.mh.Kaisu Or ma.mh.SinData(idx, 8) = 5 Then
                        If ma.mh.Kaisu = 1 And ma.mh.SinData(idx, 5) <> 0 Then
                            If 任意軸名ToolStripMenuItem.Checked = True Then
                                If ma.mh.SinData(idx, 18) = ma.ml.kfb() Then
                                    subname = ""
                                Else
                                    subname = ma.mh.SinData(idx, 18)
                                End If
                            ElseIf デフォルトToolStripMenuItem.Checked = True Then
                                subname = ma.mh.SinData(idx, 5)
                            Else
                                If ma.mh.YJikumei = 0 Or ma.mh.YJikumei = 3 Then
                                    subname = ma.mh.SinData(idx, 5)
                                Else
                                    ma.mh.JikumeiHoko = 2
                                    ma.mh.JikumeiSuji = ma.mh.SinData(idx, 5)
                                    ma.mh.JikumeiHenko()
                                    subname = ma.mh.JikuNameHen
                                End If
                            End If

                        ElseIf ma.mh.Kaisu = 2 And ma.mh.SinData(idx, 6) <> 0 Then
                            If 任意軸名ToolStripMenuItem.Checked = True Then
                                If ma.mh.SinData(idx, 18) = ma.ml.kfb() Then
                                    subname = ""
                                Else
                                    subname = ma.mh.SinData(idx, 18)
                                End If
                            ElseIf デフォルトToolStripMenuItem.Checked = True Then
                                subname = ma.mh.SinData(idx, 6)
                            Else
                                If ma.mh.YJikumei = 0 Or ma.mh.YJikumei = 3 Then
                                    subname = ma.mh.SinData(idx, 6)
                                Else
                                    ma.mh.JikumeiHoko = 2
                                    ma.mh.JikumeiSuji = ma.mh.SinData(idx, 6)
                                    ma.mh.JikumeiHenko()
                                    subname = ma.mh.JikuNameHen
                                End If
                            End If
                        Else
                            GoTo UweMatu
                        End If

                        Me.CanvasGraphics.ScaleTransform(1, -1)
                        newsolidBrush.Dispose()
                        newsolidBrush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        size = CanvasGraphics.MeasureString(subname, labelFont, 4000, sf)
                        ' The red second label starts 800 units past the first one, at the same
                        ' height.
                        x = (leftX + 900)
                        y = -Int(Val(ma.mh.SinData(idx, 2))) - Math.Round(size.Height / 2, 0)
                        CanvasGraphics.DrawString(subname, labelFont, newsolidBrush, x, y)

                        Me.CanvasGraphics.ScaleTransform(1, -1)
                    End If
UweMatu:
                End If
            Next
        End If

        ' CollectCrossPoints runs after all lines and labels, whether or not SinCount is zero.
        If ma.mh.PointStyle = 2 Then

            Call CollectCrossPoints()
        End If

        ' Releases the last pen and brush, the font and the StringFormat, all created in this
        ' call.
        newPen.Dispose()
        newsolidBrush.Dispose()
        labelFont.Dispose()
        sf.Dispose()

    End Sub

    ''' <summary>
    ''' Keeps 任意軸名ToolStripMenuItem checked only if some row has a name in column 18. If every row's
    ''' column 18 is blank or equals ma.ml.kfb(), it switches to 環境設定内容ToolStripMenuItem and shows a
    ''' message box.
    ''' </summary>
    Private Sub CheckNiniJikumeiSet()
        Dim axisName As String
        axisName = ""
        ' TAKA is the common exit, and the menu is left as it is.
        If 任意軸名ToolStripMenuItem.Checked = False Then GoTo TAKA


        ' WorkSentakuSyile 2 with WorkStyle 6 keeps the option set even when no row has a name.
        If ma.mh.WorkSentakuSyile = 2 And ma.mh.WorkStyle = 6 Then
            GoTo TAKA
        End If

        ' With no rows there is nothing to check, so the menu stays unchanged and no message
        ' appears.
        If ma.mh.SinCount <> 0 Then
            Dim idx As Integer
            For idx = 1 To ma.mh.SinCount
                axisName = ""
                axisName = ma.mh.SinData(idx, 18)
                ' Trim makes names made only of spaces count as blank. The first real name found
                ' ends the check at once.
                If axisName = ma.ml.kfb() Or Trim(axisName) = "" Then
                Else
                    GoTo TAKA
                End If
            Next
            環境設定内容ToolStripMenuItem.Checked = True
            任意軸名ToolStripMenuItem.Checked = False
            デフォルトToolStripMenuItem.Checked = False

            ' Reached only when all SinCount rows were blank, after 環境設定内容 was left as the only
            ' checked item.
            MessageBox.Show(ma.ml.ouv(), ma.ml.ғ(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
TAKA:
    End Sub
End Class
