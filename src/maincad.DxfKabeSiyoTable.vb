' Writes a table into the DXF output stream iqa, built from the rows of mh.CadData whose column 0
' is 4. A first pass stores each distinct combination of columns 9, 10 and 11 in mh.KabeSiyoDB,
' and a second pass sets position flags in mh.KabeSiyoDBichi from column 8. Rows are then printed
' in ascending order of their column-0 value. Each row's text is read from mh.KabeSiyoList after
' mh.SujikaiSiyoHyoji is called. Blank rows pad the table to 22 before the bottom line and
' vertical grid lines are written. DxfSheetY is a shared cursor that only moves down, and
' DxfTableTop keeps the y where the grid lines start.
Partial Public Class maincad
    Inherits Form

    Private Sub WriteDxfKabeSiyoTable()
        Dim Mojisize As Integer
        Dim FA As Single
        Dim sv As Integer = 0
        Dim sx As Integer = 0
        Dim slc As Single
        Dim szc As Integer = 0
        Dim Siai As Object
        ' sak keeps the column-0 value and the six list strings of each row already printed, so
        ' later duplicates can be found. KabeSiyoDB is capped at 30 entries, so at most 30 rows
        ' are stored here, from index 1.
        Dim sak(50, 6) As String
        Dim Sene As String
        Dim fBL3 As Integer = 0
        Dim KabeTenkai2 As Integer

        Dim KCad As Integer = 0
        Dim N As Integer = 0

        Dim KL As Integer = 0

        Dim SBH As String = ""

        For sv = 0 To 50
            For sx = 0 To 6
                sak(sv, sx) = ""
            Next
        Next

        ' Mojisize is both the text height written for headers and rows and the per-character
        ' width used to estimate text length when centring. FA scales that estimate when
        ' DxfCADType is not 1.
        Mojisize = 250
        FA = 0.8

        ' Siai is fixed at 0 here, so the initialisation block before the row loop runs on every
        ' call.
        Siai = 0

        'MΜζACge[u
        'ϊ

        'Ωε?(ΊΝνΛ)t@[j^[
        mh.KabeSiyoCount = 0
        ' Clears the three position flags of slots 0 to 50, so flags from an earlier call do not
        ' carry into this table.
        For sv = 0 To 50
            For sx = 0 To 2
                mh.KabeSiyoDBichi(sv, sx) = 0
            Next
        Next
        ' First pass: each row whose column 0 is 4 adds its columns 9, 10 and 11 as one entry of
        ' mh.KabeSiyoDB. Entries start at index 1, so index 0 stays unused.
        For sv = 1 To mh.LineCount

            If mh.CadData(sv, 0) = 4 Then

                If mh.KabeSiyoCount > 0 Then
                    For sx = 1 To mh.KabeSiyoCount
                        ' A triple that is already stored jumps to NAX, which sits just before
                        ' Next, so each distinct triple is stored only once.
                        If mh.KabeSiyoDB(sx, 0) = mh.CadData(sv, 9) And _
                            mh.KabeSiyoDB(sx, 1) = mh.CadData(sv, 10) And _
                            mh.KabeSiyoDB(sx, 2) = mh.CadData(sv, 11) Then
                            GoTo NAX
                        End If
                    Next
                End If

                SBH = mh.CadData(sv, 10)
                ' A row whose column 10 equals ml.kqp and whose column 15 has a positive Val is
                ' not added to the list.
                If SBH = ml.kqp And Val(mh.CadData(sv, 15)) > 0 Then
                    'Lp`FbNΪ
                Else
                    mh.KabeSiyoCount = mh.KabeSiyoCount + 1
                    ' The list holds at most 30 entries. When a 31st distinct triple appears, the
                    ' count is set back to 30 and scanning stops, so no later rows are examined.
                    If mh.KabeSiyoCount > 30 Then
                        mh.KabeSiyoCount = 30
                        Exit For
                    End If
                    mh.KabeSiyoDB(mh.KabeSiyoCount, 0) = mh.CadData(sv, 9)
                    mh.KabeSiyoDB(mh.KabeSiyoCount, 1) = mh.CadData(sv, 10)
                    mh.KabeSiyoDB(mh.KabeSiyoCount, 2) = mh.CadData(sv, 11)
                End If

            End If
