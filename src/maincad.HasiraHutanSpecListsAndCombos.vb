' Fills the column-load (柱負担) and simple-weight (簡易重量) input panels with default texts and combo
' choices taken from ma.ml, and reacts to 柱負担 combo selections by writing the matching load value
' into the paired text box. Each selection handler compares the combo's Text against the same
' ma.ml values that FillHasiraHutanSpecLists adds to the lists, so the two sets must stay in step.
' For roof and solar choices, when ma.mh.屋根軒勾配Chk is True, a base load is scaled by the factor
' shown in Label屋根面積割増係数. After updating the fields, each 柱負担 selection handler may call
' ma.mh.柱負担検討4 to recompute. A separate handler keeps a floor-area ratio label in step with the
' two floor-area boxes.
Imports Microsoft.VisualBasic.PowerPacks

Imports KabeChk6.MainModule

Imports KabeChk6.CommonConst

Imports KabeChk6.ModuleDim

Imports KabeChk6.FreeLayer

Partial Public Class maincad
    Inherits Form

    ''' <summary>
    ''' Sets the default load texts and appends every choice list for both panels. Items.Add
    ''' appends, so calling this a second time on the same form would duplicate each entry. The
    ''' handlers below match on the item text, not on the index, so the order of items only affects
    ''' display.
    ''' </summary>
    Private Sub FillHasiraHutanSpecLists()
        ' These five defaults are plain text copies. The 簡易重量 block further down assigns the same
        ' five ma.ml values to its own boxes.
        Me.Text柱負担床荷重.Text = ma.ml.nff
        Me.Text柱負担床積載1.Text = ma.ml.ncy
        Me.Text柱負担床積載2.Text = ma.ml.nar
        Me.Text柱負担開口部荷重.Text = ma.ml.nfg
        Me.Text柱負担内壁荷重.Text = ma.ml.nfh
        Me.Combo柱負担屋根仕様.Items.Add(ma.ml.mlu)
        Me.Combo柱負担屋根仕様.Items.Add(ma.ml.mlv)
        Me.Combo柱負担屋根仕様.Items.Add(ma.ml.mlw)
        ' Each list ends with an empty item, so the user can pick a blank. The handlers treat a
        ' blank as "nothing chosen" and clear the related load text.
        Me.Combo柱負担屋根仕様.Items.Add("")
        Me.Combo柱負担外壁仕様.Items.Add(ma.ml.mlx)
        Me.Combo柱負担外壁仕様.Items.Add(ma.ml.mly)
        Me.Combo柱負担外壁仕様.Items.Add(ma.ml.mim)
        Me.Combo柱負担外壁仕様.Items.Add(ma.ml.min)
        Me.Combo柱負担外壁仕様.Items.Add(ma.ml.mio)
        Me.Combo柱負担外壁仕様.Items.Add("")
        Me.Combo柱負担太陽光.Items.Add(ma.ml.mlz)
        Me.Combo柱負担太陽光.Items.Add(ma.ml.mma)
        Me.Combo柱負担太陽光.Items.Add(ma.ml.mmb)
        Me.Combo柱負担太陽光.Items.Add("")
        Me.Combo柱負担天井断熱.Items.Add(ma.ml.ndi)
        Me.Combo柱負担天井断熱.Items.Add(ma.ml.ndh)
        Me.Combo柱負担天井断熱.Items.Add("")
        Me.Combo柱負担外壁断熱.Items.Add(ma.ml.ndf)
        ' ndh is the last non-blank choice in both insulation lists. Selecting it in either
        ' handler empties the load box and makes it editable, so the user types the value in.
        Me.Combo柱負担外壁断熱.Items.Add(ma.ml.ndh)
        Me.Combo柱負担外壁断熱.Items.Add("")


        ' From here down to Combo柱負担１階JAS, every grade combo gets the same five ma.ml values in
        ' the same order, followed by a blank. None of these combos has a selection handler in
        ' this class, so adding an entry here needs no matching branch below.
        Me.Combo柱負担２径２階規格1.Items.Add(ma.ml.ndo)
        Me.Combo柱負担２径２階規格1.Items.Add(ma.ml.nds)
        Me.Combo柱負担２径２階規格1.Items.Add(ma.ml.nay)
        Me.Combo柱負担２径２階規格1.Items.Add(ma.ml.ndz)
        Me.Combo柱負担２径２階規格1.Items.Add(ma.ml.ned)
        Me.Combo柱負担２径２階規格1.Items.Add("")

        Me.Combo柱負担２径２階規格2.Items.Add(ma.ml.ndo)
        Me.Combo柱負担２径２階規格2.Items.Add(ma.ml.nds)
        Me.Combo柱負担２径２階規格2.Items.Add(ma.ml.nay)
        Me.Combo柱負担２径２階規格2.Items.Add(ma.ml.ndz)
        Me.Combo柱負担２径２階規格2.Items.Add(ma.ml.ned)
        Me.Combo柱負担２径２階規格2.Items.Add("")

        Me.Combo柱負担２径２階規格3.Items.Add(ma.ml.ndo)
        Me.Combo柱負担２径２階規格3.Items.Add(ma.ml.nds)
        Me.Combo柱負担２径２階規格3.Items.Add(ma.ml.nay)
        Me.Combo柱負担２径２階規格3.Items.Add(ma.ml.ndz)
        Me.Combo柱負担２径２階規格3.Items.Add(ma.ml.ned)
        Me.Combo柱負担２径２階規格3.Items.Add("")

        Me.Combo柱負担２径１階規格1.Items.Add(ma.ml.ndo)
        Me.Combo柱負担２径１階規格1.Items.Add(ma.ml.nds)
        Me.Combo柱負担２径１階規格1.Items.Add(ma.ml.nay)
        Me.Combo柱負担２径１階規格1.Items.Add(ma.ml.ndz)
        Me.Combo柱負担２径１階規格1.Items.Add(ma.ml.ned)
        Me.Combo柱負担２径１階規格1.Items.Add("")

        Me.Combo柱負担２径１階規格2.Items.Add(ma.ml.ndo)
        Me.Combo柱負担２径１階規格2.Items.Add(ma.ml.nds)
        Me.Combo柱負担２径１階規格2.Items.Add(ma.ml.nay)
        Me.Combo柱負担２径１階規格2.Items.Add(ma.ml.ndz)
        Me.Combo柱負担２径１階規格2.Items.Add(ma.ml.ned)
        Me.Combo柱負担２径１階規格2.Items.Add("")

        Me.Combo柱負担２径１階規格3.Items.Add(ma.ml.ndo)
        Me.Combo柱負担２径１階規格3.Items.Add(ma.ml.nds)
        Me.Combo柱負担２径１階規格3.Items.Add(ma.ml.nay)
        Me.Combo柱負担２径１階規格3.Items.Add(ma.ml.ndz)
        Me.Combo柱負担２径１階規格3.Items.Add(ma.ml.ned)
        Me.Combo柱負担２径１階規格3.Items.Add("")


        Me.Combo柱負担３径２階外規格1.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径２階外規格1.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径２階外規格1.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径２階外規格1.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径２階外規格1.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径２階外規格1.Items.Add("")

        Me.Combo柱負担３径２階外規格2.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径２階外規格2.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径２階外規格2.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径２階外規格2.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径２階外規格2.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径２階外規格2.Items.Add("")

        Me.Combo柱負担３径２階外規格3.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径２階外規格3.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径２階外規格3.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径２階外規格3.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径２階外規格3.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径２階外規格3.Items.Add("")

        Me.Combo柱負担３径２階内規格1.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径２階内規格1.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径２階内規格1.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径２階内規格1.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径２階内規格1.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径２階内規格1.Items.Add("")

        Me.Combo柱負担３径２階内規格2.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径２階内規格2.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径２階内規格2.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径２階内規格2.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径２階内規格2.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径２階内規格2.Items.Add("")

        Me.Combo柱負担３径２階内規格3.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径２階内規格3.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径２階内規格3.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径２階内規格3.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径２階内規格3.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径２階内規格3.Items.Add("")


        Me.Combo柱負担３径１階外規格1.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径１階外規格1.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径１階外規格1.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径１階外規格1.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径１階外規格1.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径１階外規格1.Items.Add("")

        Me.Combo柱負担３径１階外規格2.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径１階外規格2.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径１階外規格2.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径１階外規格2.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径１階外規格2.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径１階外規格2.Items.Add("")

        Me.Combo柱負担３径１階外規格3.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径１階外規格3.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径１階外規格3.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径１階外規格3.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径１階外規格3.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径１階外規格3.Items.Add("")

        Me.Combo柱負担３径１階内規格1.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径１階内規格1.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径１階内規格1.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径１階内規格1.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径１階内規格1.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径１階内規格1.Items.Add("")

        Me.Combo柱負担３径１階内規格2.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径１階内規格2.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径１階内規格2.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径１階内規格2.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径１階内規格2.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径１階内規格2.Items.Add("")

        Me.Combo柱負担３径１階内規格3.Items.Add(ma.ml.ndo)
        Me.Combo柱負担３径１階内規格3.Items.Add(ma.ml.nds)
        Me.Combo柱負担３径１階内規格3.Items.Add(ma.ml.nay)
        Me.Combo柱負担３径１階内規格3.Items.Add(ma.ml.ndz)
        Me.Combo柱負担３径１階内規格3.Items.Add(ma.ml.ned)
        Me.Combo柱負担３径１階内規格3.Items.Add("")

        Me.Combo詳細柱負担２階JAS.Items.Add(ma.ml.ndo)
        Me.Combo詳細柱負担２階JAS.Items.Add(ma.ml.nds)
        Me.Combo詳細柱負担２階JAS.Items.Add(ma.ml.nay)
        Me.Combo詳細柱負担２階JAS.Items.Add(ma.ml.ndz)
        Me.Combo詳細柱負担２階JAS.Items.Add(ma.ml.ned)
        Me.Combo詳細柱負担２階JAS.Items.Add("")

        Me.Combo詳細柱負担１階JAS.Items.Add(ma.ml.ndo)
        Me.Combo詳細柱負担１階JAS.Items.Add(ma.ml.nds)
        Me.Combo詳細柱負担１階JAS.Items.Add(ma.ml.nay)
        Me.Combo詳細柱負担１階JAS.Items.Add(ma.ml.ndz)
        Me.Combo詳細柱負担１階JAS.Items.Add(ma.ml.ned)
        Me.Combo詳細柱負担１階JAS.Items.Add("")

        Me.Combo柱負担２階JAS.Items.Add(ma.ml.ndo)
        Me.Combo柱負担２階JAS.Items.Add(ma.ml.nds)
        Me.Combo柱負担２階JAS.Items.Add(ma.ml.nay)
        Me.Combo柱負担２階JAS.Items.Add(ma.ml.ndz)
        Me.Combo柱負担２階JAS.Items.Add(ma.ml.ned)
        Me.Combo柱負担２階JAS.Items.Add("")

        Me.Combo柱負担１階JAS.Items.Add(ma.ml.ndo)
        Me.Combo柱負担１階JAS.Items.Add(ma.ml.nds)
        Me.Combo柱負担１階JAS.Items.Add(ma.ml.nay)
        Me.Combo柱負担１階JAS.Items.Add(ma.ml.ndz)
        Me.Combo柱負担１階JAS.Items.Add(ma.ml.ned)
        Me.Combo柱負担１階JAS.Items.Add("")

        ' The four section-size combos share their own five-value list (myg, myh, myj, myl, myn)
        ' plus a blank, separate from the grade list above.
        Me.Combo詳細柱負担２階断面寸法.Items.Add(ma.ml.myg)
        Me.Combo詳細柱負担２階断面寸法.Items.Add(ma.ml.myh)
        Me.Combo詳細柱負担２階断面寸法.Items.Add(ma.ml.myj)
        Me.Combo詳細柱負担２階断面寸法.Items.Add(ma.ml.myl)
        Me.Combo詳細柱負担２階断面寸法.Items.Add(ma.ml.myn)
        Me.Combo詳細柱負担２階断面寸法.Items.Add("")

        Me.Combo詳細柱負担１階断面寸法.Items.Add(ma.ml.myg)
        Me.Combo詳細柱負担１階断面寸法.Items.Add(ma.ml.myh)
        Me.Combo詳細柱負担１階断面寸法.Items.Add(ma.ml.myj)
        Me.Combo詳細柱負担１階断面寸法.Items.Add(ma.ml.myl)
        Me.Combo詳細柱負担１階断面寸法.Items.Add(ma.ml.myn)
        Me.Combo詳細柱負担１階断面寸法.Items.Add("")


        Me.Combo柱負担２階断面寸法.Items.Add(ma.ml.myg)
        Me.Combo柱負担２階断面寸法.Items.Add(ma.ml.myh)
        Me.Combo柱負担２階断面寸法.Items.Add(ma.ml.myj)
        Me.Combo柱負担２階断面寸法.Items.Add(ma.ml.myl)
        Me.Combo柱負担２階断面寸法.Items.Add(ma.ml.myn)
        Me.Combo柱負担２階断面寸法.Items.Add("")


        Me.Combo柱負担１階断面寸法.Items.Add(ma.ml.myg)
        Me.Combo柱負担１階断面寸法.Items.Add(ma.ml.myh)
        Me.Combo柱負担１階断面寸法.Items.Add(ma.ml.myj)
        Me.Combo柱負担１階断面寸法.Items.Add(ma.ml.myl)
        Me.Combo柱負担１階断面寸法.Items.Add(ma.ml.myn)
        Me.Combo柱負担１階断面寸法.Items.Add("")


        ' The 簡易重量 panel mirrors the 柱負担 defaults and the roof, wall, solar and insulation lists
        ' exactly. A change to one panel's list likely needs the same change to the other.
        Me.Text簡易重量床荷重.Text = ma.ml.nff
        Me.Text簡易重量床積載1.Text = ma.ml.ncy
        Me.Text簡易重量床積載2.Text = ma.ml.nar
        Me.Text簡易重量開口部荷重.Text = ma.ml.nfg
        Me.Text簡易重量内壁荷重.Text = ma.ml.nfh
        Me.Combo簡易重量屋根仕様.Items.Add(ma.ml.mlu)
        Me.Combo簡易重量屋根仕様.Items.Add(ma.ml.mlv)
        Me.Combo簡易重量屋根仕様.Items.Add(ma.ml.mlw)
        Me.Combo簡易重量屋根仕様.Items.Add("")
        Me.Combo簡易重量外壁仕様.Items.Add(ma.ml.mlx)
        Me.Combo簡易重量外壁仕様.Items.Add(ma.ml.mly)
        Me.Combo簡易重量外壁仕様.Items.Add(ma.ml.mim)
        Me.Combo簡易重量外壁仕様.Items.Add(ma.ml.min)
        Me.Combo簡易重量外壁仕様.Items.Add(ma.ml.mio)
        Me.Combo簡易重量外壁仕様.Items.Add("")
        Me.Combo簡易重量太陽光.Items.Add(ma.ml.mlz)
        Me.Combo簡易重量太陽光.Items.Add(ma.ml.mma)
        Me.Combo簡易重量太陽光.Items.Add(ma.ml.mmb)
        Me.Combo簡易重量太陽光.Items.Add("")
        Me.Combo簡易重量天井断熱.Items.Add(ma.ml.ndi)
        Me.Combo簡易重量天井断熱.Items.Add(ma.ml.ndh)
        Me.Combo簡易重量天井断熱.Items.Add("")
        Me.Combo簡易重量外壁断熱.Items.Add(ma.ml.ndf)
        Me.Combo簡易重量外壁断熱.Items.Add(ma.ml.ndh)
        Me.Combo簡易重量外壁断熱.Items.Add("")

    End Sub

    ''' <summary>
    ''' Maps the chosen roof finish to a roof load. Each of the three finishes has a fixed base
    ''' (990, 740 or 500) that is scaled when the pitch option is on, and its own ma.ml fallback
    ''' value when the option is off.
    ''' </summary>
    Private Sub Combo柱負担屋根仕様_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担屋根仕様.SelectedIndexChanged
        Dim kw1 As Single = 0
        Dim kw2 As Single = 0
        Dim kwz As Single = 0

        '屋根勾配計算
        Me.Label柱負担屋根元荷重.Text = ""

        ' A blank choice clears the finish label and the load box. The 元荷重 label was already
        ' cleared just above. A text that matches none of the branches leaves the finish label and
        ' the load box as they were.
        If Me.Combo柱負担屋根仕様.Text = "" Then
            Me.Label柱負担屋根仕上.Text = ""
            Me.Text柱負担屋根荷重.Text = ""

        ElseIf Me.Combo柱負担屋根仕様.Text = ma.ml.mlu Then
            Me.Label柱負担屋根仕上.Text = ma.ml.mlu
            If ma.mh.屋根軒勾配Chk = True Then
                If Val(Me.Label屋根面積割増係数.Text) > 1 Then
                    kwz = Val(Me.Label屋根面積割増係数.Text)
                    kw1 = 990
                    ' Scales the base by the area factor and rounds up to a multiple of 10. Any
                    ' value less than 0.1 of a ten above a multiple is dropped instead of rounded
                    ' up. Example: kwz = 1.05 gives 990 × 1.05 = 1039.5, then 103.95 + 0.9 =
                    ' 104.85, Fix gives 104, and the result is 1040.
                    kw2 = Fix(kw1 * kwz / 10 + 0.9) * 10
                    Me.Text柱負担屋根荷重.Text = kw2
                Else
                    ' The pitch option is on, but the factor read by Val is 1 or less (Val gives 0
                    ' for blank or non-numeric text), so the shared value kfb is used instead of a
                    ' computed one.
                    Me.Text柱負担屋根荷重.Text = ma.ml.kfb
                End If
                Me.Label柱負担屋根元荷重.Text = ma.ml.nam
            Else
                ' With the pitch option off, the load comes straight from a per-finish ma.ml
                ' value, and Label柱負担屋根元荷重 stays blank.
                Me.Text柱負担屋根荷重.Text = ma.ml.nar
            End If

        ElseIf Me.Combo柱負担屋根仕様.Text = ma.ml.mlv Then
            Me.Label柱負担屋根仕上.Text = ma.ml.mlv
            If ma.mh.屋根軒勾配Chk = True Then
                If Val(Me.Label屋根面積割増係数.Text) > 1 Then
                    kwz = Val(Me.Label屋根面積割増係数.Text)
                    kw1 = 740
                    kw2 = Fix(kw1 * kwz / 10 + 0.9) * 10
                    Me.Text柱負担屋根荷重.Text = kw2
                Else
                    Me.Text柱負担屋根荷重.Text = ma.ml.kfb
                End If
                Me.Label柱負担屋根元荷重.Text = ma.ml.nan
            Else
                Me.Text柱負担屋根荷重.Text = ma.ml.nas
            End If

        ElseIf Me.Combo柱負担屋根仕様.Text = ma.ml.mlw Then
            Me.Label柱負担屋根仕上.Text = ma.ml.mlw
            If ma.mh.屋根軒勾配Chk = True Then
                If Val(Me.Label屋根面積割増係数.Text) > 1 Then
                    kwz = Val(Me.Label屋根面積割増係数.Text)
                    kw1 = 500
                    kw2 = Fix(kw1 * kwz / 10 + 0.9) * 10
                    Me.Text柱負担屋根荷重.Text = kw2
                Else
                    Me.Text柱負担屋根荷重.Text = ma.ml.kfb
                End If
                Me.Label柱負担屋根元荷重.Text = ma.ml.nao
            Else
                Me.Text柱負担屋根荷重.Text = ma.ml.nat
            End If
        End If

        '-------------------------------------------------------------------------------
        If ma.mh.建物重量選択3Chk = 3 Then
        Else
            ' Recalculation runs only when 建物重量選択3Chk is not 3 and AutoCalcRunning is False. Every selection
            ' handler here ends with this same gate.
            If Me.AutoCalcRunning = False Then ma.mh.柱負担検討4()
        End If

    End Sub
    ''' <summary>
    ''' Sets the wall finish label and the wall load from a fixed ma.ml value per finish, with no
    ''' pitch scaling. The per-floor wall load labels are cleared first on every change, whichever
    ''' branch runs.
    ''' </summary>
    Private Sub Combo柱負担外壁仕様_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担外壁仕様.SelectedIndexChanged
        '柱梁伏図外壁仕上生産モジュール
        Me.Label柱負担外壁荷重１階.Text = ""
        Me.Label柱負担外壁荷重２階.Text = ""

        If Me.Combo柱負担外壁仕様.Text = "" Then
            Me.Label柱負担外壁仕上.Text = ""
            Me.Text柱負担外壁荷重.Text = ""
        ElseIf Me.Combo柱負担外壁仕様.Text = ma.ml.mlx Then
            Me.Label柱負担外壁仕上.Text = ma.ml.mlx
            Me.Text柱負担外壁荷重.Text = ma.ml.nas
        ElseIf Me.Combo柱負担外壁仕様.Text = ma.ml.mly Then
            Me.Label柱負担外壁仕上.Text = ma.ml.mly
            Me.Text柱負担外壁荷重.Text = ma.ml.ndk
        ElseIf Me.Combo柱負担外壁仕様.Text = ma.ml.mim Then
            Me.Label柱負担外壁仕上.Text = ma.ml.mim
            Me.Text柱負担外壁荷重.Text = ma.ml.ncy
        ElseIf Me.Combo柱負担外壁仕様.Text = ma.ml.min Then
            Me.Label柱負担外壁仕上.Text = ma.ml.min
            Me.Text柱負担外壁荷重.Text = ma.ml.ndl
        ElseIf Me.Combo柱負担外壁仕様.Text = ma.ml.mio Then
            Me.Label柱負担外壁仕上.Text = ma.ml.mio
            Me.Text柱負担外壁荷重.Text = ma.ml.ndm
        End If

        If ma.mh.建物重量選択3Chk = 3 Then
        Else
            If Me.AutoCalcRunning = False Then ma.mh.柱負担検討4()
        End If


    End Sub
    ''' <summary>
    ''' Maps the solar-panel choice to a load. Only the mma choice is scaled by the roof area
    ''' factor. The mlz choice always takes kfb, and the mmb choice leaves the box empty for manual
    ''' entry.
    ''' </summary>
    Private Sub Combo柱負担太陽光_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担太陽光.SelectedIndexChanged
        Dim kw1 As Single = 0
        Dim kw2 As Single = 0
        Dim kwz As Single = 0

        '-------------------------------------------------------------------------------
        Me.Label柱負担太陽Ｐ元荷重.Text = ""
        ' ReadOnly is reset to True on every change, so the box becomes editable again only when
        ' the mmb branch below reopens it.
        Me.Text柱負担太陽Ｐ荷重.ReadOnly = True
        If Me.Combo柱負担太陽光.Text = "" Then
            Me.Text柱負担太陽Ｐ荷重.Text = ""

        ElseIf Me.Combo柱負担太陽光.Text = ma.ml.mlz Then
            ' The mlz choice takes kfb whatever the pitch setting or area factor is.
            Me.Text柱負担太陽Ｐ荷重.Text = ma.ml.kfb

        ElseIf Me.Combo柱負担太陽光.Text = ma.ml.mma Then
            If ma.mh.屋根軒勾配Chk = True Then
                If Val(Me.Label屋根面積割増係数.Text) > 1 Then
                    kwz = Val(Me.Label屋根面積割増係数.Text)
                    kw1 = 200
                    ' Uses the same rounding as the roof loads, with a base of 200. Example: kwz =
                    ' 1.12 gives 224, then 22.4 + 0.9 = 23.3, Fix gives 23, and the result is 230.
                    kw2 = Fix(kw1 * kwz / 10 + 0.9) * 10
                    Me.Text柱負担太陽Ｐ荷重.Text = kw2
                Else
                    Me.Text柱負担太陽Ｐ荷重.Text = ma.ml.kfb
                End If
                Me.Label柱負担太陽Ｐ元荷重.Text = ma.ml.nap
            Else
                Me.Text柱負担太陽Ｐ荷重.Text = ma.ml.nau
            End If
        ElseIf Me.Combo柱負担太陽光.Text = ma.ml.mmb Then
            ' Empties the box and unlocks it, so the user types the solar load in directly.
            Me.Text柱負担太陽Ｐ荷重.Text = ""
            Me.Text柱負担太陽Ｐ荷重.ReadOnly = False
        End If

        If ma.mh.建物重量選択3Chk = 3 Then
        Else
            If Me.AutoCalcRunning = False Then ma.mh.柱負担検討4()
        End If


    End Sub

    ''' <summary>
    ''' Uses the same pattern as the solar handler. The box is locked on each change, filled with
    ''' ndj for ndi, and left empty and unlocked for ndh.
    ''' </summary>
    Private Sub Combo柱負担天井断熱_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担天井断熱.SelectedIndexChanged
        '-------------------------------------------------------------------------------
        Me.Text柱負担天井断熱荷重.ReadOnly = True
        ' A blank choice empties the load box and leaves it read-only.
        If Me.Combo柱負担天井断熱.Text = "" Then
            Me.Text柱負担天井断熱荷重.Text = ""
        ElseIf Me.Combo柱負担天井断熱.Text = ma.ml.ndi Then
            Me.Text柱負担天井断熱荷重.Text = ma.ml.ndj
        ElseIf Me.Combo柱負担天井断熱.Text = ma.ml.ndh Then
            Me.Text柱負担天井断熱荷重.Text = ""
            Me.Text柱負担天井断熱荷重.ReadOnly = False
        End If

        If ma.mh.建物重量選択3Chk = 3 Then
        Else
            If Me.AutoCalcRunning = False Then ma.mh.柱負担検討4()
        End If

    End Sub

    ''' <summary>
    ''' Clears the per-floor wall-insulation labels and then sets the wall insulation load: ndg for
    ''' ndf, or an empty editable box for ndh.
    ''' </summary>
    Private Sub Combo柱負担外壁断熱_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo柱負担外壁断熱.SelectedIndexChanged
        Me.Label柱負担壁断熱荷重１階.Text = ""
        Me.Label柱負担壁断熱荷重２階.Text = ""

        '-------------------------------------------------------------------------------
        Me.Text柱負担壁断熱荷重.ReadOnly = True
        If Me.Combo柱負担外壁断熱.Text = "" Then
            Me.Text柱負担壁断熱荷重.Text = ""
        ElseIf Me.Combo柱負担外壁断熱.Text = ma.ml.ndf Then
            Me.Text柱負担壁断熱荷重.Text = ma.ml.ndg
        ElseIf Me.Combo柱負担外壁断熱.Text = ma.ml.ndh Then
            Me.Text柱負担壁断熱荷重.Text = ""
            Me.Text柱負担壁断熱荷重.ReadOnly = False
        End If

        If ma.mh.建物重量選択3Chk = 3 Then
        Else
            If Me.AutoCalcRunning = False Then ma.mh.柱負担検討4()
        End If

    End Sub

    ''' <summary>
    ''' Handles edits in both floor-area boxes and keeps the 2nd-to-1st floor area ratio label
    ''' current.
    ''' </summary>
    Private Sub Text柱負担１階床面積_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text柱負担２階床面積.TextChanged, Text柱負担１階床面積.TextChanged
        ' Kaidate 0 blanks the ratio. For any Kaidate other than 0 or 1, the label is left
        ' unchanged.
        If ma.mh.Kaidate = 0 Then
            Me.Label柱負担床面積比.Text = ""
        ElseIf ma.mh.Kaidate = 1 Then
            ' The ratio is computed only when both boxes hold text. A box with non-numeric text
            ' passes this check, and Val reads it as 0.
            If Me.Text柱負担１階床面積.Text = "" Or Me.Text柱負担２階床面積.Text = "" Then
                Me.Label柱負担床面積比.Text = ""
            Else
                ' Truncates the ratio to three decimals and does not round it. Example: 50 / 60 =
                ' 0.8333…, × 1000 = 833.3, Fix gives 833, so the label shows 0.833.
                Me.Label柱負担床面積比.Text = Fix(Val(Me.Text柱負担２階床面積.Text) / Val(Me.Text柱負担１階床面積.Text) * 1000) / 1000
            End If
        End If
    End Sub

End Class
