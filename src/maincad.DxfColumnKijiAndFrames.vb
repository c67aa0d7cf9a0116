' Writes column labels and frame lines as text to the file opened under DxfFileNo, using fixed
' code strings taken from ml. DXFColumnKiji1 walks the CAD data table and writes one label for
' each area number once that area has three matching points. DXFMojiStart and DXFMojiEnd write the
' fixed head and tail of a text entry, so a caller can put its own coordinates and text between
' them. The frame routines read WakuX, WakuY and WakuY2, which must be set before they are called,
' and each line they write is 18100 units wide.
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Left X of the frame. Every segment ends at WakuX + 18100, and DXFWakuLine2 starts 3500 units
    ''' to the right of it.
    ''' </summary>
    Dim WakuX As Object

    ''' <summary>
    ''' Y of the horizontal segments, and the lower end of the two vertical segments in DXFWakuBox.
    ''' </summary>
    Dim WakuY As Object

    Dim WakuY2 As Object

    ''' <summary>
    ''' Written by DXFMojiEnd in place of ml.scalecode when DxfCADType is not 1.
    ''' </summary>
    Dim mojiScale As Object

    ''' <summary>
    ''' Every PrintLine in this class writes to this file number, so it must already be open for
    ''' output.
    ''' </summary>
    Dim DxfFileNo As Integer

    ''' <summary>
    ''' Only rows whose column 8 equals this value are picked up as label points.
    ''' </summary>
    Dim mojisuu As Integer

    Private Sub DXFColumnKiji1()
        Dim JYOU(), JYOUstr() As Object
        Dim j As Integer
        Dim MY As Integer
        Dim kazu As Integer
        Dim MY_STR As String = ""
        '柱符号文字cehck用

        ReDim JYOU(4), JYOUstr(4)
        ' The loops below start at 1, so a zero count would do nothing anyway; this exit only
        ' returns early.
        If ma.mh.LineCount = 0 Or ma.mh.Kaku3Count = 0 Then Exit Sub

        For MY = 1 To ma.mh.Kaku3Count
            ' The counter restarts for each area number. Only the first three matching rows of an
            ' area are used, and any fourth or later row matches no branch and writes nothing.
            kazu = 0
            For j = 1 To ma.mh.LineCount
                ' Column 0 = 5 picks point rows, column 9 is the area number, and columns 1 and 2
                ' hold X and Y.
                If ma.mh.CadData(j, 9) = MY And ma.mh.CadData(j, 8) = mojisuu And ma.mh.CadData(j, 0) = 5 Then
                    kazu = kazu + 1
                    If kazu = 1 Then '      ' aReaの３点ピックアップしてＸＹ座標を保存する
                        ' The first point is also copied into slot 3, but only slots 0 to 2 feed
                        ' the centre calculation below.
                        JYOU(0) = ma.mh.CadData(j, 1)
                        JYOUstr(0) = ma.mh.CadData(j, 2)
                        JYOU(3) = ma.mh.CadData(j, 1)
                        JYOUstr(3) = ma.mh.CadData(j, 2)
                    ElseIf kazu = 2 Then
                        JYOU(1) = ma.mh.CadData(j, 1)
                        JYOUstr(1) = ma.mh.CadData(j, 2)
                    ElseIf kazu = 3 Then
                        If kazu = 3 Then
                            JYOU(2) = ma.mh.CadData(j, 1)
                            JYOUstr(2) = ma.mh.CadData(j, 2)
                        End If

                        MY_STR = ma.mh.CadData(j, 5)
                        ' The value is kept in the shared ma.mh field, so it still holds the last
                        ' row's setting after this routine ends.
                        ma.mh.SitumeiHyoji = ma.mh.CadData(j, 14)
                        If ma.mh.SitumeiHyoji = 1 Then GoTo skip12
                        PrintLine(DxfFileNo, ml.mojiPoint2)  ''  柱符号出力
                        PrintLine(DxfFileNo, ml.oio)
                        PrintLine(DxfFileNo, ml.mojiHeight2)
                        PrintLine(DxfFileNo, ml.oir) ''０角度
                        PrintLine(DxfFileNo, ml.mojiText2)     '' code
                        PrintLine(DxfFileNo, ml.oif) ''ＸＹ

                        ' X is the mean of the three X values, less the drawing offset, shifted
                        ' left by half the text width at 200 units per character. For example, X
                        ' values 1000, 2000 and 3000 with offset 0 and the label "C1" give 2000 -
                        ' 200 = 1800.
                        PrintLine(DxfFileNo, (((JYOU(0) + JYOU(1) + JYOU(2)) / 3 - ma.mh.DxfWidthX(0)) - (Len(MY_STR) * 200 / 2))) ''  c文字中心を柱頭位置にする
                        PrintLine(DxfFileNo, ml.oig)

                        ' Y is the mean of the three Y values, less the drawing offset, then moved
                        ' down by a fixed 125.
                        PrintLine(DxfFileNo, (((JYOUstr(0) + JYOUstr(1) + JYOUstr(2)) / 3 - ma.mh.DxfWidthY(0)) - 125))

                        PrintLine(DxfFileNo, ml.mojiHeight3)
                        PrintLine(DxfFileNo, ml.mojiAngle3)
                        PrintLine(DxfFileNo, ml.mojiLayer3)


                        '日本文字を出力 

                        PrintLine(DxfFileNo, MY_STR)   '' code
                        PrintLine(DxfFileNo, ml.mojiTenkai2) ''ＸＹ
                        ' The CAD type decides the trailing code: type 1 writes ml.scalecode, and
                        ' any other type writes ml.ATACho.
                        If ma.mh.DxfCADType = 1 Then
                            PrintLine(DxfFileNo, ml.scalecode) ''ＸＹ
                        Else
                            PrintLine(DxfFileNo, ml.ATACho) ''ＸＹ
                        End If
                        PrintLine(DxfFileNo, ml.mojiCodeEND)  '' 出力ANG

                        PrintLine(DxfFileNo, ml.scalecode)
                        PrintLine(DxfFileNo, ml.oiv)  '' 出力ANG
                    End If
skip12:
                End If
            Next j

        Next MY
END1:
    End Sub

    ''' <summary>
    ''' Uses mojiHeight1, where DXFColumnKiji1 uses mojiHeight2. The caller writes the coordinates
    ''' and the text next, then calls DXFMojiEnd.
    ''' </summary>
    Private Sub DXFMojiStart()

        PrintLine(DxfFileNo, ml.mojiPoint2)
        PrintLine(DxfFileNo, ml.oio)
        PrintLine(DxfFileNo, ml.mojiHeight1)
        PrintLine(DxfFileNo, ml.oir)
        PrintLine(DxfFileNo, ml.mojiText2)

    End Sub

    ''' <summary>
    ''' Matches the tail written in DXFColumnKiji1, except that non-type-1 output uses mojiScale
    ''' instead of ml.ATACho.
    ''' </summary>
    Private Sub DXFMojiEnd()

        PrintLine(DxfFileNo, ml.mojiTenkai2)
        If ma.mh.DxfCADType = 1 Then
            PrintLine(DxfFileNo, ml.scalecode)
        Else
            PrintLine(DxfFileNo, mojiScale)
        End If
        PrintLine(DxfFileNo, ml.mojiCodeEND)
        PrintLine(DxfFileNo, ml.scalecode)
        PrintLine(DxfFileNo, ml.oiv)

    End Sub

    ''' <summary>
    ''' One segment from (WakuX, WakuY) to (WakuX + 18100, WakuY), with ml.ois in the seventh slot.
    ''' </summary>
    Private Sub DXFWakuLine1()

        PrintLine(DxfFileNo, ml.oin)
        PrintLine(DxfFileNo, ml.oio)
        PrintLine(DxfFileNo, ml.kux)
        PrintLine(DxfFileNo, ml.oip)
        PrintLine(DxfFileNo, ml.oiq)
        PrintLine(DxfFileNo, ml.oir)
        PrintLine(DxfFileNo, ml.ois)
        PrintLine(DxfFileNo, ml.oif)
        PrintLine(DxfFileNo, WakuX)
        PrintLine(DxfFileNo, ml.oig)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oit)
        PrintLine(DxfFileNo, WakuX + 18100)
        PrintLine(DxfFileNo, ml.oiu)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oiv)

    End Sub

    ''' <summary>
    ''' The same segment as DXFWakuLine1, but starting at WakuX + 3500, so it is 14600 units long.
    ''' </summary>
    Private Sub DXFWakuLine2()

        PrintLine(DxfFileNo, ml.oin)
        PrintLine(DxfFileNo, ml.oio)
        PrintLine(DxfFileNo, ml.kux)
        PrintLine(DxfFileNo, ml.oip)
        PrintLine(DxfFileNo, ml.oiq)
        PrintLine(DxfFileNo, ml.oir)
        PrintLine(DxfFileNo, ml.ois)
        PrintLine(DxfFileNo, ml.oif)
        PrintLine(DxfFileNo, WakuX + 3500)
        PrintLine(DxfFileNo, ml.oig)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oit)
        PrintLine(DxfFileNo, WakuX + 18100)
        PrintLine(DxfFileNo, ml.oiu)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oiv)

    End Sub

    ''' <summary>
    ''' The same span as DXFWakuLine1, with ml.oiw in place of ml.ois.
    ''' </summary>
    Private Sub DXFWakuLine3()

        PrintLine(DxfFileNo, ml.oin)
        PrintLine(DxfFileNo, ml.oio)
        PrintLine(DxfFileNo, ml.kux)
        PrintLine(DxfFileNo, ml.oip)
        PrintLine(DxfFileNo, ml.oiq)
        PrintLine(DxfFileNo, ml.oir)
        PrintLine(DxfFileNo, ml.oiw)
        PrintLine(DxfFileNo, ml.oif)
        PrintLine(DxfFileNo, WakuX)
        PrintLine(DxfFileNo, ml.oig)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oit)
        PrintLine(DxfFileNo, WakuX + 18100)
        PrintLine(DxfFileNo, ml.oiu)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oiv)

    End Sub

    ''' <summary>
    ''' Writes the top edge at WakuY, then vertical segments at WakuX and at WakuX + 18100, each
    ''' running from WakuY2 to WakuY. No segment along WakuY2 is written here.
    ''' </summary>
    Private Sub DXFWakuBox()

        PrintLine(DxfFileNo, ml.oin)
        PrintLine(DxfFileNo, ml.oio)
        PrintLine(DxfFileNo, ml.kux)
        PrintLine(DxfFileNo, ml.oip)
        PrintLine(DxfFileNo, ml.oiq)
        PrintLine(DxfFileNo, ml.oir)
        PrintLine(DxfFileNo, ml.ois)
        PrintLine(DxfFileNo, ml.oif)
        PrintLine(DxfFileNo, WakuX)
        PrintLine(DxfFileNo, ml.oig)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oit)
        PrintLine(DxfFileNo, WakuX + 18100)
        PrintLine(DxfFileNo, ml.oiu)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oiv)

        PrintLine(DxfFileNo, ml.oin)
        PrintLine(DxfFileNo, ml.oio)
        PrintLine(DxfFileNo, ml.kux)
        PrintLine(DxfFileNo, ml.oip)
        PrintLine(DxfFileNo, ml.oiq)
        PrintLine(DxfFileNo, ml.oir)
        PrintLine(DxfFileNo, ml.ois)
        PrintLine(DxfFileNo, ml.oif)
        PrintLine(DxfFileNo, WakuX)
        PrintLine(DxfFileNo, ml.oig)
        PrintLine(DxfFileNo, WakuY2)
        PrintLine(DxfFileNo, ml.oit)
        PrintLine(DxfFileNo, WakuX)
        PrintLine(DxfFileNo, ml.oiu)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oiv)

        PrintLine(DxfFileNo, ml.oin)
        PrintLine(DxfFileNo, ml.oio)
        PrintLine(DxfFileNo, ml.kux)
        PrintLine(DxfFileNo, ml.oip)
        PrintLine(DxfFileNo, ml.oiq)
        PrintLine(DxfFileNo, ml.oir)
        PrintLine(DxfFileNo, ml.ois)
        PrintLine(DxfFileNo, ml.oif)
        PrintLine(DxfFileNo, WakuX + 18100)
        PrintLine(DxfFileNo, ml.oig)
        PrintLine(DxfFileNo, WakuY2)
        PrintLine(DxfFileNo, ml.oit)
        PrintLine(DxfFileNo, WakuX + 18100)
        PrintLine(DxfFileNo, ml.oiu)
        PrintLine(DxfFileNo, WakuY)
        PrintLine(DxfFileNo, ml.oiv)

    End Sub
End Class