NAX:
        Next

        ' With no entries the flag pass is skipped. The title, the header, 22 padding rows and the
        ' grid are still written.
        If mh.KabeSiyoCount = 0 Then
            'rCZbgΈόΪ
            GoTo JK0
        End If

        'rCZbgΈθΗ
        For sv = 1 To mh.LineCount
            ' Second pass: every type-4 row sets flag 0, 1 or 2 of its matching entry when its
            ' column 8 is 1, 2 or 3. Other values set no flag. One entry can collect several flags
            ' from different rows.
            If mh.CadData(sv, 0) = 4 Then
                For sx = 1 To mh.KabeSiyoCount
                    If mh.KabeSiyoDB(sx, 0) = mh.CadData(sv, 9) And _
                      mh.KabeSiyoDB(sx, 1) = mh.CadData(sv, 10) And _
                         mh.KabeSiyoDB(sx, 2) = mh.CadData(sv, 11) Then
                        If mh.CadData(sv, 8) = 1 Then
                            mh.KabeSiyoDBichi(sx, 0) = 1
                        ElseIf mh.CadData(sv, 8) = 2 Then
                            mh.KabeSiyoDBichi(sx, 1) = 1
                        ElseIf mh.CadData(sv, 8) = 3 Then
                            mh.KabeSiyoDBichi(sx, 2) = 1
                        End If
                    End If
                Next
            End If
        Next

JK0:
        'ΙΙͺΗ
        DxfSheetMojiStart()

        ' Each PrintLine writes one line, so an ml label and its value alternate. Every text
        ' entity is wrapped by DxfSheetMojiStart() before and DxfSheetMojiEnd() after, and the pairs must stay in this
        ' order.
        PrintLine(iqa, ml.oif)
        ' The title is centred on an 18000-wide sheet using a fixed width estimate of 2800, scaled
        ' by FA for other CAD types. That gives DxfSheetLeft+7600 for type 1 and DxfSheetLeft+7880
        ' otherwise, 400 below the current y.
        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + ((18000 - 2800) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + ((18000 - (2800 * FA)) / 2))
        End If
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY - 400)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, ml.nfg)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, ml.mbt)

        '''Oρ
        DxfSheetMojiEnd()

        'ΚΰNoO(½o^)
        DxfSheetY = DxfSheetY - 600
        ' DxfTableTop keeps the y of the table top, and all vertical grid lines run from it down to the
        ' final DxfSheetY.
        DxfTableTop = DxfSheetY
        DxfSheetDivider()

        DxfSheetY = DxfSheetY - DxfRuleGap



        'HR
        DxfSheetMojiStart()
        ' The four header cells are centred at 1750, 7250, 12750 and 16250 from DxfSheetLeft. All
        ' four sit on one y, a DxfRuleGap below the table top.
        SBH = ml.kmz

        PrintLine(iqa, ml.oif)
        If mh.DxfCADType = 1 Then
            ' Text is centred by estimating its width as character count times Mojisize, scaled by
            ' FA when DxfCADType is not 1. For example, 4 characters centred at 1750 start at
            ' DxfSheetLeft+1250, or at DxfSheetLeft+1350 with FA 0.8.
            PrintLine(iqa, DxfSheetLeft + 1750 - ((Len(SBH) * Mojisize) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 1750 - ((Len(SBH) * Mojisize * FA) / 2))
        End If
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, Mojisize)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, SBH) 'Nj[j[

        DxfSheetMojiEnd()

        '''wψ
        DxfSheetMojiStart()
        SBH = ml.lii

        PrintLine(iqa, ml.oif)
        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 7250 - ((Len(SBH) * Mojisize) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 7250 - ((Len(SBH) * Mojisize * FA) / 2))
        End If
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, Mojisize)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, SBH) 'Nj[j[

        DxfSheetMojiEnd()

        'OF[Y
        DxfSheetMojiStart()
        SBH = ml.lou

        PrintLine(iqa, ml.oif)
        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(SBH) * Mojisize) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(SBH) * Mojisize * FA) / 2))
        End If
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, Mojisize)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, SBH) 'Nj[j[

        DxfSheetMojiEnd()

        'J[Y
        DxfSheetMojiStart()
        SBH = ml.lov

        PrintLine(iqa, ml.oif)
        If mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 16250 - ((Len(SBH) * Mojisize) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 16250 - ((Len(SBH) * Mojisize * FA) / 2))
        End If
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oih)
        PrintLine(iqa, Mojisize)
        PrintLine(iqa, ml.oii)
        PrintLine(iqa, SBH) 'Nj[j[

        DxfSheetMojiEnd()

        ' szc counts printed rows and slc is the column-0 value being searched for. KabeTenkai2 is
        ' the index of the last match, fBL3 is the number of rows stored in sak, and KCad counts
        ' skipped duplicates.
        szc = 0
        If Siai = 0 Then
            slc = 0.5
            KabeTenkai2 = 0
            fBL3 = 0
            KCad = 0
            N = 1
        End If


        ''ΗΜNoO

        For sv = 1 To mh.KabeSiyoCount
        Cd3:
            ' Searches after the last matched index for an entry whose column 0 equals slc. For
            ' example, with values 1.0, 0.5, 1.0 at indices 1 to 3, rows come out in the order
            ' index 2 (0.5), index 1 (1.0), index 3 (1.0).
            For sx = 1 + KabeTenkai2 To mh.KabeSiyoCount
                If mh.KabeSiyoDB(sx, 0) = slc Then
                    KabeTenkai2 = sx
                    ' mh.MMM receives the found index just before mh.SujikaiSiyoHyoji is called.
                    mh.MMM = sx
                    GoTo Cd2
                End If
            Next
            ' When no further match exists, slc rises by 0.5 and the search restarts at index 1.
            ' After 5.0 the table ends, so an entry whose value is not one of 0.5, 1.0 up to 5.0
            ' is never printed.
            slc = slc + 0.5
            KabeTenkai2 = 0
            If slc = 5.5 Then GoTo Cd4
            GoTo Cd3

