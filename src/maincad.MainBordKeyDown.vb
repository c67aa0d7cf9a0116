' Handles key presses on the main_bord canvas. The arrow keys pan the view a tenth of its size,
' the page keys zoom in fixed steps, Home resets zoom and origin, Escape undoes a step, and F1 to
' F7 select input options. The view is kept in ma.mh.GentenX, GentenY and scaleFactor. A drawing
' point (x, y) is drawn at client pixel ((x - iW) * scale, (iH - y) * scale), where iW and iH are
' the drawing coordinates of the left and top canvas edges. While drawFlag is True, the
' in-progress marker points are shifted or reprojected so they stay on the same drawing points.
' After that, GamenSaihyoji redraws the canvas and some WorkStyle values draw extra marks.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class maincad
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Canvas height in drawing units: main_bord.Height divided by scaleFactor and floored by Int.
    ''' It is kept between key presses, so the projection at the top of the handler uses the value
    ''' from an earlier vertical pan, zoom or Home, and 0 before any of those.
    ''' </summary>
    Private iH2 As Integer
    ''' <summary>
    ''' Canvas width in drawing units, handled like iH2. Horizontal pans, zooms and Home store it,
    ''' and the next key press reads it before anything is recomputed.
    ''' </summary>
    Private iW2 As Integer


    ''' <summary>
    ''' The order of steps matters. First the drawing point under ptStart is found with the old
    ''' view. Next, WorkStyle 35 points are divided by the old scale. Then the key changes the view.
    ''' Then the markers are reprojected with the new view. Last comes the redraw.
    ''' </summary>
    Private Sub main_bord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles main_bord.KeyDown
        Dim IdouKT As Boolean
        Dim dGPX, dGPY As Single
        Dim iW, iH As Integer
        Dim iSave As Double

        ' If a page step leaves the 0.01 to 0.08 range, the old scale is restored exactly from
        ' this value, and the handler returns without a redraw.
        iSave = ma.mh.scaleFactor


        '仮原点設定（仮想）
        dGPX = 0
        dGPY = 0
        ' iW is half a view to the left of centre, moved by GentenX whole view widths. iH is half
        ' a view above centre, moved by GentenY. Example: iW2 10000 with GentenX 0 gives iW -5000,
        ' and GentenX 0.1 gives -6000.
        iW = Int((-iW2) / 2 - iW2 * ma.mh.GentenX)
        iH = Int(iH2 / 2 + iH2 * ma.mh.GentenY)
        ' This inverts the screen mapping to find the drawing point under ptStart in the old view,
        ' so a later branch can put ptStart back on that point at the new scale. Example: width
        ' 400, scale 0.04, iW2 10000, iW -5000 and ptStart.X 200 give dGPX 0. After PageUp to
        ' 0.045, iW2 is 8888 and iW -4444, so ptStart.X is 4444 * 0.045, about 200, still centred.
        dGPX = ma.mh.ptStart.X / ma.mh.scaleFactor + iW
        dGPY = -ma.mh.ptStart.Y / ma.mh.scaleFactor + iH

        ' For WorkStyle 35 the ptSakuzu points are divided by the old scale here, only when a
        ' page step within range or Home will redraw them with drawFlag True, and the page and
        ' Home branches multiply them back by the new scale. CType
        ' rounds to the nearest integer, so a point can move by one unit per zoom.
        If ma.mh.WorkStyle = 35 AndAlso ma.mh.drawFlag = True AndAlso
            (e.KeyCode = Keys.Home OrElse
             ((e.KeyCode = Keys.PageDown OrElse e.KeyCode = Keys.PageUp) AndAlso
              If((e.KeyCode = Keys.PageDown) = ma.mh.IdoKakuninCHK,
                 Not (ma.mh.scaleFactor - 0.005F < 0.01),
                 Not (ma.mh.scaleFactor + 0.005F > 0.08)))) Then
            ma.mh.ptSakuzu(0).X = CType(ma.mh.ptSakuzu(0).X / ma.mh.scaleFactor, Integer)
            ma.mh.ptSakuzu(0).Y = CType(ma.mh.ptSakuzu(0).Y / ma.mh.scaleFactor, Integer)
            ma.mh.ptSakuzu(1).X = CType(ma.mh.ptSakuzu(1).X / ma.mh.scaleFactor, Integer)
            ma.mh.ptSakuzu(1).Y = CType(ma.mh.ptSakuzu(1).Y / ma.mh.scaleFactor, Integer)
            ' When SutiNyurokuDataCount is 2, only points 0 and 1 are divided, and 3 adds point 2;
            ' any other value also divides point 3. The multiply branches below nest the same way,
            ' so the same points are scaled back.
            If ma.mh.SutiNyurokuDataCount <> 2 Then
                ma.mh.ptSakuzu(2).X = CType(ma.mh.ptSakuzu(2).X / ma.mh.scaleFactor, Integer)
                ma.mh.ptSakuzu(2).Y = CType(ma.mh.ptSakuzu(2).Y / ma.mh.scaleFactor, Integer)
                If ma.mh.SutiNyurokuDataCount <> 3 Then
                    ma.mh.ptSakuzu(3).X = CType(ma.mh.ptSakuzu(3).X / ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(3).Y = CType(ma.mh.ptSakuzu(3).Y / ma.mh.scaleFactor, Integer)
                End If
            End If
        End If

        ' The arrow, page and Home cases are the only ones that can fall through to the redraw
        ' after End Select. Return, Escape, F1 to F7 and every other key leave through Return
        ' first.
        Select Case e.KeyCode
            Case Keys.Up
                ' Vertical panning is ignored while JikuHyoji is non-zero. The Left and Right
                ' cases have no such check.
                If ma.mh.JikuHyoji <> 0 Then
                    Return
                End If
                ' IdoKakuninCHK reverses the direction of every arrow and page key. When it is
                ' True, Up raises GentenY and so the top edge iH. When it is False, Up does what
                ' Down does when it is True.
                If ma.mh.IdoKakuninCHK = True Then
                    ' One step is 0.1 of a view height, and iH2 is recomputed at the current scale
                    ' so the limit below uses the canvas's present size.
                    ma.mh.GentenY += 0.1
                    iH2 = Int(main_bord.Height / ma.mh.scaleFactor)
                    ' The step is tested on the new top edge. If that edge would pass 60000
                    ' drawing units, the step is undone and the key ends with no redraw. Example:
                    ' iH2 10000 with GentenY 5.5 gives 5000 + 55000 = 60000, which passes, while
                    ' 5.6 gives 61000, which is rejected.
                    If Int(iH2 / 2 + iH2 * ma.mh.GentenY) > 60000 Then
                        ma.mh.GentenY -= 0.1
                        Return
                    Else
                        ' Raising iH by 0.1 * iH2 drawing units moves every drawn point down by
                        ' 0.1 * iH2 * scale, which is a tenth of the canvas height in pixels.
                        ' Shifting ptStart, ipe, ipf and ipg by that amount keeps them on their
                        ' drawing points. When drawFlag is False, only the view moves.
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.Y += main_bord.Height * 0.1
                            ipe.Y += main_bord.Height * 0.1
                            ipf.Y += main_bord.Height * 0.1
                            ipg.Y += main_bord.Height * 0.1
                        End If
                    End If
                Else
                    ' Lowering GentenY is limited by the bottom edge, -iH2 / 2 + iH2 * GentenY,
                    ' which must stay at or above -60000.
                    ma.mh.GentenY -= 0.1
                    iH2 = Int(main_bord.Height / ma.mh.scaleFactor)
                    If Int(-iH2 / 2 + iH2 * ma.mh.GentenY) < -60000 Then
                        ma.mh.GentenY += 0.1
                        Return
                    Else
                        If ma.mh.drawFlag = True Then
                            ' When the bottom edge moves down, drawn points move up the screen, so
                            ' the markers move up by the same tenth of the height.
                            ma.mh.ptStart.Y -= main_bord.Height * 0.1
                            ipe.Y -= main_bord.Height * 0.1
                            ipf.Y -= main_bord.Height * 0.1
                            ipg.Y -= main_bord.Height * 0.1
                        End If
                    End If
                End If
            ' Down mirrors Up with its two branches swapped, so Down with IdoKakuninCHK True
            ' behaves like Up with it False, limits included.
            Case Keys.Down
                If ma.mh.JikuHyoji <> 0 Then
                    Return
                End If
                If ma.mh.IdoKakuninCHK = True Then
                    ma.mh.GentenY -= 0.1
                    iH2 = Int(main_bord.Height / ma.mh.scaleFactor)
                    If Int(-iH2 / 2 + iH2 * ma.mh.GentenY) < -60000 Then
                        ma.mh.GentenY += 0.1
                        Return
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.Y -= main_bord.Height * 0.1
                            ipe.Y -= main_bord.Height * 0.1
                            ipf.Y -= main_bord.Height * 0.1
                            ipg.Y -= main_bord.Height * 0.1
                        End If
                    End If
                Else
                    ma.mh.GentenY += 0.1
                    iH2 = Int(main_bord.Height / ma.mh.scaleFactor)
                    If Int(iH2 / 2 + iH2 * ma.mh.GentenY) > 60000 Then
                        ma.mh.GentenY -= 0.1
                        Return
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.Y += main_bord.Height * 0.1
                            ipe.Y += main_bord.Height * 0.1
                            ipf.Y += main_bord.Height * 0.1
                            ipg.Y += main_bord.Height * 0.1
                        End If
                    End If
                End If
            ' GentenX enters iW with a minus sign. Raising GentenX therefore moves the left edge
            ' left and every drawn point right, which is why the markers increase by a tenth of
            ' main_bord.Width.
            Case Keys.Left
                If ma.mh.IdoKakuninCHK = True Then
                    ma.mh.GentenX += 0.1
                    iW2 = Int(main_bord.Width / ma.mh.scaleFactor)
                    ' This tests the left edge iW against -60000. The opposite direction tests the
                    ' right edge, iW2 / 2 - iW2 * GentenX, against 60000. A rejected step is
                    ' undone and nothing is redrawn.
                    If Int(-iW2 / 2 - iW2 * ma.mh.GentenX) < -60000 Then
                        ma.mh.GentenX -= 0.1
                        Return
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X += main_bord.Width * 0.1
                            ipe.X += main_bord.Width * 0.1
                            ipf.X += main_bord.Width * 0.1
                            ipg.X += main_bord.Width * 0.1
                        End If
                    End If
                Else
                    ma.mh.GentenX -= 0.1
                    iW2 = Int(main_bord.Width / ma.mh.scaleFactor)
                    If Int(iW2 / 2 - iW2 * ma.mh.GentenX) > 60000 Then
                        ma.mh.GentenX += 0.1
                        Return
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X -= main_bord.Width * 0.1
                            ipe.X -= main_bord.Width * 0.1
                            ipf.X -= main_bord.Width * 0.1
                            ipg.X -= main_bord.Width * 0.1
                        End If
                    End If
                End If
            ' Right mirrors Left with the branches swapped: it lowers GentenX when IdoKakuninCHK
            ' is True, and the right-edge limit applies.
            Case Keys.Right
                If ma.mh.IdoKakuninCHK = True Then
                    ma.mh.GentenX -= 0.1
                    iW2 = Int(main_bord.Width / ma.mh.scaleFactor)
                    If Int(iW2 / 2 - iW2 * ma.mh.GentenX) > 60000 Then
                        ma.mh.GentenX += 0.1
                        Return
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X -= main_bord.Width * 0.1
                            ipe.X -= main_bord.Width * 0.1
                            ipf.X -= main_bord.Width * 0.1
                            ipg.X -= main_bord.Width * 0.1
                        End If
                    End If
                Else
                    ' GentenX goes up by 0.1 here, so the markers move right by a tenth of the
                    ' canvas width, as in the Left True branch.
                    ma.mh.GentenX += 0.1
                    iW2 = Int(main_bord.Width / ma.mh.scaleFactor)
                    If Int(-iW2 / 2 - iW2 * ma.mh.GentenX) < -60000 Then
                        ma.mh.GentenX -= 0.1
                        Return
                    Else
                        If ma.mh.drawFlag = True Then
                            ma.mh.ptStart.X += main_bord.Width * 0.1
                            ipe.X += main_bord.Width * 0.1
                            ipf.X += main_bord.Width * 0.1
                            ipg.X += main_bord.Width * 0.1
                        End If
                    End If
                End If
            ' PageDown lowers scaleFactor by 0.005 when IdoKakuninCHK is True and raises it
            ' otherwise. Example: at 0.012, a lowering step gives 0.007, which is below 0.01, so
            ' iSave puts 0.012 back.
            Case Keys.PageDown
                If ma.mh.IdoKakuninCHK Then
                    ma.mh.scaleFactor -= 0.005F
                    If ma.mh.scaleFactor < 0.01 Then
                        ma.mh.scaleFactor = iSave
                        Return
                    End If

                Else
                    ma.mh.scaleFactor += 0.005F
                    If ma.mh.scaleFactor > 0.08 Then
                        ma.mh.scaleFactor = iSave
                        Return
                    End If

                End If
                ' With drawFlag False, only the scale changes. Exit Select skips the marker
                ' reprojection but still reaches the redraw.
                If ma.mh.drawFlag = False Then
                    Exit Select
                End If

                ' The view size and edges are recomputed with the new scale while GentenX and
                ' GentenY stay the same. The centre drawing point is -iW2 * GentenX, so it moves
                ' with the zoom unless GentenX is 0. These values are stored for the next key.
                iW2 = main_bord.Width
                iH2 = main_bord.Height
                iW2 = Int(iW2 / ma.mh.scaleFactor)
                iH2 = Int(iH2 / ma.mh.scaleFactor)
                iW = Int((-iW2) / 2 - iW2 * ma.mh.GentenX)
                iH = Int(iH2 / 2 + iH2 * ma.mh.GentenY)

                Dim iD, iE, [iF] As Integer
                ' ino and inp hold drawing coordinates. ptStart stays in main_bord client
                ' coordinates, while ipe goes through PointToScreen into screen coordinates.
                If ma.mh.WorkStyle = 7 Then
                    If ma.mh.Sankaku = 0 Then
                        ' When Sankaku is 0, ptStart and ipe both sit on the first ino and inp
                        ' point.
                        ma.mh.ptStart.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ipe.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)
                    ElseIf ma.mh.Sankaku = 1 Then
                        ' When Sankaku is 1, ipe keeps the first point and ptStart takes the
                        ' second. tpe uses them after the redraw.
                        ipe.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ipe.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)
                        ma.mh.ptStart.X = (ino(1) - iW) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (iH - inp(1)) * ma.mh.scaleFactor
                    End If
                ElseIf ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Then
                    ' Each imz row i gives the two endpoints ptSakuzu(2i - 2) and ptSakuzu(2i -
                    ' 1), relative to DragStartX and DragStartY with Y negated, not to the view edges. Rows 1 to
                    ' 4 are used when SutiNyurokuData(16) is 0 and rows 1 to 3 otherwise. Other
                    ' WorkSentakuSyile values use rows 1 to ina, so ptSakuzu must hold 2 * ina
                    ' points. Example: imz(1, 1) "1500", DragStartX 1000 and scale 0.04 give X 20.
                    If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                        ' Flag 16 of SutiNyurokuData selects between four rows of imz and three.
                        If ma.mh.SutiNyurokuData(16) = 0 Then
                            For iD = 1 To 4
                                ma.mh.ptSakuzu(iD * 2 - 2).X = Int((Val(imz(iD, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iD * 2 - 2).Y = -Int((Val(imz(iD, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iD * 2 - 1).X = Int((Val(imz(iD, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iD * 2 - 1).Y = -Int((Val(imz(iD, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        Else
                            For iE = 1 To 3
                                ma.mh.ptSakuzu(iE * 2 - 2).X = Int((Val(imz(iE, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iE * 2 - 2).Y = -Int((Val(imz(iE, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iE * 2 - 1).X = Int((Val(imz(iE, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iE * 2 - 1).Y = -Int((Val(imz(iE, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        End If
                    Else
                        ' Here ina sets the row count, so imz must hold rows 1 to ina.
                        For [iF] = 1 To ina
                            ma.mh.ptSakuzu([iF] * 2 - 2).X = Int((Val(imz([iF], 1)) - DragStartX) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu([iF] * 2 - 2).Y = -Int((Val(imz([iF], 2)) - DragStartY) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu([iF] * 2 - 1).X = Int((Val(imz([iF], 3)) - DragStartX) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu([iF] * 2 - 1).Y = -Int((Val(imz([iF], 4)) - DragStartY) * ma.mh.scaleFactor)
                        Next
                    End If
                    ' ptStart is not tied to imz. It goes back to the drawing point it covered in
                    ' the old view, now projected with the new edges and scale.
                    ma.mh.ptStart.X = (dGPX - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - dGPY) * ma.mh.scaleFactor
                ElseIf ma.mh.WorkStyle = 18 Then
                    ' CadData row PickedCadRow holds the line's two endpoints in columns 1 to 4, and ipf
                    ' and ipg follow them in screen coordinates.
                    ipf.X = Int((Val(ma.mh.CadData(PickedCadRow, 1)) - iW) * ma.mh.scaleFactor)
                    ipf.Y = Int((iH - Val(ma.mh.CadData(PickedCadRow, 2))) * ma.mh.scaleFactor)
                    ipf = main_bord.PointToScreen(ipf)
                    ipg.X = Int((Val(ma.mh.CadData(PickedCadRow, 3)) - iW) * ma.mh.scaleFactor)
                    ipg.Y = Int((iH - Val(ma.mh.CadData(PickedCadRow, 4))) * ma.mh.scaleFactor)
                    ipg = main_bord.PointToScreen(ipg)
                ElseIf ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
                    ' ipe follows the first Takaku point in screen coordinates, and ptStart
                    ' follows the entry at TakakuCount - 1 in client coordinates.
                    ipe.X = (ma.mh.TakakuX(1) - iW) * ma.mh.scaleFactor
                    ipe.Y = (iH - ma.mh.TakakuY(1)) * ma.mh.scaleFactor
                    ipe = main_bord.PointToScreen(ipe)
                    ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor
                ElseIf ma.mh.WorkStyle = 35 Then
                    ' The points divided by the old scale at the top are multiplied by the new
                    ' scale here. Example: 90 stored at 0.045 became 2000, and after a step to
                    ' 0.05 it becomes 100.
                    ma.mh.ptSakuzu(0).X = CType(ma.mh.ptSakuzu(0).X * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(0).Y = CType(ma.mh.ptSakuzu(0).Y * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(1).X = CType(ma.mh.ptSakuzu(1).X * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(1).Y = CType(ma.mh.ptSakuzu(1).Y * ma.mh.scaleFactor, Integer)
                    If ma.mh.SutiNyurokuDataCount <> 2 Then
                        ma.mh.ptSakuzu(2).X = CType(ma.mh.ptSakuzu(2).X * ma.mh.scaleFactor, Integer)
                        ma.mh.ptSakuzu(2).Y = CType(ma.mh.ptSakuzu(2).Y * ma.mh.scaleFactor, Integer)
                        If ma.mh.SutiNyurokuDataCount <> 3 Then
                            ma.mh.ptSakuzu(3).X = CType(ma.mh.ptSakuzu(3).X * ma.mh.scaleFactor, Integer)
                            ma.mh.ptSakuzu(3).Y = CType(ma.mh.ptSakuzu(3).Y * ma.mh.scaleFactor, Integer)
                        End If
                    End If
                Else
                    ' Any other WorkStyle only reprojects ptStart from dGPX and dGPY.
                    ma.mh.ptStart.X = (dGPX - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - dGPY) * ma.mh.scaleFactor
                End If

            ' PageUp reverses PageDown: it raises the scale when IdoKakuninCHK is True and lowers
            ' it otherwise, with the same limits and the same restore through iSave.
            Case Keys.PageUp
                If ma.mh.IdoKakuninCHK Then
                    ma.mh.scaleFactor += 0.005F
                    If ma.mh.scaleFactor > 0.08 Then
                        ma.mh.scaleFactor = iSave
                        Return
                    End If
                Else
                    ma.mh.scaleFactor -= 0.005F
                    If ma.mh.scaleFactor < 0.01 Then
                        ma.mh.scaleFactor = iSave
                        Return
                    End If


                End If
                ' As in PageDown, only the scale changes without an operation in progress, and the
                ' redraw still follows.
                If ma.mh.drawFlag = False Then
                    Exit Select
                End If

                iW2 = main_bord.Width
                iH2 = main_bord.Height
                iW2 = Int(iW2 / ma.mh.scaleFactor)
                iH2 = Int(iH2 / ma.mh.scaleFactor)
                iW = Int((-iW2) / 2 - iW2 * ma.mh.GentenX)
                iH = Int(iH2 / 2 + iH2 * ma.mh.GentenY)

                Dim iG, iM, iI As Integer
                ' This per-WorkStyle reprojection matches the PageDown one step for step, using
                ' the new scale and edges.
                If ma.mh.WorkStyle = 7 Then
                    If ma.mh.Sankaku = 0 Then
                        ma.mh.ptStart.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ipe.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)
                    ElseIf ma.mh.Sankaku = 1 Then
                        ipe.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ipe.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)
                        ma.mh.ptStart.X = (ino(1) - iW) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (iH - inp(1)) * ma.mh.scaleFactor
                    End If
                ElseIf ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Then
                    If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                        If ma.mh.SutiNyurokuData(16) = 0 Then
                            For iG = 1 To 4
                                ma.mh.ptSakuzu(iG * 2 - 2).X = Int((Val(imz(iG, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iG * 2 - 2).Y = -Int((Val(imz(iG, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iG * 2 - 1).X = Int((Val(imz(iG, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iG * 2 - 1).Y = -Int((Val(imz(iG, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        Else
                            For iM = 1 To 3
                                ma.mh.ptSakuzu(iM * 2 - 2).X = Int((Val(imz(iM, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iM * 2 - 2).Y = -Int((Val(imz(iM, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iM * 2 - 1).X = Int((Val(imz(iM, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iM * 2 - 1).Y = -Int((Val(imz(iM, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        End If
                    Else
                        For iI = 1 To ina
                            ma.mh.ptSakuzu(iI * 2 - 2).X = Int((Val(imz(iI, 1)) - DragStartX) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu(iI * 2 - 2).Y = -Int((Val(imz(iI, 2)) - DragStartY) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu(iI * 2 - 1).X = Int((Val(imz(iI, 3)) - DragStartX) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu(iI * 2 - 1).Y = -Int((Val(imz(iI, 4)) - DragStartY) * ma.mh.scaleFactor)
                        Next
                    End If
                    ' ptStart is placed back on its pre-zoom drawing point from dGPX and dGPY.
                    ma.mh.ptStart.X = (dGPX - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - dGPY) * ma.mh.scaleFactor

                ElseIf ma.mh.WorkStyle = 18 Then
                    ipf.X = Int((Val(ma.mh.CadData(PickedCadRow, 1)) - iW) * ma.mh.scaleFactor)
                    ipf.Y = Int((iH - Val(ma.mh.CadData(PickedCadRow, 2))) * ma.mh.scaleFactor)
                    ipf = main_bord.PointToScreen(ipf)
                    ipg.X = Int((Val(ma.mh.CadData(PickedCadRow, 3)) - iW) * ma.mh.scaleFactor)
                    ipg.Y = Int((iH - Val(ma.mh.CadData(PickedCadRow, 4))) * ma.mh.scaleFactor)
                    ipg = main_bord.PointToScreen(ipg)
                ElseIf ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
                    ipe.X = (ma.mh.TakakuX(1) - iW) * ma.mh.scaleFactor
                    ipe.Y = (iH - ma.mh.TakakuY(1)) * ma.mh.scaleFactor
                    ipe = main_bord.PointToScreen(ipe)
                    ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor
                ElseIf ma.mh.WorkStyle = 35 Then
                    ma.mh.ptSakuzu(0).X = CType(ma.mh.ptSakuzu(0).X * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(0).Y = CType(ma.mh.ptSakuzu(0).Y * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(1).X = CType(ma.mh.ptSakuzu(1).X * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(1).Y = CType(ma.mh.ptSakuzu(1).Y * ma.mh.scaleFactor, Integer)
                    If ma.mh.SutiNyurokuDataCount <> 2 Then
                        ma.mh.ptSakuzu(2).X = CType(ma.mh.ptSakuzu(2).X * ma.mh.scaleFactor, Integer)
                        ma.mh.ptSakuzu(2).Y = CType(ma.mh.ptSakuzu(2).Y * ma.mh.scaleFactor, Integer)
                        If ma.mh.SutiNyurokuDataCount <> 3 Then
                            ma.mh.ptSakuzu(3).X = CType(ma.mh.ptSakuzu(3).X * ma.mh.scaleFactor, Integer)
                            ma.mh.ptSakuzu(3).Y = CType(ma.mh.ptSakuzu(3).Y * ma.mh.scaleFactor, Integer)
                        End If
                    End If
                Else
                    ma.mh.ptStart.X = (dGPX - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - dGPY) * ma.mh.scaleFactor
                End If

            ' Home does not go through the 0.01 to 0.08 check used by the page keys. iSave is not
            ' used here.
            Case Keys.Home
                ' The scale is derived linearly from HyojunBairitu. Example: HyojunBairitu 3 gives
                ' 3 * 0.005 + 0.023 = 0.038.
                ma.mh.scaleFactor = ma.mh.HyojunBairitu * 0.005 + 0.023
                ' With GentenX and GentenY at 0, iW is -iW2 / 2 and iH is iH2 / 2, so the drawing
                ' origin lands at the canvas centre.
                ma.mh.GentenX = 0
                ma.mh.GentenY = 0
                ' With no operation in progress, the reset view is just redrawn.
                If ma.mh.drawFlag = False Then
                    Exit Select
                End If

                iW2 = main_bord.Width
                iH2 = main_bord.Height
                iW2 = Int(iW2 / ma.mh.scaleFactor)
                iH2 = Int(iH2 / ma.mh.scaleFactor)
                iW = Int((-iW2) / 2 - iW2 * ma.mh.GentenX)
                iH = Int(iH2 / 2 + iH2 * ma.mh.GentenY)

                Dim iJ, iK, iL As Integer
                ' This uses the same reprojection as the page keys, now with the reset scale and
                ' origin.
                If ma.mh.WorkStyle = 7 Then
                    If ma.mh.Sankaku = 0 Then
                        ma.mh.ptStart.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ipe.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)
                    ElseIf ma.mh.Sankaku = 1 Then
                        ipe.X = (ino(0) - iW) * ma.mh.scaleFactor
                        ipe.Y = (iH - inp(0)) * ma.mh.scaleFactor
                        ipe = main_bord.PointToScreen(ipe)
                        ma.mh.ptStart.X = (ino(1) - iW) * ma.mh.scaleFactor
                        ma.mh.ptStart.Y = (iH - inp(1)) * ma.mh.scaleFactor
                    End If
                ElseIf ma.mh.WorkStyle = 5 Or ma.mh.WorkStyle = 6 Then
                    If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                        If ma.mh.SutiNyurokuData(16) = 0 Then
                            For iJ = 1 To 4
                                ma.mh.ptSakuzu(iJ * 2 - 2).X = Int((Val(imz(iJ, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iJ * 2 - 2).Y = -Int((Val(imz(iJ, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iJ * 2 - 1).X = Int((Val(imz(iJ, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iJ * 2 - 1).Y = -Int((Val(imz(iJ, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        Else
                            For iK = 1 To 3
                                ma.mh.ptSakuzu(iK * 2 - 2).X = Int((Val(imz(iK, 1)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iK * 2 - 2).Y = -Int((Val(imz(iK, 2)) - DragStartY) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iK * 2 - 1).X = Int((Val(imz(iK, 3)) - DragStartX) * ma.mh.scaleFactor)
                                ma.mh.ptSakuzu(iK * 2 - 1).Y = -Int((Val(imz(iK, 4)) - DragStartY) * ma.mh.scaleFactor)
                            Next
                        End If
                    Else
                        For iL = 1 To ina
                            ma.mh.ptSakuzu(iL * 2 - 2).X = Int((Val(imz(iL, 1)) - DragStartX) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu(iL * 2 - 2).Y = -Int((Val(imz(iL, 2)) - DragStartY) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu(iL * 2 - 1).X = Int((Val(imz(iL, 3)) - DragStartX) * ma.mh.scaleFactor)
                            ma.mh.ptSakuzu(iL * 2 - 1).Y = -Int((Val(imz(iL, 4)) - DragStartY) * ma.mh.scaleFactor)
                        Next
                    End If
                    ' dGPX and dGPY come from the view before the reset, so ptStart keeps its
                    ' drawing point even though both scale and origin changed.
                    ma.mh.ptStart.X = (dGPX - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - dGPY) * ma.mh.scaleFactor
                ElseIf ma.mh.WorkStyle = 18 Then
                    ipf.X = Int((Val(ma.mh.CadData(PickedCadRow, 1)) - iW) * ma.mh.scaleFactor)
                    ipf.Y = Int((iH - Val(ma.mh.CadData(PickedCadRow, 2))) * ma.mh.scaleFactor)
                    ipf = main_bord.PointToScreen(ipf)
                    ipg.X = Int((Val(ma.mh.CadData(PickedCadRow, 3)) - iW) * ma.mh.scaleFactor)
                    ipg.Y = Int((iH - Val(ma.mh.CadData(PickedCadRow, 4))) * ma.mh.scaleFactor)
                    ipg = main_bord.PointToScreen(ipg)
                ElseIf ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
                    ipe.X = (ma.mh.TakakuX(1) - iW) * ma.mh.scaleFactor
                    ipe.Y = (iH - ma.mh.TakakuY(1)) * ma.mh.scaleFactor
                    ipe = main_bord.PointToScreen(ipe)
                    ma.mh.ptStart.X = (ma.mh.TakakuX(ma.mh.TakakuCount - 1) - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - ma.mh.TakakuY(ma.mh.TakakuCount - 1)) * ma.mh.scaleFactor
                ElseIf ma.mh.WorkStyle = 35 Then
                    ma.mh.ptSakuzu(0).X = CType(ma.mh.ptSakuzu(0).X * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(0).Y = CType(ma.mh.ptSakuzu(0).Y * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(1).X = CType(ma.mh.ptSakuzu(1).X * ma.mh.scaleFactor, Integer)
                    ma.mh.ptSakuzu(1).Y = CType(ma.mh.ptSakuzu(1).Y * ma.mh.scaleFactor, Integer)
                    If ma.mh.SutiNyurokuDataCount <> 2 Then
                        ma.mh.ptSakuzu(2).X = CType(ma.mh.ptSakuzu(2).X * ma.mh.scaleFactor, Integer)
                        ma.mh.ptSakuzu(2).Y = CType(ma.mh.ptSakuzu(2).Y * ma.mh.scaleFactor, Integer)
                        If ma.mh.SutiNyurokuDataCount <> 3 Then
                            ma.mh.ptSakuzu(3).X = CType(ma.mh.ptSakuzu(3).X * ma.mh.scaleFactor, Integer)
                            ma.mh.ptSakuzu(3).Y = CType(ma.mh.ptSakuzu(3).Y * ma.mh.scaleFactor, Integer)
                        End If
                    End If
                Else
                    ma.mh.ptStart.X = (dGPX - iW) * ma.mh.scaleFactor
                    ma.mh.ptStart.Y = (iH - dGPY) * ma.mh.scaleFactor
                End If


            ' The Return key ends here without changing the view or redrawing.
            Case Keys.Return

                Return
            Case Keys.Escape
                ' Escape calls UndoLastStep only while ToolStrip戻る is enabled.
                If ToolStrip戻る.Enabled = False Then
                    Return
                End If
                UndoLastStep()
                Return
            ' F1 to F7 each check one RadioButton, but only while Panel入力状態 is enabled, and return
            ' without a redraw.
            Case Keys.F1
                If Panel入力状態.Enabled = False Then
                    Return
                End If
                RadioButtonグリッド.Checked = True
                Return
            Case Keys.F2
                If Panel入力状態.Enabled = False Then
                    Return
                End If
                RadioButtonフリー.Checked = True
                Return
            Case Keys.F3
                If Panel入力状態.Enabled = False Then
                    Return
                End If
                RadioButton端点.Checked = True
                Return
            Case Keys.F4
                If Panel入力状態.Enabled = False Then
                    Return
                End If
                RadioButton交点.Checked = True
                Return
            Case Keys.F5
                If Panel入力状態.Enabled = False Then
                    Return
                End If
                RadioButton線上点.Checked = True
                Return
            Case Keys.F6
                If Panel入力状態.Enabled = False Then
                    Return
                End If
                RadioButton直角点.Checked = True
                Return
            Case Keys.F7
                If Panel入力状態.Enabled = False Then
                    Return
                End If
                RadioButton中点.Checked = True
                Return

            ' Any other key is ignored, and the view, markers and cursor are left as they are.
            Case Else
                Return
        End Select
        ' ptEnd is set to -500000 on both axes before each redraw that follows a view change. The
        ' redraw therefore never sees the value it held under the old view.
        ma.mh.ptEnd.X = -500000
        ma.mh.ptEnd.Y = -500000
        IdouKT = True
        ' The redraw has to come after scaleFactor, GentenX, GentenY and the markers are updated,
        ' because it draws with their new values.
        GamenSaihyoji()
        IdouKT = False

        ' DrawTakakuPolyline and tpe run after the redraw, with ipe and ptStart already moved.
        If ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Then
            DrawTakakuPolyline()
        ElseIf ma.mh.WorkStyle = 7 Then
            If ma.mh.Sankaku = 1 Then
                tpe()
            End If
        End If

        ' The cursor goes back to the default after every key that reached the redraw.
        Cursor.Current = Cursors.Default
    End Sub
End Class
