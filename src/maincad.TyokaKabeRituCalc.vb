' Computes what fraction of the total length of the horizontal and vertical type-4 segments in
' mh.CadData with column-8 value 2 is matched by collinear type-4 segments with value 1, and
' likewise for value 3 against value 2. Columns 1/3 and 2/4 hold the endpoint coordinates on each
' axis. Horizontal ratios go to mh.TyokaKabeRituX and vertical ones to mh.TyokaKabeRituY, at index
' 1 for the 2-against-1 pair and index 2 for the 3-against-2 pair. mh.Kaidate decides how many
' pairs run, and mh.SakuzuGosa is the tolerance in each comparison between two segments. The four
' passes share one pair of accumulators, which are reset before each pass.
Option Strict Off
Option Explicit On
Partial Public Class maincad
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Indices 0 to 2 of both result arrays are cleared first, so index 0 stays 0 and any pass that
    ''' is skipped leaves 0 rather than an earlier result.
    ''' </summary>
    Private Sub CalcTyokaKabeRitu()

        Dim i As Integer

        For i = 0 To 2
            mh.TyokaKabeRituX(i) = 0
            mh.TyokaKabeRituY(i) = 0
        Next i

        ' Kaidate 0 leaves every ratio at 0. Kaidate 1 computes only index 1, because of the later
        ' exit. Any other value computes indices 1 and 2.
        If mh.Kaidate = 0 Then
            Exit Sub
        End If

