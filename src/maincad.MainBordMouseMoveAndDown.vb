' Handles mouse moves and presses on main_bord: it turns pixel positions into user coordinates and
' draws a rubber-band preview between ma.mh.ptStart and ma.mh.ptEnd, and a separate routine
' rebuilds per-floor polygon values in CadData. In the modes it covers, MouseDown sets ptStart
' from the click, sets drawFlag and bDown, and puts ptEnd at the -500000 marker. While drawFlag
' holds, MouseMove calls irx on the old segment, moves ptEnd to the cursor (locked horizontal or
' vertical when ShiftDownChk is set), calls irx on the new segment and shows the offset. Both
' handlers read and write the state in ma.mh, and its WorkStyle and WorkSentakuSyile values choose
' the branch taken. UpdateTakakuYukaData groups rows by column 9, closes each group's outline and
' writes the results of CalcPolygonAreaCentroid back into those rows.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While this is above zero, a left press returns early without setting a start point, and
    ''' MouseMove only moves the preview end, with no Shift lock and no offset labels.
    ''' </summary>
    Dim KaritenCount As Integer '仮点の数

    ''' <summary>
    ''' UpdateTakakuYukaData copies these into CadData columns 11, 12 and 13 after each
    ''' CalcPolygonAreaCentroid call; no code here assigns them.
    ''' </summary>
    Dim TakakuValue1, TakakuValue2, TakakuValue3 As Single

    '始点のユーザ座標
    Dim StartUserX As Object
    ''' <summary>
    ''' Set together with StartUserX only when a left press begins a new drag, that is, while
    ''' drawFlag is False.
    ''' </summary>
    Dim StartUserY As Object

    'クリック位置のユーザ座標
    Dim DownUserX As Object
    ''' <summary>
    ''' Recomputed on every press, including presses that later return early because DXF_IdoChk is
    ''' set.
    ''' </summary>
    Dim DownUserY As Object

    ''' <summary>
    ''' Each handler keeps its own Graphics and disposes the previous one before creating the next,
    ''' so at most one of each is alive between events.
    ''' </summary>
    Dim DownGraphics As System.Drawing.Graphics
    Dim MoveGraphics As System.Drawing.Graphics

    'Viewの大きさを取得


    Private Sub main_bord_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles main_bord.MouseMove

        ' Disposing first stops a new Graphics object from piling up on every mouse move.
        If MoveGraphics IsNot Nothing Then MoveGraphics.Dispose()
        MoveGraphics = main_bord.CreateGraphics

        Dim viewW As Integer

        'Viewの大きさを取得
        Dim viewH As Integer
        Dim topY As Integer

        ' Pixel size of the control; the same variables are reused below for the view size in user
        ' units.
        viewW = main_bord.Width
        viewH = main_bord.Height

        'マウス座標系を補正した後、座標系を実座標系に変換
        '原点の移動
        MoveGraphics.TranslateTransform(viewW / 2 + viewW * ma.mh.GentenX, viewH / 2 + viewH * ma.mh.GentenY)
        'Ｙ軸反転
        MoveGraphics.ScaleTransform(ma.mh.scaleFactor, -ma.mh.scaleFactor)

        'Viewのcm幅
        viewW = Int(viewW / ma.mh.scaleFactor)
        ' Int rounds down, so 800 pixels at scaleFactor 10 give 80 units, and 805 pixels give 80
        ' as well.
        viewH = Int(viewH / ma.mh.scaleFactor)

        'ユーザ座標系での実寸を補正
        '左端の値
        Dim leftX As Integer
        ' With viewW 80, viewH 60 and both Genten values at 0, leftX is -40 and topY is 30, so the
        ' centre of the view maps to user (0, 0).
        leftX = Int((-viewW) / 2 - viewW * ma.mh.GentenX)

        '上端の値
        topY = Int(viewH / 2 + viewH * ma.mh.GentenY)

        Dim userX, userY As Object
        ' Object variables make the divisions below produce Double values instead of integers.
        userX = e.X
        userY = e.Y

        userX /= ma.mh.scaleFactor
        userY /= ma.mh.scaleFactor

        userX += leftX
        ' Screen Y grows downward and user Y grows upward, so Y is subtracted from the top edge;
        ' pixel (500, 100) at scale 10 with leftX -40 and topY 30 gives user (10, 20).
        userY = topY - userY

        ' The absolute position labels refresh only while no drag is active, or always in
        ' WorkStyle 35; Fix truncates toward zero, so 12.37 shows as 12.3 and -12.37 as -12.3.
        If ma.mh.WorkStyle = 35 Or ma.mh.drawFlag = False Then
            LabelＸ座標.Text = CStr(Fix(userX * 10) / 10)
            LabelＹ座標.Text = CStr(Fix(userY * 10) / 10)
        End If

        ' This check comes first, so while DXF_IdoChk is set, KaritenCount and WorkStyle are not
        ' looked at at all.
        If ma.mh.DXF_IdoChk = True Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            ' -500000 is the marker MouseDown puts in ptEnd when a drag starts; it skips the call
            ' for the old segment on the first move, when no segment has been drawn yet.
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y

            ' The Shift lock keeps the larger axis of movement: start (100,100) and cursor
            ' (130,180) give dx 30 and dy 80, so X is pinned and the line is vertical; equal
            ' deltas also pin X.
            If ma.mh.ShiftDownChk = True Then
                If (Math.Abs(ma.mh.ptStart.X - ma.mh.ptEnd.X) <= Math.Abs(ma.mh.ptStart.Y - ma.mh.ptEnd.Y)) Then
                    ma.mh.ptEnd.X = ma.mh.ptStart.X
                Else
                    ma.mh.ptEnd.Y = ma.mh.ptStart.Y
                End If
            End If
            irx(ma.mh.ptStart, ma.mh.ptEnd)

            ' Offsets are in user units; Y is start minus end so that upward movement is positive.
            ' Start (100,200) and end (150,150) at scale 10 show 5 and 5.
            LabelＸ座標D.Text = CStr(Fix((ma.mh.ptEnd.X - ma.mh.ptStart.X) * 10 / ma.mh.scaleFactor) / 10)
            LabelＹ座標D.ForeColor = Color.Black
            LabelＹ座標D.Text = CStr(Fix((ma.mh.ptStart.Y - ma.mh.ptEnd.Y) * 10 / ma.mh.scaleFactor) / 10)


        ElseIf KaritenCount > 0 Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y
            irx(ma.mh.ptStart, ma.mh.ptEnd)

        ElseIf ma.mh.WorkStyle = 0 Or ma.mh.WorkStyle = 6 Or ma.mh.WorkStyle = 111 _
                                    Or ma.mh.WorkStyle = 124 Or ma.mh.WorkStyle = 125 _
                                    Or (ma.mh.WorkStyle >= 8 And ma.mh.WorkStyle <= 18) _
                                    Or ma.mh.WorkStyle = 20 Or (ma.mh.WorkStyle > 24 And ma.mh.WorkStyle < 31) _
                                    Or ma.mh.WorkStyle = 78 Or ma.mh.WorkStyle = 34 Or (ma.mh.WorkStyle > 39 And ma.mh.WorkStyle < 60) Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y

            If ma.mh.ShiftDownChk = True Then
                If (Math.Abs(ma.mh.ptStart.X - ma.mh.ptEnd.X) <= Math.Abs(ma.mh.ptStart.Y - ma.mh.ptEnd.Y)) Then
                    ma.mh.ptEnd.X = ma.mh.ptStart.X
                Else
                    ma.mh.ptEnd.Y = ma.mh.ptStart.Y
                End If
            End If

            irx(ma.mh.ptStart, ma.mh.ptEnd)
            ' WorkStyle 18 shares this branch but leaves the offset labels untouched.
            If ma.mh.WorkStyle <> 18 Then
                LabelＸ座標D.Text = CStr(Fix((ma.mh.ptEnd.X - ma.mh.ptStart.X) * 10 / ma.mh.scaleFactor) / 10)
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = CStr(Fix((ma.mh.ptStart.Y - ma.mh.ptEnd.Y) * 10 / ma.mh.scaleFactor) / 10)

            End If
        ElseIf ma.mh.WorkStyle = 7 Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y

            If ma.mh.ShiftDownChk = True Then
                If (Math.Abs(ma.mh.ptStart.X - ma.mh.ptEnd.X) <= Math.Abs(ma.mh.ptStart.Y - ma.mh.ptEnd.Y)) Then
                    ma.mh.ptEnd.X = ma.mh.ptStart.X
                Else
                    ma.mh.ptEnd.Y = ma.mh.ptStart.Y
                End If
            End If

            irx(ma.mh.ptStart, ma.mh.ptEnd)
            LabelＸ座標D.Text = CStr(Fix((ma.mh.ptEnd.X - ma.mh.ptStart.X) * 10 / ma.mh.scaleFactor) / 10)
            LabelＹ座標D.ForeColor = Color.Black
            LabelＹ座標D.Text = CStr(Fix((ma.mh.ptStart.Y - ma.mh.ptEnd.Y) * 10 / ma.mh.scaleFactor) / 10)
        ElseIf ma.mh.WorkStyle = 2 Or ma.mh.WorkStyle = 3 Or ma.mh.WorkStyle = 300 Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            ' WorkStyle 2 previews only while the button press recorded by MouseDown (bDown) is
            ' active; WorkStyles 3 and 300 preview on any move once drawFlag is set.
            If ma.mh.WorkStyle = 2 And ma.mh.bDown = False Then
                Exit Sub
            End If
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y
            irx(ma.mh.ptStart, ma.mh.ptEnd)
            LabelＸ座標D.Text = CStr(Fix((ma.mh.ptEnd.X - ma.mh.ptStart.X) * 10 / ma.mh.scaleFactor) / 10)
            LabelＹ座標D.ForeColor = Color.Black
            LabelＹ座標D.Text = CStr(Fix((ma.mh.ptStart.Y - ma.mh.ptEnd.Y) * 10 / ma.mh.scaleFactor) / 10)
            ' For WorkStyle 2, DrawstyleChk becomes True only when the cursor is above the start
            ' point on screen and WorkSentakuSyile is neither 3 nor 8; it uses the raw e.Y, which
            ' equals ptEnd.Y here because this branch has no Shift lock.
            If ma.mh.WorkStyle = 2 Then
                If ma.mh.WorkSentakuSyile = 3 Or ma.mh.WorkSentakuSyile = 8 Then
                    ma.mh.DrawstyleChk = False

                ElseIf ma.mh.ptStart.Y <= e.Y Then
                    ma.mh.DrawstyleChk = False

                Else
                    ma.mh.DrawstyleChk = True

                End If
            ElseIf ma.mh.WorkStyle = 3 Or ma.mh.WorkStyle = 300 Then
                ma.mh.DrawstyleChk = False

            End If
        ElseIf ma.mh.WorkStyle = 112 Then
            ' When IdoHukusyaChk is True, WorkStyle 112 does nothing on mouse move.
            If ma.mh.IdoHukusyaChk = False Then
                If ma.mh.drawFlag = False Then
                    Exit Sub
                End If
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y
                irx(ma.mh.ptStart, ma.mh.ptEnd)
                LabelＸ座標D.Text = CStr(Fix((ma.mh.ptEnd.X - ma.mh.ptStart.X) * 10 / ma.mh.scaleFactor) / 10)
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = CStr(Fix((ma.mh.ptStart.Y - ma.mh.ptEnd.Y) * 10 / ma.mh.scaleFactor) / 10)

                ' WorkSentakuSyile 11 always gives False; otherwise the direction test matches
                ' WorkStyle 2: at or below the start point gives False, above it gives True.
                If ma.mh.WorkSentakuSyile = 11 Then
                    ma.mh.DrawstyleChk = False

                ElseIf ma.mh.ptStart.Y <= e.Y Then
                    ma.mh.DrawstyleChk = False

                Else
                    ma.mh.DrawstyleChk = True

                End If
            End If
        ElseIf ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5 Then
            ' Without IdoHukusyaChk, the preview needs a held button and sets DrawstyleChk by drag
            ' direction but shows no offsets; with it, the Shift-locked path with offset labels is
            ' used.
            If ma.mh.IdoHukusyaChk = False Then
                If ma.mh.drawFlag = False Then
                    Exit Sub
                End If
                If ma.mh.bDown = False Then
                    Exit Sub
                End If
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y
                irx(ma.mh.ptStart, ma.mh.ptEnd)
                If ma.mh.ptStart.Y <= e.Y Then
                    ma.mh.DrawstyleChk = False

                Else
                    ma.mh.DrawstyleChk = True

                End If
            Else
                If ma.mh.drawFlag = False Then
                    Exit Sub
                End If
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y

                If ma.mh.ShiftDownChk = True Then
                    If (Math.Abs(ma.mh.ptStart.X - ma.mh.ptEnd.X) <= Math.Abs(ma.mh.ptStart.Y - ma.mh.ptEnd.Y)) Then
                        ma.mh.ptEnd.X = ma.mh.ptStart.X
                    Else
                        ma.mh.ptEnd.Y = ma.mh.ptStart.Y
                    End If
                End If

                irx(ma.mh.ptStart, ma.mh.ptEnd)
                LabelＸ座標D.Text = CStr(Fix((ma.mh.ptEnd.X - ma.mh.ptStart.X) * 10 / ma.mh.scaleFactor) / 10)
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = CStr(Fix((ma.mh.ptStart.Y - ma.mh.ptEnd.Y) * 10 / ma.mh.scaleFactor) / 10)
            End If

        ElseIf ma.mh.WorkStyle = 21 Or ma.mh.WorkStyle = 22 Or ma.mh.WorkStyle = 31 Or ma.mh.WorkStyle = 120 _
        Or ma.mh.WorkStyle = 121 Or ma.mh.WorkStyle = 122 Or ma.mh.WorkStyle = 123 Then
            ' For these WorkStyles the preview moves only for the listed WorkSentakuSyile values;
            ' any other value leaves the screen unchanged.
            If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 5 Or ma.mh.WorkSentakuSyile = 8 Or ma.mh.WorkSentakuSyile = 11 Or ma.mh.WorkSentakuSyile = 12 Or ma.mh.WorkSentakuSyile = 20 Then
                If ma.mh.drawFlag = False Then
                    Exit Sub
                End If
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y
                irx(ma.mh.ptStart, ma.mh.ptEnd)
            End If
        ElseIf ma.mh.WorkStyle = 32 Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y
            irx(ma.mh.ptStart, ma.mh.ptEnd)
        ElseIf ma.mh.WorkSentakuSyile = 3 And ma.mh.WorkStyle = 19 Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y
            irx(ma.mh.ptStart, ma.mh.ptEnd)
            ma.mh.drawFlag = True
        ElseIf ma.mh.WorkStyle = 35 Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            ' WorkSentakuSyile 0 and 6 return right after drawing, so the drawFlag assignment at
            ' the end of this branch is skipped for them.
            If ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 6 Then
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y
                irx(ma.mh.ptStart, ma.mh.ptEnd)

                Exit Sub
            End If
            ' Any other WorkSentakuSyile value draws nothing in WorkStyle 35, but the position
            ' labels above still update.
            If ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 9 Then
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y
                irx(ma.mh.ptStart, ma.mh.ptEnd)
            End If
            ma.mh.drawFlag = True
        ElseIf ma.mh.WorkStyle = 36 Then
            If ma.mh.drawFlag = False Then
                Exit Sub
            End If
            If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

            ma.mh.ptEnd.X = e.X
            ma.mh.ptEnd.Y = e.Y
            irx(ma.mh.ptStart, ma.mh.ptEnd)
        ElseIf ma.mh.WorkStyle = 110 Then
            ' Same split as WorkStyles 4 and 5, except that without IdoHukusyaChk, DrawstyleChk is
            ' always False whatever the drag direction.
            If ma.mh.IdoHukusyaChk = False Then
                If ma.mh.drawFlag = False Then
                    Exit Sub
                End If
                If ma.mh.bDown = False Then
                    Exit Sub
                End If
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y
                irx(ma.mh.ptStart, ma.mh.ptEnd)
                ma.mh.DrawstyleChk = False
            Else
                If ma.mh.drawFlag = False Then
                    Exit Sub
                End If
                If ma.mh.ptEnd.X <> -500000 Then irx(ma.mh.ptStart, ma.mh.ptEnd)

                ma.mh.ptEnd.X = e.X
                ma.mh.ptEnd.Y = e.Y

                If ma.mh.ShiftDownChk = True Then
                    If (Math.Abs(ma.mh.ptStart.X - ma.mh.ptEnd.X) <= Math.Abs(ma.mh.ptStart.Y - ma.mh.ptEnd.Y)) Then
                        ma.mh.ptEnd.X = ma.mh.ptStart.X
                    Else
                        ma.mh.ptEnd.Y = ma.mh.ptStart.Y
                    End If
                End If

                irx(ma.mh.ptStart, ma.mh.ptEnd)
                LabelＸ座標D.Text = CStr(Fix((ma.mh.ptEnd.X - ma.mh.ptStart.X) * 10 / ma.mh.scaleFactor) / 10)
                LabelＹ座標D.ForeColor = Color.Black
                LabelＹ座標D.Text = CStr(Fix((ma.mh.ptStart.Y - ma.mh.ptEnd.Y) * 10 / ma.mh.scaleFactor) / 10)
            End If
        End If

    End Sub


    Private Sub main_bord_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles main_bord.MouseDown
        Dim leftX As Integer

        'Viewの大きさを取得
        Dim topY As Integer

        ' Disposed and recreated on each press, the same way MouseMove handles MoveGraphics.
        If DownGraphics IsNot Nothing Then DownGraphics.Dispose()
        DownGraphics = main_bord.CreateGraphics

        ' Overwrites the class-level ViewWidth and ViewHeight: first in pixels, then in user units
        ' a few lines below.
        ViewWidth = main_bord.Width
        ViewHeight = main_bord.Height

        'マウス座標系を補正した後、座標系を実座標系に変換
        'Translate：左上が(0,0)の座標系を原点移動して座標系の設定をする
        '原点の移動
        DownGraphics.TranslateTransform(ViewWidth / 2 + ViewWidth * ma.mh.GentenX, ViewHeight / 2 + ViewHeight * ma.mh.GentenY)
        'Ｙ軸反転
        DownGraphics.ScaleTransform(ma.mh.scaleFactor, -ma.mh.scaleFactor)

        'Viewのcm幅
        ViewWidth = Int(ViewWidth / ma.mh.scaleFactor)
        ViewHeight = Int(ViewHeight / ma.mh.scaleFactor)

        'ユーザ座標系での実寸を補正
        '左端の値
        leftX = Int((-ViewWidth) / 2 - ViewWidth * ma.mh.GentenX)
        '上端の値
        topY = Int(ViewHeight / 2 + ViewHeight * ma.mh.GentenY)
        ' Object-typed, as in MouseMove, so the division by scaleFactor keeps fractions.
        DownUserX = e.X
        DownUserY = e.Y
        DownUserX /= ma.mh.scaleFactor
        DownUserY /= ma.mh.scaleFactor

        DownUserX += leftX
        DownUserY = topY - DownUserY

        ' When DXF_IdoChk is set, a press only records DownUserX and DownUserY and starts nothing.
        If ma.mh.DXF_IdoChk = True Then
            Exit Sub
        End If

        ' This block has no Exit Sub, so after the form opens, the button handling below still
        ' runs for the same press.
        If ma.mh.FromZokuseiHensyu1 = 1 And ma.mh.GenTenSousaCHK = True Then


            ' Runs before the values are copied, so any change it makes to DownUserX and DownUserY
            ' is what gets stored.
            Call SnapPointByPointStyle()
            ' Stored truncated to one decimal place, the same way the position labels show it.
            ma.mh.GenTenSousaX = Fix(DownUserX * 10) / 10
            ma.mh.GenTenSousaY = Fix(DownUserY * 10) / 10
            ' The drawing surface and input panel are disabled while zokuseihensyu1 is shown;
            ' DoEvents lets the disabled state be processed before the form opens.
            main_bord.Enabled = False
            Application.DoEvents()
            Panel入力状態.Enabled = False

            My.Forms.zokuseihensyu1.Show()
        End If

        Select Case e.Button

            Case Windows.Forms.MouseButtons.Left


                ' Pending temporary points block a new start point; the drag is left to the
                ' KaritenCount path in MouseMove.
                If KaritenCount > 0 Then
                    Exit Sub
                ElseIf ma.mh.WorkSentakuSyile = 0 Or ma.mh.WorkSentakuSyile = 1 Or ma.mh.WorkSentakuSyile = 2 Or ma.mh.WorkSentakuSyile = 3 Or ma.mh.WorkSentakuSyile = 4 _
                    Or ma.mh.WorkSentakuSyile = 6 Or ma.mh.WorkSentakuSyile = 7 Or ma.mh.WorkSentakuSyile = 8 Or ma.mh.WorkSentakuSyile = 9 Or ma.mh.WorkSentakuSyile = 11 _
                    Or ma.mh.WorkSentakuSyile = 12 Or ma.mh.WorkSentakuSyile = 13 Then


                    ' Only WorkStyles 2, 110, 112, 4 and 5 start a drag here; other WorkStyles
                    ' with a listed WorkSentakuSyile do nothing on a left press.
                    If ma.mh.WorkStyle = 2 Then
                        ' bDown is set even when a drag is already running; MouseMove needs it for
                        ' WorkStyle 2.
                        ma.mh.bDown = True

                        If ma.mh.drawFlag = False Then
                            ' The start point is set only when no drag is active, so a second
                            ' press during a drag keeps the original start.
                            StartUserX = DownUserX
                            StartUserY = DownUserY
                            ' Undoes the user-coordinate conversion to get back the pixel
                            ' position: e.X 500 at scale 10 with leftX -40 gives DownUserX 10, and
                            ' (10 + 40) x 10 = 500.
                            ma.mh.ptStart.X = (DownUserX - leftX) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (topY - DownUserY) * ma.mh.scaleFactor
                            ma.mh.drawFlag = True
                            ' The marker tells MouseMove that no preview segment has been drawn
                            ' yet, so it has nothing to redraw over first.
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                        End If

                    ElseIf ma.mh.WorkStyle = 110 Then
                        ' With IdoHukusyaChk set, a left press in WorkStyle 110 changes nothing
                        ' here; any drag in that mode has to start elsewhere.
                        If ma.mh.IdoHukusyaChk = False Then
                            ma.mh.bDown = True

                            If ma.mh.drawFlag = False Then
                                StartUserX = DownUserX
                                StartUserY = DownUserY
                                ma.mh.ptStart.X = (DownUserX - leftX) * ma.mh.scaleFactor
                                ma.mh.ptStart.Y = (topY - DownUserY) * ma.mh.scaleFactor
                                ma.mh.drawFlag = True
                                ma.mh.ptEnd.X = -500000
                                ma.mh.ptEnd.Y = -500000
                            End If
                        End If
                    ElseIf ma.mh.WorkStyle = 112 Then
                        ' Unlike WorkStyles 110, 4 and 5, bDown is set here even when
                        ' IdoHukusyaChk is True; only the start point depends on that flag.
                        ma.mh.bDown = True

                        If (ma.mh.drawFlag = False) And (ma.mh.IdoHukusyaChk = False) Then
                            StartUserX = DownUserX
                            StartUserY = DownUserY
                            ma.mh.ptStart.X = (DownUserX - leftX) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (topY - DownUserY) * ma.mh.scaleFactor
                            ma.mh.drawFlag = True
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                        End If
                    ElseIf ma.mh.WorkStyle = 4 Or ma.mh.WorkStyle = 5 Then
                        ' Same pattern as WorkStyle 110: no state changes here when IdoHukusyaChk
                        ' is True.
                        If ma.mh.IdoHukusyaChk = False Then
                            ma.mh.bDown = True

                            If ma.mh.drawFlag = False Then
                                StartUserX = DownUserX
                                StartUserY = DownUserY
                                ma.mh.ptStart.X = (DownUserX - leftX) * ma.mh.scaleFactor
                                ma.mh.ptStart.Y = (topY - DownUserY) * ma.mh.scaleFactor
                                ma.mh.drawFlag = True
                                ma.mh.ptEnd.X = -500000
                                ma.mh.ptEnd.Y = -500000
                            End If
                        End If

                    End If

                ElseIf ma.mh.WorkSentakuSyile = 0 And ma.mh.WorkStyle = 110 Then
                    If ma.mh.IdoHukusyaChk = False Then
                        ma.mh.bDown = True

                        If ma.mh.drawFlag = False Then
                            StartUserX = DownUserX
                            StartUserY = DownUserY
                            ma.mh.ptStart.X = (DownUserX - leftX) * ma.mh.scaleFactor
                            ma.mh.ptStart.Y = (topY - DownUserY) * ma.mh.scaleFactor
                            ma.mh.drawFlag = True
                            ma.mh.ptEnd.X = -500000
                            ma.mh.ptEnd.Y = -500000
                        End If
                    End If

                End If

            ' Right presses take no action in this handler.
            Case Windows.Forms.MouseButtons.Right
        End Select

    End Sub


    ''' <summary>
    ''' For each floor from 1 to TakakuYukaCount, collects the points of rows whose column 9 is the
    ''' floor number and column 0 is 500, in row order. It then closes the polygon, calls CalcPolygonAreaCentroid(), and
    ''' writes TakakuValue1 to 3 into columns 11 to 13 of those same rows.
    ''' </summary>
    Private Sub UpdateTakakuYukaData()
        ' With no floors the loop below would run zero times anyway; the early exit just skips
        ' setting up the loop.
        If ma.mh.TakakuYukaCount = 0 Then Exit Sub

        Dim lineIndex, yukaIndex As Integer

        For yukaIndex = 1 To ma.mh.TakakuYukaCount
            ' The count restarts for each floor, so the TakakuX and TakakuY arrays are refilled
            ' from index 1 and entries left from a previous floor beyond the new count are not
            ' read by this loop.
            ma.mh.TakakuCount = 0

            For lineIndex = 1 To ma.mh.LineCount
                ' Rows are taken in row order, so the polygon's vertex order follows the row order
                ' in CadData.
                If ma.mh.CadData(lineIndex, 9) = yukaIndex And ma.mh.CadData(lineIndex, 0) = 500 Then
                    ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                    ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.CadData(lineIndex, 1)
                    ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.CadData(lineIndex, 2)

                End If
            Next lineIndex

            ' A floor with no matching rows skips CalcPolygonAreaCentroid() and keeps its old values in columns 11 to
            ' 13.
            If ma.mh.TakakuCount <> 0 Then
                ' Closes the outline by repeating the first vertex: four matching rows give points
                ' 1 to 4, point 5 copies point 1, and TakakuCount ends at 5, so the arrays need
                ' room for the match count plus one.
                ma.mh.TakakuCount = ma.mh.TakakuCount + 1
                ma.mh.TakakuX(ma.mh.TakakuCount) = ma.mh.TakakuX(1)
                ma.mh.TakakuY(ma.mh.TakakuCount) = ma.mh.TakakuY(1)

                ' Takes no arguments; TakakuValue1 to 3 are not set in this method, so their
                ' values after this call are what get written below.
                CalcPolygonAreaCentroid()

                ' A second pass over the same rows, using the same test, writes the same three
                ' values into every row of this floor.
                For lineIndex = 1 To ma.mh.LineCount
                    If ma.mh.CadData(lineIndex, 9) = yukaIndex And ma.mh.CadData(lineIndex, 0) = 500 Then
                        ma.mh.CadData(lineIndex, 11) = TakakuValue1
                        ma.mh.CadData(lineIndex, 12) = TakakuValue2
                        ma.mh.CadData(lineIndex, 13) = TakakuValue3
                    End If
                Next lineIndex
            End If

        Next yukaIndex

    End Sub
End Class
