' Derives the balance judgments for storey CheckSheetKai and then writes that storey's wall
' balance table as a stream of DXF text records. WriteDxfKabeBalanceX first scans the wall tables
' of all three storeys to fill the row counts in ilh, ili, ilj and ilk. It then zeroes, judges and
' ratios the quantities in ma.mh for the selected storey, and only after that starts writing,
' because the later bands print those results. Each text item is a DxfSheetMojiStart call, a fixed
' run of PrintLine calls on iqa, and a DxfSheetMojiEnd call. DxfSheetY, DxfSheetLeft, DxfTableTop
' and DxfDividerTop are fields shared with DxfSheetDivider, and WriteDxfKabeBalanceY runs at the
' very end.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Current y of the drawing cursor. Every text record and rule is placed relative to it, and
    ''' this method only ever subtracts from it, so each band lands below the one before. Horizontal
    ''' rules are drawn by DxfSheetDivider after each move, so the order of a move and its divider
    ''' call decides where the rule appears.
    ''' </summary>
    Private DxfSheetY As Single
    ''' <summary>
    ''' x origin of the sheet. Every x written by this method is DxfSheetLeft plus a fixed offset
    ''' inside an 18000-wide layout, so shifting the whole table sideways needs only this value to
    ''' change.
    ''' </summary>
    Private DxfSheetLeft As Single
    ''' <summary>
    ''' Storey selector read everywhere in the method. It picks which KabeJusokuData1, 2 or 3 table
    ''' is listed, which row of the area, coefficient, ratio and judgment arrays is used, and which
    ''' row labels and net-area formulas apply. A value outside 1 to 3 matches none of the storey
    ''' branches, so those branches write nothing or leave outText unchanged.
    ''' </summary>
    Private CheckSheetKai As Integer
    ''' <summary>
    ''' Text height written into every ordinary record. It also serves as the assumed width of one
    ''' character when headings are centred, so changing it moves the centred headings as well as
    ''' resizing all text.
    ''' </summary>
    Private DxfMojiHeight As Integer
    ''' <summary>
    ''' Vertical pitch of list lines. Each printed data row moves the cursor down by one step. In
    ''' the wall lists, line n is placed n steps below the list start instead of moving the cursor.
    ''' </summary>
    Private DxfListLineStep As Single

    ''' <summary>
    ''' Draws the wall balance sheet for storey CheckSheetKai (1 to 3) into the file open on iqa. It starts at
    ''' x origin DxfSheetLeft and moves the y cursor DxfSheetY downward, leaving DxfSheetY at the bottom of the sheet.
    ''' The left half uses area column 3, X index 1 and the UX wall list. The right half uses area
    ''' column 2, X index 0 and the DX wall list.
    ''' </summary>
    Private Sub WriteDxfKabeBalanceX()
        ' Two-slot area buffer for the current row: slot 0 feeds the left half and slot 1 feeds
        ' the right half. Being Object, its arithmetic, Format calls and comparisons with 0 are
        ' late-bound under Option Strict Off. The slots are reused from row to row, and a slot
        ' keeps its earlier value whenever a branch skips its assignment.
        Dim menseki(1) As Object
        ' n is the index for the table scans and the wall lists, and near the end it is reused to
        ' hold the longer list length. yosoNo first holds a wall's type code and then that code
        ' turned into a zero-based row of KabeYoso.
        Dim n, yosoNo As Integer
        ' markNo holds the type code (1 to 20) of a wall that must be flagged, or 0 when it is not
        ' flagged. markText holds the string chosen for that code. It is prefixed to two of the
        ' wall's printed columns.
        Dim markText As String
        Dim markNo As Integer
        Dim outText As String = ""
        markText = ""
        ' Each of these twelve scans counts the filled leading rows of one wall table. It stops at
        ' the first row n whose column 1 is zero and stores n - 1. With rows 1 to 4 filled and a
        ' zero in row 5 the count is 4, and a zero in row 1 gives 0. If none of rows 1 to 50 is
        ' zero, no assignment happens and the count keeps whatever value it already held. All
        ' three storeys are scanned on every call, whatever CheckSheetKai is.
        For n = 1 To 50
            If ma.mh.KabeJusokuData1UX(n, 1) = 0 Then
                ilh(1) = n - 1
                Exit For
            End If
        Next n
        ' The DX table of storey 1 goes into ili(1). For the selected storey, ilh and ili are the
        ' lengths of the left and right wall lists drawn near the end of the sheet.
        For n = 1 To 50
            If ma.mh.KabeJusokuData1DX(n, 1) = 0 Then
                ili(1) = n - 1
                Exit For
            End If
        Next n
        ' The LY and RY tables fill ilj and ilk with the same stop-at-first-zero rule.
        For n = 1 To 50
            If ma.mh.KabeJusokuData1LY(n, 1) = 0 Then
                ilj(1) = n - 1
                Exit For
            End If
        Next n
        For n = 1 To 50
            If ma.mh.KabeJusokuData1RY(n, 1) = 0 Then
                ilk(1) = n - 1
                Exit For
            End If
        Next n
        ' Storey 2 tables fill index 2 of the four count arrays in the same way.
        For n = 1 To 50
            If ma.mh.KabeJusokuData2UX(n, 1) = 0 Then
                ilh(2) = n - 1
                Exit For
            End If
        Next n
        For n = 1 To 50
            If ma.mh.KabeJusokuData2DX(n, 1) = 0 Then
                ili(2) = n - 1
                Exit For
            End If
        Next n
        For n = 1 To 50
            If ma.mh.KabeJusokuData2LY(n, 1) = 0 Then
                ilj(2) = n - 1
                Exit For
            End If
        Next n
        For n = 1 To 50
            If ma.mh.KabeJusokuData2RY(n, 1) = 0 Then
                ilk(2) = n - 1
                Exit For
            End If
        Next n
        ' Storey 3 tables fill index 3.
        For n = 1 To 50
            If ma.mh.KabeJusokuData3UX(n, 1) = 0 Then
                ilh(3) = n - 1
                Exit For
            End If
        Next n
        For n = 1 To 50
            If ma.mh.KabeJusokuData3DX(n, 1) = 0 Then
                ili(3) = n - 1
                Exit For
            End If
        Next n
        For n = 1 To 50
            If ma.mh.KabeJusokuData3LY(n, 1) = 0 Then
                ilj(3) = n - 1
                Exit For
            End If
        Next n
        For n = 1 To 50
            If ma.mh.KabeJusokuData3RY(n, 1) = 0 Then
                ilk(3) = n - 1
                Exit For
            End If
        Next n
        ' When an area column of this storey is zero, the required amount and the ratio paired
        ' with it are forced to zero before the judgments below read them. Area column 3 pairs
        ' with X index 1, column 2 with X index 0, column 0 with Y index 0 and column 1 with Y
        ' index 1. A zeroed ratio fails the test against 1, so its direction gets ma.ml.okq. The
        ' balance ratio below then comes out as 0, because the zero becomes either the numerator
        ' or a non-positive divisor that is skipped.
        If ma.mh.MaxTakakuMenseki(CheckSheetKai, 3) = 0 Then
            ma.mh.HituyoKabe1P4X(CheckSheetKai, 1) = 0
            ma.mh.JusokuRituX(CheckSheetKai, 1) = 0
        End If
        If ma.mh.MaxTakakuMenseki(CheckSheetKai, 2) = 0 Then
            ma.mh.HituyoKabe1P4X(CheckSheetKai, 0) = 0
            ma.mh.JusokuRituX(CheckSheetKai, 0) = 0
        End If
        If ma.mh.MaxTakakuMenseki(CheckSheetKai, 0) = 0 Then
            ma.mh.HituyoKabe1P4Y(CheckSheetKai, 0) = 0
            ma.mh.JusokuRituY(CheckSheetKai, 0) = 0
        End If
        If ma.mh.MaxTakakuMenseki(CheckSheetKai, 1) = 0 Then
            ma.mh.HituyoKabe1P4Y(CheckSheetKai, 1) = 0
            ma.mh.JusokuRituY(CheckSheetKai, 1) = 0
        End If
        ' The judgment is ma.ml.okp only when both Y ratios are at least 1, and any ratio below 1
        ' selects ma.ml.okq. Y results are stored at index 0 of JusokuKabeHantei and
        ' JusokuKabeRitu and X results at index 1. Both directions are updated on every call, and
        ' this sheet prints only index 1.
        If ma.mh.JusokuRituY(CheckSheetKai, 0) >= 1 And ma.mh.JusokuRituY(CheckSheetKai, 1) >= 1 Then
            ma.mh.JusokuKabeHantei(CheckSheetKai, 0) = ma.ml.okp
        Else
            ma.mh.JusokuKabeHantei(CheckSheetKai, 0) = ma.ml.okq
        End If
        ' The balance ratio is the smaller ratio divided by the larger, truncated rather than
        ' rounded to two decimals, so for non-negative inputs it lies between 0 and 1. For 0.8 and
        ' 1.2 the quotient 0.666 becomes Fix(66.6) / 100 = 0.66, and equal ratios give 1. When the
        ' larger one is zero or negative the division is not attempted and the result is set to 0,
        ' so no division by zero can occur.
        If ma.mh.JusokuRituY(CheckSheetKai, 0) <= ma.mh.JusokuRituY(CheckSheetKai, 1) Then
            If ma.mh.JusokuRituY(CheckSheetKai, 1) <= 0 Then
                ma.mh.JusokuKabeRitu(CheckSheetKai, 0) = 0
            Else
                ma.mh.JusokuKabeRitu(CheckSheetKai, 0) = VB.Fix((ma.mh.JusokuRituY(CheckSheetKai, 0) / ma.mh.JusokuRituY(CheckSheetKai, 1)) * 100) / 100
            End If
        ElseIf ma.mh.JusokuRituY(CheckSheetKai, 0) > ma.mh.JusokuRituY(CheckSheetKai, 1) Then
            If ma.mh.JusokuRituY(CheckSheetKai, 0) <= 0 Then
                ma.mh.JusokuKabeRitu(CheckSheetKai, 0) = 0
            Else
                ma.mh.JusokuKabeRitu(CheckSheetKai, 0) = VB.Fix((ma.mh.JusokuRituY(CheckSheetKai, 1) / ma.mh.JusokuRituY(CheckSheetKai, 0)) * 100) / 100
            End If
        End If
        ' The X quantities get the same judgment and truncated ratio. Both results are stored at
        ' index 1, and those two are what the final band of this sheet prints.
        If ma.mh.JusokuRituX(CheckSheetKai, 0) >= 1 And ma.mh.JusokuRituX(CheckSheetKai, 1) >= 1 Then
            ma.mh.JusokuKabeHantei(CheckSheetKai, 1) = ma.ml.okp
        Else
            ma.mh.JusokuKabeHantei(CheckSheetKai, 1) = ma.ml.okq
        End If
        If ma.mh.JusokuRituX(CheckSheetKai, 0) <= ma.mh.JusokuRituX(CheckSheetKai, 1) Then
            If ma.mh.JusokuRituX(CheckSheetKai, 1) <= 0 Then
                ma.mh.JusokuKabeRitu(CheckSheetKai, 1) = 0
            Else
                ma.mh.JusokuKabeRitu(CheckSheetKai, 1) = VB.Fix((ma.mh.JusokuRituX(CheckSheetKai, 0) / ma.mh.JusokuRituX(CheckSheetKai, 1)) * 100) / 100
            End If
        ElseIf ma.mh.JusokuRituX(CheckSheetKai, 0) > ma.mh.JusokuRituX(CheckSheetKai, 1) Then
            If ma.mh.JusokuRituX(CheckSheetKai, 0) <= 0 Then
                ma.mh.JusokuKabeRitu(CheckSheetKai, 1) = 0
            Else
                ma.mh.JusokuKabeRitu(CheckSheetKai, 1) = VB.Fix((ma.mh.JusokuRituX(CheckSheetKai, 1) / ma.mh.JusokuRituX(CheckSheetKai, 0)) * 100) / 100
            End If
        End If
        ' The title text depends on the storey. For storey 3 neither branch matches, so outText
        ' keeps the value it was given at its declaration.
        If CheckSheetKai = 1 Then
            outText = ma.ml.okr
        End If
        If CheckSheetKai = 2 Then
            outText = ma.ml.oks
        End If
        DxfSheetMojiStart()
        ' Every text item is written as the same fixed record: DxfSheetMojiStart; ma.ml.oif and x; ma.ml.oig and
        ' y; ma.ml.oih and text height; ma.ml.oii and the string; then DxfSheetMojiEnd. Keep this pair order
        ' in every copy.
        PrintLine(iqa, ma.ml.oif)
        If ma.mh.DxfCADType = 1 Then
            ' With DxfCADType 1 the title starts at a fixed x offset of 7600. Otherwise it is
            ' centred on an 18000-wide sheet, assuming a title width of 2800 * DxfSheetScale.
            PrintLine(iqa, DxfSheetLeft + 7600.0)
        Else
            PrintLine(iqa, DxfSheetLeft + ((18000 - (2800 * DxfSheetScale)) / 2))
        End If
        PrintLine(iqa, ma.ml.oig)
        ' The title's y is 400 below the cursor, and the cursor then drops by 600, which puts the
        ' first rule 200 below the title's y.
        PrintLine(iqa, DxfSheetY - 400)
        PrintLine(iqa, ma.ml.oih)
        ' The title uses ma.ml.nfg as its height instead of DxfMojiHeight, so it can be sized
        ' apart from the rest of the text.
        PrintLine(iqa, ma.ml.nfg)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' DxfTableTop records the y of the first rule under the title. DxfSheetDivider runs after each cursor move, so
        ' it sees the updated DxfSheetY.
        DxfSheetY = DxfSheetY - 600
        DxfTableTop = DxfSheetY
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        outText = ma.ml.okt
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        If ma.mh.DxfCADType = 1 Then
            ' This centres the string across the 18000 width using DxfMojiHeight per character, times DxfSheetScale
            ' unless DxfCADType is 1. For example, 10 characters at DxfMojiHeight 200 with type 1 give a
            ' width of 2000 and an x of DxfSheetLeft + 8000.
            PrintLine(iqa, DxfSheetLeft + ((18000 - (Len(outText) * DxfMojiHeight)) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + ((18000 - (Len(outText) * DxfMojiHeight * DxfSheetScale)) / 2))
        End If
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' Each heading band ends the same way: DxfSheetY drops by DxfBandDrop, DxfSheetDivider runs, then DxfSheetY drops by DxfRuleGap
        ' before the next text.
        DxfSheetY = DxfSheetY - DxfBandDrop
        ' DxfDividerTop is the top end of the vertical divider drawn near the end of the sheet. It is
        ' overwritten at the next heading.
        DxfDividerTop = DxfSheetY
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        outText = ma.ml.ksb
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + ((18000 - (Len(outText) * DxfMojiHeight)) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + ((18000 - (Len(outText) * DxfMojiHeight * DxfSheetScale)) / 2))
        End If
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        ' This later value of DxfDividerTop, below the second heading, is the one the divider starts from.
        DxfDividerTop = DxfSheetY
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        DxfSheetMojiStart()
        outText = ma.ml.kjf
        PrintLine(iqa, ma.ml.oif)
        ' The two column headings are shifted left of the half centres 4500 and 13500 by half of
        ' one character width, because the string length does not enter this formula. With type 1
        ' and DxfMojiHeight 200, the left heading sits at DxfSheetLeft + 4400 and the right one at
        ' DxfSheetLeft + 13400.
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 4500 - (DxfMojiHeight / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 4500 - ((DxfMojiHeight * DxfSheetScale) / 2))
        End If
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        outText = ma.ml.kjg
        PrintLine(iqa, ma.ml.oif)
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 13500 - (DxfMojiHeight / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 13500 - ((DxfMojiHeight * DxfSheetScale) / 2))
        End If
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' Both column headings share one y, so the band drop and its rule come only after the
        ' second heading is written.
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        outText = ma.ml.ojc
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        ' Each right-half item sits 9000 to the right of its left-half twin, and the row labels at
        ' 500 and 9600 sit 9100 apart. The divider at DxfSheetLeft + 9100 separates the two halves.
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = ma.ml.lyc
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        ' The header labels of the three value columns sit at 2600, 4500 and 6100 in the left
        ' half. Each has a twin 9000 further right, written immediately after it with the same
        ' text.
        PrintLine(iqa, DxfSheetLeft + 2600)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11600)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = ma.ml.ojd
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 4500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 13500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = ma.ml.oje
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6100)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15100)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        ' Row 1 is the storey's first area row. For storeys 1 and 2, a half is printed here only
        ' when its row-0 JusikuKaiMenseki value is not positive. If both values are positive,
        ' control goes to Row2 without advancing the cursor. If only column 3 is positive, the
        ' left half is skipped through RightRow1, after menseki(1) has already been computed for
        ' the right half. Storey 3 has none of these checks, so both of its halves are printed in
        ' this row.
        If CheckSheetKai = 1 Then
            If ma.mh.JusikuKaiMenseki1(0, 3) > 0 And ma.mh.JusikuKaiMenseki1(0, 2) > 0 Then GoTo Row2
            ' The net area is the storey's area for that column minus the same amounts that the
            ' KoyaRow band later lists, rounded half up to two decimals by Fix(x * 100 + 0.5) /
            ' 100. With an area of 80 and deductions of 5, 3 and 2 the result is 70. A value of
            ' 12.125 gives Fix(1212.5 + 0.5) / 100 = 12.13.
            menseki(1) = VB.Fix(((ma.mh.MaxTakakuMenseki(1, 2) - ma.mh.JusikuKoyaMenseki(1, 2) - ma.mh.JusikuKoyaMensekiTA1(2, 2) - ma.mh.JusikuKoyaMensekiTA1(3, 2)) * 100) + 0.5) / 100
            If ma.mh.JusikuKaiMenseki1(0, 3) > 0 Then GoTo RightRow1
            menseki(0) = VB.Fix(((ma.mh.MaxTakakuMenseki(1, 3) - ma.mh.JusikuKoyaMenseki(1, 3) - ma.mh.JusikuKoyaMensekiTA1(2, 3) - ma.mh.JusikuKoyaMensekiTA1(3, 3)) * 100) + 0.5) / 100
        ElseIf CheckSheetKai = 2 Then
            If ma.mh.JusikuKaiMenseki2(0, 3) > 0 And ma.mh.JusikuKaiMenseki2(0, 2) > 0 Then GoTo Row2
            ' For storey 2 the deductions are its own JusikuKoyaMenseki and row 3 of
            ' JusikuKoyaMensekiTA2, which are the same two terms KoyaRow adds up for storey 2.
            menseki(1) = VB.Fix(((ma.mh.MaxTakakuMenseki(2, 2) - ma.mh.JusikuKoyaMenseki(2, 2) - ma.mh.JusikuKoyaMensekiTA2(3, 2)) * 100) + 0.5) / 100
            If ma.mh.JusikuKaiMenseki2(0, 3) > 0 Then GoTo RightRow1
            menseki(0) = VB.Fix(((ma.mh.MaxTakakuMenseki(2, 3) - ma.mh.JusikuKoyaMenseki(2, 3) - ma.mh.JusikuKoyaMensekiTA2(3, 3)) * 100) + 0.5) / 100
        ElseIf CheckSheetKai = 3 Then
            ' Storey 3 subtracts only its own JusikuKoyaMenseki, and it computes both halves
            ' unconditionally because it skips the JusikuKaiMenseki tests.
            menseki(0) = VB.Fix(((ma.mh.MaxTakakuMenseki(3, 3) - ma.mh.JusikuKoyaMenseki(3, 3)) * 100) + 0.5) / 100
            menseki(1) = VB.Fix(((ma.mh.MaxTakakuMenseki(3, 2) - ma.mh.JusikuKoyaMenseki(3, 2)) * 100) + 0.5) / 100
        End If
        If CheckSheetKai = 1 Then
            outText = ma.ml.ojf
        ElseIf CheckSheetKai = 2 Then
            outText = ma.ml.ojg
        ElseIf CheckSheetKai = 3 Then
            outText = ma.ml.ojh
        End If
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' Values are right-aligned by padding spaces on the left up to a fixed width: 6 for the
        ' area and coefficient and 7 for the product. A formatted "8.5" gets three leading spaces,
        ' and a string already at or beyond the width is left unchanged.
        outText = Format(menseki(0), ma.ml.kfa)
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' The row 1 coefficient is SonotaJisinRyoku(storey, 0) for storeys 1 and 2 and
        ' JisinRyoku(storey) for storey 3. The product and the right half repeat exactly the same
        ' choice, so the three columns of a half stay consistent.
        If CheckSheetKai = 1 Then
            outText = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa)
        ElseIf CheckSheetKai = 3 Then
            outText = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa)
        End If
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 4300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' The product column multiplies the coefficient by the already rounded net area and rounds
        ' the result half up to two decimals. With a coefficient of 0.5 and an area of 30.25, 0.5
        ' * 30.25 * 100 = 1512.5, adding 0.5 gives 1513, and 15.13 is printed.
        If CheckSheetKai = 1 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 0) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 0) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
        ElseIf CheckSheetKai = 3 Then
            outText = Format(VB.Fix((ma.mh.JisinRyoku(CheckSheetKai) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
        End If
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
' Entry point for the right half of row 1, also reached directly when the left half was skipped.
' For storeys 1 and 2 a positive row-0 value in column 2 skips to EndRow1. That skip can only
' follow a printed left half, because the both-positive case already went to Row2, so the line
' step at EndRow1 is still needed.
RightRow1:
        If CheckSheetKai = 1 Then
            If ma.mh.JusikuKaiMenseki1(0, 2) > 0 Then GoTo EndRow1
            outText = ma.ml.ojf
        ElseIf CheckSheetKai = 2 Then
            If ma.mh.JusikuKaiMenseki2(0, 2) > 0 Then GoTo EndRow1
            outText = ma.ml.ojg
        ElseIf CheckSheetKai = 3 Then
            outText = ma.ml.ojh
        End If
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' The right half prints menseki(1), which every path into this point has computed for the
        ' current storey.
        outText = Format(menseki(1), ma.ml.kfa)
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        If CheckSheetKai = 1 Then
            outText = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa)
        ElseIf CheckSheetKai = 3 Then
            outText = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa)
        End If
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 13300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        If CheckSheetKai = 1 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 0) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 0) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
        ElseIf CheckSheetKai = 3 Then
            outText = Format(VB.Fix((ma.mh.JisinRyoku(CheckSheetKai) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
        End If
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
' One line step follows each printed row 1. Storey 3 has only this area row and jumps straight to
' the KoyaRow band, while storeys 1 and 2 continue to Row2.
EndRow1:
        DxfSheetY = DxfSheetY - DxfListLineStep
        If CheckSheetKai = 3 Then GoTo KoyaRow
' Row 2 is the complement of row 1 for storeys 1 and 2: a half prints here when its row-0
' JusikuKaiMenseki value is non-zero. With zero or positive values, each half therefore appears in
' exactly one of rows 1 and 2. Both areas are recomputed with the row 1 formulas, so a half shows
' the same net area in whichever row it lands, and only the coefficient changes to
' SonotaJisinRyoku(storey, 1). When both values are zero, the row and its line step are skipped.
Row2:
        If CheckSheetKai = 1 Then
            If ma.mh.JusikuKaiMenseki1(0, 3) = 0 And ma.mh.JusikuKaiMenseki1(0, 2) = 0 Then GoTo Row3
            ' A zero in column 3 skips the left half. menseki(0) is not recomputed in that case,
            ' but it is not printed in this row either.
            If ma.mh.JusikuKaiMenseki1(0, 3) = 0 Then GoTo RightRow2
            menseki(0) = VB.Fix(((ma.mh.MaxTakakuMenseki(1, 3) - ma.mh.JusikuKoyaMenseki(1, 3) - ma.mh.JusikuKoyaMensekiTA1(2, 3) - ma.mh.JusikuKoyaMensekiTA1(3, 3)) * 100) + 0.5) / 100
            menseki(1) = VB.Fix(((ma.mh.MaxTakakuMenseki(1, 2) - ma.mh.JusikuKoyaMenseki(1, 2) - ma.mh.JusikuKoyaMensekiTA1(2, 2) - ma.mh.JusikuKoyaMensekiTA1(3, 2)) * 100) + 0.5) / 100
        ElseIf CheckSheetKai = 2 Then
            If ma.mh.JusikuKaiMenseki2(0, 3) = 0 And ma.mh.JusikuKaiMenseki2(0, 2) = 0 Then GoTo Row3
            If ma.mh.JusikuKaiMenseki2(0, 3) = 0 Then GoTo RightRow2
            ' Storey 2 uses the same two-term deduction as in row 1.
            menseki(0) = VB.Fix(((ma.mh.MaxTakakuMenseki(2, 3) - ma.mh.JusikuKoyaMenseki(2, 3) - ma.mh.JusikuKoyaMensekiTA2(3, 3)) * 100) + 0.5) / 100
            menseki(1) = VB.Fix(((ma.mh.MaxTakakuMenseki(2, 2) - ma.mh.JusikuKoyaMenseki(2, 2) - ma.mh.JusikuKoyaMensekiTA2(3, 2)) * 100) + 0.5) / 100
        End If
        If CheckSheetKai = 1 Then
            outText = ma.ml.oji
        ElseIf CheckSheetKai = 2 Then
            outText = ma.ml.ojj
        End If
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(menseki(0), ma.ml.kfa)
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' Row 2 takes its coefficient from index 1 of SonotaJisinRyoku for both storeys, and the
        ' product below uses the same entry.
        If CheckSheetKai = 1 Then
            outText = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa)
        End If
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 4300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        If CheckSheetKai = 1 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 1) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 1) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
        End If
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
' Entry point for the right half of row 2. When reached by the jump, column 2's row-0 value is
' non-zero, because the both-zero case already left for Row3, so the right half always prints on
' that path. When the left half was printed and the right value is zero, the right half is skipped
' but EndRow2 still takes the line step.
RightRow2:
        If CheckSheetKai = 1 Then
            If ma.mh.JusikuKaiMenseki1(0, 2) = 0 Then GoTo EndRow2
            outText = ma.ml.oji
        ElseIf CheckSheetKai = 2 Then
            If ma.mh.JusikuKaiMenseki2(0, 2) = 0 Then GoTo EndRow2
            outText = ma.ml.ojj
        End If
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(menseki(1), ma.ml.kfa)
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        If CheckSheetKai = 1 Then
            outText = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa)
        End If
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 13300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        If CheckSheetKai = 1 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 1) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
        ElseIf CheckSheetKai = 2 Then
            outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 1) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
        End If
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
EndRow2:
        DxfSheetY = DxfSheetY - DxfListLineStep
