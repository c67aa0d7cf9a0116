' Computes truncated X-direction and Y-direction areas for up to three floors from the extents and
' dimension table held in mh, then writes them to six labels. Floors are worked top down (3, then
' 2, then 1), because each lower floor's area starts from the area of the floor above minus that
' floor's triangle term kept in K3MenX/K3MenY. The value of mh.WKaidate decides which upper floors
' are tried: 0 skips floors 2 and 3, 1 skips floor 3, and any other value tries both. A floor is
' computed only when its X and Y extents both differ from zero.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.VisualBasic.PowerPacks
Imports KabeChk6.ma


Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    '（計算手計算書形式）
    Private Sub CalcKaniMitukeMenseki()
        ' Triangle terms per floor, indexed 0 to 3 like the mh area arrays; index 0 is cleared but
        ' never set.
        Dim K3MenX(3) As Object
        Dim K3MenY(3) As Object '各階の三角面積Y 等々
        Dim Ka_X As Integer

        ' The group boxes show only when floor 1 has a nonzero extent on both axes; otherwise
        ' floor 1's areas also stay 0 below.
        If ((mh.MaxWidthX1(1) - mh.MaxWidthX2(1)) <> 0) And ((mh.MaxWidthY1(1) - mh.MaxWidthY2(1)) <> 0) Then

            GroupBox19.Visible = True
            GroupBox20.Visible = True
        Else

            GroupBox19.Visible = False
            GroupBox20.Visible = False


        End If

        '各階ごとに
        '三角の面積を求める

        For Ka_X = 0 To 3

            ' Clearing every slot first means a skipped floor adds 0 to the floors below it, and
            ' its label shows zero.
            mh.KaniMitukeMensekiY(Ka_X) = 0
            mh.KaniMitukeMensekiX(Ka_X) = 0

            K3MenY(Ka_X) = 0
            K3MenX(Ka_X) = 0

        Next

        '基礎なし
        If mh.WKaidate = 0 Then

        Else
            '基礎有り
            If mh.WKaidate = 1 Then

            Else
                '束立て
                If mh.WKaidate = 2 Then

                End If


                ' Each value is the late-bound Math method named by ml.Ґ() applied to the extent
                ' difference, times an effective height, then divided by 10000, truncated with Fix
                ' and divided by 100. For example, 123456789 becomes 12345.6789, then 12345, then
                ' 123.45. For floor 3 the height is KakuSunpo(2,1)+KakuSunpo(2,2) less all three
                ' KakuSunpo(n,0) values and 1350, and KakuSunpo(2,2)*KakuSunpo(2,3) is added
                ' before scaling.
                If ((mh.MaxWidthX1(3) - mh.MaxWidthX2(3)) <> 0) And ((mh.MaxWidthY1(3) - mh.MaxWidthY2(3)) <> 0) Then
                    '３階

                    mh.KaniMitukeMensekiY(3) = Fix((NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthX2(3) - mh.MaxWidthX1(3)}, Nothing, Nothing, Nothing) * ((((mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - mh.KakuSunpo(2, 0) - 1350)) + mh.KakuSunpo(2, 2) * mh.KakuSunpo(2, 3)) / 10000) / 100

                    ' X uses the Y extent and Y uses the X extent, so each direction's area comes
                    ' from the width along the other axis.
                    mh.KaniMitukeMensekiX(3) = Fix((NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthY2(3) - mh.MaxWidthY1(3)}, Nothing, Nothing, Nothing) * ((((mh.KakuSunpo(2, 1) + mh.KakuSunpo(2, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - mh.KakuSunpo(2, 0) - 1350)) + mh.KakuSunpo(2, 2) * mh.KakuSunpo(2, 3)) / 10000) / 100

                    ' The triangle term takes its height from row 1 of KakuSunpo and adds no extra
                    ' product; floor 2 subtracts it.
                    K3MenY(3) = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthX2(3) - mh.MaxWidthX1(3)}, Nothing, Nothing, Nothing) * (((mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - mh.KakuSunpo(2, 0) - 1350) / 10000) / 100

                    K3MenX(3) = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthY2(3) - mh.MaxWidthY1(3)}, Nothing, Nothing, Nothing) * (((mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - mh.KakuSunpo(2, 0) - 1350) / 10000) / 100

                End If
            End If

            ' Floor 2 starts from floor 3's area minus floor 3's triangle term, then adds its own
            ' value, whose height subtracts only KakuSunpo(0,0) and KakuSunpo(1,0).
            If ((mh.MaxWidthX1(2) - mh.MaxWidthX2(2)) <> 0) And ((mh.MaxWidthY1(2) - mh.MaxWidthY2(2)) <> 0) Then
                '２階
                mh.KaniMitukeMensekiY(2) = _
                mh.KaniMitukeMensekiY(3) - K3MenY(3) + (Fix((NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthX2(2) - mh.MaxWidthX1(2)}, Nothing, Nothing, Nothing) * ((((mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - 1350)) + mh.KakuSunpo(1, 2) * mh.KakuSunpo(1, 3)) / 10000) / 100)

                mh.KaniMitukeMensekiX(2) = _
                mh.KaniMitukeMensekiX(3) - K3MenX(3) + (Fix((NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthY2(2) - mh.MaxWidthY1(2)}, Nothing, Nothing, Nothing) * ((((mh.KakuSunpo(1, 1) + mh.KakuSunpo(1, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - 1350)) + mh.KakuSunpo(1, 2) * mh.KakuSunpo(1, 3)) / 10000) / 100)

                '三角面積
                K3MenY(2) = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthX2(2) - mh.MaxWidthX1(2)}, Nothing, Nothing, Nothing) * (((mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - 1350) / 10000) / 100

                ' Floor 2's triangle term uses row 0 heights and is subtracted when floor 1 is
                ' computed.
                K3MenX(2) = Fix(NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthY2(2) - mh.MaxWidthY1(2)}, Nothing, Nothing, Nothing) * (((mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)) - mh.KakuSunpo(0, 0)) - mh.KakuSunpo(1, 0) - 1350) / 10000) / 100


            End If
        End If


        ' Floor 1 runs whatever WKaidate is, carrying floor 2's area minus K3MenX(2)/K3MenY(2);
        ' its height subtracts only KakuSunpo(0,0) and 1350.
        If ((mh.MaxWidthX1(1) - mh.MaxWidthX2(1)) <> 0) And ((mh.MaxWidthY1(1) - mh.MaxWidthY2(1)) <> 0) Then
            '１階

            mh.KaniMitukeMensekiY(1) = _
             mh.KaniMitukeMensekiY(2) - K3MenY(2) + (Fix((NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthX2(1) - mh.MaxWidthX1(1)}, Nothing, Nothing, Nothing) * (((mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)) - mh.KakuSunpo(0, 0)) - 1350) + mh.KakuSunpo(0, 2) * mh.KakuSunpo(0, 3)) / 10000) / 100)

            mh.KaniMitukeMensekiX(1) = _
            mh.KaniMitukeMensekiX(2) - K3MenX(2) + (Fix((NewLateBinding.LateGet(Nothing, GetType(Math), ml.Ґ(), New Object() {mh.MaxWidthY2(1) - mh.MaxWidthY1(1)}, Nothing, Nothing, Nothing) * (((mh.KakuSunpo(0, 1) + mh.KakuSunpo(0, 2)) - mh.KakuSunpo(0, 0)) - 1350) + mh.KakuSunpo(0, 2) * mh.KakuSunpo(0, 3)) / 10000) / 100)

        End If

        ' All six labels use the ml.kfa format, so a floor that was skipped shows its formatted
        ' zero.
        Label簡易１階Ｘ面積.Text = Format(mh.KaniMitukeMensekiX(1), ml.kfa)

        Label簡易１階Ｙ面積.Text = Format(mh.KaniMitukeMensekiY(1), ml.kfa)

        Label簡易２階Ｘ面積.Text = Format(mh.KaniMitukeMensekiX(2), ml.kfa)

        Label簡易２階Ｙ面積.Text = Format(mh.KaniMitukeMensekiY(2), ml.kfa)

        Label簡易３階Ｘ面積.Text = Format(mh.KaniMitukeMensekiX(3), ml.kfa)

        Label簡易３階Ｙ面積.Text = Format(mh.KaniMitukeMensekiY(3), ml.kfa)

    End Sub

End Class
