' Draws outlined and white-filled shapes from the shared CadData table onto a print Graphics, and
' paints selected segments in white. Kan塗3 scans CadData once per group number (column 9),
' collecting up to four matching records per group. Records with code 21 become either the
' bounding rectangle of their endpoints or a quadrilateral through their start points. Records
' with code 51 become a triangle. Every shape is filled white unless GRIDinsatuCHK is set, then
' outlined with a 30-wide dashed pen. 図要素描画09 strokes code-11 records in solid white, and 書式設定11
' either clears btw or shuts the application down.
Imports System.Drawing.Drawing2D


Partial Public Class insatu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared with column 8 of CadData to pick the records that the rectangle and triangle passes
    ''' draw.
    ''' </summary>
    Dim insatusu As Integer
    ''' <summary>
    ''' Receives the x and y of each collected corner in the second 面取 pass, one row per corner, so
    ''' it needs at least four rows and two columns.
    ''' </summary>
    Dim insatudata(,) As Object
    '角の座標点を受取る配列
    Dim tempxx() As Double
    ''' <summary>
    ''' Kan塗3 writes index 4 of tempxx and tempyy, so both must already hold at least five elements.
    ''' </summary>
    Dim tempyy() As Double
    ''' <summary>
    ''' When False, Kan塗3 returns before drawing anything.
    ''' </summary>
    Dim insatuOK As Boolean

    ''' <summary>
    ''' Runs three passes over CadData and draws at most one shape per group number per pass, each
    ''' time the required count of matching records is reached.
    ''' </summary>
    Private Sub Kan塗3(ByVal g As System.Drawing.Graphics)
        Dim txx(3) As Single
        Dim tyy(3) As Single
        Dim i As Integer
        Dim kk As Integer
        Dim j As Integer
        Dim ii As Integer
        Dim wrect As Rectangle
        ' This black pen and brush are only starting objects: each branch disposes the current
        ' pair before creating a new one, and the Dispose calls at the end release whichever pair
        ' is live.
        Dim p As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        Dim b As New SolidBrush(ColorTranslator.FromOle(RGB(0, 0, 0)))
        ' ReDim replaces this three-point array before every polygon call, so these points are
        ' never drawn.
        Dim myPoints33() As Point = New Point(2) {New Point(-3000, -3000), New Point(-1000, -3000), New Point(-2500, -500)}
        Dim myPoints As Point() = myPoints33
        '印刷できるかどうか
        If Not insatuOK Then Exit Sub
        '面取で他の２頂点をしらべる
        If Not LineCount = 0 And Not Kaku4Count = 0 Then
            For kk = 1 To Kaku4Count '面取数ループ
                ' j counts matching records within group kk and restarts at 0 for each group.
                j = 0
                For i = 1 To LineCount
                    ' Selects group kk with column 8 equal to insatusu, code 21 and column 11
                    ' equal to 0.
                    If CadData(i, 9) = kk And CadData(i, 8) = insatusu And CadData(i, 0) = 21 And CadData(i, 11) = 0 Then
                        j = j + 1
                        If j = 1 Then
                            ' The first record seeds the box, ordering its endpoints so that
                            ' wxx1/wyy1 hold the smaller and wxx2/wyy2 the larger coordinate.
                            If CadData(i, 1) <= CadData(i, 3) Then
                                wxx1 = CadData(i, 1)
                                wxx2 = CadData(i, 3)
                            Else
                                wxx2 = CadData(i, 1)
                                wxx1 = CadData(i, 3)
                            End If
                            If CadData(i, 2) <= CadData(i, 4) Then
                                wyy1 = CadData(i, 2)
                                wyy2 = CadData(i, 4)
                            Else
                                wyy2 = CadData(i, 2)
                                wyy1 = CadData(i, 4)
                            End If
                        ElseIf j = 2 Or j = 3 Or j = 4 Then
                            If CadData(i, 1) <= CadData(i, 3) Then
                                If wxx1 > CadData(i, 1) Then
                                    wxx1 = CadData(i, 1)
                                End If
                                If wxx2 < CadData(i, 3) Then
                                    wxx2 = CadData(i, 3)
                                End If
                            Else
                                If wxx1 > CadData(i, 3) Then
                                    wxx1 = CadData(i, 3)
                                End If
                                If wxx2 < CadData(i, 1) Then
                                    wxx2 = CadData(i, 1)
                                End If
                            End If
                            If CadData(i, 2) <= CadData(i, 4) Then
                                If wyy1 > CadData(i, 2) Then
                                    wyy1 = CadData(i, 2)
                                End If
                                If wyy2 < CadData(i, 4) Then
                                    wyy2 = CadData(i, 4)
                                End If
                            Else
                                If wyy1 > CadData(i, 4) Then
                                    wyy1 = CadData(i, 4)
                                End If
                                If wyy2 < CadData(i, 2) Then
                                    wyy2 = CadData(i, 2)
                                End If
                            End If
                            ' The rectangle is built only at the fourth record, and records beyond
                            ' the fourth are counted but ignored. In the example this gives X=100,
                            ' Y=50, Width=200, Height=150. Int floors, so 12.7 becomes 12 and -2.5
                            ' becomes -3.
                            If j = 4 Then
                                wrect.X = CInt(Int(Val(wxx1)))
                                wrect.Y = CInt(Int(Val(wyy1)))
                                wrect.Width = CInt(Int(Math.Abs(Val(wxx1) - Val(wxx2))))
                                wrect.Height = CInt(Int(Math.Abs(Val(wyy1) - Val(wyy2))))
                                '面塗り
                                b.Dispose()
                                b = New SolidBrush(Color.White)
                                ' When GRIDinsatuCHK is True the white fill is skipped and only
                                ' the dashed outline is drawn.
                                If GRIDinsatuCHK = False Then g.FillRectangle(b, wrect)
                                '枠描く線の設定
                                p.Dispose()
                                ' The colour-print checkbox selects a blue outline; otherwise the
                                ' outline is black.
                                If Checkカラー印刷.Checked = True Then
                                    p = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                                Else
                                    p = New Pen(Brushes.Black)
                                End If
                                p.Width = 30
                                p.DashStyle = Drawing2D.DashStyle.Dash
                                '面描く
                                g.DrawRectangle(p, wrect)
                            End If
                        End If
                    End If
                Next
            Next
            'つぎに削除対象ラインの面取描画
            For kk = 1 To Kaku4Count
                j = 0
                For i = 1 To LineCount
                    ' This pass takes records with a non-zero column 11, and it compares column 8
                    ' with Kaisu rather than with insatusu.
                    If CadData(i, 9) = kk And CadData(i, 8) = Kaisu And CadData(i, 0) = 21 And CadData(i, 11) <> 0 Then
                        j = j + 1
                        ' Only each record's start point (columns 1 and 2) is used. The first one
                        ' is also copied to index 4.
                        If j = 1 Then
                            tempxx(0) = CadData(i, 1)
                            tempyy(0) = CadData(i, 2)
                            tempxx(4) = CadData(i, 1)
                            tempyy(4) = CadData(i, 2)
                            insatudata(0, 0) = CadData(i, 1)
                            insatudata(0, 1) = CadData(i, 2)
                        ElseIf j = 2 Then
                            tempxx(1) = CadData(i, 1)
                            tempyy(1) = CadData(i, 2)
                            insatudata(1, 0) = CadData(i, 1)
                            insatudata(1, 1) = CadData(i, 2)
                        ElseIf j = 3 Then
                            tempxx(2) = CadData(i, 1)
                            tempyy(2) = CadData(i, 2)
                            insatudata(2, 0) = CadData(i, 1)
                            insatudata(2, 1) = CadData(i, 2)
                        Else
                            If j = 4 Then
                                tempxx(3) = CadData(i, 1)
                                tempyy(3) = CadData(i, 2)
                                insatudata(3, 0) = CadData(i, 1)
                                insatudata(3, 1) = CadData(i, 2)
                            End If
                            ' Corners are floored to whole units for the integer Point structure.
                            For ii = 0 To 3
                                txx(ii) = Int(Val(tempxx(ii)))
                                tyy(ii) = Int(Val(tempyy(ii)))
                            Next
                            b.Dispose()
                            p.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                b = New SolidBrush(Color.White)
                                p = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                b = New SolidBrush(Color.White)
                                p = New Pen(Brushes.Black)
                            End If
                            p.Width = 30
                            p.DashStyle = Drawing2D.DashStyle.Dash
                            '面描く
                            ReDim myPoints(3)
                            myPoints(0) = New Point(txx(0), tyy(0))
                            myPoints(1) = New Point(txx(1), tyy(1))
                            myPoints(2) = New Point(txx(2), tyy(2))
                            myPoints(3) = New Point(txx(3), tyy(3))
                            ' Filling before outlining keeps the dashed border visible on top of
                            ' the white interior.
                            If GRIDinsatuCHK = False Then g.FillPolygon(b, myPoints)
                            g.DrawPolygon(p, myPoints)
                        End If
                    End If
                Next
            Next
        End If
        '下が３カク
        If LineCount > 0 And Kaku3Count > 0 Then
            For kk = 1 To Kaku3Count '面取数ループ
                j = 0
                For i = 1 To LineCount
                    If CadData(i, 9) = kk And CadData(i, 8) = insatusu And CadData(i, 0) = 51 Then
                        j = j + 1
                        If j = 1 Then
                            tempxx(0) = CadData(i, 1)
                            tempyy(0) = CadData(i, 2)
                            tempxx(3) = CadData(i, 1)
                            tempyy(3) = CadData(i, 2)
                            ' Every matched record has column 7 set to 7 and column 10 set to 8 in
                            ' the shared table, even when its group never reaches three records.
                            CadData(i, 7) = 7
                            CadData(i, 10) = 8
                        ElseIf j = 2 Then
                            tempxx(1) = CadData(i, 1)
                            tempyy(1) = CadData(i, 2)
                            CadData(i, 7) = 7
                            CadData(i, 10) = 8
                        Else
                            ' The triangle is drawn once j reaches 3. A fourth or later record is
                            ' still marked and redraws the same triangle.
                            If j = 3 Then
                                tempxx(2) = CadData(i, 1)
                                tempyy(2) = CadData(i, 2)
                            End If
                            CadData(i, 7) = 7
                            CadData(i, 10) = 8
                            For ii = 0 To 3
                                txx(ii) = Int(Val(tempxx(ii)))
                                tyy(ii) = Int(Val(tempyy(ii)))
                            Next
                            b.Dispose()
                            p.Dispose()
                            If Checkカラー印刷.Checked = True Then
                                b = New SolidBrush(Color.White)
                                p = New Pen(ColorTranslator.FromOle(RGB(51, 0, 204)))
                            Else
                                b = New SolidBrush(Color.White)
                                p = New Pen(Brushes.Black)
                            End If
                            p.Width = 30
                            p.DashStyle = Drawing2D.DashStyle.Dash
                            '面描く
                            ReDim myPoints(2)
                            myPoints(0) = New Point(txx(0), tyy(0))
                            myPoints(1) = New Point(txx(1), tyy(1))
                            myPoints(2) = New Point(txx(2), tyy(2))
                            If GRIDinsatuCHK = False Then g.FillPolygon(b, myPoints)
                            g.DrawPolygon(p, myPoints)
                        End If
                    End If
                Next
            Next
        End If
        ' Releases the pen and brush that are current when the passes end, including the initial
        ' black pair if nothing was drawn.
        p.Dispose()
        b.Dispose()

    End Sub

    ''' <summary>
    ''' If the result of nsq() appears in btw, the watermark the page header just drew, btw is cleared,
    ''' so the next check passes only after another header. Otherwise the form closes, AP終了Chk is set and the whole
    ''' application exits.
    ''' </summary>
    Private Sub 書式設定11()
        If InStr(btw, ml.nsq()) > 0 Then
            btw = ""
        Else
            Me.Close()
            AP終了Chk = True
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Strokes every code-11 record whose column 8 equals bpn in solid white, 50 units wide, which
    ''' hides earlier drawing along those segments.
    ''' </summary>
    Private Sub 図要素描画09(ByVal g As System.Drawing.Graphics)
        Dim txy(4) As Single
        Dim i As Integer
        Dim p As New Pen(ColorTranslator.FromOle(RGB(0, 0, 0)))
        For i = 1 To LineCount
            If CadData(i, 8) = bpn And CadData(i, 0) = 11 Then
                ' Val reads each stored coordinate as a number. Index 0 of txy is left unused.
                txy(1) = Val(CadData(i, 1))
                txy(2) = Val(CadData(i, 2))
                txy(3) = Val(CadData(i, 3))
                txy(4) = Val(CadData(i, 4))
                ' A new white pen is created for each segment, and the Dispose after the loop
                ' releases the last one, or the initial black pen when no record matches.
                p.Dispose()
                p = New Pen(Brushes.White)
                p.Width = 50
                p.DashStyle = Drawing2D.DashStyle.Solid
                g.DrawLine(p, txy(1), txy(2), txy(3), txy(4))
            End If
        Next
        p.Dispose()
    End Sub

End Class