TEJYUN0:

        '直交座標上の短辺の検出率を求める

        If mh.LineCount = 0 Then GoTo TEJYUN1
        ' n sums the lengths of the segments being measured and k sums the lengths credited as
        ' matched. Both are declared Object, so arithmetic on them is late-bound under Option
        ' Strict Off.
        Dim n, k As Object
        Dim T, Y As Integer
        n = 0
        k = 0
        ' Line indices run from 1 to LineCount, so row 0 of CadData is never read here.
        For T = 1 To mh.LineCount
            ' Selects segments with value 2 and type 4 whose two y-values are exactly equal. Each
            ' one's length, |col1 − col3|, is added to n whether or not anything matches it.
            If mh.CadData(T, 8) = 2 And mh.CadData(T, 0) = 4 And mh.CadData(T, 2) = mh.CadData(T, 4) Then
                n = n + Math.Abs(mh.CadData(T, 1) - mh.CadData(T, 3))

                ' Each measured segment is compared against every line, so a segment covered by
                ' two overlapping candidates is credited twice. In that case k can exceed n and
                ' the ratio can exceed 1.
                For Y = 1 To mh.LineCount

                    ' A candidate must have value 1 and type 4, be exactly horizontal itself, and
                    ' lie at a y within ±SakuzuGosa of the measured segment's y.
                    If mh.CadData(Y, 8) = 1 And mh.CadData(Y, 0) = 4 And mh.CadData(Y, 2) = mh.CadData(Y, 4) And mh.CadData(Y, 2) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 2) + mh.SakuzuGosa Then

                        ' Branches on the candidate's direction so that its span is always read
                        ' from its smaller to its larger end. A candidate with equal ends falls to
                        ' the Else branch.
                        If mh.CadData(Y, 1) < mh.CadData(Y, 3) Then
                            ' When the whole measured segment lies inside the candidate's span,
                            ' widened by SakuzuGosa at both ends, the measured segment's full
                            ' length is credited. Example: with SakuzuGosa 5, a measured segment
                            ' 0–1000 and a candidate −3–1004 add 1000 to k.
                            If (mh.CadData(T, 1) >= mh.CadData(Y, 1) - mh.SakuzuGosa And mh.CadData(T, 3) >= mh.CadData(Y, 1) - mh.SakuzuGosa And mh.CadData(T, 1) <= mh.CadData(Y, 3) + mh.SakuzuGosa And mh.CadData(T, 3) <= mh.CadData(Y, 3) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 1) - mh.CadData(T, 3))
                            ElseIf (mh.CadData(Y, 1) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 3) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 3) + mh.SakuzuGosa) Or (mh.CadData(Y, 1) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 1) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 1) + mh.SakuzuGosa) Then
                                ' Otherwise, if the candidate lies wholly inside the measured
                                ' segment, only the candidate's length is credited; the two OR'd
                                ' tests cover either direction of the measured segment. Example:
                                ' measured 0–1000 and candidate 200–600 add 400. A partial overlap
                                ' such as 800–1200 passes neither test and adds nothing.
                                k = k + Math.Abs(mh.CadData(Y, 1) - mh.CadData(Y, 3))
                            End If
                        Else
                            ' Applies the same two tests to a candidate stored from larger to
                            ' smaller x, with its ends swapped.
                            If (mh.CadData(T, 1) >= mh.CadData(Y, 3) - mh.SakuzuGosa And mh.CadData(T, 3) >= mh.CadData(Y, 3) - mh.SakuzuGosa And mh.CadData(T, 1) <= mh.CadData(Y, 1) + mh.SakuzuGosa And mh.CadData(T, 3) <= mh.CadData(Y, 1) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 1) - mh.CadData(T, 3))
                            ElseIf (mh.CadData(Y, 1) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 1) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 1) + mh.SakuzuGosa) Or (mh.CadData(Y, 1) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 3) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 3) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(Y, 1) - mh.CadData(Y, 3))
                            End If
                        End If

                    End If

                Next Y

            End If

        Next T
        ' With no measured length there is no division, and the ratio stays 0.
        If n = 0 Then
            mh.TyokaKabeRituX(1) = 0
        Else
            ' The ratio is truncated, not rounded, to two decimals. Example: k 2000 and n 3000
            ' give 0.666…, Fix(66.66…) is 66, and the result is 0.66.
            mh.TyokaKabeRituX(1) = Fix((k / n) * 100) / 100

        End If

        '直交座標上の短辺の検出率を求める
        '直交座標上の短辺の検出率を求める

        n = 0
        k = 0
        For T = 1 To mh.LineCount
            ' The second pass repeats the same logic on vertical segments, those whose columns 1
            ' and 3 are equal, and measures along columns 2 and 4.
            If mh.CadData(T, 8) = 2 And mh.CadData(T, 0) = 4 And mh.CadData(T, 1) = mh.CadData(T, 3) Then
                n = n + Math.Abs(mh.CadData(T, 2) - mh.CadData(T, 4))

                For Y = 1 To mh.LineCount

                    ' Candidates are value-1 vertical segments whose x lies within ±SakuzuGosa of
                    ' the measured segment's x.
                    If mh.CadData(Y, 8) = 1 And mh.CadData(Y, 0) = 4 And mh.CadData(Y, 1) = mh.CadData(Y, 3) And mh.CadData(Y, 1) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 1) + mh.SakuzuGosa Then

                        If mh.CadData(Y, 2) < mh.CadData(Y, 4) Then
                            If (mh.CadData(T, 2) >= mh.CadData(Y, 2) - mh.SakuzuGosa And mh.CadData(T, 4) >= mh.CadData(Y, 2) - mh.SakuzuGosa And mh.CadData(T, 2) <= mh.CadData(Y, 4) + mh.SakuzuGosa And mh.CadData(T, 4) <= mh.CadData(Y, 4) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 2) - mh.CadData(T, 4))
                            ElseIf (mh.CadData(Y, 2) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 4) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 4) + mh.SakuzuGosa) Or (mh.CadData(Y, 2) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 2) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 2) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(Y, 2) - mh.CadData(Y, 4))
                            End If
                        Else
                            If (mh.CadData(T, 2) >= mh.CadData(Y, 4) - mh.SakuzuGosa And mh.CadData(T, 4) >= mh.CadData(Y, 4) - mh.SakuzuGosa And mh.CadData(T, 2) <= mh.CadData(Y, 2) + mh.SakuzuGosa And mh.CadData(T, 4) <= mh.CadData(Y, 2) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 2) - mh.CadData(T, 4))
                            ElseIf (mh.CadData(Y, 2) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 2) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 2) + mh.SakuzuGosa) Or (mh.CadData(Y, 2) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 4) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 4) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(Y, 2) - mh.CadData(Y, 4))
                            End If

                        End If

                    End If

                Next Y

            End If

        Next T
        If n = 0 Then
            mh.TyokaKabeRituY(1) = 0
        Else
            ' Stores the vertical ratio for the 2-against-1 pair, truncated the same way.
            mh.TyokaKabeRituY(1) = Fix((k / n) * 100) / 100

        End If

        ' With Kaidate 1 the value-3 passes are skipped, and index 2 keeps the 0 written at the
        ' start.
        If mh.Kaidate = 1 Then
            Exit Sub
        End If

        '直交座標上の短辺の検出率を求める

        n = 0
        k = 0
        For T = 1 To mh.LineCount
            ' In the third pass the measured segments are horizontal value-3 segments, checked
            ' against value-2 candidates with the same containment rules as the first pass.
            If mh.CadData(T, 8) = 3 And mh.CadData(T, 0) = 4 And mh.CadData(T, 2) = mh.CadData(T, 4) Then
                n = n + Math.Abs(mh.CadData(T, 1) - mh.CadData(T, 3))

                For Y = 1 To mh.LineCount

                    If mh.CadData(Y, 8) = 2 And mh.CadData(Y, 0) = 4 And mh.CadData(Y, 2) = mh.CadData(Y, 4) And mh.CadData(Y, 2) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 2) + mh.SakuzuGosa Then

                        If mh.CadData(Y, 1) < mh.CadData(Y, 3) Then
                            If (mh.CadData(T, 1) >= mh.CadData(Y, 1) - mh.SakuzuGosa And mh.CadData(T, 3) >= mh.CadData(Y, 1) - mh.SakuzuGosa And mh.CadData(T, 1) <= mh.CadData(Y, 3) + mh.SakuzuGosa And mh.CadData(T, 3) <= mh.CadData(Y, 3) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 1) - mh.CadData(T, 3))
                            ElseIf (mh.CadData(Y, 1) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 3) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 3) + mh.SakuzuGosa) Or (mh.CadData(Y, 1) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 1) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 1) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(Y, 1) - mh.CadData(Y, 3))
                            End If
                        Else
                            If (mh.CadData(T, 1) >= mh.CadData(Y, 3) - mh.SakuzuGosa And mh.CadData(T, 3) >= mh.CadData(Y, 3) - mh.SakuzuGosa And mh.CadData(T, 1) <= mh.CadData(Y, 1) + mh.SakuzuGosa And mh.CadData(T, 3) <= mh.CadData(Y, 1) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 1) - mh.CadData(T, 3))
                            ElseIf (mh.CadData(Y, 1) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 3) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 1) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 1) + mh.SakuzuGosa) Or (mh.CadData(Y, 1) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 3) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 3) + mh.SakuzuGosa And mh.CadData(Y, 3) <= mh.CadData(T, 3) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(Y, 1) - mh.CadData(Y, 3))
                            End If
                        End If

                    End If

                Next Y

            End If

        Next T
        If n = 0 Then
            mh.TyokaKabeRituX(2) = 0
        Else
            ' Stores the horizontal ratio for the 3-against-2 pair.
            mh.TyokaKabeRituX(2) = Fix((k / n) * 100) / 100

        End If

        '直交座標上の短辺の検出率を求める
        '直交座標上の短辺の検出率を求める

        n = 0
        k = 0
        For T = 1 To mh.LineCount
            ' The fourth pass checks value-3 vertical segments against value-2 vertical
            ' candidates.
            If mh.CadData(T, 8) = 3 And mh.CadData(T, 0) = 4 And mh.CadData(T, 1) = mh.CadData(T, 3) Then
                n = n + Math.Abs(mh.CadData(T, 2) - mh.CadData(T, 4))

                For Y = 1 To mh.LineCount

                    If mh.CadData(Y, 8) = 2 And mh.CadData(Y, 0) = 4 And mh.CadData(Y, 1) = mh.CadData(Y, 3) And mh.CadData(Y, 1) >= mh.CadData(T, 1) - mh.SakuzuGosa And mh.CadData(Y, 1) <= mh.CadData(T, 1) + mh.SakuzuGosa Then

                        If mh.CadData(Y, 2) < mh.CadData(Y, 4) Then
                            If (mh.CadData(T, 2) >= mh.CadData(Y, 2) - mh.SakuzuGosa And mh.CadData(T, 4) >= mh.CadData(Y, 2) - mh.SakuzuGosa And mh.CadData(T, 2) <= mh.CadData(Y, 4) + mh.SakuzuGosa And mh.CadData(T, 4) <= mh.CadData(Y, 4) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 2) - mh.CadData(T, 4))
                            ElseIf (mh.CadData(Y, 2) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 4) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 4) + mh.SakuzuGosa) Or (mh.CadData(Y, 2) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 2) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 2) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(Y, 2) - mh.CadData(Y, 4))
                            End If
                        Else
                            If (mh.CadData(T, 2) >= mh.CadData(Y, 4) - mh.SakuzuGosa And mh.CadData(T, 4) >= mh.CadData(Y, 4) - mh.SakuzuGosa And mh.CadData(T, 2) <= mh.CadData(Y, 2) + mh.SakuzuGosa And mh.CadData(T, 4) <= mh.CadData(Y, 2) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(T, 2) - mh.CadData(T, 4))
                            ElseIf (mh.CadData(Y, 2) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 4) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 2) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 2) + mh.SakuzuGosa) Or (mh.CadData(Y, 2) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 4) >= mh.CadData(T, 2) - mh.SakuzuGosa And mh.CadData(Y, 2) <= mh.CadData(T, 4) + mh.SakuzuGosa And mh.CadData(Y, 4) <= mh.CadData(T, 4) + mh.SakuzuGosa) Then
                                k = k + Math.Abs(mh.CadData(Y, 2) - mh.CadData(Y, 4))
                            End If

                        End If

                    End If

                Next Y

            End If

        Next T
        If n = 0 Then
            mh.TyokaKabeRituY(2) = 0
        Else
            ' Stores the vertical ratio for the 3-against-2 pair.
            mh.TyokaKabeRituY(2) = Fix((k / n) * 100) / 100
        End If

' Reached directly when LineCount is 0, which leaves every ratio at the 0 written at the start.
TEJYUN1:

    End Sub
End Class