Cd2:
            'Ωε?(ΊΝνΛ)t@[j^[
            mh.SujikaiSiyoHyoji()


            If fBL3 <> 0 Then
                For KL = 1 To fBL3
                    ' A row whose multiplier and six list strings match a row already printed is
                    ' skipped. It is counted in KCad, but DxfSheetY does not move and szc does not grow.
                    If _
                      sak(KL, 0) = mh.KabeSiyoDB(KabeTenkai2, 0) And _
                      sak(KL, 1) = mh.KabeSiyoList(0, 0) And _
                      sak(KL, 2) = mh.KabeSiyoList(0, 1) And _
                      sak(KL, 3) = mh.KabeSiyoList(1, 0) And _
                      sak(KL, 4) = mh.KabeSiyoList(1, 1) And _
                      sak(KL, 5) = mh.KabeSiyoList(2, 0) And _
                       sak(KL, 6) = mh.KabeSiyoList(2, 1) Then

                        KCad = KCad + 1

                        ' Jumping to Hj3 still uses up one pass of the outer loop. That loop runs
                        ' once per entry, and each pass consumes one matched entry.
                        GoTo Hj3
                    End If
                Next
            End If

            ' The row is recorded before it is printed, so any later entry with the same value and
            ' texts is treated as a duplicate.
            fBL3 = fBL3 + 1
            sak(fBL3, 0) = mh.KabeSiyoDB(KabeTenkai2, 0)
            sak(fBL3, 1) = mh.KabeSiyoList(0, 0)
            sak(fBL3, 2) = mh.KabeSiyoList(0, 1)
            sak(fBL3, 3) = mh.KabeSiyoList(1, 0)
            sak(fBL3, 4) = mh.KabeSiyoList(1, 1)
            sak(fBL3, 5) = mh.KabeSiyoList(2, 0)
            sak(fBL3, 6) = mh.KabeSiyoList(2, 1)


            ' Row layout: drop by DxfBandDrop, draw the divider, then drop 400 more. The value,
            ' the flag text and the first list line share that y, and the next two list lines are
            ' each DxfListLineStep lower.
            DxfSheetY = DxfSheetY - DxfBandDrop

            'ClrNj[\Ά
            DxfSheetDivider()


            '''Oρ
            DxfSheetY = DxfSheetY - 400
            DxfSheetMojiStart()

            ' The value is formatted with ml.kfa and placed at 1750 minus a quarter of its
            ' estimated width. For example, a 3-character value under type 1 starts at
            ' DxfSheetLeft+1562.5.
            SBH = Format(mh.KabeSiyoDB(KabeTenkai2, 0), ml.kfa)

            PrintLine(iqa, ml.oif)
            If mh.DxfCADType = 1 Then
                PrintLine(iqa, DxfSheetLeft + 1750 - ((Len(SBH) * Mojisize) / 4))
            Else
                PrintLine(iqa, DxfSheetLeft + 1750 - ((Len(SBH) * Mojisize * FA) / 4))
            End If
            PrintLine(iqa, ml.oig)
            PrintLine(iqa, DxfSheetY)
            PrintLine(iqa, ml.oih)
            PrintLine(iqa, Mojisize)
            PrintLine(iqa, ml.oii)
            PrintLine(iqa, SBH) 'Nj[j[

            DxfSheetMojiEnd()

            '[ΚΗΚΉ΅
            DxfSheetMojiStart()
            ' Sene joins ml.low, ml.lox and ml.loy, in that order, for each flag that is set. With
            ' no flags set, an empty text is still written at DxfSheetLeft+15950.
            Sene = ""
            If mh.KabeSiyoDBichi(KabeTenkai2, 0) = 1 Then
                Sene = ml.low
            End If

            If mh.KabeSiyoDBichi(KabeTenkai2, 1) = 1 Then
                Sene = Sene & ml.lox
            End If
            If mh.KabeSiyoDBichi(KabeTenkai2, 2) = 1 Then
                Sene = Sene & ml.loy
            End If

            PrintLine(iqa, ml.oif)
            PrintLine(iqa, DxfSheetLeft + 15950)
            PrintLine(iqa, ml.oig)
            PrintLine(iqa, DxfSheetY)
            PrintLine(iqa, ml.oih)
            PrintLine(iqa, Mojisize)
            PrintLine(iqa, ml.oii)
            PrintLine(iqa, Sene)

            DxfSheetMojiEnd()


            'rCZbg
            If Radio軸組工法.Checked = True Then
                Sene = mh.KabeSiyoList(0, 0)
                If Sene <> "" Then
                    'AV
                    DxfSheetMojiStart()
                    PrintLine(iqa, ml.oif)
                    PrintLine(iqa, DxfSheetLeft + 4500)
                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, Mojisize)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, Sene) 'Nj[j[\Ά
                    DxfSheetMojiEnd()
                End If

                ' If all three second-column texts are empty, the formatted value fills the second
                ' column of the first line instead.
                If mh.KabeSiyoList(0, 1) = "" And _
                    mh.KabeSiyoList(1, 1) = "" And _
                    mh.KabeSiyoList(2, 1) = "" Then
                    Sene = Format(mh.KabeSiyoDB(KabeTenkai2, 0), ml.kfa)
                Else
                    Sene = mh.KabeSiyoList(0, 1)
                End If

                If Sene <> "" Then
                    DxfSheetMojiStart()
                    PrintLine(iqa, ml.oif)
                    If mh.DxfCADType = 1 Then
                        PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(Sene) * Mojisize) / 4))
                    Else
                        PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(Sene) * Mojisize * FA) / 4))
                    End If

                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, Mojisize)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, Sene) 'Nj[j[\Ά

                    DxfSheetMojiEnd()
                End If

                DxfSheetY = DxfSheetY - DxfListLineStep

                Sene = mh.KabeSiyoList(1, 0)
                ' An empty first-column text writes no entity, but the y still steps down, so each
                ' line keeps its slot.
                If Sene <> "" Then
                    'AV
                    DxfSheetMojiStart()
                    PrintLine(iqa, ml.oif)
                    PrintLine(iqa, DxfSheetLeft + 4500)
                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, Mojisize)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, Sene) 'Nj[j[\Ά
                    DxfSheetMojiEnd()
                End If

                Sene = mh.KabeSiyoList(1, 1)
                If Sene <> "" Then

                    DxfSheetMojiStart()
                    PrintLine(iqa, ml.oif)
                    If mh.DxfCADType = 1 Then
                        PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(Sene) * Mojisize) / 4))
                    Else
                        PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(Sene) * Mojisize * FA) / 4))
                    End If

                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, Mojisize)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, Sene)

                    DxfSheetMojiEnd()
                End If

                DxfSheetY = DxfSheetY - DxfListLineStep

                Sene = mh.KabeSiyoList(2, 0)
                If Sene <> "" Then
                    'AV
                    DxfSheetMojiStart()
                    PrintLine(iqa, ml.oif)
                    PrintLine(iqa, DxfSheetLeft + 4500)
                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, Mojisize)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, Sene) 'Nj[j[\Ά
                    DxfSheetMojiEnd()
                End If

                Sene = mh.KabeSiyoList(2, 1)
                If Sene <> "" Then
                    DxfSheetMojiStart()

                    PrintLine(iqa, ml.oif)
                    If mh.DxfCADType = 1 Then
                        PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(Sene) * Mojisize) / 4))
                    Else
                        PrintLine(iqa, DxfSheetLeft + 12750 - ((Len(Sene) * Mojisize * FA) / 4))
                    End If
                    PrintLine(iqa, ml.oig)
                    PrintLine(iqa, DxfSheetY)
                    PrintLine(iqa, ml.oih)
                    PrintLine(iqa, Mojisize)
                    PrintLine(iqa, ml.oii)
                    PrintLine(iqa, Sene)

                    DxfSheetMojiEnd()
                End If


            Else

                ' Without the construction-method option only the spacing is applied, two DxfListLineStep
                ' steps as in the other branch, so rows keep the same height.
                DxfSheetY = DxfSheetY - (DxfListLineStep * 2)

            End If


            ' Skipped duplicates do not count toward this limit. At 22 printed rows the table
            ' ends, even if entries remain.
            szc = szc + 1
            If szc = 22 Then GoTo Cd4
Hj3:
        Next

Cd4:

        'Xgbγ
        '''Oρ
        DxfSheetY = DxfSheetY - 150
        DxfSheetDivider()

        ' Each missing row up to 22 adds a 900 drop and a divider. For example, 5 printed rows
        ' give 17 padding rows, so the table height depends only on how many real rows are shorter
        ' than 22.
        If szc < 22 Then
            For sx = 1 To (22 - szc)

                DxfSheetY = DxfSheetY - 900
                DxfSheetDivider()

            Next
        End If

        ' This spans DxfSheetLeft to DxfSheetLeft+18100 at the final DxfSheetY.
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        PrintLine(iqa, ml.ois)

        ' Both endpoints use the cursor as it stands after padding, so the bottom line closes the
        ' last padding row.
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft) 'X^[gΚu
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 18100)
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)
        ' These vertical lines at 0, 3500, 11000, 14500 and 18100 run from DxfTableTop down to DxfSheetY. The
        ' outer two use ml.ois and the inner three use ml.oiw.
        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        PrintLine(iqa, ml.ois)
        PrintLine(iqa, ml.oif)
        PrintLine(iqa, DxfSheetLeft) 'X^[gΚu
        PrintLine(iqa, ml.oig)
        ' DxfTableTop was set before the header row, so each vertical line covers the header,
        ' every data row and the padding.
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft) 'X^[gΚu
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)

        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        PrintLine(iqa, ml.oiw)

        PrintLine(iqa, ml.oif)
        ' The inner line at 3500 separates the value column, whose text is placed around 1750.
        PrintLine(iqa, DxfSheetLeft + 3500) 'X^[gΚu
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 3500) 'X^[gΚu
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)

        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        PrintLine(iqa, ml.oiw)

        PrintLine(iqa, ml.oif)
        ' The inner line at 11000 lies between the first-column list text starting at 4500 and the
        ' second column placed around 12750.
        PrintLine(iqa, DxfSheetLeft + 11000) 'X^[gΚu
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 11000) 'X^[gΚu
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)

        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        PrintLine(iqa, ml.oiw)

        PrintLine(iqa, ml.oif)
        ' The inner line at 14500 sets off the flag column, whose text starts at 15950.
        PrintLine(iqa, DxfSheetLeft + 14500) 'X^[gΚu
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 14500) 'X^[gΚu
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)

        PrintLine(iqa, ml.oin)
        PrintLine(iqa, ml.oio)
        PrintLine(iqa, ml.kux)
        PrintLine(iqa, ml.oip)
        PrintLine(iqa, ml.oiq)
        PrintLine(iqa, ml.oir)
        PrintLine(iqa, ml.ois)

        PrintLine(iqa, ml.oif)
        ' The right edge at 18100 matches the end x of the bottom line, so the frame closes at the
        ' corner.
        PrintLine(iqa, DxfSheetLeft + 18100) 'X^[gΚu
        PrintLine(iqa, ml.oig)
        PrintLine(iqa, DxfTableTop)
        PrintLine(iqa, ml.oit)
        PrintLine(iqa, DxfSheetLeft + 18100) 'X^[gΚu
        PrintLine(iqa, ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ml.oiv)

    End Sub
End Class