' Row 3 runs only for storey 1. Storey 3 never reaches this label, and storey 2 is excluded by the
' outer test. This row uses row 1 of JusikuKaiMenseki1 and net areas with only the storey's own
' JusikuKoyaMenseki subtracted, and its coefficient is SonotaJisinRyoku(1, 2).
Row3:
        If CheckSheetKai <> 2 Then
            If CheckSheetKai = 1 Then
                ' If both row-1 values are zero, the row and its line step are skipped and control
                ' continues with the KoyaRow band.
                If ma.mh.JusikuKaiMenseki1(1, 3) = 0 And ma.mh.JusikuKaiMenseki1(1, 2) = 0 Then GoTo KoyaRow
                menseki(1) = VB.Fix(((ma.mh.MaxTakakuMenseki(1, 2) - ma.mh.JusikuKoyaMenseki(1, 2)) * 100) + 0.5) / 100
                ' A zero in column 3 jumps to RightRow3 after menseki(1) is computed, which also
                ' bypasses the zero test on the two buffered areas just below.
                If ma.mh.JusikuKaiMenseki1(1, 3) = 0 Then GoTo RightRow3
                menseki(0) = VB.Fix(((ma.mh.MaxTakakuMenseki(1, 3) - ma.mh.JusikuKoyaMenseki(1, 3)) * 100) + 0.5) / 100
            End If
            ' This test is reached only right after menseki(0) has been computed. If both areas
            ' round to zero, the row and its line step are skipped, even when JusikuKaiMenseki1(1,
            ' 2) is non-zero.
            If menseki(0) = 0 And menseki(1) = 0 Then GoTo KoyaRow
            ' The empty Then branch leaves the left half blank when its net area is zero, while
            ' the right half may still print.
            If menseki(0) = 0 Then
            Else
                outText = ma.ml.ojk
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 500)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(menseki(0), ma.ml.kfa)
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 2300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa)
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 4300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 2) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
                If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 6200)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
            End If
