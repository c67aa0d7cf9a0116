' Hit-tests the click point held in ClickX and ClickY against the text labels drawn for the
' entries of mh.SinData. For every entry, both methods rebuild the label's font, text and box in
' the same way. ToggleSinLabelSelection flips the column 7 flag of each entry whose label box is
' hit and sets mh.HozonCHK. HitTestSinLabel changes no entry and only reports a hit through iqo;
' on a miss it calls SnapPointByPointStyle and, for WorkStyle 22 or 21, tests whether the click
' lies within mh.SakuzuGosa of an entry's coordinate. Both read the shared ioc graphics object and
' the mh scale and origin values, and need ClickX and ClickY set before they are called.
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks


Imports System.Math
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles the selection of every axis whose label box contains the click point (ClickX, ClickY). The
    ''' loop does not stop at the first hit, so overlapping labels all toggle.
    ''' </summary>
    Private Sub ToggleSinLabelSelection()
        Dim marks(4) As Integer
        Dim lblFont As Font
        Dim bottomY, topY, idx As Integer

        ' Font size shrinks in proportion once the scale passes 0.04, so label text keeps a steady
        ' size on screen: at scaleFactor 0.08, 300*0.04/0.08 gives 150, and Math.Max keeps the
        ' size at least 1.
        Dim fontSize As Integer = 300
        If mh.scaleFactor > 0.04 Then fontSize = Math.Max(1, Fix(fontSize * 0.04 / mh.scaleFactor))
        lblFont = New Font(ml.kty, fontSize, FontStyle.Bold)
        Dim lblX, lblY As Single

        Dim sf As New StringFormat

        If Not mh.SinCount = 0 Then
            For idx = 1 To mh.SinCount
                Dim lblSize As SizeF
                Dim lblText As String
                Dim leftX As Integer
                Dim rightX As Integer

                ' lblText briefly holds the board width in plan units, not label text, and
                ' implicit conversion turns it back into a number in the edge arithmetic below; a
                ' width of 800 at scaleFactor 0.1 gives 8000.
                lblText = Int(main_bord.Width / mh.scaleFactor)
                BoardPlanHeight = Int(main_bord.Height / mh.scaleFactor)

                ' Edges of the visible area in plan units, shifted by the origin fractions GentenX
                ' and GentenY; with width 8000 and GentenX 0, leftX is -4000 and rightX 4000.
                leftX = Int(-lblText / 2 - lblText * mh.GentenX)
                rightX = Int(+lblText / 2 - lblText * mh.GentenX)
                topY = Int(BoardPlanHeight / 2 + BoardPlanHeight * mh.GentenY)
                bottomY = Int(-BoardPlanHeight / 2 + BoardPlanHeight * mh.GentenY)
                ' The empty branches keep the edges as they are when the scale is above the
                ' threshold for the current ScaleHyoji. Otherwise the left and bottom edges move
                ' inward by a constant 45 screen units, which is 45/scaleFactor in plan units,
                ' e.g. 1500 at scaleFactor 0.03.
                If mh.ScaleHyoji = 0 And mh.scaleFactor > 0.04 Then

                ElseIf mh.ScaleHyoji = 1 And mh.scaleFactor > 0.045 Then

                ElseIf mh.ScaleHyoji = 2 And mh.scaleFactor > 0.05 Then

                ElseIf mh.ScaleHyoji = 3 And mh.scaleFactor > 0.055 Then

                ElseIf mh.ScaleHyoji = 4 And mh.scaleFactor > 0.06 Then

                Else
                    leftX = Int(leftX + 45 / mh.scaleFactor)
                    bottomY = Int(bottomY + 45 / mh.scaleFactor)
                End If

                ' Entries whose column 0 is 1 get a label below the bottom edge, centred on the x
                ' held in column 1; entries whose column 0 is 2 get a label at the left edge.
                If mh.SinData(idx, 0) = 1 Then


                    ' Text is chosen in this order: 任意軸名 uses column 18, or empty text when it
                    ' equals ml.kfb; then デフォルト uses ml.kjh plus column 9; then mh.XJikumei picks
                    ' prefix plus column 9 (0), column 9 alone (3), or a name built by
                    ' mh.JikumeiHenko.
                    If 任意軸名ToolStripMenuItem.Checked = True Then

                        If mh.SinData(idx, 18) = ml.kfb Then
                            lblText = ""
                        Else
                            lblText = mh.SinData(idx, 18)
                        End If
                    ElseIf デフォルトToolStripMenuItem.Checked = True Then

                        lblText = ml.kjh & mh.SinData(idx, 9)
                    Else
                        If mh.XJikumei = 0 Then
                            lblText = ml.kjh & mh.SinData(idx, 9)
                        ElseIf mh.XJikumei = 3 Then
                            lblText = mh.SinData(idx, 9)
                        Else
                            ' JikumeiHoko and JikumeiSuji must be set before JikumeiHenko runs,
                            ' and its result is read from JikuNameHen afterwards; 1 is the
                            ' direction value used for type 1 entries, while type 2 uses 2.
                            mh.JikumeiHoko = 1
                            mh.JikumeiSuji = mh.SinData(idx, 9)
                            mh.JikumeiHenko()
                            lblText = mh.JikuNameHen
                        End If

                    End If

                    ' The y flip is undone by the matching ScaleTransform after the box is
                    ' computed, so ioc's transform ends as it was; the 4000 layout width lets long
                    ' labels wrap.
                    ioc.ScaleTransform(1, -1)
                    lblSize = ioc.MeasureString(lblText, lblFont, 4000, sf)
                    lblX = Int(Val(mh.SinData(idx, 1))) - Math.Round((lblSize.Width / 2), 0)
                    ' lblY is in the flipped frame, so -lblY equals bottomY plus the label height
                    ' plus 200, and the box spans bottomY+200 to bottomY+h+200; with bottomY -5000
                    ' and height 300, ClickY must fall between -4800 and -4500.
                    lblY = -bottomY - Math.Round(lblSize.Height, 0) - 200

                    ioc.ScaleTransform(1, -1)
                    If (-lblY - lblSize.Height <= ClickY And ClickY <= -lblY) Then
                        If ((lblX <= ClickX) And (ClickX <= lblX + lblSize.Width)) Then
                            ' Column 7 flips between 2 and 9, and any other value becomes 2, so
                            ' the first click on an unflagged entry sets it to 2.
                            If mh.SinData(idx, 7) = 2 Then
                                mh.SinData(idx, 7) = 9
                            Else
                                mh.SinData(idx, 7) = 2
                            End If
                            ' Set on every hit and never cleared in this method.
                            mh.HozonCHK = True
                        End If
                    End If

                ElseIf mh.SinData(idx, 0) = 2 Then

                    If 任意軸名ToolStripMenuItem.Checked = True Then

                        If mh.SinData(idx, 18) = ml.kfb Then
                            lblText = ""
                        Else
                            lblText = mh.SinData(idx, 18)
                        End If

                    ElseIf デフォルトToolStripMenuItem.Checked = True Then

                        ' Same text choice as for type 1 entries, but with ml.kji and mh.YJikumei,
                        ' and direction 2 passed to JikumeiHenko.
                        lblText = ml.kji & mh.SinData(idx, 9)
                    Else
                        If mh.YJikumei = 0 Then
                            lblText = ml.kji & mh.SinData(idx, 9)
                        ElseIf mh.YJikumei = 3 Then
                            lblText = mh.SinData(idx, 9)
                        Else
                            mh.JikumeiHoko = 2
                            mh.JikumeiSuji = mh.SinData(idx, 9)
                            mh.JikumeiHenko()
                            lblText = mh.JikuNameHen
                        End If

                    End If

                    ioc.ScaleTransform(1, -1)
                    lblSize = ioc.MeasureString(lblText, lblFont, 4000, sf)

                    ' The label starts 100 units right of the left edge and is centred vertically
                    ' on the y in column 2, since -lblY is y + h/2; with y 1000 and height 300,
                    ' the box spans 850 to 1150.
                    lblX = leftX + 100
                    lblY = -Int(Val(mh.SinData(idx, 2))) - Math.Round(lblSize.Height / 2, 0)

                    ioc.ScaleTransform(1, -1)
                    If (-lblY - lblSize.Height <= ClickY And ClickY <= -lblY) Then
                        If ((lblX <= ClickX) And (ClickX <= lblX + lblSize.Width)) Then
                            If mh.SinData(idx, 7) = 2 Then
                                mh.SinData(idx, 7) = 9
                            Else
                                mh.SinData(idx, 7) = 2
                            End If
                            mh.HozonCHK = True
                        End If
                    End If
                End If
            Next
        End If
        ' Both GDI objects are created per call, so they are released here after the loop.
        lblFont.Dispose()
        sf.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same label geometry as ToggleSinLabelSelection but changes no entry; it sets iqo to
    ''' True when any label contains the click, and on a miss falls through to the snap and
    ''' proximity tests.
    ''' </summary>
    Private Sub HitTestSinLabel()
        Dim marks(4) As Integer
        Dim lblFont As Font
        Dim bottomY, topY, idx As Integer

        Dim fontSize As Integer = 300
        If mh.scaleFactor > 0.04 Then fontSize = Math.Max(1, Fix(fontSize * 0.04 / mh.scaleFactor))
        lblFont = New Font(ml.kty, fontSize, FontStyle.Bold)
        Dim lblX, lblY As Single

        Dim sf As New StringFormat
        ' Reset first so that a hit from an earlier call does not carry over.
        iqo = False
        ' With no entries, both objects are disposed and the method returns before
        ' SnapPointByPointStyle, so such a click triggers no snap.
        If mh.SinCount = 0 Then lblFont.Dispose() : sf.Dispose() : Exit Sub
        For idx = 1 To mh.SinCount
            Dim lblSize As SizeF
            Dim lblText As String
            Dim leftX As Integer
            Dim rightX As Integer

            ' This geometry repeats the toggle method step for step; a change to label placement
            ' there must be made here too, or hits and toggles will disagree.
            lblText = Int(main_bord.Width / mh.scaleFactor)
            BoardPlanHeight = Int(main_bord.Height / mh.scaleFactor)

            leftX = Int(-lblText / 2 - lblText * mh.GentenX)
            rightX = Int(+lblText / 2 - lblText * mh.GentenX)
            topY = Int(BoardPlanHeight / 2 + BoardPlanHeight * mh.GentenY)
            bottomY = Int(-BoardPlanHeight / 2 + BoardPlanHeight * mh.GentenY)
            If mh.ScaleHyoji = 0 And mh.scaleFactor > 0.04 Then

            ElseIf mh.ScaleHyoji = 1 And mh.scaleFactor > 0.045 Then

            ElseIf mh.ScaleHyoji = 2 And mh.scaleFactor > 0.05 Then

            ElseIf mh.ScaleHyoji = 3 And mh.scaleFactor > 0.055 Then

            ElseIf mh.ScaleHyoji = 4 And mh.scaleFactor > 0.06 Then

            Else
                leftX = Int(leftX + 45 / mh.scaleFactor)
                bottomY = Int(bottomY + 45 / mh.scaleFactor)
            End If

            If mh.SinData(idx, 0) = 1 Then


                If 任意軸名ToolStripMenuItem.Checked = True Then

                    If mh.SinData(idx, 18) = ml.kfb Then
                        lblText = ""
                    Else
                        lblText = mh.SinData(idx, 18)
                    End If
                ElseIf デフォルトToolStripMenuItem.Checked = True Then

                    lblText = ml.kjh & mh.SinData(idx, 9)
                Else
                    If mh.XJikumei = 0 Then
                        lblText = ml.kjh & mh.SinData(idx, 9)
                    ElseIf mh.XJikumei = 3 Then
                        lblText = mh.SinData(idx, 9)
                    Else
                        mh.JikumeiHoko = 1
                        mh.JikumeiSuji = mh.SinData(idx, 9)
                        mh.JikumeiHenko()
                        lblText = mh.JikuNameHen
                    End If

                End If

                ioc.ScaleTransform(1, -1)
                lblSize = ioc.MeasureString(lblText, lblFont, 4000, sf)
                lblX = Int(Val(mh.SinData(idx, 1))) - Math.Round((lblSize.Width / 2), 0)
                lblY = -bottomY - Math.Round(lblSize.Height, 0) - 200

                ioc.ScaleTransform(1, -1)
                If (-lblY - lblSize.Height <= ClickY And ClickY <= -lblY) Then
                    If ((lblX <= ClickX) And (ClickX <= lblX + lblSize.Width)) Then

                        ' The loop continues after a hit; iqo only ever goes from False to True
                        ' inside it.
                        iqo = True
                    End If
                End If

            ElseIf mh.SinData(idx, 0) = 2 Then

                If 任意軸名ToolStripMenuItem.Checked = True Then

                    If mh.SinData(idx, 18) = ml.kfb Then
                        lblText = ""
                    Else
                        lblText = mh.SinData(idx, 18)
                    End If

                ElseIf デフォルトToolStripMenuItem.Checked = True Then

                    lblText = ml.kji & mh.SinData(idx, 9)
                Else
                    If mh.YJikumei = 0 Then
                        lblText = ml.kji & mh.SinData(idx, 9)
                    ElseIf mh.YJikumei = 3 Then
                        lblText = mh.SinData(idx, 9)
                    Else
                        mh.JikumeiHoko = 2
                        mh.JikumeiSuji = mh.SinData(idx, 9)
                        mh.JikumeiHenko()
                        lblText = mh.JikuNameHen
                    End If

                End If

                ioc.ScaleTransform(1, -1)
                lblSize = ioc.MeasureString(lblText, lblFont, 4000, sf)

                lblX = leftX + 100
                lblY = -Int(Val(mh.SinData(idx, 2))) - Math.Round(lblSize.Height / 2, 0)

                ioc.ScaleTransform(1, -1)
                If (-lblY - lblSize.Height <= ClickY And ClickY <= -lblY) Then
                    If ((lblX <= ClickX) And (ClickX <= lblX + lblSize.Width)) Then

                        iqo = True
                    End If
                End If
            End If
        Next
        lblFont.Dispose()
        sf.Dispose()

        ' A label hit ends the check, so SnapPointByPointStyle and the proximity tests run only on a miss.
        If iqo Then Exit Sub

        ' Runs before the proximity tests, which compare against ClickX and ClickY as they stand
        ' after this call.
        Call SnapPointByPointStyle()
        If mh.WorkStyle = 22 Then
            For idx = 1 To mh.SinCount
                ' WorkStyle 22 checks only type 1 entries against their x in column 1, with an
                ' inclusive band: with x 2000 and SakuzuGosa 50, any ClickX from 1950 to 2050
                ' counts, and the first match exits.
                If mh.SinData(idx, 0) = 1 And mh.SinData(idx, 1) - mh.SakuzuGosa <= ClickX And mh.SinData(idx, 1) + mh.SakuzuGosa >= ClickX Then
                    iqo = True
                    Exit Sub
                End If
            Next
        ElseIf mh.WorkStyle = 21 Then

            For idx = 1 To mh.SinCount
                ' WorkStyle 21 is the mirror test on type 2 entries, comparing column 2 with
                ' ClickY; any other WorkStyle leaves iqo False.
                If mh.SinData(idx, 0) = 2 And mh.SinData(idx, 2) - mh.SakuzuGosa <= ClickY And mh.SinData(idx, 2) + mh.SakuzuGosa >= ClickY Then
                    iqo = True
                    Exit Sub
                End If
            Next
        End If
    End Sub

End Class
