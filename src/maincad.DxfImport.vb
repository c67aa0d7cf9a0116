Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the export named by OpenFileDialog1 into one table chosen by JikuHyoji and Kaisu.
    ''' JikuHyoji 1 fills DxfDataX, 2 fills DxfDataY, and 0 with Kaisu 1 to 3 fills DxfData1 to
    ''' DxfData3. Any other pair writes no rows, although icount still advances. Rows start at 1.
    ''' Column 0 holds the kind: 1 for a layer entity, 2 for a block, 3 for an insert. Columns 1 and
    ''' 2 hold the first point, and 3 and 4 hold the second point of a kind 1 row. Column 5 holds
    ''' the line style, and column 6 holds the layer category or, for inserts, the label. After
    ''' reading, the coordinates are moved to an origin, the extents are stored and inserts with
    ''' long labels are removed.
    ''' </summary>
    Private Sub ReadDxfFile()
        '   2011/02/27  DxfWidthX,Yの追加
        '   2011/02/28  DxfHeightX,Yの追加

        Dim DxfDataMinX As Double = 0
        ' These extents are Double, so each one-decimal coordinate copied in keeps its
        ' fraction: 150.5 stays 150.5 and 151.5 stays 151.5.
        Dim DxfDataMinY As Double = 0
        ' DxfDataMaxX and DxfDataMaxY start at 0 but are overwritten by the first row, so the 0
        ' survives only when no row was read.
        Dim DxfDataMaxX As Double = 0
        Dim DxfDataMaxY As Double = 0
        ' DxfWidth is the X value subtracted from every X coordinate after reading. For the axis
        ' tables it is the midpoint of the X range. For the floor tables it is the one-decimal X
        ' chosen by DXF_GentenIchi.
        Dim DxfWidth As Double = 0

        ' Holds the current line as LineInput returns it, without its line break. Every marker
        ' test compares the whole line, so a marker with extra leading or trailing spaces is not
        ' recognised.
        Dim strBuf As String
        ' flgLayer, flgBlock and flgInsert record which entity kind is being filled. Each header
        ' sets one and clears the other two, and each kind clears its own flag on its closing
        ' field, so at most one of them is True at a time.
        Dim flgLayer As Boolean
        Dim flgBlock As Boolean
        Dim flgInsert As Boolean
        ' The field flags from here on are armed by a marker line and cleared once a later line
        ' has been stored under them. A new header does not clear them.
        Dim flgLineType As Boolean
        ' flgObjX1, flgObjY1, flgObjX2 and flgObjY2 each arm one coordinate, whose value goes to
        ' column 1, 2, 3 or 4 of the current row.
        Dim flgObjX1 As Boolean
        Dim flgObjY1 As Boolean
        Dim flgObjX2 As Boolean
        Dim flgObjY2 As Boolean
        ' flgLayerName is shared by the layer and block sections. Its value line picks the
        ' category written to column 6.
        Dim flgLayerName As Boolean
        ' flgText is armed by the block-name marker in both the block and insert sections. The
        ' line after that marker is written to column 3.
        Dim flgText As Boolean
        ' flgAcTextBase is used only in the insert section. The line it arms for becomes the label
        ' in column 6.
        Dim flgAcTextBase As Boolean
        ' icount is the row of the entity being filled while reading. After the shift it is reset
        ' and reused as the number of rows kept by the insert filter.
        Dim icount As Integer

        ' intI walks rows 1 to icount of the chosen table, first in the extent scan and then in
        ' the shift.
        Dim intI As Integer
        ' intJ is the column index, 0 to 9, used when a kept row is copied into the buffer.
        Dim intJ As Integer
        Dim strFileName As String

        '----COPY ARRAYﾃﾞｰﾀ作成
        Dim vntCopyData(1000, 9)
        ' intN and intN2 clear all 1001 by 10 cells of the copy buffer. intN2 is reused as the
        ' column index when kept rows are copied back.
        Dim intN As Integer
        Dim intN2 As Integer

        Dim flgNode As Boolean
        ' i and j are the row counters of the filter loop and of the copy-back loop.
        Dim i As Object
        Dim j As Object

        ' xySave is the Y value subtracted from every Y coordinate of the floor tables. It stays 0
        ' when DXF_GentenIchi is not 0 to 4, and the axis tables do not use it.
        Dim xySave As Double = 0
        Dim strBuf2 As String

        ' A runtime error anywhere jumps to ErrTrap, which closes the file and restores the cursor
        ' but does not set HozonCHK. The table count is stored only after the whole file has been
        ' read, so a table can be left partly written with its old count.
        On Error GoTo ErrTrap

        ' YomiChk is set to 2 before anything else, even when the file turns out to be missing.
        YomiChk = 2

        '=============================================
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Every flag starts cleared, so the first line read is tested as a possible header.
        flgLayer = False
        flgBlock = False
        flgInsert = False
        flgLineType = False
        flgObjX1 = False
        flgObjY1 = False
        flgObjX2 = False
        flgObjY2 = False
        flgLayerName = False
        flgText = False
        flgAcTextBase = False
        flgNode = False
        ' icount starts at 0, so the first header produces row 1, and this reader never writes row
        ' 0 of any table.
        icount = 0
        '=============================================

        strFileName = OpenFileDialog1.FileName

        ' When the file is missing the read is skipped, but the jump to SetHozon still sets
        ' HozonCHK. The tables and counts keep whatever they held before.
        If Dir(strFileName) = "" Then
            ' The wait cursor set above is taken back before the message box, so the box is not
            ' shown under a busy cursor.
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            ' MessageBox.Show waits until the box is closed, so the jump below happens only after
            ' the user has dismissed it.
            System.Windows.Forms.MessageBox.Show("頂点データがありません", "", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            ' This jump lands on SetHozon, after the cursor reset at ExitForNext, which is why the
            ' cursor was reset just above.
            GoTo SetHozon
        End If

        ' FileNo is kept outside this routine so that ErrTrap can close the same file.
        FileNo = FreeFile()

        ' The file is opened for sequential input, and each LineInput call below returns the next
        ' line.
        FileOpen(FileNo, strFileName, OpenMode.Input)
        ' Comparison binds tighter than Not, so this reads as Not (EOF = True) and the loop runs
        ' while lines remain. The only early exit is the Exit While taken when the cap is hit.
        While Not EOF(FileNo) = True
            ' A header line also falls into the section chain below after opening its section. It
            ' matches no marker there and stores nothing, unless a field flag was left armed.
            strBuf = LineInput(FileNo)

            ' A header line is looked for only while no section is open. Each section closes on
            ' its last field: layer rows on Y2, blocks on the block name, inserts on the label.
            ' Until that field arrives, header lines are not recognised, so an entity missing its
            ' closing field absorbs the lines of the entities after it.
            If flgLayer = False And flgBlock = False And flgInsert = False Then
                ' UCase is applied only to header comparisons. The field markers inside a section
                ' are matched exactly as written.
                If UCase(strBuf) = "⑦CDXｺｰﾄﾞ" Then
                    ' Setting the layer flag opens the section until its Y2 value arrives.
                    flgLayer = True
                    flgBlock = False
                    flgInsert = False
                    ' The counter moves forward before the cap test and before a table is chosen,
                    ' so it advances even when JikuHyoji and Kaisu pick no table.
                    icount = icount + 1
                    ' Rows are capped at 1000, matching the 1000-row tables and the copy buffer.
                    ' On the 1001st header the count goes back to 1000 and reading stops. That
                    ' entity and all later ones are dropped, while the 1000 rows already read
                    ' still go through the shift and the filter.
                    If icount = 1001 Then
                        ' After the box is closed the loop ends. The file is then closed and the
                        ' 1000 rows already read are measured, shifted and filtered as usual.
                        MsgBox("コードは1000行までです。", MsgBoxStyle.Information, "2000行まで無料体験です")
                        ' Setting the count back to 1000 keeps every later loop inside the table
                        ' bounds, since no row 1001 was written.
                        icount = 1000
                        ' The same cap and exit are repeated for block and insert headers, so the
                        ' limit counts entities of all three kinds together.
                        Exit While
                    End If
                    ' Column 0 gets kind 1. The same five-way table choice is repeated at every
                    ' write below, so a pair that picks a table here picks the same table for
                    ' every field of the entity.
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 0) = 1
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 0) = 1
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 0) = 1
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 0) = 1
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 0) = 1
                    End If

                ElseIf UCase(strBuf) = "⑧CDXｺｰﾄﾞ" Then '2012/05/17
                    ' Opening a block section. Its fields end with the block-name value rather
                    ' than with Y2.
                    flgLayer = False
                    flgBlock = True
                    flgInsert = False
                    ' Block headers share the counter with layer and insert headers, so rows of
                    ' all kinds are mixed in file order.
                    icount = icount + 1
                    If icount = 1001 Then
                        MsgBox("コードは1000行までです。", MsgBoxStyle.Information, "2000行まで無料体験です")
                        icount = 1000
                        Exit While
                    End If
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 0) = 2
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 0) = 2
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 0) = 2
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 0) = 2
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 0) = 2
                    End If

                ElseIf UCase(strBuf) = "⑥CDXｺｰﾄﾞ" Or UCase(strBuf) = "⑬CDXｺｰﾄﾞ" Then
                    ' Either header spelling opens the same insert section, and both produce kind
                    ' 3 rows.
                    flgLayer = False
                    flgBlock = False
                    flgInsert = True
                    icount = icount + 1
                    If icount = 1001 Then
                        MsgBox("コードは1000行までです。", MsgBoxStyle.Information, "2000行まで無料体験です")
                        icount = 1000
                        Exit While
                    End If
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 0) = 3
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 0) = 3
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 0) = 3
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 0) = 3
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 0) = 3
                    End If

                Else
                    ' Lines outside any section are ignored.
                    GoTo CONTINUELOOP
                End If
            End If
            '   2011/03/01  読み込み部をLAYERﾃﾞｰﾀの場合は下記内容のループで行うように修正  --->
            '==============================================================================================================
            '   LAYER NAME
            If flgLayer = True Then
                ' A marker line only arms a flag, and its value is taken from the line right after
                ' it. The value must therefore sit on the next line.
                If strBuf = "②LAYER_NAME" Then             ' 2012/02/04  LAYER_NAME 追加
                    ' The next line is then compared against the layer names below, and it decides
                    ' column 6.
                    flgLayerName = True

                ElseIf flgLayerName = True Then
                    ' The category depends on the exact spelling of the layer name line.
                    If strBuf = "③DXF_FileLayer" Or strBuf = "③BASE_LAYER" Or strBuf = "CASE_LAYER" Then
                        ' The three names in this group give category 1. The comparison is exact,
                        ' including the leading symbol and the letter case.
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 1
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 1
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 1
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 1
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 1
                        End If
                    ElseIf strBuf = "⑨DXF" Or strBuf = "⑩DXF" Then
                        ' The two names in this group give category 2.
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 2
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 2
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 2
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 2
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 2
                        End If
                    ElseIf strBuf = "①開口部FILE" Or strBuf = "②開口部FILE" Or strBuf = "③開口部FILE" Or strBuf = "④開口部FILE" Then
                        ' The four names in this group give category 3.
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 3
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 3
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 3
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 3
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 3
                        End If
                    ElseIf strBuf = "①ｶｽﾀﾑFILE" Or strBuf = "②ｶｽﾀﾑFILE" Or strBuf = "③ｶｽﾀﾑFILE" Then
                        ' The three names in this group give category 4.
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 4
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 4
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 4
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 4
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 4
                        End If
                    Else
                        ' Any layer name not listed above gets category 0.
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 0                 ' 2011/02/17  JikuHyoji==0 ならDxfData1~3にデータを入れるよう修正
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 0
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 0
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 0
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 0
                        End If
                    End If
                    ' Clearing the flag lets the following line be matched against the markers
                    ' again.
                    flgLayerName = False

                ElseIf strBuf = "④Line_Type" Then
                    ' Arms the line-style read for the next line. The value is a numeric code,
                    ' translated below.
                    flgLineType = True
                ElseIf flgLineType = True Then

                    ' Only the X and Y axis tables receive a line style, so for the floor tables
                    ' column 5 keeps whatever it held. Val reads the leading number of the line,
                    ' and a line that does not start with a number gives 0.
                    If Val(strBuf) = 5 Then '一点鎖線
                        ' The code is translated, not copied: 5 gives 1, 3 gives 2, 4 gives 3, 1
                        ' gives 4, 6 gives 5 and 2 gives 6. A value line reading "4" therefore
                        ' stores 3 in column 5.
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 1
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 1
                        End If
                    ElseIf Val(strBuf) = 3 Then '点線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 2
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 2
                        End If
                    ElseIf Val(strBuf) = 4 Then '二点点線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 3
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 3
                        End If
                    ElseIf Val(strBuf) = 1 Then '実践
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 4
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 4
                        End If
                    ElseIf Val(strBuf) = 6 Then '縮小一点鎖線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 5
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 5
                        End If
                    ElseIf Val(strBuf) = 2 Then '隠れ線   
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 6
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 6
                        End If
                    Else '実践     'その他 
                        ' Codes not listed above, including 0 from a non-numeric line, get style
                        ' 2, the same value as code 3.
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 2
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 2
                        End If
                    End If

                    ' After the style is stored, the next line is tested against the markers
                    ' again.
                    flgLineType = False


                ElseIf strBuf = "⑤X1" Then
                    ' Fields may come in any order inside a layer entity, since every marker is
                    ' tested on every line. Only Y2 has to come last, because its value closes the
                    ' section and any field after it is ignored.
                    flgObjX1 = True
                ElseIf flgObjX1 = True Then
                    ' The first point's X goes into column 1 of the chosen table.
                    If JikuHyoji = 1 Then
                        ' Coordinates are cut, not rounded, to one decimal, since Fix drops the
                        ' fraction toward zero. "123.456" becomes 123.4 and "-7.89" becomes -7.8.
                        DxfDataX(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    End If
                    ' Cleared so the next line is treated as a marker again.
                    flgObjX1 = False

                ElseIf strBuf = "⑤Y1" Then
                    ' The first point's Y goes into column 2.
                    flgObjY1 = True
                ElseIf flgObjY1 = True Then
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    End If
                    flgObjY1 = False

                ElseIf strBuf = "⑤X2" Then
                    ' The second point's X goes into column 3. Only layer entities read a second
                    ' point.
                    flgObjX2 = True
                ElseIf flgObjX2 = True Then
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    End If
                    flgObjX2 = False

                ElseIf strBuf = "⑤Y2" Then
                    ' The second point's Y goes into column 4, and its value ends the entity.
                    flgObjY2 = True
                ElseIf flgObjY2 = True Then
                    If JikuHyoji = 1 Then
                        ' Example: a value line "250.09" gives Fix(2500.9) / 10, which is 250.
                        DxfDataX(icount, 4) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 4) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 4) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 4) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 4) = Fix(Val(strBuf) * 10) / 10
                    End If
                    flgObjY2 = False
                    ' Y2 is the last field of a layer entity, so the section closes here and the
                    ' next header can be recognised. Fields that follow Y2 are skipped until a
                    ' header line.
                    flgLayer = False
                End If

                '==============================================================================================================
                '   BLOCK Name
            ElseIf flgBlock = True Then
                ' The block section repeats the layer section's handling of the layer name, line
                ' style, X1 and Y1, with the same codes. It has no X2 or Y2 markers, so a block
                ' row has only its first point.
                If strBuf = "②LAYER_NAME" Then              ' 2012/02/04  LAYER_NAME 追加
                    flgLayerName = True

                ElseIf flgLayerName = True Then
                    ' In a block the layer name picks the same categories 1 to 4 as for a layer
                    ' entity, and an unlisted name gives 0.
                    If strBuf = "③DXF_FileLayer" Or strBuf = "③BASE_LAYER" Or strBuf = "CASE_LAYER" Then
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 1                     ' 2011/02/17  Kaisuにより
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 1                     '                  DxfData1~3 への入力に変更
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 1
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 1
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 1
                        End If
                    ElseIf strBuf = "⑨DXF" Or strBuf = "⑩DXF" Then
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 2                     '   2012/04/12
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 2
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 2
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 2
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 2
                        End If
                    ElseIf strBuf = "①開口部FILE" Or strBuf = "②開口部FILE" Or strBuf = "③開口部FILE" Or strBuf = "④開口部FILE" Then
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 3                     '   2012/04/12
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 3
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 3
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 3
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 3
                        End If
                    ElseIf strBuf = "①ｶｽﾀﾑFILE" Or strBuf = "②ｶｽﾀﾑFILE" Or strBuf = "③ｶｽﾀﾑFILE" Then
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 4                     '   2012/04/12
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 4
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 4
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 4
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 4
                        End If
                    Else
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 6) = 0                     ' 2011/02/17  JikuHyoji==0 ならDxfData1~3にデータを入れるよう修正
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 6) = 0
                        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                            DxfData1(icount, 6) = 0
                        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                            DxfData2(icount, 6) = 0
                        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                            DxfData3(icount, 6) = 0
                        End If
                    End If
                    flgLayerName = False

                ElseIf strBuf = "④Line_Type" Then
                    ' Block rows get a line style only in the X and Y axis tables, as with layer
                    ' rows.
                    flgLineType = True
                ElseIf flgLineType = True Then

                    ' The style translation is the same as in the layer section, with 2 for any
                    ' code not listed.
                    If Val(strBuf) = 5 Then '一点鎖線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 1
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 1
                        End If
                    ElseIf Val(strBuf) = 3 Then '点線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 2
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 2
                        End If
                    ElseIf Val(strBuf) = 4 Then '二点点線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 3
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 3
                        End If
                    ElseIf Val(strBuf) = 1 Then '実践
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 4
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 4
                        End If
                    ElseIf Val(strBuf) = 6 Then '縮小一点鎖線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 5
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 5
                        End If
                    ElseIf Val(strBuf) = 2 Then '隠れ線   
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 6
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 6
                        End If
                    Else '実践     'その他 
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 2
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 2
                        End If
                    End If

                    flgLineType = False

                ElseIf strBuf = "⑤X1" Then
                    ' Block X1 and Y1 fill columns 1 and 2 just as for a layer entity. These are
                    ' the only coordinates a block row has, and they alone feed the extent scan.
                    flgObjX1 = True
                ElseIf flgObjX1 = True Then
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    End If
                    flgObjX1 = False

                ElseIf strBuf = "⑤Y1" Then
                    ' Block Y1 goes into column 2.
                    flgObjY1 = True
                ElseIf flgObjY1 = True Then
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    End If
                    flgObjY1 = False

                ElseIf strBuf = "④BLOCK_NAME" Then
                    ' In a block the name value goes into column 3, where a layer entity keeps X2.
                    ' It passes through Val and Fix, so a name that does not start with a number
                    ' is stored as 0.
                    flgText = True
                ElseIf flgText = True Then
                    ' Example: a name line "12.34" is stored as 12.3, since Fix(123.4) / 10 is
                    ' 12.3.
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    End If
                    ' The field flag is cleared before the section flag, so a later block starts
                    ' with no armed field.
                    flgText = False
                    ' The block name closes the block section.
                    flgBlock = False
                End If
                '==============================================================================================================
                '   2011/03/01  <---

            ElseIf flgInsert = True Then
                ' Inserts have no layer name and no second point. Their column 6 is filled by the
                ' label read below.
                If strBuf = "④Line_Type" Then
                    ' Inserts recognise the line style, X1, Y1, the block name and the label. The
                    ' layer-name marker matches nothing here and is ignored inside an insert.
                    flgLineType = True
                ElseIf flgLineType = True Then

                    ' The style translation is the same as in the layer section.
                    If Val(strBuf) = 5 Then '一点鎖線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 1
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 1
                        End If
                    ElseIf Val(strBuf) = 3 Then '点線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 2
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 2
                        End If
                    ElseIf Val(strBuf) = 4 Then '二点点線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 3
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 3
                        End If
                    ElseIf Val(strBuf) = 1 Then '実践
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 4
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 4
                        End If
                    ElseIf Val(strBuf) = 6 Then '縮小一点鎖線
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 5
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 5
                        End If
                    ElseIf Val(strBuf) = 2 Then '隠れ線   
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 6
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 6
                        End If
                    Else '実践     'その他 
                        If JikuHyoji = 1 Then
                            DxfDataX(icount, 5) = 2
                        ElseIf JikuHyoji = 2 Then
                            DxfDataY(icount, 5) = 2
                        End If
                    End If

                    ' Cleared so the next line is tested as a marker again.
                    flgLineType = False

                ElseIf strBuf = "⑤X1" Then
                    ' An insert's position is its first point. Nothing in this section writes
                    ' column 4, so an insert row keeps whatever column 4 held before.
                    flgObjX1 = True
                ElseIf flgObjX1 = True Then
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 1) = Fix(Val(strBuf) * 10) / 10
                    End If
                    ' Cleared after X1 is stored.
                    flgObjX1 = False

                ElseIf strBuf = "⑤Y1" Then
                    flgObjY1 = True
                ElseIf flgObjY1 = True Then
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 2) = Fix(Val(strBuf) * 10) / 10
                    End If
                    flgObjY1 = False

                ElseIf strBuf = "④BLOCK_NAME" Then
                    ' In an insert the block name is written to column 3 but, unlike in a block,
                    ' it does not close the section. The label still has to follow.
                    flgText = True
                ElseIf flgText = True Then
                    If JikuHyoji = 1 Then
                        DxfDataX(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 2 Then
                        DxfDataY(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        DxfData1(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        DxfData2(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        DxfData3(icount, 3) = Fix(Val(strBuf) * 10) / 10
                    End If
                    ' Only flgText is cleared, and flgInsert stays True until the label arrives.
                    flgText = False

                ElseIf strBuf = "" Then
                    ' The line after this marker is the insert's label.
                    flgAcTextBase = True
                ElseIf flgAcTextBase = True Then
                    ' The label is stored in column 6 and closes the insert section. Its length is
                    ' what the DxfMojiSu test compares later.
                    If JikuHyoji = 1 Then
                        If InStr(strBuf, "") > 0 And InStr(strBuf, "") > 0 Then
                            strBuf2 = Mid(strBuf, InStr(strBuf, "") + 1)
                            DxfDataX(icount, 6) = Strings.Left(strBuf2, Len(strBuf2) - 1)
                        Else
                            DxfDataX(icount, 6) = strBuf
                        End If
                    ElseIf JikuHyoji = 2 Then
                        If InStr(strBuf, "") > 0 And InStr(strBuf, "") > 0 Then
                            strBuf2 = Mid(strBuf, InStr(strBuf, "") + 1)
                            DxfDataY(icount, 6) = Strings.Left(strBuf2, Len(strBuf2) - 1)
                        Else
                            DxfDataY(icount, 6) = strBuf
                        End If
                    ElseIf JikuHyoji = 0 And Kaisu = 1 Then
                        If InStr(strBuf, "") > 0 And InStr(strBuf, "") > 0 Then
                            strBuf2 = Mid(strBuf, InStr(strBuf, "") + 1)
                            DxfData1(icount, 6) = Strings.Left(strBuf2, Len(strBuf2) - 1)
                        Else
                            DxfData1(icount, 6) = strBuf
                        End If
                    ElseIf JikuHyoji = 0 And Kaisu = 2 Then
                        If InStr(strBuf, "") > 0 And InStr(strBuf, "") > 0 Then
                            strBuf2 = Mid(strBuf, InStr(strBuf, "") + 1)
                            DxfData2(icount, 6) = Strings.Left(strBuf2, Len(strBuf2) - 1)
                        Else
                            DxfData2(icount, 6) = strBuf
                        End If
                    ElseIf JikuHyoji = 0 And Kaisu = 3 Then
                        If InStr(strBuf, "") > 0 And InStr(strBuf, "") > 0 Then
                            strBuf2 = Mid(strBuf, InStr(strBuf, "") + 1)
                            DxfData3(icount, 6) = Strings.Left(strBuf2, Len(strBuf2) - 1)
                        Else
                            DxfData3(icount, 6) = strBuf
                        End If
                    End If
                    flgAcTextBase = False
                    flgInsert = False
                End If
            End If
' Lines outside any section jump here, straight to End While, and the loop reads the next line.
CONTINUELOOP:
        End While
        ' This is the normal-path close of the file, and ErrTrap closes it on the error path.
        FileClose(FileNo)

        ' Post-processing makes the same JikuHyoji and Kaisu choice, so only the table filled
        ' above is measured and shifted. With a pair that picked no table, nothing here runs and
        ' no count is stored.
        If JikuHyoji = 1 Then
            ' The count is stored before the shift and lowered again by the filter further down.
            DxfDataXcount = icount
            ' The Min and Max names are reversed by what this loop does. DxfDataMinX and
            ' DxfDataMinY end up holding the largest X and Y, while DxfDataMaxX and DxfDataMaxY
            ' hold the smallest. The origin choices and the width and height pairs below rely on
            ' that. With no rows the loop does not run, every extent stays 0 and no shift happens.
            For intI = 1 To icount
                ' Row 1 seeds all four extents, so they start from real data rather than from the
                ' initial 0, which would otherwise drag the range toward the origin.
                If intI = 1 Then
                    ' For a kind 1 row each pair is sorted first. X1 600 and X2 200 put 600 into
                    ' DxfDataMinX and 200 into DxfDataMaxX.
                    If DxfDataX(intI, 0) = 1 Then
                        If DxfDataX(intI, 2) < DxfDataX(intI, 4) Then
                            DxfDataMinY = DxfDataX(intI, 4)
                            DxfDataMaxY = DxfDataX(intI, 2)
                        Else
                            DxfDataMinY = DxfDataX(intI, 2)
                            DxfDataMaxY = DxfDataX(intI, 4)
                        End If
                        If DxfDataX(intI, 1) < DxfDataX(intI, 3) Then
                            DxfDataMinX = DxfDataX(intI, 3)
                            DxfDataMaxX = DxfDataX(intI, 1)
                        Else
                            DxfDataMinX = DxfDataX(intI, 1)
                            DxfDataMaxX = DxfDataX(intI, 3)
                        End If
                    Else
                        ' Only layer rows carry a second point. Blocks and inserts keep a name
                        ' value in column 3, so their extents come from the first point alone.
                        DxfDataMinY = DxfDataX(intI, 2)
                        DxfDataMaxY = DxfDataX(intI, 2)
                        DxfDataMinX = DxfDataX(intI, 1)
                        DxfDataMaxX = DxfDataX(intI, 1)
                    End If
                Else
                    ' From the second row on the extents only widen. A kind 1 row counts both
                    ' endpoints whichever order they were given in.
                    If DxfDataX(intI, 0) = 1 Then
                        If DxfDataX(intI, 2) < DxfDataX(intI, 4) Then
                            If DxfDataMinY < DxfDataX(intI, 4) Then
                                DxfDataMinY = DxfDataX(intI, 4)
                            End If
                            If DxfDataMaxY > DxfDataX(intI, 2) Then
                                DxfDataMaxY = DxfDataX(intI, 2)
                            End If
                        Else
                            If DxfDataMinY < DxfDataX(intI, 2) Then
                                DxfDataMinY = DxfDataX(intI, 2)
                            End If
                            If DxfDataMaxY > DxfDataX(intI, 4) Then
                                DxfDataMaxY = DxfDataX(intI, 4)
                            End If
                        End If
                        ' Example: with X spanning 100 to 500 so far, a segment from 550 to 80
                        ' takes the else branch and widens the range to 80 and 550.
                        If DxfDataX(intI, 1) < DxfDataX(intI, 3) Then
                            If DxfDataMinX < DxfDataX(intI, 3) Then
                                DxfDataMinX = DxfDataX(intI, 3)
                            End If
                            If DxfDataMaxX > DxfDataX(intI, 1) Then
                                DxfDataMaxX = DxfDataX(intI, 1)
                            End If
                        Else
                            If DxfDataMinX < DxfDataX(intI, 1) Then
                                DxfDataMinX = DxfDataX(intI, 1)
                            End If
                            If DxfDataMaxX > DxfDataX(intI, 3) Then
                                DxfDataMaxX = DxfDataX(intI, 3)
                            End If
                        End If
                    Else
                        ' Blocks and inserts add one point per row, and X and Y are updated
                        ' independently.
                        If DxfDataMinY < DxfDataX(intI, 2) Then
                            DxfDataMinY = DxfDataX(intI, 2)
                        End If
                        If DxfDataMaxY > DxfDataX(intI, 2) Then
                            DxfDataMaxY = DxfDataX(intI, 2)
                        End If
                        If DxfDataMinX < DxfDataX(intI, 1) Then
                            DxfDataMinX = DxfDataX(intI, 1)
                        End If
                        If DxfDataMaxX > DxfDataX(intI, 1) Then
                            DxfDataMaxX = DxfDataX(intI, 1)
                        End If
                    End If
                End If
            Next intI
            ' Origin X is the middle of the X range, cut to one decimal. X from 101 to 200 gives
            ' Fix(301 * 10 / 2) / 10 = 150.5, which is stored as 150.5. Origin Y is the lowest Y,
            ' so every shifted Y is zero or above.
            DxfWidth = Fix((DxfDataMinX + DxfDataMaxX) * 10 / 2) / 10

            ' Index 0 gets the left edge and index 1 the right edge relative to the origin,
            ' because DxfDataMaxX holds the smallest X. With X from 100 to 500 the origin is 300
            ' and the pair is -200 and 200.
            DxfWidthX(0) = DxfDataMaxX - DxfWidth
            ' Both X edges are measured from the same origin DxfWidth that the shift below
            ' subtracts, so the pair matches the shifted coordinates.
            DxfWidthX(1) = DxfDataMinX - DxfWidth
            DxfHeightX(0) = 0
            ' Height runs from 0 at the lowest point up to the full Y span, since origin Y is the
            ' lowest point. With Y from 50 to 300 this gives 0 and 250.
            DxfHeightX(1) = DxfDataMinY - DxfDataMaxY
            '------2011/02/28 DxfHeightX追加 <---
            For intI = 1 To icount
                ' Only kind 1 rows have a second point to move. For blocks and inserts column 3
                ' holds the name value and must not be shifted.
                If DxfDataX(intI, 0) = 1 Then
                    ' Example with the origin at X 150.5 and lowest Y 50: a segment from (101, 50)
                    ' to (200, 300) becomes (-49.5, 0) to (49.5, 250).
                    DxfDataX(intI, 2) = DxfDataX(intI, 2) - DxfDataMaxY
                    DxfDataX(intI, 4) = DxfDataX(intI, 4) - DxfDataMaxY
                    DxfDataX(intI, 1) = DxfDataX(intI, 1) - DxfWidth
                    DxfDataX(intI, 3) = DxfDataX(intI, 3) - DxfWidth
                Else
                    ' With the same origin, an insert at (150.5, 80) becomes (0, 30). Its column 3
                    ' and column 4 values are left as they are.
                    DxfDataX(intI, 2) = DxfDataX(intI, 2) - DxfDataMaxY
                    DxfDataX(intI, 1) = DxfDataX(intI, 1) - DxfWidth
                End If
            Next intI
        ElseIf JikuHyoji = 2 Then
            ' The Y axis table goes through the same steps as the X axis table, using DxfDataY,
            ' its own count and the DxfWidthY and DxfHeightY arrays.
            DxfDataYcount = icount
            For intI = 1 To icount
                If intI = 1 Then
                    ' Row 1 seeds the extents here too, with both endpoints of a kind 1 row
                    ' sorted.
                    If DxfDataY(intI, 0) = 1 Then
                        If DxfDataY(intI, 2) < DxfDataY(intI, 4) Then
                            DxfDataMinY = DxfDataY(intI, 4)
                            DxfDataMaxY = DxfDataY(intI, 2)
                        Else
                            DxfDataMinY = DxfDataY(intI, 2)
                            DxfDataMaxY = DxfDataY(intI, 4)
                        End If
                        If DxfDataY(intI, 1) < DxfDataY(intI, 3) Then
                            DxfDataMinX = DxfDataY(intI, 3)
                            DxfDataMaxX = DxfDataY(intI, 1)
                        Else
                            DxfDataMinX = DxfDataY(intI, 1)
                            DxfDataMaxX = DxfDataY(intI, 3)
                        End If
                    Else
                        DxfDataMinY = DxfDataY(intI, 2)
                        DxfDataMaxY = DxfDataY(intI, 2)
                        DxfDataMinX = DxfDataY(intI, 1)
                        DxfDataMaxX = DxfDataY(intI, 1)
                    End If
                Else
                    ' Later kind 1 rows widen the Y table's extents by both endpoints, as in the X
                    ' axis scan.
                    If DxfDataY(intI, 0) = 1 Then
                        If DxfDataY(intI, 2) < DxfDataY(intI, 4) Then
                            If DxfDataMinY < DxfDataY(intI, 4) Then
                                DxfDataMinY = DxfDataY(intI, 4)
                            End If
                            If DxfDataMaxY > DxfDataY(intI, 2) Then
                                DxfDataMaxY = DxfDataY(intI, 2)
                            End If
                        Else
                            If DxfDataMinY < DxfDataY(intI, 2) Then
                                DxfDataMinY = DxfDataY(intI, 2)
                            End If
                            If DxfDataMaxY > DxfDataY(intI, 4) Then
                                DxfDataMaxY = DxfDataY(intI, 4)
                            End If
                        End If
                        If DxfDataY(intI, 1) < DxfDataY(intI, 3) Then
                            If DxfDataMinX < DxfDataY(intI, 3) Then
                                DxfDataMinX = DxfDataY(intI, 3)
                            End If
                            If DxfDataMaxX > DxfDataY(intI, 1) Then
                                DxfDataMaxX = DxfDataY(intI, 1)
                            End If
                        Else
                            If DxfDataMinX < DxfDataY(intI, 1) Then
                                DxfDataMinX = DxfDataY(intI, 1)
                            End If
                            If DxfDataMaxX > DxfDataY(intI, 3) Then
                                DxfDataMaxX = DxfDataY(intI, 3)
                            End If
                        End If
                    Else
                        ' Blocks and inserts of the Y table contribute their first point only.
                        If DxfDataMinY < DxfDataY(intI, 2) Then
                            DxfDataMinY = DxfDataY(intI, 2)
                        End If
                        If DxfDataMaxY > DxfDataY(intI, 2) Then
                            DxfDataMaxY = DxfDataY(intI, 2)
                        End If
                        If DxfDataMinX < DxfDataY(intI, 1) Then
                            DxfDataMinX = DxfDataY(intI, 1)
                        End If
                        If DxfDataMaxX > DxfDataY(intI, 1) Then
                            DxfDataMaxX = DxfDataY(intI, 1)
                        End If
                    End If
                End If
            Next intI
            ' Same origin rule as the X axis: the middle of the X range and the lowest Y.
            DxfWidth = Fix((DxfDataMinX + DxfDataMaxX) * 10 / 2) / 10

            ' The left and right edges relative to the X midpoint, for example -200 and 200 for X
            ' from 100 to 500.
            DxfWidthY(0) = DxfDataMaxX - DxfWidth
            DxfWidthY(1) = DxfDataMinX - DxfWidth
            DxfHeightY(0) = 0
            DxfHeightY(1) = DxfDataMinY - DxfDataMaxY
            '------2011/02/28 DxfHeightY追加 <---
            For intI = 1 To icount
                If DxfDataY(intI, 0) = 1 Then
                    ' Both Y columns move by the smallest Y, so the lowest point of the Y table
                    ' lands on 0.
                    DxfDataY(intI, 2) = DxfDataY(intI, 2) - DxfDataMaxY
                    DxfDataY(intI, 4) = DxfDataY(intI, 4) - DxfDataMaxY
                    DxfDataY(intI, 1) = DxfDataY(intI, 1) - DxfWidth
                    DxfDataY(intI, 3) = DxfDataY(intI, 3) - DxfWidth
                Else
                    DxfDataY(intI, 2) = DxfDataY(intI, 2) - DxfDataMaxY
                    DxfDataY(intI, 1) = DxfDataY(intI, 1) - DxfWidth
                End If
            Next intI
        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
            ' The Kaisu 1 floor table runs the same extent scan. Its origin then comes from
            ' DXF_GentenIchi, and both offsets are cut to one decimal.
            DxfData1count = icount
            For intI = 1 To icount
                If intI = 1 Then
                    ' Row 1 seeds the extents from its own values, as in the axis scans.
                    If DxfData1(intI, 0) = 1 Then
                        If DxfData1(intI, 2) < DxfData1(intI, 4) Then
                            DxfDataMinY = DxfData1(intI, 4)
                            DxfDataMaxY = DxfData1(intI, 2)
                        Else
                            DxfDataMinY = DxfData1(intI, 2)
                            DxfDataMaxY = DxfData1(intI, 4)
                        End If
                        If DxfData1(intI, 1) < DxfData1(intI, 3) Then
                            DxfDataMinX = DxfData1(intI, 3)
                            DxfDataMaxX = DxfData1(intI, 1)
                        Else
                            DxfDataMinX = DxfData1(intI, 1)
                            DxfDataMaxX = DxfData1(intI, 3)
                        End If
                    Else
                        DxfDataMinY = DxfData1(intI, 2)
                        DxfDataMaxY = DxfData1(intI, 2)
                        DxfDataMinX = DxfData1(intI, 1)
                        DxfDataMaxX = DxfData1(intI, 1)
                    End If
                Else
                    ' Example: rows (100, 50) to (500, 300) and then an insert at (80, 320) end
                    ' with DxfDataMaxX at 80 and DxfDataMinY at 320.
                    If DxfData1(intI, 0) = 1 Then
                        If DxfData1(intI, 2) < DxfData1(intI, 4) Then
                            If DxfDataMinY < DxfData1(intI, 4) Then
                                DxfDataMinY = DxfData1(intI, 4)
                            End If
                            If DxfDataMaxY > DxfData1(intI, 2) Then
                                DxfDataMaxY = DxfData1(intI, 2)
                            End If
                        Else
                            If DxfDataMinY < DxfData1(intI, 2) Then
                                DxfDataMinY = DxfData1(intI, 2)
                            End If
                            If DxfDataMaxY > DxfData1(intI, 4) Then
                                DxfDataMaxY = DxfData1(intI, 4)
                            End If
                        End If
                        If DxfData1(intI, 1) < DxfData1(intI, 3) Then
                            If DxfDataMinX < DxfData1(intI, 3) Then
                                DxfDataMinX = DxfData1(intI, 3)
                            End If
                            If DxfDataMaxX > DxfData1(intI, 1) Then
                                DxfDataMaxX = DxfData1(intI, 1)
                            End If
                        Else
                            If DxfDataMinX < DxfData1(intI, 1) Then
                                DxfDataMinX = DxfData1(intI, 1)
                            End If
                            If DxfDataMaxX > DxfData1(intI, 3) Then
                                DxfDataMaxX = DxfData1(intI, 3)
                            End If
                        End If
                    Else
                        ' The single point of a block or insert may widen both ranges at once.
                        If DxfDataMinY < DxfData1(intI, 2) Then
                            DxfDataMinY = DxfData1(intI, 2)
                        End If
                        If DxfDataMaxY > DxfData1(intI, 2) Then
                            DxfDataMaxY = DxfData1(intI, 2)
                        End If
                        If DxfDataMinX < DxfData1(intI, 1) Then
                            DxfDataMinX = DxfData1(intI, 1)
                        End If
                        If DxfDataMaxX > DxfData1(intI, 1) Then
                            DxfDataMaxX = DxfData1(intI, 1)
                        End If
                    End If
                End If
            Next intI
            '-- 2011/02/28 DXF_GentenIchi追加 <-
            If DXF_GentenIchi = 0 Then '  "ＣＡＤ図面左下座標枠の中心"
                ' DXF_GentenIchi picks the origin, read here by what the reversed names hold. 0
                ' uses the smallest X and the largest Y. 1 uses the largest X and the largest Y. 2
                ' uses the smallest X and the smallest Y. 3 uses the largest X and the smallest Y.
                ' 4 uses the middle of both ranges. For any other value DxfWidth and xySave stay
                ' 0, so the coordinates keep their file values.
                DxfWidth = Fix(DxfDataMaxX * 10) / 10
                ' Example for setting 0 with X from 100 to 500 and Y from 50 to 300: DxfWidth is
                ' 100 and xySave is 300, so the width pair is 0 and 400 and the height pair is
                ' -250 and 0.
                xySave = Fix(DxfDataMinY * 10) / 10
            ElseIf DXF_GentenIchi = 1 Then '"ＣＡＤ枠の左下（最下部最左部）"
                ' Setting 1 with the same ranges gives DxfWidth 500 and xySave 300, so the width
                ' pair is -400 and 0 and the height pair is -250 and 0.
                DxfWidth = Fix(DxfDataMinX * 10) / 10
                xySave = Fix(DxfDataMinY * 10) / 10
            ElseIf DXF_GentenIchi = 2 Then '"ＣＡＤ枠の右上（最上部最右部）"
                DxfWidth = Fix(DxfDataMaxX * 10) / 10
                xySave = Fix(DxfDataMaxY * 10) / 10
            ElseIf DXF_GentenIchi = 3 Then '"ＣＡＤ枠の右上の座標（Ｘ最右部、Ｙ最上部の座標）"
                ' Setting 3 with the same ranges gives DxfWidth 500 and xySave 50, so the width
                ' pair is -400 and 0 and the height pair is 0 and 250.
                DxfWidth = Fix(DxfDataMinX * 10) / 10
                xySave = Fix(DxfDataMaxY * 10) / 10
            ElseIf DXF_GentenIchi = 4 Then '"ＣＡＤ枠の中心の座標（Ｘ、Ｙ）"
                ' Setting 4 with the same ranges gives 300 and 175, so both pairs are symmetric:
                ' -200 and 200 for width, and -125 and 125 for height.
                DxfWidth = Fix((DxfDataMaxX + DxfDataMinX) * 10 / 2) / 10
                xySave = Fix((DxfDataMinY + DxfDataMaxY) * 10 / 2) / 10
            End If
            '----------------------
            DxfWidthY(0) = DxfDataMaxX - DxfWidth
            ' The floor tables store their width and height in DxfWidthY and DxfHeightY, the same
            ' variables the Y axis load writes, so whichever load runs last decides them.
            DxfWidthY(1) = DxfDataMinX - DxfWidth
            ' Index 0 is the smallest edge and index 1 the largest, both measured from the origin.
            ' With setting 2, X from 100 to 500 and Y from 50 to 300, the width pair is 0 and 400
            ' and the height pair is 0 and 250.
            DxfHeightY(0) = DxfDataMaxY - xySave
            ' Settings 0 and 1 put the largest Y at 0, so their height pair runs from a negative
            ' value up to 0.
            DxfHeightY(1) = DxfDataMinY - xySave
            '------2011/02/28 DxfHeightY追加 <---
            For intI = 1 To icount
                ' Same rule as above: both points move for kind 1 rows, and only the first point
                ' moves for the others.
                If DxfData1(intI, 0) = 1 Then
                    ' Example with setting 2 and origin (100, 50): a segment from (100, 50) to
                    ' (500, 300) becomes (0, 0) to (400, 250).
                    DxfData1(intI, 2) = DxfData1(intI, 2) - xySave
                    DxfData1(intI, 4) = DxfData1(intI, 4) - xySave
                    DxfData1(intI, 1) = DxfData1(intI, 1) - DxfWidth
                    DxfData1(intI, 3) = DxfData1(intI, 3) - DxfWidth
                Else
                    ' A block or insert moves only its first point, by the same two offsets.
                    DxfData1(intI, 2) = DxfData1(intI, 2) - xySave
                    DxfData1(intI, 1) = DxfData1(intI, 1) - DxfWidth
                End If
            Next intI

        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
            ' The Kaisu 2 table repeats the Kaisu 1 steps on DxfData2 and DxfData2count, and it
            ' writes DxfWidthY and DxfHeightY again.
            DxfData2count = icount
            For intI = 1 To icount
                If intI = 1 Then
                    If DxfData2(intI, 0) = 1 Then
                        If DxfData2(intI, 2) < DxfData2(intI, 4) Then
                            DxfDataMinY = DxfData2(intI, 4)
                            DxfDataMaxY = DxfData2(intI, 2)
                        Else
                            DxfDataMinY = DxfData2(intI, 2)
                            DxfDataMaxY = DxfData2(intI, 4)
                        End If
                        If DxfData2(intI, 1) < DxfData2(intI, 3) Then
                            DxfDataMinX = DxfData2(intI, 3)
                            DxfDataMaxX = DxfData2(intI, 1)
                        Else
                            DxfDataMinX = DxfData2(intI, 1)
                            DxfDataMaxX = DxfData2(intI, 3)
                        End If
                    Else
                        DxfDataMinY = DxfData2(intI, 2)
                        DxfDataMaxY = DxfData2(intI, 2)
                        DxfDataMinX = DxfData2(intI, 1)
                        DxfDataMaxX = DxfData2(intI, 1)
                    End If
                Else
                    If DxfData2(intI, 0) = 1 Then
                        If DxfData2(intI, 2) < DxfData2(intI, 4) Then
                            If DxfDataMinY < DxfData2(intI, 4) Then
                                DxfDataMinY = DxfData2(intI, 4)
                            End If
                            If DxfDataMaxY > DxfData2(intI, 2) Then
                                DxfDataMaxY = DxfData2(intI, 2)
                            End If
                        Else
                            If DxfDataMinY < DxfData2(intI, 2) Then
                                DxfDataMinY = DxfData2(intI, 2)
                            End If
                            If DxfDataMaxY > DxfData2(intI, 4) Then
                                DxfDataMaxY = DxfData2(intI, 4)
                            End If
                        End If
                        If DxfData2(intI, 1) < DxfData2(intI, 3) Then
                            If DxfDataMinX < DxfData2(intI, 3) Then
                                DxfDataMinX = DxfData2(intI, 3)
                            End If
                            If DxfDataMaxX > DxfData2(intI, 1) Then
                                DxfDataMaxX = DxfData2(intI, 1)
                            End If
                        Else
                            If DxfDataMinX < DxfData2(intI, 1) Then
                                DxfDataMinX = DxfData2(intI, 1)
                            End If
                            If DxfDataMaxX > DxfData2(intI, 3) Then
                                DxfDataMaxX = DxfData2(intI, 3)
                            End If
                        End If
                    Else
                        If DxfDataMinY < DxfData2(intI, 2) Then
                            DxfDataMinY = DxfData2(intI, 2)
                        End If
                        If DxfDataMaxY > DxfData2(intI, 2) Then
                            DxfDataMaxY = DxfData2(intI, 2)
                        End If
                        If DxfDataMinX < DxfData2(intI, 1) Then
                            DxfDataMinX = DxfData2(intI, 1)
                        End If
                        If DxfDataMaxX > DxfData2(intI, 1) Then
                            DxfDataMaxX = DxfData2(intI, 1)
                        End If
                    End If
                End If
            Next intI
            '-- 2011/02/28 DXF_GentenIchi追加 <-
            If DXF_GentenIchi = 0 Then '  "ＣＡＤ図面左下座標枠の中心"
                DxfWidth = Fix(DxfDataMaxX * 10) / 10
                xySave = Fix(DxfDataMinY * 10) / 10
            ElseIf DXF_GentenIchi = 1 Then '"ＣＡＤ枠の左下（最下部最左部）"
                DxfWidth = Fix(DxfDataMinX * 10) / 10
                xySave = Fix(DxfDataMinY * 10) / 10
            ElseIf DXF_GentenIchi = 2 Then '"ＣＡＤ枠の右上（最上部最右部）"
                DxfWidth = Fix(DxfDataMaxX * 10) / 10
                xySave = Fix(DxfDataMaxY * 10) / 10
            ElseIf DXF_GentenIchi = 3 Then '"ＣＡＤ枠の右上の座標（Ｘ最右部、Ｙ最上部の座標）"
                DxfWidth = Fix(DxfDataMinX * 10) / 10
                xySave = Fix(DxfDataMaxY * 10) / 10
            ElseIf DXF_GentenIchi = 4 Then '"ＣＡＤ枠の中心の座標（Ｘ、Ｙ）"
                DxfWidth = Fix((DxfDataMaxX + DxfDataMinX) * 10 / 2) / 10
                xySave = Fix((DxfDataMinY + DxfDataMaxY) * 10 / 2) / 10
            End If
            '----------------------
            DxfWidthY(0) = DxfDataMaxX - DxfWidth
            DxfWidthY(1) = DxfDataMinX - DxfWidth
            DxfHeightY(0) = DxfDataMaxY - xySave
            DxfHeightY(1) = DxfDataMinY - xySave
            ' When DXF_GentenIchi matched no setting, both offsets are 0 and this loop leaves
            ' every coordinate as read.
            For intI = 1 To icount
                If DxfData2(intI, 0) = 1 Then
                    DxfData2(intI, 2) = DxfData2(intI, 2) - xySave
                    DxfData2(intI, 4) = DxfData2(intI, 4) - xySave
                    DxfData2(intI, 1) = DxfData2(intI, 1) - DxfWidth
                    DxfData2(intI, 3) = DxfData2(intI, 3) - DxfWidth
                Else
                    DxfData2(intI, 2) = DxfData2(intI, 2) - xySave
                    DxfData2(intI, 1) = DxfData2(intI, 1) - DxfWidth
                End If
            Next intI

        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
            ' The Kaisu 3 table repeats the same steps on DxfData3 and DxfData3count.
            DxfData3count = icount
            For intI = 1 To icount
                If intI = 1 Then
                    If DxfData3(intI, 0) = 1 Then
                        If DxfData3(intI, 2) < DxfData3(intI, 4) Then
                            DxfDataMinY = DxfData3(intI, 4)
                            DxfDataMaxY = DxfData3(intI, 2)
                        Else
                            DxfDataMinY = DxfData3(intI, 2)
                            DxfDataMaxY = DxfData3(intI, 4)
                        End If
                        If DxfData3(intI, 1) < DxfData3(intI, 3) Then
                            DxfDataMinX = DxfData3(intI, 3)
                            DxfDataMaxX = DxfData3(intI, 1)
                        Else
                            DxfDataMinX = DxfData3(intI, 1)
                            DxfDataMaxX = DxfData3(intI, 3)
                        End If
                    Else
                        DxfDataMinY = DxfData3(intI, 2)
                        DxfDataMaxY = DxfData3(intI, 2)
                        DxfDataMinX = DxfData3(intI, 1)
                        DxfDataMaxX = DxfData3(intI, 1)
                    End If
                Else
                    If DxfData3(intI, 0) = 1 Then
                        If DxfData3(intI, 2) < DxfData3(intI, 4) Then
                            If DxfDataMinY < DxfData3(intI, 4) Then
                                DxfDataMinY = DxfData3(intI, 4)
                            End If
                            If DxfDataMaxY > DxfData3(intI, 2) Then
                                DxfDataMaxY = DxfData3(intI, 2)
                            End If
                        Else
                            If DxfDataMinY < DxfData3(intI, 2) Then
                                DxfDataMinY = DxfData3(intI, 2)
                            End If
                            If DxfDataMaxY > DxfData3(intI, 4) Then
                                DxfDataMaxY = DxfData3(intI, 4)
                            End If
                        End If
                        If DxfData3(intI, 1) < DxfData3(intI, 3) Then
                            If DxfDataMinX < DxfData3(intI, 3) Then
                                DxfDataMinX = DxfData3(intI, 3)
                            End If
                            If DxfDataMaxX > DxfData3(intI, 1) Then
                                DxfDataMaxX = DxfData3(intI, 1)
                            End If
                        Else
                            If DxfDataMinX < DxfData3(intI, 1) Then
                                DxfDataMinX = DxfData3(intI, 1)
                            End If
                            If DxfDataMaxX > DxfData3(intI, 3) Then
                                DxfDataMaxX = DxfData3(intI, 3)
                            End If
                        End If
                    Else
                        If DxfDataMinY < DxfData3(intI, 2) Then
                            DxfDataMinY = DxfData3(intI, 2)
                        End If
                        If DxfDataMaxY > DxfData3(intI, 2) Then
                            DxfDataMaxY = DxfData3(intI, 2)
                        End If
                        If DxfDataMinX < DxfData3(intI, 1) Then
                            DxfDataMinX = DxfData3(intI, 1)
                        End If
                        If DxfDataMaxX > DxfData3(intI, 1) Then
                            DxfDataMaxX = DxfData3(intI, 1)
                        End If
                    End If
                End If
            Next intI
            '-- 2011/02/28 DXF_GentenIchi追加 <-
            If DXF_GentenIchi = 0 Then '  "ＣＡＤ図面左下座標枠の中心"
                DxfWidth = Fix(DxfDataMaxX * 10) / 10
                xySave = Fix(DxfDataMinY * 10) / 10
            ElseIf DXF_GentenIchi = 1 Then '"ＣＡＤ枠の左下（最下部最左部）"
                DxfWidth = Fix(DxfDataMinX * 10) / 10
                xySave = Fix(DxfDataMinY * 10) / 10
            ElseIf DXF_GentenIchi = 2 Then '"ＣＡＤ枠の右上（最上部最右部）"
                DxfWidth = Fix(DxfDataMaxX * 10) / 10
                xySave = Fix(DxfDataMaxY * 10) / 10
            ElseIf DXF_GentenIchi = 3 Then '"ＣＡＤ枠の右上の座標（Ｘ最右部、Ｙ最上部の座標）"
                DxfWidth = Fix(DxfDataMinX * 10) / 10
                xySave = Fix(DxfDataMaxY * 10) / 10
            ElseIf DXF_GentenIchi = 4 Then '"ＣＡＤ枠の中心の座標（Ｘ、Ｙ）"
                DxfWidth = Fix((DxfDataMaxX + DxfDataMinX) * 10 / 2) / 10
                xySave = Fix((DxfDataMinY + DxfDataMaxY) * 10 / 2) / 10
            End If
            '----------------------
            DxfWidthY(0) = DxfDataMaxX - DxfWidth
            DxfWidthY(1) = DxfDataMinX - DxfWidth
            DxfHeightY(0) = DxfDataMaxY - xySave
            DxfHeightY(1) = DxfDataMinY - xySave
            ' The shift follows the same kind rule as for the other floor tables.
            For intI = 1 To icount
                If DxfData3(intI, 0) = 1 Then
                    DxfData3(intI, 2) = DxfData3(intI, 2) - xySave
                    DxfData3(intI, 4) = DxfData3(intI, 4) - xySave
                    DxfData3(intI, 1) = DxfData3(intI, 1) - DxfWidth
                    DxfData3(intI, 3) = DxfData3(intI, 3) - DxfWidth
                Else
                    DxfData3(intI, 2) = DxfData3(intI, 2) - xySave
                    DxfData3(intI, 1) = DxfData3(intI, 1) - DxfWidth
                End If
            Next intI
        End If


        '---------------------------------------
        '----COPY ARRAYﾃﾞｰﾀ作成

        For intN = 0 To 1000
            ' The whole buffer, row 0 included, is set to 0 before kept rows are written into it.
            ' Only rows 1 to the kept count are later read back.
            For intN2 = 0 To 9
                vntCopyData(intN, intN2) = 0
            Next intN2
        Next intN

        ' icount now counts the rows kept.
        icount = 0

        ' The filter picks the table by the same JikuHyoji and Kaisu test as the reader. It uses
        ' the stored count, which is 1000 after a cap.
        If JikuHyoji = 1 Then
            ' An empty table skips the filter but still reaches the cursor reset and HozonCHK.
            If DxfDataXcount = 0 Then
                ' A count of 0 means no header was stored. The jump skips the copy but still
                ' reaches the cursor reset and HozonCHK.
                GoTo ExitForNext
            Else
                ' Rows are visited in file order, so kept rows keep that order.
                For i = 1 To DxfDataXcount
                    ' Only inserts are filtered. An insert whose label is DxfMojiSu characters or
                    ' longer is dropped, while layer and block rows are always kept. With
                    ' DxfMojiSu at 4, a 3-character label stays and a 4-character one goes.
                    If DxfDataX(i, 0) = 3 And Len(DxfDataX(i, 6)) >= DxfMojiSu Then
                        ' With DxfMojiSu at 0 every insert is dropped, because every label length
                        ' is 0 or more.
                        Continue For
                    End If
                    ' The kept count doubles as the buffer row, so kept rows are packed from row 1
                    ' with no gaps. With row 3 of five dropped, buffer rows 1 to 4 hold old rows
                    ' 1, 2, 4 and 5.
                    icount = icount + 1
                    ' All ten columns are carried across, including columns 7 to 9, which this
                    ' reader never writes.
                    For intJ = 0 To 9
                        ' The label in column 6 is carried across with the numbers.
                        vntCopyData(icount, intJ) = DxfDataX(i, intJ)
                    Next intJ
                Next i

                ' Kept rows are copied back to the front in their original order. Rows past the
                ' new count keep their earlier contents, so readers must stop at the count.
                DxfDataXcount = icount
                For j = 1 To DxfDataXcount
                    For intN2 = 0 To 9
                        ' All ten columns are written back, so a kept row is restored whole at its
                        ' new position.
                        DxfDataX(j, intN2) = vntCopyData(j, intN2)
                    Next intN2
                Next j
            End If
        ElseIf JikuHyoji = 2 Then
            ' The Y axis table is filtered by the same insert-label rule.
            If DxfDataYcount = 0 Then
                GoTo ExitForNext
            Else
                For i = 1 To DxfDataYcount
                    ' Only kind 3 rows are tested, and layer and block rows pass whatever column 6
                    ' holds.
                    If DxfDataY(i, 0) = 3 And Len(DxfDataY(i, 6)) >= DxfMojiSu Then
                        Continue For
                    End If
                    icount = icount + 1
                    For intJ = 0 To 9
                        vntCopyData(icount, intJ) = DxfDataY(i, intJ)
                    Next intJ
                Next i

                DxfDataYcount = icount
                For j = 1 To DxfDataYcount
                    For intN2 = 0 To 9
                        DxfDataY(j, intN2) = vntCopyData(j, intN2)
                    Next intN2
                Next j
            End If
        ElseIf JikuHyoji = 0 And Kaisu = 1 Then
            ' The Kaisu 1 floor table is filtered by the same rule.
            If DxfData1count = 0 Then
                GoTo ExitForNext
            Else
                For i = 1 To DxfData1count
                    If DxfData1(i, 0) = 3 And Len(DxfData1(i, 6)) >= DxfMojiSu Then
                        Continue For
                    End If
                    icount = icount + 1
                    ' Columns 0 to 9 are copied, as for the axis tables.
                    For intJ = 0 To 9
                        vntCopyData(icount, intJ) = DxfData1(i, intJ)
                    Next intJ
                Next i

                DxfData1count = icount
                For j = 1 To DxfData1count
                    For intN2 = 0 To 9
                        DxfData1(j, intN2) = vntCopyData(j, intN2)
                    Next intN2
                Next j
            End If
        ElseIf JikuHyoji = 0 And Kaisu = 2 Then
            ' The Kaisu 2 floor table is filtered by the same rule.
            If DxfData2count = 0 Then
                GoTo ExitForNext
            Else
                For i = 1 To DxfData2count
                    If DxfData2(i, 0) = 3 And Len(DxfData2(i, 6)) >= DxfMojiSu Then
                        Continue For
                    End If
                    icount = icount + 1
                    For intJ = 0 To 9
                        vntCopyData(icount, intJ) = DxfData2(i, intJ)
                    Next intJ
                Next i

                DxfData2count = icount
                For j = 1 To DxfData2count
                    For intN2 = 0 To 9
                        DxfData2(j, intN2) = vntCopyData(j, intN2)
                    Next intN2
                Next j
            End If
        ElseIf JikuHyoji = 0 And Kaisu = 3 Then
            ' The Kaisu 3 floor table is filtered by the same rule.
            If DxfData3count = 0 Then
                GoTo ExitForNext
            Else
                For i = 1 To DxfData3count
                    If DxfData3(i, 0) = 3 And Len(DxfData3(i, 6)) >= DxfMojiSu Then
                        Continue For
                    End If
                    icount = icount + 1
                    For intJ = 0 To 9
                        vntCopyData(icount, intJ) = DxfData3(i, intJ)
                    Next intJ
                Next i

                DxfData3count = icount
                For j = 1 To DxfData3count
                    For intN2 = 0 To 9
                        DxfData3(j, intN2) = vntCopyData(j, intN2)
                    Next intN2
                Next j
            End If
        End If


        '====================================
ExitForNext:

        ' The normal path and the empty-table jumps land here to restore the cursor.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
' The missing-file path enters here, after its own cursor reset.
SetHozon:
        ' HozonCHK is set on the normal path and on the missing-file path. The error path ends
        ' before reaching it.
        HozonCHK = True
        ' Without this Exit Sub the normal path would fall through into the ErrTrap block.
        Exit Sub

' After the file is closed and the cursor reset, the routine ends. YomiChk keeps the value 2 set
' at the start.
ErrTrap:
        '   エラー(PCに全てのデータが読み込めなかった場合)次へ行く！
        FileClose(FileNo)
        ' The cursor is reset again here because the error path skips the reset at ExitForNext.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

End Class
