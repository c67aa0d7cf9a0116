' Outlines the rectangular bands of one diagonal axis set and prints its axis labels onto a print
' Graphics. NanameSinData(NTori, 0) selects the case. With 3 it reads the XWidth pairs and the
' SinData rows whose column 0 is 1, placed by column 1. With 4 it reads the YWidth pairs and the
' rows whose column 0 is 2, placed by column 2, and any other value draws nothing. Labels are
' drawn under a temporary Y flip, and the method then leaves g scaled and translated, with no
' saved state restored, so later drawing on g runs in that space.
Partial Public Class insatu
    Inherits Form

    Private Sub 斜め軸X描画(ByVal g As Graphics)
        ' Black is only the starting colour: each band case replaces Npen with blue in colour mode
        ' or black otherwise, and each label replaces kafd.
        Dim Npen As Pen = New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim kafd As SolidBrush = New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim Msize As Single '文字サイズ

        Msize = 9
        ' This 9-size font is replaced by a 1000-size one before any text is measured or drawn, so
        ' only the later Msize affects printed labels.
        Dim Myfnt As Font = New Font(mh.InsatuFont, Msize, FontStyle.Regular)
        Dim sf As System.Drawing.StringFormat = New System.Drawing.StringFormat()

        Dim Mrect As Rectangle
        Dim Sd1, Sd2 As Single
        Dim msgS As String
        Dim MSizeF As SizeF
        Dim Namestr As String

        Dim tmp1 As Point = New Point(-3000, -3000)
        Dim tmp2 As Point = New Point(-1000, -3000)
        Dim tmp3 As Point = New Point(-2500, -500)
        Dim Mpoint() As Point = {tmp1, tmp2, tmp3}

        Dim SinW(4) As Single
        msgS = ""

        ' Cases 3 and 4 mirror each other step for step, differing only in XWidth1/XWidth2 versus
        ' YWidth1/YWidth2.
        If mh.NanameSinData(mh.NTori, 0) = 3 Then
            If Checkカラー印刷.Checked Then
                Npen = New Pen(Brushes.Blue)
            Else
                Npen = New Pen(Brushes.Black)
            End If

            ' Pen width 20 and all band coordinates are in the units of g's current transform.
            Npen.Width = 20
            ' Equal ends mean an empty span, and then neither the Y 400 band nor the Y 3000 band
            ' is drawn for this axis.
            If mh.XWidth1(0) <> mh.XWidth1(1) Then
                Mrect.X = Int(mh.XWidth1(0) - 50)
                Mrect.Y = 400
                ' X starts 50 before the (0) end, and the width comes from a late-bound call to
                ' the Math member named by ml.Ґ(), given the span widened by 50 at each side, then
                ' truncated by Int. For example, XWidth1 = (5000, 2000) gives X 4950 and the
                ' argument 5000 - 50 - 2050 = 2900.
                Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth1(0) - 50 - (mh.XWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                Mrect.Height = 100
                g.DrawRectangle(Npen, Mrect)

                ' With Kaidate 0 the Y 3000 band repeats the XWidth1 span, and XWidth2 is not used
                ' for any band in this case.
                If mh.Kaidate = 0 Then
                    Mrect.X = Int(mh.XWidth1(0) - 50)
                    Mrect.Y = 3000
                    Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth1(0) - 50 - (mh.XWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                    Mrect.Height = 300
                    g.DrawRectangle(Npen, Mrect)

                ElseIf mh.XWidth2(0) <> mh.XWidth2(1) Then
                    ' When both spans exist, these four tests take the band's start from
                    ' XWidth1(0) or XWidth2(0) and its end from XWidth1(1) or XWidth2(1), with
                    ' SakuzuGosa as tolerance. The first true test wins, so nearly equal values
                    ' fall to XWidth1: with SakuzuGosa 10, XWidth1 (5000, 2000) and XWidth2 (5005,
                    ' 1990) pass here since 5000 < 5015 and 2000 > 1980. If no test holds, no Y
                    ' 3000 band is drawn.
                    If mh.XWidth1(0) < mh.XWidth2(0) + mh.SakuzuGosa And mh.XWidth1(1) > mh.XWidth2(1) - mh.SakuzuGosa Then
                        Mrect.X = Int(mh.XWidth1(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth1(0) - 50 - (mh.XWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    ElseIf mh.XWidth2(0) < mh.XWidth1(0) + mh.SakuzuGosa And mh.XWidth1(1) > mh.XWidth2(1) - mh.SakuzuGosa Then
                        ' Start comes from XWidth2(0), end still from XWidth1(1).
                        Mrect.X = Int(mh.XWidth2(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth2(0) - 50 - (mh.XWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    ElseIf mh.XWidth1(0) < mh.XWidth2(0) + mh.SakuzuGosa And mh.XWidth2(1) > mh.XWidth1(1) - mh.SakuzuGosa Then
                        ' Start from XWidth1(0), end from XWidth2(1).
                        Mrect.X = Int(mh.XWidth1(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth1(0) - 50 - (mh.XWidth2(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    ElseIf mh.XWidth2(0) < mh.XWidth1(0) + mh.SakuzuGosa And mh.XWidth2(1) > mh.XWidth1(1) - mh.SakuzuGosa Then
                        ' Both ends come from XWidth2.
                        Mrect.X = Int(mh.XWidth2(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth2(0) - 50 - (mh.XWidth2(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    End If
                Else
                    ' Kaidate is not 0 but XWidth2 is empty, so the Y 3000 band falls back to the
                    ' XWidth1 span.
                    Mrect.X = Int(mh.XWidth1(0) - 50)
                    Mrect.Y = 3000
                    Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth1(0) - 50 - (mh.XWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                    Mrect.Height = 300
                    g.DrawRectangle(Npen, Mrect)
                End If
            End If
        ElseIf mh.NanameSinData(mh.NTori, 0) = 4 Then
            If Checkカラー印刷.Checked Then
                Npen = New Pen(Brushes.Blue)
            Else
                Npen = New Pen(Brushes.Black)
            End If
            Npen.Width = 20
            ' Same band layout as case 3, measured along the YWidth pairs.
            If mh.YWidth1(0) <> mh.YWidth1(1) Then
                Mrect.X = Int(mh.YWidth1(0) - 50)
                Mrect.Y = 400
                Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth1(0) - 50 - (mh.YWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                Mrect.Height = 100
                g.DrawRectangle(Npen, Mrect)

                If mh.Kaidate = 0 Then
                    Mrect.X = Int(mh.YWidth1(0) - 50)
                    Mrect.Y = 3000
                    Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth1(0) - 50 - (mh.YWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                    Mrect.Height = 300
                    g.DrawRectangle(Npen, Mrect)

                ElseIf mh.YWidth2(0) <> mh.YWidth2(1) Then
                    ' Same first-match choice of start and end as in case 3, using the YWidth
                    ' pairs and SakuzuGosa.
                    If mh.YWidth1(0) < mh.YWidth2(0) + mh.SakuzuGosa And mh.YWidth1(1) > mh.YWidth2(1) - mh.SakuzuGosa Then
                        Mrect.X = Int(mh.YWidth1(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth1(0) - 50 - (mh.YWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    ElseIf mh.YWidth2(0) < mh.YWidth1(0) + mh.SakuzuGosa And mh.YWidth1(1) > mh.YWidth2(1) - mh.SakuzuGosa Then
                        Mrect.X = Int(mh.YWidth2(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth2(0) - 50 - (mh.YWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    ElseIf mh.YWidth1(0) < mh.YWidth2(0) + mh.SakuzuGosa And mh.YWidth2(1) > mh.YWidth1(1) - mh.SakuzuGosa Then
                        Mrect.X = Int(mh.YWidth1(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth1(0) - 50 - (mh.YWidth2(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    ElseIf mh.YWidth2(0) < mh.YWidth1(0) + mh.SakuzuGosa And mh.YWidth2(1) > mh.YWidth1(1) - mh.SakuzuGosa Then
                        Mrect.X = Int(mh.YWidth2(0) - 50)
                        Mrect.Y = 3000
                        Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth2(0) - 50 - (mh.YWidth2(1) + 50)}, Nothing, Nothing, Nothing))
                        Mrect.Height = 300
                        g.DrawRectangle(Npen, Mrect)
                    End If
                Else
                    Mrect.X = Int(mh.YWidth1(0) - 50)
                    Mrect.Y = 3000
                    Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth1(0) - 50 - (mh.YWidth1(1) + 50)}, Nothing, Nothing, Nothing))
                    Mrect.Height = 300
                    g.DrawRectangle(Npen, Mrect)
                End If
            End If
        End If

        ' The empty Then means that with Kaidate 0 no third band is drawn; otherwise a Y 6000 band
        ' of height 300 outlines the second span on its own when its ends differ.
        If mh.Kaidate = 0 Then
        ElseIf mh.NanameSinData(mh.NTori, 0) = 3 Then
            If Checkカラー印刷.Checked Then
                Npen = New Pen(Brushes.Blue)
            Else
                Npen = New Pen(Brushes.Black)
            End If
            Npen.Width = 20
            If mh.XWidth2(0) <> mh.XWidth2(1) Then
                Mrect.X = Int(mh.XWidth2(0) - 50)
                Mrect.Y = 6000
                Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.XWidth2(0) - 50 - (mh.XWidth2(1) + 50)}, Nothing, Nothing, Nothing))
                Mrect.Height = 300
                g.DrawRectangle(Npen, Mrect)
            End If
        ElseIf mh.NanameSinData(mh.NTori, 0) = 4 Then
            If Checkカラー印刷.Checked Then
                Npen = New Pen(Brushes.Blue)
            Else
                Npen = New Pen(Brushes.Black)
            End If
            Npen.Width = 20
            If mh.YWidth2(0) <> mh.YWidth2(1) Then
                Mrect.X = Int(mh.YWidth2(0) - 50)
                Mrect.Y = 6000
                Mrect.Width = Int(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.YWidth2(0) - 50 - (mh.YWidth2(1) + 50)}, Nothing, Nothing, Nothing))
                Mrect.Height = 300
                g.DrawRectangle(Npen, Mrect)
            End If
        End If

        ' This size is in the units of g's current transform, which is why it is far larger than
        ' the 9 used at the start.
        Msize = 1000

        ' When InsatuFont equals ml.明朝() the label family comes from ml.kty(), otherwise from
        ' ml.nri().
        If mh.InsatuFont = ml.明朝() Then
            Myfnt = New Font(ml.kty(), Msize, FontStyle.Regular)
        Else
            Myfnt = New Font(ml.nri(), Msize, FontStyle.Regular)
        End If

        ' Mirrors Y for the label pass only; it composes with the existing transform, must stay
        ' before the DrawString calls, and the matching call after the labels cancels it.
        g.ScaleTransform(1, -1)

        '文字の印刷位置

        If mh.NanameSinData(mh.NTori, 0) = 3 Then
            ' Rows are 1-based up to SinCount, so with SinCount 0 nothing is printed; in case 3
            ' only rows whose column 0 is 1 get a label.
            For i As Integer = 1 To mh.SinCount
                If mh.SinData(i, 0) = 1 Then
                    If Checkカラー印刷.Checked Then
                        ' In colour mode code 9 prints green, code 2 red and any other code black.
                        If mh.SinData(i, 7) = 9 Then
                            kafd = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                        ElseIf mh.SinData(i, 7) = 2 Then
                            kafd = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        Else
                            kafd = New SolidBrush(Color.Black)
                        End If
                    Else
                        kafd = New SolidBrush(Color.Black)
                    End If

                    ' The 任意軸名 menu uses column 18 as given, blank when it equals ml.kfb; the
                    ' デフォルト menu prefixes ml.kjh to column 9; otherwise XJikumei decides, with 0
                    ' matching the default, 3 giving column 9 alone and other values going through
                    ' JikumeiHenko.
                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If mh.SinData(i, 18) = ml.kfb Then
                            ' btv is not declared in this method, so the last label's text stays
                            ' in it after the loop.
                            btv = ""
                        Else
                            btv = mh.SinData(i, 18)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ml.kjh & mh.SinData(i, 9)
                    Else
                        If mh.XJikumei = 0 Then
                            btv = ml.kjh & mh.SinData(i, 9)
                        ElseIf mh.XJikumei = 3 Then
                            btv = mh.SinData(i, 9)
                        Else
                            ' JikumeiHoko and JikumeiSuji are set before JikumeiHenko is called
                            ' and JikuNameHen is read after it, so this order has to be kept; Hoko
                            ' is 1 here and 2 in the Y case.
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = mh.SinData(i, 9)
                            mh.JikumeiHenko()
                            btv = mh.JikuNameHen
                        End If
                    End If
                    ' Centres the label on the axis position: with column 1 as "1200" and a
                    ' 400-wide label, Sd1 = Int(1230) - 200 = 1030. Val turns text without a
                    ' leading number into 0, which would place the label near the origin.
                    MSizeF = g.MeasureString(btv, Myfnt, 2000, sf)
                    Sd1 = Int(Val(mh.SinData(i, 1)) + 30) - MSizeF.Width / 2
                    ' This Y is in the flipped space, so it changes with PlanScale.
                    Sd2 = (2) / PlanScale
                    g.DrawString(btv, Myfnt, kafd, Sd1, Sd2)
                End If
            Next
        ElseIf mh.NanameSinData(mh.NTori, 0) = 4 Then
            For i As Integer = 1 To mh.SinCount
                ' Case 4 labels rows whose column 0 is 2, centres them on column 2, and uses the
                ' ml.kji prefix and YJikumei in place of the X settings.
                If mh.SinData(i, 0) = 2 Then
                    If Checkカラー印刷.Checked Then
                        If mh.SinData(i, 7) = 9 Then
                            kafd = New SolidBrush(ColorTranslator.FromOle(RGB(0, 125, 0)))
                        ElseIf mh.SinData(i, 7) = 2 Then
                            kafd = New SolidBrush(ColorTranslator.FromOle(RGB(255, 0, 0)))
                        Else
                            kafd = New SolidBrush(Color.Black)
                        End If
                    Else
                        kafd = New SolidBrush(Color.Black)
                    End If

                    If maincad.任意軸名ToolStripMenuItem.Checked = True Then
                        If mh.SinData(i, 18) = ml.kfb Then
                            btv = ""
                        Else
                            btv = mh.SinData(i, 18)
                        End If
                    ElseIf maincad.デフォルトToolStripMenuItem.Checked = True Then
                        btv = ml.kji & mh.SinData(i, 9)
                    Else
                        If mh.YJikumei = 0 Then
                            btv = ml.kji & mh.SinData(i, 9)
                        ElseIf mh.YJikumei = 3 Then
                            btv = mh.SinData(i, 9)
                        Else
                            mh.JikumeiHoko = 2
                            mh.JikumeiSuji = mh.SinData(i, 9)
                            mh.JikumeiHenko()
                            btv = mh.JikuNameHen
                        End If
                    End If

                    MSizeF = g.MeasureString(btv, Myfnt, 2000, sf)
                    Sd1 = Int(Val(mh.SinData(i, 2)) + 30) - MSizeF.Width / 2
                    Sd2 = (2) / PlanScale
                    g.DrawString(btv, Myfnt, kafd, Sd1, Sd2)
                End If
            Next
        End If

        ' Undoes the flip from before the labels. It then scales by 1/PlanScale with Y inverted and
        ' shifts by an offset chosen by 縮小印刷Flg and brj. The order matters, because each call composes
        ' with the transform before it.
        g.ScaleTransform(1, -1)
        ' After the two flips cancel, this scale is what remains; with PlanScale 4, a 400-unit
        ' length drawn later spans 100 units of the prior space.
        g.ScaleTransform(1 / PlanScale, -1 / PlanScale)

        ' X always shifts left by half of PrintableWidth, while Y shifts by -50 or -185 when
        ' 縮小印刷Flg is 1 (chosen by brj) and by -85 otherwise, each less PTop.
        If 縮小印刷Flg = 1 Then
            If brj = 1 Then
                ' For example, with PrintableWidth 800 and PTop 0 this shifts by (-400, -50).
                g.TranslateTransform((0 - PrintableWidth) / 2, -50 - mh.PTop)
            Else
                g.TranslateTransform((0 - PrintableWidth) / 2, -185 - mh.PTop)
            End If
        Else '2013/09/23
            g.TranslateTransform((0 - PrintableWidth) / 2, -85 - mh.PTop)
        End If
        ' Blocks the calling thread for 100 ms and then processes pending window messages before
        ' returning, so form events can run at this point.
        Threading.Thread.Sleep(100)
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