RightRow3:
            ' The right half is chosen by JusikuKaiMenseki1(1, 2) rather than by menseki(1), so a
            ' non-zero value here prints the right half even when its net area is 0.
            If ma.mh.JusikuKaiMenseki1(1, 2) = 0 Then
            Else
                outText = ma.ml.ojk
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 9600)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(menseki(1), ma.ml.kfa)
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 11300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa)
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 13300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 2) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
                If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 15200)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
            End If
            ' The line step is taken whenever row 3 passed its skip tests, even if only one half
            ' was printed.
            DxfSheetY = DxfSheetY - DxfListLineStep
        End If
' The KoyaRow band shows, per half, the total that the area rows subtracted from the storey area,
' and all three storeys reach it. These sums are not rounded, unlike the row areas. With
' deductions of 5, 3 and 2 the left value printed is 10, and 70 + 10 gives back the 80 shown in
' the total row.
KoyaRow:
        If CheckSheetKai = 1 Then
            menseki(0) = ma.mh.JusikuKoyaMenseki(1, 3) + ma.mh.JusikuKoyaMensekiTA1(2, 3) + ma.mh.JusikuKoyaMensekiTA1(3, 3)
            menseki(1) = ma.mh.JusikuKoyaMenseki(1, 2) + ma.mh.JusikuKoyaMensekiTA1(2, 2) + ma.mh.JusikuKoyaMensekiTA1(3, 2)
        ElseIf CheckSheetKai = 2 Then
            menseki(0) = ma.mh.JusikuKoyaMenseki(2, 3) + ma.mh.JusikuKoyaMensekiTA2(3, 3)
            menseki(1) = ma.mh.JusikuKoyaMenseki(2, 2) + ma.mh.JusikuKoyaMensekiTA2(3, 2)
        ElseIf CheckSheetKai = 3 Then
            menseki(0) = ma.mh.JusikuKoyaMenseki(3, 3)
            menseki(1) = ma.mh.JusikuKoyaMenseki(3, 2)
        End If
        ' If both sums are zero, no row and no line step are written. Otherwise each half with a
        ' non-zero sum prints, followed by a single line step.
        If menseki(0) = 0 And menseki(1) = 0 Then
        Else
            If menseki(0) = 0 Then
            Else
                outText = ma.ml.ojl
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 500)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(menseki(0), ma.ml.kfa)
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 2300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                ' The coefficient for storey 1 is chosen from row-0 and row-1 flags of column 3.
                ' If both are zero, SonotaJisinRyoku(1, 0) is used. If only the row-1 flag is
                ' zero, (1, 1) is used. Otherwise (1, 2) is used. Storey 2 picks index 0 or 1 by
                ' JusikuKaiMenseki2(0, 3), and storey 3 uses JisinRyoku(3).
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 3) = 0 And ma.mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        outText = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa)
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        outText = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa)
                    Else
                        outText = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 3) = 0 Then
                        outText = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa)
                    Else
                        outText = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 3 Then
                    outText = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa)
                End If
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 4300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                ' The product repeats the same tests, so the coefficient and the product in this
                ' row always come from the same array entry.
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 3) = 0 And ma.mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 0) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 3) = 0 Then
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 1) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
                    Else
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 2) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 3) = 0 Then
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 0) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
                    Else
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 1) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 3 Then
                    outText = Format(VB.Fix((ma.mh.JisinRyoku(CheckSheetKai) * menseki(0) * 100) + 0.5) / 100, ma.ml.kfa)
                End If
                If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 6200)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
            End If
            If menseki(1) = 0 Then
            Else
                outText = ma.ml.ojl
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 9600)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                outText = Format(menseki(1), ma.ml.kfa)
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 11300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                ' The right half makes the same choice using the column 2 flags.
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 2) = 0 And ma.mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        outText = Format(ma.mh.SonotaJisinRyoku(1, 0), ma.ml.kfa)
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        outText = Format(ma.mh.SonotaJisinRyoku(1, 1), ma.ml.kfa)
                    Else
                        outText = Format(ma.mh.SonotaJisinRyoku(1, 2), ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 2) = 0 Then
                        outText = Format(ma.mh.SonotaJisinRyoku(2, 0), ma.ml.kfa)
                    Else
                        outText = Format(ma.mh.SonotaJisinRyoku(2, 1), ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 3 Then
                    outText = Format(ma.mh.JisinRyoku(CheckSheetKai), ma.ml.kfa)
                End If
                If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 13300)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
                If CheckSheetKai = 1 Then
                    If ma.mh.JusikuKaiMenseki1(0, 2) = 0 And ma.mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 0) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
                    ElseIf ma.mh.JusikuKaiMenseki1(1, 2) = 0 Then
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 1) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
                    Else
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(1, 2) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 2 Then
                    If ma.mh.JusikuKaiMenseki2(0, 2) = 0 Then
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 0) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
                    Else
                        outText = Format(VB.Fix((ma.mh.SonotaJisinRyoku(2, 1) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
                    End If
                ElseIf CheckSheetKai = 3 Then
                    outText = Format(VB.Fix((ma.mh.JisinRyoku(CheckSheetKai) * menseki(1) * 100) + 0.5) / 100, ma.ml.kfa)
                End If
                If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
                DxfSheetMojiStart()
                PrintLine(iqa, ma.ml.oif)
                PrintLine(iqa, DxfSheetLeft + 15200)
                PrintLine(iqa, ma.ml.oig)
                PrintLine(iqa, DxfSheetY)
                PrintLine(iqa, ma.ml.oih)
                PrintLine(iqa, DxfMojiHeight)
                PrintLine(iqa, ma.ml.oii)
                PrintLine(iqa, outText)
                DxfSheetMojiEnd()
            End If
            DxfSheetY = DxfSheetY - DxfListLineStep
        End If
        ' The total row writes the label ma.ml.ojm in both halves. Beside it go the storey's
        ' unrounded MaxTakakuMenseki and, in the product column, HituyoKabe1P4X. HituyoKabe1P4X
        ' was already zeroed at the start if that half's area is 0.
        outText = ma.ml.ojm
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 9600)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' Area column 3 goes on the left and column 2 on the right, matching the column used for
        ' each half's net area in the rows above.
        outText = Format(ma.mh.MaxTakakuMenseki(CheckSheetKai, 3), ma.ml.kfa)
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(ma.mh.MaxTakakuMenseki(CheckSheetKai, 2), ma.ml.kfa)
        If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' HituyoKabe1P4X index 1 pairs with area column 3 on the left and index 0 with column 2 on
        ' the right, which is the same pairing the zeroing step used at the start.
        outText = Format(ma.mh.HituyoKabe1P4X(CheckSheetKai, 1), ma.ml.kfa)
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(ma.mh.HituyoKabe1P4X(CheckSheetKai, 0), ma.ml.kfa)
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        outText = ma.ml.lzp
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        If ma.mh.DxfCADType = 1 Then
            ' Unlike the earlier column headings, this heading is centred on 4500 and 13500 using
            ' its full length. Six characters at DxfMojiHeight 200 with type 1 put it at
            ' DxfSheetLeft + 3900 and DxfSheetLeft + 12900.
            PrintLine(iqa, DxfSheetLeft + 4500 - ((Len(outText) * DxfMojiHeight) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 4500 - ((Len(outText) * DxfMojiHeight * DxfSheetScale) / 2))
        End If
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        If ma.mh.DxfCADType = 1 Then
            PrintLine(iqa, DxfSheetLeft + 13500 - ((Len(outText) * DxfMojiHeight) / 2))
        Else
            PrintLine(iqa, DxfSheetLeft + 13500 - ((Len(outText) * DxfMojiHeight * DxfSheetScale) / 2))
        End If
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        ' The wall list header spans two text lines one list step apart, with labels at 2300,
        ' 3700, 4900 and 6500 in the left half and 9000 further right in the right half. The list
        ' values below sit at 2000, 3400, 4600 and 6200.
        outText = ma.ml.kfx
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = ma.ml.ojn
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 3700)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 12700)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = ma.ml.oku
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 4900)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 13900)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = ma.ml.ojo
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfListLineStep
        outText = ma.ml.lsc
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11300)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = ma.ml.ojp
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 4900)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 13900)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' ma.ml.ojp is written again at 6500, so on the second header line it stands under both of
        ' the last two columns of each half.
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15500)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        ' A gap of 150 rather than DxfRuleGap precedes the wall lists.
        DxfSheetY = DxfSheetY - 150
        ' The left half lists the UX walls of storey CheckSheetKai, one per line at y = DxfSheetY - n * DxfListLineStep. DxfSheetY
        ' is not moved inside the loop, so the DX list on the right starts at the same height.
        For n = 1 To ilh(CheckSheetKai)
            If CheckSheetKai = 1 Then
                ' Column 0 is divided by 1000 and formatted with ma.ml.lmt. Column 2 is divided by
                ' 10, and columns 1 and 3 are printed as stored. The padded widths are 6, 7, 7 and
                ' 9 characters.
                outText = Format(ma.mh.KabeJusokuData1UX(n, 0) / 1000, ma.ml.lmt)
            End If
            If CheckSheetKai = 2 Then
                outText = Format(ma.mh.KabeJusokuData2UX(n, 0) / 1000, ma.ml.lmt)
            End If
            If CheckSheetKai = 3 Then
                outText = Format(ma.mh.KabeJusokuData3UX(n, 0) / 1000, ma.ml.lmt)
            End If
            If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 2000)
            PrintLine(iqa, ma.ml.oig)
            ' With DxfSheetY at 5000 and a step of 300, wall 1 sits at 4700 and wall 3 at 4100.
            ' The first wall is therefore one full step below the list start.
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
            ' The per-wall state is cleared here so that a mark from the previous wall cannot
            ' carry over to this one.
            outText = ""
            markText = ""
            markNo = 0
            If CheckSheetKai = 1 Then
                ' Column 5 holds the wall's type code. Only codes 1 to 20 are examined, and the
                ' code is turned into a zero-based KabeYoso row, so code 1 becomes row 0. And
                ' binds tighter than Or, so the wall is flagged when TokusyuKabeJkeisanChk And
                ' (column 1 above 5) is true, or, whatever that flag is, when KabeYoso column 13
                ' exceeds column 6 for its type. Both operands are always evaluated, because And
                ' and Or do not short-circuit.
                yosoNo = Val(ma.mh.KabeJusokuData1UX(n, 5))
                If yosoNo >= 1 And yosoNo <= 20 Then
                    yosoNo = yosoNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData1UX(n, 1)) > 5 Or Val(ma.mh.KabeYoso(yosoNo, 13)) > Val(ma.mh.KabeYoso(yosoNo, 6)) Then
                        markNo = Val(ma.mh.KabeJusokuData1UX(n, 5))
                    End If
                End If
                outText = Format(ma.mh.KabeJusokuData1UX(n, 1), ma.ml.kfa)
            End If
            If CheckSheetKai = 2 Then
                yosoNo = Val(ma.mh.KabeJusokuData2UX(n, 5))
                If yosoNo >= 1 And yosoNo <= 20 Then
                    yosoNo = yosoNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData2UX(n, 1)) > 5 Or Val(ma.mh.KabeYoso(yosoNo, 13)) > Val(ma.mh.KabeYoso(yosoNo, 6)) Then
                        markNo = Val(ma.mh.KabeJusokuData2UX(n, 5))
                    End If
                End If
                outText = Format(ma.mh.KabeJusokuData2UX(n, 1), ma.ml.kfa)
            End If
            If CheckSheetKai = 3 Then
                yosoNo = Val(ma.mh.KabeJusokuData3UX(n, 5))
                If yosoNo >= 1 And yosoNo <= 20 Then
                    yosoNo = yosoNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData3UX(n, 1)) > 5 Or Val(ma.mh.KabeYoso(yosoNo, 13)) > Val(ma.mh.KabeYoso(yosoNo, 6)) Then
                        markNo = Val(ma.mh.KabeJusokuData3UX(n, 5))
                    End If
                End If
                outText = Format(ma.mh.KabeJusokuData3UX(n, 1), ma.ml.kfa)
            End If
            ' Each code from 1 to 20 maps to its own string, ma.ml.ojq through ma.ml.okj. Because
            ' markNo was taken from a code that passed the 1-to-20 test, exactly one assignment
            ' matches. The mark is prefixed here to column 1 and below to column 3.
            If markNo > 0 Then
                If markNo = 1 Then markText = ma.ml.ojq
                If markNo = 2 Then markText = ma.ml.ojr
                If markNo = 3 Then markText = ma.ml.ojs
                If markNo = 4 Then markText = ma.ml.ojt
                If markNo = 5 Then markText = ma.ml.oju
                If markNo = 6 Then markText = ma.ml.ojv
                If markNo = 7 Then markText = ma.ml.ojw
                If markNo = 8 Then markText = ma.ml.ojx
                If markNo = 9 Then markText = ma.ml.ojy
                If markNo = 10 Then markText = ma.ml.ojz
                If markNo = 11 Then markText = ma.ml.oka
                If markNo = 12 Then markText = ma.ml.okb
                If markNo = 13 Then markText = ma.ml.okc
                If markNo = 14 Then markText = ma.ml.okd
                If markNo = 15 Then markText = ma.ml.oke
                If markNo = 16 Then markText = ma.ml.okf
                If markNo = 17 Then markText = ma.ml.okg
                If markNo = 18 Then markText = ma.ml.okh
                If markNo = 19 Then markText = ma.ml.oki
                If markNo = 20 Then markText = ma.ml.okj
                outText = markText & outText
            End If
            ' Padding is applied after the mark is prefixed, so a marked value fills part of the
            ' same 7-character width instead of being pushed further right.
            If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 3400)
            PrintLine(iqa, ma.ml.oig)
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
            If CheckSheetKai = 1 Then
                ' Column 2 is scaled down by 10 before formatting, and storeys 1, 2 and 3 read
                ' their own tables.
                outText = Format(ma.mh.KabeJusokuData1UX(n, 2) / 10, ma.ml.kfa)
            End If
            If CheckSheetKai = 2 Then
                outText = Format(ma.mh.KabeJusokuData2UX(n, 2) / 10, ma.ml.kfa)
            End If
            If CheckSheetKai = 3 Then
                outText = Format(ma.mh.KabeJusokuData3UX(n, 2) / 10, ma.ml.kfa)
            End If
            If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 4600)
            PrintLine(iqa, ma.ml.oig)
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
            outText = ""
            If CheckSheetKai = 1 Then
                outText = Format(ma.mh.KabeJusokuData1UX(n, 3), ma.ml.kfa)
            End If
            If CheckSheetKai = 2 Then
                outText = Format(ma.mh.KabeJusokuData2UX(n, 3), ma.ml.kfa)
            End If
            If CheckSheetKai = 3 Then
                outText = Format(ma.mh.KabeJusokuData3UX(n, 3), ma.ml.kfa)
            End If
            ' The same mark is prefixed to column 3 before padding it to 9 characters, so a
            ' flagged wall shows the mark in two places on its line.
            If markNo > 0 Then
                outText = markText & outText
            End If
            If Len(outText) < 9 Then outText = Space(9 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 6200)
            PrintLine(iqa, ma.ml.oig)
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
        Next n
        ' The right-half list repeats the UX layout for the DX table at offsets 9000 larger
        ' (11000, 12400, 13600 and 15200), with the same scaling, padding and marking rule.
        For n = 1 To ili(CheckSheetKai)
            If CheckSheetKai = 1 Then
                outText = Format(ma.mh.KabeJusokuData1DX(n, 0) / 1000, ma.ml.lmt)
            End If
            If CheckSheetKai = 2 Then
                outText = Format(ma.mh.KabeJusokuData2DX(n, 0) / 1000, ma.ml.lmt)
            End If
            If CheckSheetKai = 3 Then
                outText = Format(ma.mh.KabeJusokuData3DX(n, 0) / 1000, ma.ml.lmt)
            End If
            If Len(outText) < 6 Then outText = Space(6 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 11000)
            PrintLine(iqa, ma.ml.oig)
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
            outText = ""
            ' The mark state is cleared per wall here as well, independent of whatever the UX loop
            ' left behind.
            markText = ""
            markNo = 0
            If CheckSheetKai = 1 Then
                ' The same type-code range check and the same flagging condition apply to DX
                ' walls, using their own column 1 and column 5.
                yosoNo = Val(ma.mh.KabeJusokuData1DX(n, 5))
                If yosoNo >= 1 And yosoNo <= 20 Then
                    yosoNo = yosoNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData1DX(n, 1)) > 5 Or Val(ma.mh.KabeYoso(yosoNo, 13)) > Val(ma.mh.KabeYoso(yosoNo, 6)) Then
                        markNo = Val(ma.mh.KabeJusokuData1DX(n, 5))
                    End If
                End If
                outText = Format(ma.mh.KabeJusokuData1DX(n, 1), ma.ml.kfa)
            End If
            If CheckSheetKai = 2 Then
                yosoNo = Val(ma.mh.KabeJusokuData2DX(n, 5))
                If yosoNo >= 1 And yosoNo <= 20 Then
                    yosoNo = yosoNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData2DX(n, 1)) > 5 Or Val(ma.mh.KabeYoso(yosoNo, 13)) > Val(ma.mh.KabeYoso(yosoNo, 6)) Then
                        markNo = Val(ma.mh.KabeJusokuData2DX(n, 5))
                    End If
                End If
                outText = Format(ma.mh.KabeJusokuData2DX(n, 1), ma.ml.kfa)
            End If
            If CheckSheetKai = 3 Then
                yosoNo = Val(ma.mh.KabeJusokuData3DX(n, 5))
                If yosoNo >= 1 And yosoNo <= 20 Then
                    yosoNo = yosoNo - 1
                    If ma.mh.TokusyuKabeJkeisanChk And Val(ma.mh.KabeJusokuData3DX(n, 1)) > 5 Or Val(ma.mh.KabeYoso(yosoNo, 13)) > Val(ma.mh.KabeYoso(yosoNo, 6)) Then
                        markNo = Val(ma.mh.KabeJusokuData3DX(n, 5))
                    End If
                End If
                outText = Format(ma.mh.KabeJusokuData3DX(n, 1), ma.ml.kfa)
            End If
            If markNo > 0 Then
                If markNo = 1 Then markText = ma.ml.ojq
                If markNo = 2 Then markText = ma.ml.ojr
                If markNo = 3 Then markText = ma.ml.ojs
                If markNo = 4 Then markText = ma.ml.ojt
                If markNo = 5 Then markText = ma.ml.oju
                If markNo = 6 Then markText = ma.ml.ojv
                If markNo = 7 Then markText = ma.ml.ojw
                If markNo = 8 Then markText = ma.ml.ojx
                If markNo = 9 Then markText = ma.ml.ojy
                If markNo = 10 Then markText = ma.ml.ojz
                If markNo = 11 Then markText = ma.ml.oka
                If markNo = 12 Then markText = ma.ml.okb
                If markNo = 13 Then markText = ma.ml.okc
                If markNo = 14 Then markText = ma.ml.okd
                If markNo = 15 Then markText = ma.ml.oke
                If markNo = 16 Then markText = ma.ml.okf
                If markNo = 17 Then markText = ma.ml.okg
                If markNo = 18 Then markText = ma.ml.okh
                If markNo = 19 Then markText = ma.ml.oki
                If markNo = 20 Then markText = ma.ml.okj
                outText = markText & outText
            End If
            If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 12400)
            PrintLine(iqa, ma.ml.oig)
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
            If CheckSheetKai = 1 Then
                outText = Format(ma.mh.KabeJusokuData1DX(n, 2) / 10, ma.ml.kfa)
            End If
            If CheckSheetKai = 2 Then
                outText = Format(ma.mh.KabeJusokuData2DX(n, 2) / 10, ma.ml.kfa)
            End If
            If CheckSheetKai = 3 Then
                outText = Format(ma.mh.KabeJusokuData3DX(n, 2) / 10, ma.ml.kfa)
            End If
            If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 13600)
            PrintLine(iqa, ma.ml.oig)
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
            outText = ""
            If CheckSheetKai = 1 Then
                outText = Format(ma.mh.KabeJusokuData1DX(n, 3), ma.ml.kfa)
            End If
            If CheckSheetKai = 2 Then
                outText = Format(ma.mh.KabeJusokuData2DX(n, 3), ma.ml.kfa)
            End If
            If CheckSheetKai = 3 Then
                outText = Format(ma.mh.KabeJusokuData3DX(n, 3), ma.ml.kfa)
            End If
            If markNo > 0 Then
                outText = markText & outText
            End If
            If Len(outText) < 9 Then outText = Space(9 - Len(outText)) & outText
            DxfSheetMojiStart()
            PrintLine(iqa, ma.ml.oif)
            PrintLine(iqa, DxfSheetLeft + 15200)
            PrintLine(iqa, ma.ml.oig)
            PrintLine(iqa, DxfSheetY - (n * DxfListLineStep))
            PrintLine(iqa, ma.ml.oih)
            PrintLine(iqa, DxfMojiHeight)
            PrintLine(iqa, ma.ml.oii)
            PrintLine(iqa, outText)
            DxfSheetMojiEnd()
        Next n
        ' The cursor moves past the longer of the two wall lists. With 4 UX walls, 6 DX walls and
        ' DxfListLineStep of 300, DxfSheetY drops by 150 + 6 * 300 = 1950. With both lists empty it drops by 150
        ' only.
        If ilh(CheckSheetKai) < ili(CheckSheetKai) Then
            n = ili(CheckSheetKai)
        Else
            n = ilh(CheckSheetKai)
        End If
        DxfSheetY = DxfSheetY - 150 - (n * DxfListLineStep)
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        ' Sum row: SumKabe1P4X index 1 goes on the left and index 0 on the right, both under the
        ' product column of the wall lists.
        outText = ma.ml.okk
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(ma.mh.SumKabe1P4X(CheckSheetKai, 1), ma.ml.kfa)
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(ma.mh.SumKabe1P4X(CheckSheetKai, 0), ma.ml.kfa)
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        DxfSheetY = DxfSheetY - DxfRuleGap
        ' Ratio row: the two JusokuRituX values from which the balance ratio and the judgment were
        ' derived at the start, including any zeroing applied there.
        outText = ma.ml.okl
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 11200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(ma.mh.JusokuRituX(CheckSheetKai, 1), ma.ml.kfa)
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 6200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        outText = Format(ma.mh.JusokuRituX(CheckSheetKai, 0), ma.ml.kfa)
        If Len(outText) < 7 Then outText = Space(7 - Len(outText)) & outText
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 15200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        ' The divider between the halves is written directly, not through DxfSheetMojiStart and DxfSheetMojiEnd. It runs as
        ' two points at x = DxfSheetLeft + 9100, from DxfDividerTop under the second heading down to the current DxfSheetY.
        PrintLine(iqa, ma.ml.oin)
        PrintLine(iqa, ma.ml.oio)
        PrintLine(iqa, ma.ml.kux)
        PrintLine(iqa, ma.ml.oip)
        PrintLine(iqa, ma.ml.oiq)
        PrintLine(iqa, ma.ml.oir)
        PrintLine(iqa, ma.ml.ois)
        ' The divider's start point uses the same ma.ml.oif and ma.ml.oig codes as text records,
        ' and its end point uses ma.ml.oit and ma.ml.oiu. The x is the same for both, so the line
        ' is vertical.
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 9100)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfDividerTop)
        PrintLine(iqa, ma.ml.oit)
        PrintLine(iqa, DxfSheetLeft + 9100)
        PrintLine(iqa, ma.ml.oiu)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oiv)
        ' The last band lies below the end of the vertical divider, so it spans the full width
        ' instead of being split into halves.
        DxfSheetY = DxfSheetY - DxfRuleGap
        ' The closing band has a label at 2200, the balance ratio followed by one of two suffix
        ' strings at 5000, and a judgment at 9200.
        outText = ma.ml.okm
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 2200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' The 0.5 threshold selects the suffix. A ratio of 0.66 gets ma.ml.okn, and 0.42 gets
        ' ma.ml.oko. The ratio is the truncated value computed at the start, so 0.499 stored as
        ' 0.49 falls below the threshold.
        If ma.mh.JusokuKabeRitu(CheckSheetKai, 1) >= 0.5 Then
            outText = Format(ma.mh.JusokuKabeRitu(CheckSheetKai, 1), ma.ml.kfa) & ma.ml.okn
        Else
            outText = Format(ma.mh.JusokuKabeRitu(CheckSheetKai, 1), ma.ml.kfa) & ma.ml.oko
        End If
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 5000)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        ' The same 0.5 test decides the judgment column. At or above the threshold an empty string
        ' is written, and below it JusokuKabeHantei index 1 is written. That judgment came from
        ' the test of both ratios against 1, not from this threshold. The text record is emitted
        ' in either case.
        If ma.mh.JusokuKabeRitu(CheckSheetKai, 1) >= 0.5 Then
            outText = ""
        Else
            outText = ma.mh.JusokuKabeHantei(CheckSheetKai, 1)
        End If
        DxfSheetMojiStart()
        PrintLine(iqa, ma.ml.oif)
        PrintLine(iqa, DxfSheetLeft + 9200)
        PrintLine(iqa, ma.ml.oig)
        PrintLine(iqa, DxfSheetY)
        PrintLine(iqa, ma.ml.oih)
        PrintLine(iqa, DxfMojiHeight)
        PrintLine(iqa, ma.ml.oii)
        PrintLine(iqa, outText)
        DxfSheetMojiEnd()
        DxfSheetY = DxfSheetY - DxfBandDrop
        DxfSheetDivider()
        ' A 100 gap and a second DxfSheetDivider close the sheet, and WriteDxfKabeBalanceY runs last.
        DxfSheetY = DxfSheetY - 100
        DxfSheetDivider()
        WriteDxfKabeBalanceY()
    End Sub
End Class
