' Stand-in for the program's hidden string table ma.ml, which the project does not hold.
' Each member the code calls answers String.Empty: nothing here decodes, guesses or spells
' out a hidden value.
Namespace Global.ma

    Public Module ml

        Public Function aki1() As String
            Return String.Empty
        End Function
        Public Function akinasi() As String
            Return String.Empty
        End Function
        Public Function ApplicationName() As String
            Return String.Empty
        End Function
        Public Function AppName4() As String
            Return String.Empty
        End Function
        Public Function areaFormat() As String
            Return String.Empty
        End Function
        Public Function ATACho() As String
            Return String.Empty
        End Function
        Public Function attent14() As String
            Return String.Empty
        End Function
        Public Function attent17() As String
            Return String.Empty
        End Function
        Public Function attent9() As String
            Return String.Empty
        End Function
        Public Function Beta階高計算表に前回入力分がある場合は入力済みとなります() As String
            Return String.Empty
        End Function
        Public Function Beta階高計算表は操作手順のように操作してください() As String
            Return String.Empty
        End Function
        Public Function bnBak() As String
            Return String.Empty
        End Function
        Public Function BottomSectionRate() As String
            Return String.Empty
        End Function
        Public Function BraceName30() As String
            Return String.Empty
        End Function
        Public Function BraceName30Double() As String
            Return String.Empty
        End Function
        Public Function BraceName45() As String
            Return String.Empty
        End Function
        Public Function BraceName45Double() As String
            Return String.Empty
        End Function
        Public Function BraceName90() As String
            Return String.Empty
        End Function
        Public Function BraceName90Double() As String
            Return String.Empty
        End Function
        Public Function britcv() As String
            Return String.Empty
        End Function
        Public Function CadMainTitle() As String
            Return String.Empty
        End Function
        Public Function CAPTION_ALL() As String
            Return String.Empty
        End Function
        Public Function CAPTION_ALL1() As String
            Return String.Empty
        End Function
        Public Function cd() As String
            Return String.Empty
        End Function
        Public Function ce() As String
            Return String.Empty
        End Function
        Public Function Check0344() As String
            Return String.Empty
        End Function
        Public Function Check0345() As String
            Return String.Empty
        End Function
        Public Function Check0715() As String
            Return String.Empty
        End Function
        Public Function ckmini() As String
            Return String.Empty
        End Function
        Public Function ckmse() As String
            Return String.Empty
        End Function
        Public Function ColumnRate() As String
            Return String.Empty
        End Function
        Public Function ConfirmAttic() As String
            Return String.Empty
        End Function
        Public Function ConfirmBalcony() As String
            Return String.Empty
        End Function
        Public Function ConfirmDeleteWallLines() As String
            Return String.Empty
        End Function
        Public Function ConfirmFloorFinish1() As String
            Return String.Empty
        End Function
        Public Function ConfirmFloorFinish2() As String
            Return String.Empty
        End Function
        Public Function ConfirmInnerWallFinish1() As String
            Return String.Empty
        End Function
        Public Function ConfirmInnerWallFinish2() As String
            Return String.Empty
        End Function
        Public Function ConfirmInnerWallOpening() As String
            Return String.Empty
        End Function
        Public Function ConfirmOuterWallExtra() As String
            Return String.Empty
        End Function
        Public Function ConfirmOuterWallFinish1() As String
            Return String.Empty
        End Function
        Public Function ConfirmOuterWallFinish2() As String
            Return String.Empty
        End Function
        Public Function ConfirmOuterWallFinish3() As String
            Return String.Empty
        End Function
        Public Function ConfirmOuterWallOpening() As String
            Return String.Empty
        End Function
        Public Function ConfirmRoofFinish1() As String
            Return String.Empty
        End Function
        Public Function ConfirmRoofFinish2() As String
            Return String.Empty
        End Function
        Public Function ConfirmRoofFinish3() As String
            Return String.Empty
        End Function
        Public Function ConfirmRoofFinish4() As String
            Return String.Empty
        End Function
        Public Function ConfirmSimpleFoundation() As String
            Return String.Empty
        End Function
        Public Function ConvCROCOLOR7() As String
            Return String.Empty
        End Function
        Public Function ConvCROCOORD20() As String
            Return String.Empty
        End Function
        Public Function ConvCROCOORD21() As String
            Return String.Empty
        End Function
        Public Function ConvCROCOORD_10() As String
            Return String.Empty
        End Function
        Public Function ConvCROCOORD_11() As String
            Return String.Empty
        End Function
        Public Function ConvCROCOORD_CLOSE() As String
            Return String.Empty
        End Function
        Public Function ConvCROFLAGS() As String
            Return String.Empty
        End Function
        Public Function ConvCROGROUPCODE() As String
            Return String.Empty
        End Function
        Public Function ConvCROLAYER() As String
            Return String.Empty
        End Function
        Public Function ConvCROLINE() As String
            Return String.Empty
        End Function
        Public Function ConvLAYER0() As String
            Return String.Empty
        End Function
        Public Function DATAKAKUCHO1() As String
            Return String.Empty
        End Function
        Public Function DATAKAKUCHO2() As String
            Return String.Empty
        End Function
        Public Function DATAYEN() As String
            Return String.Empty
        End Function
        Public Function Depth() As String
            Return String.Empty
        End Function
        Public Function DF壁率比面積OFF() As String
            Return String.Empty
        End Function
        Public Function DF壁率比面積ON() As String
            Return String.Empty
        End Function
        Public Function DF床面積OFF() As String
            Return String.Empty
        End Function
        Public Function DF床面積ON() As String
            Return String.Empty
        End Function
        Public Function div() As String
            Return String.Empty
        End Function
        Public Function EarthquakeMessage() As String
            Return String.Empty
        End Function
        Public Function ErM470() As String
            Return String.Empty
        End Function
        Public Function ErM471() As String
            Return String.Empty
        End Function
        Public Function ErM472() As String
            Return String.Empty
        End Function
        Public Function ErM473() As String
            Return String.Empty
        End Function
        Public Function ErM474() As String
            Return String.Empty
        End Function
        Public Function ErM475() As String
            Return String.Empty
        End Function
        Public Function ErM476() As String
            Return String.Empty
        End Function
        Public Function ErM477() As String
            Return String.Empty
        End Function
        Public Function ErM478() As String
            Return String.Empty
        End Function
        Public Function ErM479() As String
            Return String.Empty
        End Function
        Public Function ErM47A() As String
            Return String.Empty
        End Function
        Public Function ErM47C() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage02() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage05() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage06() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage07() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage08() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage09() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage11() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage13() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage13_2() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage14() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage15() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage17() As String
            Return String.Empty
        End Function
        Public Function ErrorMessage25() As String
            Return String.Empty
        End Function
        Public Function ErT530() As String
            Return String.Empty
        End Function
        Public Function ErT601() As String
            Return String.Empty
        End Function
        Public Function ErT910() As String
            Return String.Empty
        End Function
        Public Function EXCHANGENAME1() As String
            Return String.Empty
        End Function
        Public Function EXCHANGENAME2() As String
            Return String.Empty
        End Function
        Public Function ExcludeLabel() As String
            Return String.Empty
        End Function
        Public Function F24() As String
            Return String.Empty
        End Function
        Public Function F25() As String
            Return String.Empty
        End Function
        Public Function F26() As String
            Return String.Empty
        End Function
        Public Function FieldSeparator() As String
            Return String.Empty
        End Function
        Public Function FILEKAKUCHK() As String
            Return String.Empty
        End Function
        Public Function FILESAVELOCK() As String
            Return String.Empty
        End Function
        Public Function flInputShi() As String
            Return String.Empty
        End Function
        Public Function flSelectSoudan() As String
            Return String.Empty
        End Function
        Public Function FMT() As String
            Return String.Empty
        End Function
        Public Function Font() As String
            Return String.Empty
        End Function
        Public Function fontmeirio() As String
            Return String.Empty
        End Function
        Public Function FontName() As String
            Return String.Empty
        End Function
        Public Function FORMAT_kN() As String
            Return String.Empty
        End Function
        Public Function FORMAT_kN_m2() As String
            Return String.Empty
        End Function
        Public Function FOZONMOJI() As String
            Return String.Empty
        End Function
        Public Function FOZONMOJI2() As String
            Return String.Empty
        End Function
        Public Function get_1() As String
            Return String.Empty
        End Function
        Public Function get_2() As String
            Return String.Empty
        End Function
        Public Function get_3() As String
            Return String.Empty
        End Function
        Public Function get_fomat() As String
            Return String.Empty
        End Function
        Public Function get_ichi() As String
            Return String.Empty
        End Function
        Public Function get_ichibu() As String
            Return String.Empty
        End Function
        Public Function get_info() As String
            Return String.Empty
        End Function
        Public Function get_insatuho() As String
            Return String.Empty
        End Function
        Public Function get_insatuhojika() As String
            Return String.Empty
        End Function
        Public Function get_kabeeyh() As String
            Return String.Empty
        End Function
        Public Function get_khoka4() As String
            Return String.Empty
        End Function
        Public Function get_kkho4() As String
            Return String.Empty
        End Function
        Public Function get_mada() As String
            Return String.Empty
        End Function
        Public Function get_mincho() As String
            Return String.Empty
        End Function
        Public Function get_nasi() As String
            Return String.Empty
        End Function
        Public Function get_note() As String
            Return String.Empty
        End Function
        Public Function get_sinndan() As String
            Return String.Empty
        End Function
        Public Function get_syuturyoku() As String
            Return String.Empty
        End Function
        Public Function get_tokusyukabe() As String
            Return String.Empty
        End Function
        Public Function get_toolstripitem() As String
            Return String.Empty
        End Function
        Public Function get_toolstripname() As String
            Return String.Empty
        End Function
        Public Function get_topgothic() As String
            Return String.Empty
        End Function
        Public Function get_水1() As String
            Return String.Empty
        End Function
        Public Function get_水2() As String
            Return String.Empty
        End Function
        Public Function get_水3() As String
            Return String.Empty
        End Function
        Public Function get_直下率説明() As String
            Return String.Empty
        End Function
        Public Function get_Ｋ2_印刷が異常中かもしれません() As String
            Return String.Empty
        End Function
        Public Function get_Ｋ2_印刷データがありません() As String
            Return String.Empty
        End Function
        Public Function get_Ｘ1階耐力壁量不足します() As String
            Return String.Empty
        End Function
        Public Function get_Ｘ2階耐力壁量不足します() As String
            Return String.Empty
        End Function
        Public Function get_Ｙ1階耐力壁量不足します() As String
            Return String.Empty
        End Function
        Public Function get_Ｙ2階耐力壁量不足します() As String
            Return String.Empty
        End Function
        Public Function GetFontName() As String
            Return String.Empty
        End Function
        Public Function GetGothic() As String
            Return String.Empty
        End Function
        Public Function gkj15() As String
            Return String.Empty
        End Function
        Public Function gkj16() As String
            Return String.Empty
        End Function
        Public Function gkj17() As String
            Return String.Empty
        End Function
        Public Function gkj18() As String
            Return String.Empty
        End Function
        Public Function gkj19() As String
            Return String.Empty
        End Function
        Public Function gkj20() As String
            Return String.Empty
        End Function
        Public Function gkj33() As String
            Return String.Empty
        End Function
        Public Function gkj34() As String
            Return String.Empty
        End Function
        Public Function gkj35() As String
            Return String.Empty
        End Function
        Public Function gkj36() As String
            Return String.Empty
        End Function
        Public Function gkj37() As String
            Return String.Empty
        End Function
        Public Function gkj38() As String
            Return String.Empty
        End Function
        Public Function GW4T_SetBack_TyousetuKahiMemo1() As String
            Return String.Empty
        End Function
        Public Function H01() As String
            Return String.Empty
        End Function
        Public Function H02() As String
            Return String.Empty
        End Function
        Public Function H03() As String
            Return String.Empty
        End Function
        Public Function H04() As String
            Return String.Empty
        End Function
        Public Function H05() As String
            Return String.Empty
        End Function
        Public Function HanteiMoji() As String
            Return String.Empty
        End Function
        Public Function HasiraK0() As String
            Return String.Empty
        End Function
        Public Function HeimenMark() As String
            Return String.Empty
        End Function
        Public Function HENKO() As String
            Return String.Empty
        End Function
        Public Function HENKO_KABE() As String
            Return String.Empty
        End Function
        Public Function HENKOROOT() As String
            Return String.Empty
        End Function
        Public Function HosoKabe24() As String
            Return String.Empty
        End Function
        Public Function HosoKabe26() As String
            Return String.Empty
        End Function
        Public Function HosoKabe4() As String
            Return String.Empty
        End Function
        Public Function HosoKabe8() As String
            Return String.Empty
        End Function
        Public Function HSep() As String
            Return String.Empty
        End Function
        Public Function hunokh() As String
            Return String.Empty
        End Function
        Public Function iekazuvbcrlfvbcrlf() As String
            Return String.Empty
        End Function
        Public Function InfoCaption() As String
            Return String.Empty
        End Function
        Public Function ini_oomessage() As String
            Return String.Empty
        End Function
        Public Function INIFILE() As String
            Return String.Empty
        End Function
        Public Function ishiki0() As String
            Return String.Empty
        End Function
        Public Function ishiki1_1() As String
            Return String.Empty
        End Function
        Public Function ishiki1_2() As String
            Return String.Empty
        End Function
        Public Function ishiki2_1() As String
            Return String.Empty
        End Function
        Public Function ishiki2_2() As String
            Return String.Empty
        End Function
        Public Function ishiki2_3() As String
            Return String.Empty
        End Function
        Public Function ishiki2_4() As String
            Return String.Empty
        End Function
        Public Function ishiki3_1() As String
            Return String.Empty
        End Function
        Public Function ishiki3_2() As String
            Return String.Empty
        End Function
        Public Function ishiki3_3() As String
            Return String.Empty
        End Function
        Public Function ishiki3_4() As String
            Return String.Empty
        End Function
        Public Function ishiki4_1() As String
            Return String.Empty
        End Function
        Public Function ishiki4_2() As String
            Return String.Empty
        End Function
        Public Function ja1() As String
            Return String.Empty
        End Function
        Public Function ja3() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_BW() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_KK() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_MS() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_OT() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_W() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_WX() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_X() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_XY() As String
            Return String.Empty
        End Function
        Public Function K_ITHKW_Y() As String
            Return String.Empty
        End Function
        Public Function K_TUKARITU() As String
            Return String.Empty
        End Function
        Public Function kaabeshiyou() As String
            Return String.Empty
        End Function
        Public Function KabeColorRemarks() As String
            Return String.Empty
        End Function
        Public Function KabeDirections() As String
            Return String.Empty
        End Function
        Public Function KabeForm1() As String
            Return String.Empty
        End Function
        Public Function kabeshiyou1() As String
            Return String.Empty
        End Function
        Public Function kabeshiyou2() As String
            Return String.Empty
        End Function
        Public Function kabeshiyou3() As String
            Return String.Empty
        End Function
        Public Function kabeshiyou4() As String
            Return String.Empty
        End Function
        Public Function kabeshiyou5() As String
            Return String.Empty
        End Function
        Public Function Kaminama() As String
            Return String.Empty
        End Function
        Public Function Kamisa() As String
            Return String.Empty
        End Function
        Public Function KanaKigou() As String
            Return String.Empty
        End Function
        Public Function KekkaShowHyoujiMaru() As String
            Return String.Empty
        End Function
        Public Function kfa() As String
            Return String.Empty
        End Function
        Public Function kfb() As String
            Return String.Empty
        End Function
        Public Function kfc() As String
            Return String.Empty
        End Function
        Public Function kfd() As String
            Return String.Empty
        End Function
        Public Function kfe() As String
            Return String.Empty
        End Function
        Public Function kff() As String
            Return String.Empty
        End Function
        Public Function kfm() As String
            Return String.Empty
        End Function
        Public Function kfs() As String
            Return String.Empty
        End Function
        Public Function kfw() As String
            Return String.Empty
        End Function
        Public Function kfx() As String
            Return String.Empty
        End Function
        Public Function kfz() As String
            Return String.Empty
        End Function
        Public Function kgg() As String
            Return String.Empty
        End Function
        Public Function kgh() As String
            Return String.Empty
        End Function
        Public Function kgi() As String
            Return String.Empty
        End Function
        Public Function kgl() As String
            Return String.Empty
        End Function
        Public Function kgm() As String
            Return String.Empty
        End Function
        Public Function kgo() As String
            Return String.Empty
        End Function
        Public Function kgq() As String
            Return String.Empty
        End Function
        Public Function kgr() As String
            Return String.Empty
        End Function
        Public Function kgs() As String
            Return String.Empty
        End Function
        Public Function kgt() As String
            Return String.Empty
        End Function
        Public Function kgu() As String
            Return String.Empty
        End Function
        Public Function kgv() As String
            Return String.Empty
        End Function
        Public Function khh() As String
            Return String.Empty
        End Function
        Public Function khk() As String
            Return String.Empty
        End Function
        Public Function khl() As String
            Return String.Empty
        End Function
        Public Function khm() As String
            Return String.Empty
        End Function
        Public Function khn() As String
            Return String.Empty
        End Function
        Public Function kho() As String
            Return String.Empty
        End Function
        Public Function khp() As String
            Return String.Empty
        End Function
        Public Function khq() As String
            Return String.Empty
        End Function
        Public Function khr() As String
            Return String.Empty
        End Function
        Public Function khs() As String
            Return String.Empty
        End Function
        Public Function kht() As String
            Return String.Empty
        End Function
        Public Function khu() As String
            Return String.Empty
        End Function
        Public Function khv() As String
            Return String.Empty
        End Function
        Public Function khw() As String
            Return String.Empty
        End Function
        Public Function khx() As String
            Return String.Empty
        End Function
        Public Function khy() As String
            Return String.Empty
        End Function
        Public Function khz() As String
            Return String.Empty
        End Function
        Public Function kia() As String
            Return String.Empty
        End Function
        Public Function kib() As String
            Return String.Empty
        End Function
        Public Function kic() As String
            Return String.Empty
        End Function
        Public Function kid() As String
            Return String.Empty
        End Function
        Public Function kie() As String
            Return String.Empty
        End Function
        Public Function kif() As String
            Return String.Empty
        End Function
        Public Function kig() As String
            Return String.Empty
        End Function
        Public Function kih() As String
            Return String.Empty
        End Function
        Public Function KIHONMAGVIEW() As String
            Return String.Empty
        End Function
        Public Function kii() As String
            Return String.Empty
        End Function
        Public Function kij() As String
            Return String.Empty
        End Function
        Public Function kik() As String
            Return String.Empty
        End Function
        Public Function KikakuHD() As String
            Return String.Empty
        End Function
        Public Function KikakuHde() As String
            Return String.Empty
        End Function
        Public Function KikakuHdeNamiKita() As String
            Return String.Empty
        End Function
        Public Function KikakuHdeNamiSitu() As String
            Return String.Empty
        End Function
        Public Function KikakuHdeNamiSo() As String
            Return String.Empty
        End Function
        Public Function KikakuHDNamiKita() As String
            Return String.Empty
        End Function
        Public Function KikakuHDNamiSitu() As String
            Return String.Empty
        End Function
        Public Function KikakuHDNamiSo() As String
            Return String.Empty
        End Function
        Public Function KikakuIze() As String
            Return String.Empty
        End Function
        Public Function KikakuIzeNamiKita() As String
            Return String.Empty
        End Function
        Public Function KikakuIzeNamiSitu() As String
            Return String.Empty
        End Function
        Public Function KikakuIzeNamiSo() As String
            Return String.Empty
        End Function
        Public Function KikakuSDH() As String
            Return String.Empty
        End Function
        Public Function KikakuSDHNamiKita() As String
            Return String.Empty
        End Function
        Public Function KikakuSDHNamiSitu() As String
            Return String.Empty
        End Function
        Public Function KikakuSDHNamiSo() As String
            Return String.Empty
        End Function
        Public Function KikakuW() As String
            Return String.Empty
        End Function
        Public Function KikakuWNamiKita() As String
            Return String.Empty
        End Function
        Public Function KikakuWNamiSitu() As String
            Return String.Empty
        End Function
        Public Function KikakuWNamiSo() As String
            Return String.Empty
        End Function
        Public Function kil() As String
            Return String.Empty
        End Function
        Public Function kim() As String
            Return String.Empty
        End Function
        Public Function kin() As String
            Return String.Empty
        End Function
        Public Function kio() As String
            Return String.Empty
        End Function
        Public Function kip() As String
            Return String.Empty
        End Function
        Public Function kiq() As String
            Return String.Empty
        End Function
        Public Function kir() As String
            Return String.Empty
        End Function
        Public Function kis() As String
            Return String.Empty
        End Function
        Public Function kit() As String
            Return String.Empty
        End Function
        Public Function kiu() As String
            Return String.Empty
        End Function
        Public Function kiv() As String
            Return String.Empty
        End Function
        Public Function kiw() As String
            Return String.Empty
        End Function
        Public Function kix() As String
            Return String.Empty
        End Function
        Public Function kiy() As String
            Return String.Empty
        End Function
        Public Function kiz() As String
            Return String.Empty
        End Function
        Public Function kja() As String
            Return String.Empty
        End Function
        Public Function kjb() As String
            Return String.Empty
        End Function
        Public Function kjc() As String
            Return String.Empty
        End Function
        Public Function kjd() As String
            Return String.Empty
        End Function
        Public Function kje() As String
            Return String.Empty
        End Function
        Public Function kjf() As String
            Return String.Empty
        End Function
        Public Function kjg() As String
            Return String.Empty
        End Function
        Public Function kjh() As String
            Return String.Empty
        End Function
        Public Function kji() As String
            Return String.Empty
        End Function
        Public Function kjj() As String
            Return String.Empty
        End Function
        Public Function kjk() As String
            Return String.Empty
        End Function
        Public Function kjl() As String
            Return String.Empty
        End Function
        Public Function kjm() As String
            Return String.Empty
        End Function
        Public Function kjn() As String
            Return String.Empty
        End Function
        Public Function kjo() As String
            Return String.Empty
        End Function
        Public Function kjp() As String
            Return String.Empty
        End Function
        Public Function kjq() As String
            Return String.Empty
        End Function
        Public Function kjr() As String
            Return String.Empty
        End Function
        Public Function kjs() As String
            Return String.Empty
        End Function
        Public Function kjt() As String
            Return String.Empty
        End Function
        Public Function kju() As String
            Return String.Empty
        End Function
        Public Function kjv() As String
            Return String.Empty
        End Function
        Public Function kjw() As String
            Return String.Empty
        End Function
        Public Function kjx() As String
            Return String.Empty
        End Function
        Public Function kjy() As String
            Return String.Empty
        End Function
        Public Function kjz() As String
            Return String.Empty
        End Function
        Public Function kka() As String
            Return String.Empty
        End Function
        Public Function kkb() As String
            Return String.Empty
        End Function
        Public Function kkc() As String
            Return String.Empty
        End Function
        Public Function kkd() As String
            Return String.Empty
        End Function
        Public Function kke() As String
            Return String.Empty
        End Function
        Public Function kkf() As String
            Return String.Empty
        End Function
        Public Function kkg() As String
            Return String.Empty
        End Function
        Public Function kkh() As String
            Return String.Empty
        End Function
        Public Function kki() As String
            Return String.Empty
        End Function
        Public Function kkj() As String
            Return String.Empty
        End Function
        Public Function kkk() As String
            Return String.Empty
        End Function
        Public Function kkl() As String
            Return String.Empty
        End Function
        Public Function kkm() As String
            Return String.Empty
        End Function
        Public Function kkn() As String
            Return String.Empty
        End Function
        Public Function kko() As String
            Return String.Empty
        End Function
        Public Function kkp() As String
            Return String.Empty
        End Function
        Public Function kkq() As String
            Return String.Empty
        End Function
        Public Function kkr() As String
            Return String.Empty
        End Function
        Public Function kks() As String
            Return String.Empty
        End Function
        Public Function kkt() As String
            Return String.Empty
        End Function
        Public Function kku() As String
            Return String.Empty
        End Function
        Public Function kkv() As String
            Return String.Empty
        End Function
        Public Function kkw() As String
            Return String.Empty
        End Function
        Public Function kkx() As String
            Return String.Empty
        End Function
        Public Function kky() As String
            Return String.Empty
        End Function
        Public Function kkz() As String
            Return String.Empty
        End Function
        Public Function kla() As String
            Return String.Empty
        End Function
        Public Function klb() As String
            Return String.Empty
        End Function
        Public Function klc() As String
            Return String.Empty
        End Function
        Public Function kld() As String
            Return String.Empty
        End Function
        Public Function kle() As String
            Return String.Empty
        End Function
        Public Function klf() As String
            Return String.Empty
        End Function
        Public Function klg() As String
            Return String.Empty
        End Function
        Public Function klh() As String
            Return String.Empty
        End Function
        Public Function kli() As String
            Return String.Empty
        End Function
        Public Function klj() As String
            Return String.Empty
        End Function
        Public Function klk() As String
            Return String.Empty
        End Function
        Public Function kll() As String
            Return String.Empty
        End Function
        Public Function klm() As String
            Return String.Empty
        End Function
        Public Function kln() As String
            Return String.Empty
        End Function
        Public Function klo() As String
            Return String.Empty
        End Function
        Public Function klp() As String
            Return String.Empty
        End Function
        Public Function klq() As String
            Return String.Empty
        End Function
        Public Function klr() As String
            Return String.Empty
        End Function
        Public Function kls() As String
            Return String.Empty
        End Function
        Public Function klt() As String
            Return String.Empty
        End Function
        Public Function klu() As String
            Return String.Empty
        End Function
        Public Function klv() As String
            Return String.Empty
        End Function
        Public Function klw() As String
            Return String.Empty
        End Function
        Public Function klx() As String
            Return String.Empty
        End Function
        Public Function kly() As String
            Return String.Empty
        End Function
        Public Function klz() As String
            Return String.Empty
        End Function
        Public Function kma() As String
            Return String.Empty
        End Function
        Public Function kmb() As String
            Return String.Empty
        End Function
        Public Function kmc() As String
            Return String.Empty
        End Function
        Public Function kmd() As String
            Return String.Empty
        End Function
        Public Function kme() As String
            Return String.Empty
        End Function
        Public Function kmf() As String
            Return String.Empty
        End Function
        Public Function kmg() As String
            Return String.Empty
        End Function
        Public Function kmh() As String
            Return String.Empty
        End Function
        Public Function kmi() As String
            Return String.Empty
        End Function
        Public Function kmj() As String
            Return String.Empty
        End Function
        Public Function kmk() As String
            Return String.Empty
        End Function
        Public Function kml() As String
            Return String.Empty
        End Function
        Public Function kmm() As String
            Return String.Empty
        End Function
        Public Function kmn() As String
            Return String.Empty
        End Function
        Public Function kmo() As String
            Return String.Empty
        End Function
        Public Function kmp() As String
            Return String.Empty
        End Function
        Public Function kmq() As String
            Return String.Empty
        End Function
        Public Function kmr() As String
            Return String.Empty
        End Function
        Public Function kms() As String
            Return String.Empty
        End Function
        Public Function kmt() As String
            Return String.Empty
        End Function
        Public Function kmu() As String
            Return String.Empty
        End Function
        Public Function kmv() As String
            Return String.Empty
        End Function
        Public Function kmw() As String
            Return String.Empty
        End Function
        Public Function kmx() As String
            Return String.Empty
        End Function
        Public Function kmz() As String
            Return String.Empty
        End Function
        Public Function knd() As String
            Return String.Empty
        End Function
        Public Function knv() As String
            Return String.Empty
        End Function
        Public Function kny() As String
            Return String.Empty
        End Function
        Public Function koh() As String
            Return String.Empty
        End Function
        Public Function konge() As String
            Return String.Empty
        End Function
        Public Function kow() As String
            Return String.Empty
        End Function
        Public Function koz() As String
            Return String.Empty
        End Function
        Public Function kp23() As String
            Return String.Empty
        End Function
        Public Function kp24() As String
            Return String.Empty
        End Function
        Public Function kpc() As String
            Return String.Empty
        End Function
        Public Function kpf() As String
            Return String.Empty
        End Function
        Public Function kpi() As String
            Return String.Empty
        End Function
        Public Function kpr() As String
            Return String.Empty
        End Function
        Public Function kpu() As String
            Return String.Empty
        End Function
        Public Function kpx() As String
            Return String.Empty
        End Function
        Public Function kqa() As String
            Return String.Empty
        End Function
        Public Function kqd() As String
            Return String.Empty
        End Function
        Public Function kqg() As String
            Return String.Empty
        End Function
        Public Function kqj() As String
            Return String.Empty
        End Function
        Public Function kqm() As String
            Return String.Empty
        End Function
        Public Function kqp() As String
            Return String.Empty
        End Function
        Public Function krl() As String
            Return String.Empty
        End Function
        Public Function kro() As String
            Return String.Empty
        End Function
        Public Function KS032() As String
            Return String.Empty
        End Function
        Public Function ksa() As String
            Return String.Empty
        End Function
        Public Function ksb() As String
            Return String.Empty
        End Function
        Public Function ksq() As String
            Return String.Empty
        End Function
        Public Function Kt5Setteikoumoku7() As String
            Return String.Empty
        End Function
        Public Function kt_jyoutan() As String
            Return String.Empty
        End Function
        Public Function kt_nibanme() As String
            Return String.Empty
        End Function
        Public Function kt_sannbanme() As String
            Return String.Empty
        End Function
        Public Function kt_syutsu() As String
            Return String.Empty
        End Function
        Public Function kt_tatesen() As String
            Return String.Empty
        End Function
        Public Function ktblexplt() As String
            Return String.Empty
        End Function
        Public Function ktblMona() As String
            Return String.Empty
        End Function
        Public Function kte() As String
            Return String.Empty
        End Function
        Public Function kto() As String
            Return String.Empty
        End Function
        Public Function ktta_hon() As String
            Return String.Empty
        End Function
        Public Function ktta_muki1() As String
            Return String.Empty
        End Function
        Public Function ktta_muki2() As String
            Return String.Empty
        End Function
        Public Function ktta_parokei() As String
            Return String.Empty
        End Function
        Public Function ktta_saguriP() As String
            Return String.Empty
        End Function
        Public Function kty() As String
            Return String.Empty
        End Function
        Public Function kum() As String
            Return String.Empty
        End Function
        Public Function kut() As String
            Return String.Empty
        End Function
        Public Function kux() As String
            Return String.Empty
        End Function
        Public Function kvr() As String
            Return String.Empty
        End Function
        Public Function kvu() As String
            Return String.Empty
        End Function
        Public Function kvw() As String
            Return String.Empty
        End Function
        Public Function kwt() As String
            Return String.Empty
        End Function
        Public Function kwv() As String
            Return String.Empty
        End Function
        Public Function kwx() As String
            Return String.Empty
        End Function
        Public Function kwz() As String
            Return String.Empty
        End Function
        Public Function kxb() As String
            Return String.Empty
        End Function
        Public Function kxc() As String
            Return String.Empty
        End Function
        Public Function kxd() As String
            Return String.Empty
        End Function
        Public Function kxf() As String
            Return String.Empty
        End Function
        Public Function kxh() As String
            Return String.Empty
        End Function
        Public Function kxj() As String
            Return String.Empty
        End Function
        Public Function kxn() As String
            Return String.Empty
        End Function
        Public Function kxp() As String
            Return String.Empty
        End Function
        Public Function kxr() As String
            Return String.Empty
        End Function
        Public Function kxv() As String
            Return String.Empty
        End Function
        Public Function kxx() As String
            Return String.Empty
        End Function
        Public Function kxz() As String
            Return String.Empty
        End Function
        Public Function kyb() As String
            Return String.Empty
        End Function
        Public Function kyd() As String
            Return String.Empty
        End Function
        Public Function kyf() As String
            Return String.Empty
        End Function
        Public Function kyh() As String
            Return String.Empty
        End Function
        Public Function kyj() As String
            Return String.Empty
        End Function
        Public Function kyv() As String
            Return String.Empty
        End Function
        Public Function kyx() As String
            Return String.Empty
        End Function
        Public Function kzd() As String
            Return String.Empty
        End Function
        Public Function kzp() As String
            Return String.Empty
        End Function
        Public Function kzt() As String
            Return String.Empty
        End Function
        Public Function lag() As String
            Return String.Empty
        End Function
        Public Function lai() As String
            Return String.Empty
        End Function
        Public Function law() As String
            Return String.Empty
        End Function
        Public Function lay() As String
            Return String.Empty
        End Function
        Public Function lbi() As String
            Return String.Empty
        End Function
        Public Function lcz() As String
            Return String.Empty
        End Function
        Public Function ldb() As String
            Return String.Empty
        End Function
        Public Function ldc() As String
            Return String.Empty
        End Function
        Public Function ldk() As String
            Return String.Empty
        End Function
        Public Function ldl() As String
            Return String.Empty
        End Function
        Public Function ldm() As String
            Return String.Empty
        End Function
        Public Function lds() As String
            Return String.Empty
        End Function
        Public Function ldu() As String
            Return String.Empty
        End Function
        Public Function ldv() As String
            Return String.Empty
        End Function
        Public Function ldw() As String
            Return String.Empty
        End Function
        Public Function led() As String
            Return String.Empty
        End Function
        Public Function lee() As String
            Return String.Empty
        End Function
        Public Function lef() As String
            Return String.Empty
        End Function
        Public Function leg() As String
            Return String.Empty
        End Function
        Public Function len() As String
            Return String.Empty
        End Function
        Public Function leo() As String
            Return String.Empty
        End Function
        Public Function lep() As String
            Return String.Empty
        End Function
        Public Function leq() As String
            Return String.Empty
        End Function
        Public Function ley() As String
            Return String.Empty
        End Function
        Public Function lez() As String
            Return String.Empty
        End Function
        Public Function lfa() As String
            Return String.Empty
        End Function
        Public Function lfb() As String
            Return String.Empty
        End Function
        Public Function lfy() As String
            Return String.Empty
        End Function
        Public Function lfz() As String
            Return String.Empty
        End Function
        Public Function lgl() As String
            Return String.Empty
        End Function
        Public Function lgo() As String
            Return String.Empty
        End Function
        Public Function lgr() As String
            Return String.Empty
        End Function
        Public Function lgw() As String
            Return String.Empty
        End Function
        Public Function lhk() As String
            Return String.Empty
        End Function
        Public Function lhp() As String
            Return String.Empty
        End Function
        Public Function lhq() As String
            Return String.Empty
        End Function
        Public Function lhr() As String
            Return String.Empty
        End Function
        Public Function lii() As String
            Return String.Empty
        End Function
        Public Function lik() As String
            Return String.Empty
        End Function
        Public Function lim() As String
            Return String.Empty
        End Function
        Public Function lio() As String
            Return String.Empty
        End Function
        Public Function liq() As String
            Return String.Empty
        End Function
        Public Function lis() As String
            Return String.Empty
        End Function
        Public Function liu() As String
            Return String.Empty
        End Function
        Public Function liw() As String
            Return String.Empty
        End Function
        Public Function liy() As String
            Return String.Empty
        End Function
        Public Function ljg() As String
            Return String.Empty
        End Function
        Public Function ljj() As String
            Return String.Empty
        End Function
        Public Function ljr() As String
            Return String.Empty
        End Function
        Public Function lkh() As String
            Return String.Empty
        End Function
        Public Function lki() As String
            Return String.Empty
        End Function
        Public Function lkn() As String
            Return String.Empty
        End Function
        Public Function lkp() As String
            Return String.Empty
        End Function
        Public Function llf() As String
            Return String.Empty
        End Function
        Public Function llg() As String
            Return String.Empty
        End Function
        Public Function llh() As String
            Return String.Empty
        End Function
        Public Function llx() As String
            Return String.Empty
        End Function
        Public Function lly() As String
            Return String.Empty
        End Function
        Public Function llz() As String
            Return String.Empty
        End Function
        Public Function lma() As String
            Return String.Empty
        End Function
        Public Function lmb() As String
            Return String.Empty
        End Function
        Public Function lmc() As String
            Return String.Empty
        End Function
        Public Function lmd() As String
            Return String.Empty
        End Function
        Public Function lme() As String
            Return String.Empty
        End Function
        Public Function lmf() As String
            Return String.Empty
        End Function
        Public Function lmg() As String
            Return String.Empty
        End Function
        Public Function lmh() As String
            Return String.Empty
        End Function
        Public Function lmi() As String
            Return String.Empty
        End Function
        Public Function lmj() As String
            Return String.Empty
        End Function
        Public Function lmk() As String
            Return String.Empty
        End Function
        Public Function lml() As String
            Return String.Empty
        End Function
        Public Function lmm() As String
            Return String.Empty
        End Function
        Public Function lmn() As String
            Return String.Empty
        End Function
        Public Function lmo() As String
            Return String.Empty
        End Function
        Public Function lmp() As String
            Return String.Empty
        End Function
        Public Function lmq() As String
            Return String.Empty
        End Function
        Public Function lmr() As String
            Return String.Empty
        End Function
        Public Function lms() As String
            Return String.Empty
        End Function
        Public Function lmt() As String
            Return String.Empty
        End Function
        Public Function lmu() As String
            Return String.Empty
        End Function
        Public Function lmv() As String
            Return String.Empty
        End Function
        Public Function lmw() As String
            Return String.Empty
        End Function
        Public Function lmx() As String
            Return String.Empty
        End Function
        Public Function lmy() As String
            Return String.Empty
        End Function
        Public Function lmz() As String
            Return String.Empty
        End Function
        Public Function lna() As String
            Return String.Empty
        End Function
        Public Function lnb() As String
            Return String.Empty
        End Function
        Public Function lnc() As String
            Return String.Empty
        End Function
        Public Function lnd() As String
            Return String.Empty
        End Function
        Public Function lne() As String
            Return String.Empty
        End Function
        Public Function lnf() As String
            Return String.Empty
        End Function
        Public Function lng() As String
            Return String.Empty
        End Function
        Public Function lnh() As String
            Return String.Empty
        End Function
        Public Function lni() As String
            Return String.Empty
        End Function
        Public Function lnj() As String
            Return String.Empty
        End Function
        Public Function lnk() As String
            Return String.Empty
        End Function
        Public Function lnl() As String
            Return String.Empty
        End Function
        Public Function lnm() As String
            Return String.Empty
        End Function
        Public Function lnn() As String
            Return String.Empty
        End Function
        Public Function lno() As String
            Return String.Empty
        End Function
        Public Function lnp() As String
            Return String.Empty
        End Function
        Public Function lnq() As String
            Return String.Empty
        End Function
        Public Function lnv() As String
            Return String.Empty
        End Function
        Public Function lnw() As String
            Return String.Empty
        End Function
        Public Function lny() As String
            Return String.Empty
        End Function
        Public Function lnz() As String
            Return String.Empty
        End Function
        Public Function loa() As String
            Return String.Empty
        End Function
        Public Function load2() As String
            Return String.Empty
        End Function
        Public Function Load最終PC() As String
            Return String.Empty
        End Function
        Public Function Load最終PC1() As String
            Return String.Empty
        End Function
        Public Function Load最終PC2() As String
            Return String.Empty
        End Function
        Public Function Load集合住宅名() As String
            Return String.Empty
        End Function
        Public Function loc() As String
            Return String.Empty
        End Function
        Public Function LOCALFLENAME() As String
            Return String.Empty
        End Function
        Public Function Location() As String
            Return String.Empty
        End Function
        Public Function lod() As String
            Return String.Empty
        End Function
        Public Function lof() As String
            Return String.Empty
        End Function
        Public Function log() As String
            Return String.Empty
        End Function
        Public Function loi() As String
            Return String.Empty
        End Function
        Public Function loj() As String
            Return String.Empty
        End Function
        Public Function lok() As String
            Return String.Empty
        End Function
        Public Function loq() As String
            Return String.Empty
        End Function
        Public Function lot() As String
            Return String.Empty
        End Function
        Public Function lou() As String
            Return String.Empty
        End Function
        Public Function lov() As String
            Return String.Empty
        End Function
        Public Function low() As String
            Return String.Empty
        End Function
        Public Function lox() As String
            Return String.Empty
        End Function
        Public Function loy() As String
            Return String.Empty
        End Function
        Public Function loz() As String
            Return String.Empty
        End Function
        Public Function lpa() As String
            Return String.Empty
        End Function
        Public Function lpb() As String
            Return String.Empty
        End Function
        Public Function lpc() As String
            Return String.Empty
        End Function
        Public Function lpd() As String
            Return String.Empty
        End Function
        Public Function lpe() As String
            Return String.Empty
        End Function
        Public Function lpf() As String
            Return String.Empty
        End Function
        Public Function lpg() As String
            Return String.Empty
        End Function
        Public Function lph() As String
            Return String.Empty
        End Function
        Public Function lpi() As String
            Return String.Empty
        End Function
        Public Function lpj() As String
            Return String.Empty
        End Function
        Public Function lpk() As String
            Return String.Empty
        End Function
        Public Function lpl() As String
            Return String.Empty
        End Function
        Public Function lpm() As String
            Return String.Empty
        End Function
        Public Function lpn() As String
            Return String.Empty
        End Function
        Public Function lpo() As String
            Return String.Empty
        End Function
        Public Function lpp() As String
            Return String.Empty
        End Function
        Public Function lpq() As String
            Return String.Empty
        End Function
        Public Function lpr() As String
            Return String.Empty
        End Function
        Public Function lps() As String
            Return String.Empty
        End Function
        Public Function lpt() As String
            Return String.Empty
        End Function
        Public Function lpu() As String
            Return String.Empty
        End Function
        Public Function lpv() As String
            Return String.Empty
        End Function
        Public Function lpw() As String
            Return String.Empty
        End Function
        Public Function lpx() As String
            Return String.Empty
        End Function
        Public Function lpy() As String
            Return String.Empty
        End Function
        Public Function lpz() As String
            Return String.Empty
        End Function
        Public Function lqa() As String
            Return String.Empty
        End Function
        Public Function lqb() As String
            Return String.Empty
        End Function
        Public Function lqc() As String
            Return String.Empty
        End Function
        Public Function lqd() As String
            Return String.Empty
        End Function
        Public Function lqe() As String
            Return String.Empty
        End Function
        Public Function lqf() As String
            Return String.Empty
        End Function
        Public Function lqg() As String
            Return String.Empty
        End Function
        Public Function lqh() As String
            Return String.Empty
        End Function
        Public Function lqi() As String
            Return String.Empty
        End Function
        Public Function lqj() As String
            Return String.Empty
        End Function
        Public Function lqk() As String
            Return String.Empty
        End Function
        Public Function lql() As String
            Return String.Empty
        End Function
        Public Function lqm() As String
            Return String.Empty
        End Function
        Public Function lqn() As String
            Return String.Empty
        End Function
        Public Function lqo() As String
            Return String.Empty
        End Function
        Public Function lqp() As String
            Return String.Empty
        End Function
        Public Function lqq() As String
            Return String.Empty
        End Function
        Public Function lqr() As String
            Return String.Empty
        End Function
        Public Function lqs() As String
            Return String.Empty
        End Function
        Public Function lqt() As String
            Return String.Empty
        End Function
        Public Function lqu() As String
            Return String.Empty
        End Function
        Public Function lqv() As String
            Return String.Empty
        End Function
        Public Function lqw() As String
            Return String.Empty
        End Function
        Public Function lqx() As String
            Return String.Empty
        End Function
        Public Function lqy() As String
            Return String.Empty
        End Function
        Public Function lqz() As String
            Return String.Empty
        End Function
        Public Function lrf() As String
            Return String.Empty
        End Function
        Public Function lrg() As String
            Return String.Empty
        End Function
        Public Function lrh() As String
            Return String.Empty
        End Function
        Public Function lri() As String
            Return String.Empty
        End Function
        Public Function lrj() As String
            Return String.Empty
        End Function
        Public Function lrk() As String
            Return String.Empty
        End Function
        Public Function lrl() As String
            Return String.Empty
        End Function
        Public Function lrm() As String
            Return String.Empty
        End Function
        Public Function lrn() As String
            Return String.Empty
        End Function
        Public Function lrv() As String
            Return String.Empty
        End Function
        Public Function lsa() As String
            Return String.Empty
        End Function
        Public Function lsc() As String
            Return String.Empty
        End Function
        Public Function lsd() As String
            Return String.Empty
        End Function
        Public Function lse() As String
            Return String.Empty
        End Function
        Public Function lsf() As String
            Return String.Empty
        End Function
        Public Function lsg() As String
            Return String.Empty
        End Function
        Public Function lsh() As String
            Return String.Empty
        End Function
        Public Function lsm() As String
            Return String.Empty
        End Function
        Public Function lsr() As String
            Return String.Empty
        End Function
        Public Function lsv() As String
            Return String.Empty
        End Function
        Public Function ltj() As String
            Return String.Empty
        End Function
        Public Function ltq() As String
            Return String.Empty
        End Function
        Public Function ltr() As String
            Return String.Empty
        End Function
        Public Function lub() As String
            Return String.Empty
        End Function
        Public Function lug() As String
            Return String.Empty
        End Function
        Public Function lun() As String
            Return String.Empty
        End Function
        Public Function luw() As String
            Return String.Empty
        End Function
        Public Function lux() As String
            Return String.Empty
        End Function
        Public Function luy() As String
            Return String.Empty
        End Function
        Public Function luz() As String
            Return String.Empty
        End Function
        Public Function lva() As String
            Return String.Empty
        End Function
        Public Function lvb() As String
            Return String.Empty
        End Function
        Public Function lvc() As String
            Return String.Empty
        End Function
        Public Function lvd() As String
            Return String.Empty
        End Function
        Public Function lve() As String
            Return String.Empty
        End Function
        Public Function lvf() As String
            Return String.Empty
        End Function
        Public Function lvg() As String
            Return String.Empty
        End Function
        Public Function lvh() As String
            Return String.Empty
        End Function
        Public Function lvj() As String
            Return String.Empty
        End Function
        Public Function lvk() As String
            Return String.Empty
        End Function
        Public Function lvl() As String
            Return String.Empty
        End Function
        Public Function lvm() As String
            Return String.Empty
        End Function
        Public Function lvn() As String
            Return String.Empty
        End Function
        Public Function lvo() As String
            Return String.Empty
        End Function
        Public Function lvp() As String
            Return String.Empty
        End Function
        Public Function lvq() As String
            Return String.Empty
        End Function
        Public Function lvr() As String
            Return String.Empty
        End Function
        Public Function lvs() As String
            Return String.Empty
        End Function
        Public Function lvt() As String
            Return String.Empty
        End Function
        Public Function lvu() As String
            Return String.Empty
        End Function
        Public Function lvv() As String
            Return String.Empty
        End Function
        Public Function lvw() As String
            Return String.Empty
        End Function
        Public Function lvx() As String
            Return String.Empty
        End Function
        Public Function lvy() As String
            Return String.Empty
        End Function
        Public Function lvz() As String
            Return String.Empty
        End Function
        Public Function lwa() As String
            Return String.Empty
        End Function
        Public Function lwb() As String
            Return String.Empty
        End Function
        Public Function lwc() As String
            Return String.Empty
        End Function
        Public Function lwd() As String
            Return String.Empty
        End Function
        Public Function lwe() As String
            Return String.Empty
        End Function
        Public Function lwf() As String
            Return String.Empty
        End Function
        Public Function lwg() As String
            Return String.Empty
        End Function
        Public Function lwh() As String
            Return String.Empty
        End Function
        Public Function lwi() As String
            Return String.Empty
        End Function
        Public Function lwj() As String
            Return String.Empty
        End Function
        Public Function lwk() As String
            Return String.Empty
        End Function
        Public Function lwl() As String
            Return String.Empty
        End Function
        Public Function lwm() As String
            Return String.Empty
        End Function
        Public Function lwn() As String
            Return String.Empty
        End Function
        Public Function lwo() As String
            Return String.Empty
        End Function
        Public Function lwp() As String
            Return String.Empty
        End Function
        Public Function lwq() As String
            Return String.Empty
        End Function
        Public Function lwr() As String
            Return String.Empty
        End Function
        Public Function lws() As String
            Return String.Empty
        End Function
        Public Function lwt() As String
            Return String.Empty
        End Function
        Public Function lwu() As String
            Return String.Empty
        End Function
        Public Function lwv() As String
            Return String.Empty
        End Function
        Public Function lwx() As String
            Return String.Empty
        End Function
        Public Function lwy() As String
            Return String.Empty
        End Function
        Public Function lxd() As String
            Return String.Empty
        End Function
        Public Function lxf() As String
            Return String.Empty
        End Function
        Public Function lxg() As String
            Return String.Empty
        End Function
        Public Function lxh() As String
            Return String.Empty
        End Function
        Public Function lxi() As String
            Return String.Empty
        End Function
        Public Function lxj() As String
            Return String.Empty
        End Function
        Public Function lxk() As String
            Return String.Empty
        End Function
        Public Function lxl() As String
            Return String.Empty
        End Function
        Public Function lxm() As String
            Return String.Empty
        End Function
        Public Function lxn() As String
            Return String.Empty
        End Function
        Public Function lxo() As String
            Return String.Empty
        End Function
        Public Function lxp() As String
            Return String.Empty
        End Function
        Public Function lxq() As String
            Return String.Empty
        End Function
        Public Function lxr() As String
            Return String.Empty
        End Function
        Public Function lxs() As String
            Return String.Empty
        End Function
        Public Function lxt() As String
            Return String.Empty
        End Function
        Public Function lxu() As String
            Return String.Empty
        End Function
        Public Function lxv() As String
            Return String.Empty
        End Function
        Public Function lxw() As String
            Return String.Empty
        End Function
        Public Function lxx() As String
            Return String.Empty
        End Function
        Public Function lxy() As String
            Return String.Empty
        End Function
        Public Function lxz() As String
            Return String.Empty
        End Function
        Public Function lya() As String
            Return String.Empty
        End Function
        Public Function lyb() As String
            Return String.Empty
        End Function
        Public Function lyc() As String
            Return String.Empty
        End Function
        Public Function lyd() As String
            Return String.Empty
        End Function
        Public Function lye() As String
            Return String.Empty
        End Function
        Public Function lyf() As String
            Return String.Empty
        End Function
        Public Function lyg() As String
            Return String.Empty
        End Function
        Public Function lyh() As String
            Return String.Empty
        End Function
        Public Function lyi() As String
            Return String.Empty
        End Function
        Public Function lyj() As String
            Return String.Empty
        End Function
        Public Function lyk() As String
            Return String.Empty
        End Function
        Public Function lyl() As String
            Return String.Empty
        End Function
        Public Function lym() As String
            Return String.Empty
        End Function
        Public Function lyn() As String
            Return String.Empty
        End Function
        Public Function lyo() As String
            Return String.Empty
        End Function
        Public Function lyp() As String
            Return String.Empty
        End Function
        Public Function lyq() As String
            Return String.Empty
        End Function
        Public Function lyr() As String
            Return String.Empty
        End Function
        Public Function lys() As String
            Return String.Empty
        End Function
        Public Function lyt() As String
            Return String.Empty
        End Function
        Public Function lyu() As String
            Return String.Empty
        End Function
        Public Function lyv() As String
            Return String.Empty
        End Function
        Public Function lyw() As String
            Return String.Empty
        End Function
        Public Function lyx() As String
            Return String.Empty
        End Function
        Public Function lyy() As String
            Return String.Empty
        End Function
        Public Function lyz() As String
            Return String.Empty
        End Function
        Public Function lza() As String
            Return String.Empty
        End Function
        Public Function lzb() As String
            Return String.Empty
        End Function
        Public Function lzc() As String
            Return String.Empty
        End Function
        Public Function lzd() As String
            Return String.Empty
        End Function
        Public Function lze() As String
            Return String.Empty
        End Function
        Public Function lzf() As String
            Return String.Empty
        End Function
        Public Function lzg() As String
            Return String.Empty
        End Function
        Public Function lzh() As String
            Return String.Empty
        End Function
        Public Function lzi() As String
            Return String.Empty
        End Function
        Public Function lzj() As String
            Return String.Empty
        End Function
        Public Function lzk() As String
            Return String.Empty
        End Function
        Public Function lzl() As String
            Return String.Empty
        End Function
        Public Function lzm() As String
            Return String.Empty
        End Function
        Public Function lzn() As String
            Return String.Empty
        End Function
        Public Function lzo() As String
            Return String.Empty
        End Function
        Public Function lzp() As String
            Return String.Empty
        End Function
        Public Function lzq() As String
            Return String.Empty
        End Function
        Public Function lzr() As String
            Return String.Empty
        End Function
        Public Function lzs() As String
            Return String.Empty
        End Function
        Public Function lzt() As String
            Return String.Empty
        End Function
        Public Function lzu() As String
            Return String.Empty
        End Function
        Public Function lzv() As String
            Return String.Empty
        End Function
        Public Function lzw() As String
            Return String.Empty
        End Function
        Public Function lzx() As String
            Return String.Empty
        End Function
        Public Function lzy() As String
            Return String.Empty
        End Function
        Public Function lzz() As String
            Return String.Empty
        End Function
        Public Function M21ExchangeName() As String
            Return String.Empty
        End Function
        Public Function M21FONT() As String
            Return String.Empty
        End Function
        Public Function maa() As String
            Return String.Empty
        End Function
        Public Function mab() As String
            Return String.Empty
        End Function
        Public Function mac() As String
            Return String.Empty
        End Function
        Public Function mad() As String
            Return String.Empty
        End Function
        Public Function mae() As String
            Return String.Empty
        End Function
        Public Function maf() As String
            Return String.Empty
        End Function
        Public Function mag() As String
            Return String.Empty
        End Function
        Public Function mah() As String
            Return String.Empty
        End Function
        Public Function mai() As String
            Return String.Empty
        End Function
        Public Function maj() As String
            Return String.Empty
        End Function
        Public Function mak() As String
            Return String.Empty
        End Function
        Public Function mal() As String
            Return String.Empty
        End Function
        Public Function mam() As String
            Return String.Empty
        End Function
        Public Function man() As String
            Return String.Empty
        End Function
        Public Function mao() As String
            Return String.Empty
        End Function
        Public Function map() As String
            Return String.Empty
        End Function
        Public Function maq() As String
            Return String.Empty
        End Function
        Public Function mar() As String
            Return String.Empty
        End Function
        Public Function MarkText() As String
            Return String.Empty
        End Function
        Public Function MARUMOJI1() As String
            Return String.Empty
        End Function
        Public Function MARUMOJI2() As String
            Return String.Empty
        End Function
        Public Function MARUMOJI3() As String
            Return String.Empty
        End Function
        Public Function MARUMOJI4() As String
            Return String.Empty
        End Function
        Public Function mas() As String
            Return String.Empty
        End Function
        Public Function mat() As String
            Return String.Empty
        End Function
        Public Function MathFloor1() As String
            Return String.Empty
        End Function
        Public Function MathFloor2() As String
            Return String.Empty
        End Function
        Public Function mau() As String
            Return String.Empty
        End Function
        Public Function mav() As String
            Return String.Empty
        End Function
        Public Function maw() As String
            Return String.Empty
        End Function
        Public Function max() As String
            Return String.Empty
        End Function
        Public Function may() As String
            Return String.Empty
        End Function
        Public Function maz() As String
            Return String.Empty
        End Function
        Public Function mba() As String
            Return String.Empty
        End Function
        Public Function mbb() As String
            Return String.Empty
        End Function
        Public Function mbc() As String
            Return String.Empty
        End Function
        Public Function mbd() As String
            Return String.Empty
        End Function
        Public Function mbe() As String
            Return String.Empty
        End Function
        Public Function mbf() As String
            Return String.Empty
        End Function
        Public Function mbg() As String
            Return String.Empty
        End Function
        Public Function mbh() As String
            Return String.Empty
        End Function
        Public Function mbi() As String
            Return String.Empty
        End Function
        Public Function mbj() As String
            Return String.Empty
        End Function
        Public Function mbk() As String
            Return String.Empty
        End Function
        Public Function mbl() As String
            Return String.Empty
        End Function
        Public Function mbm() As String
            Return String.Empty
        End Function
        Public Function mbn() As String
            Return String.Empty
        End Function
        Public Function mbo() As String
            Return String.Empty
        End Function
        Public Function mbp() As String
            Return String.Empty
        End Function
        Public Function mbq() As String
            Return String.Empty
        End Function
        Public Function mbr() As String
            Return String.Empty
        End Function
        Public Function mbs() As String
            Return String.Empty
        End Function
        Public Function mbt() As String
            Return String.Empty
        End Function
        Public Function mbu() As String
            Return String.Empty
        End Function
        Public Function mbv() As String
            Return String.Empty
        End Function
        Public Function mbx() As String
            Return String.Empty
        End Function
        Public Function mby() As String
            Return String.Empty
        End Function
        Public Function mbz() As String
            Return String.Empty
        End Function
        Public Function mca() As String
            Return String.Empty
        End Function
        Public Function mcn() As String
            Return String.Empty
        End Function
        Public Function mco() As String
            Return String.Empty
        End Function
        Public Function mcy() As String
            Return String.Empty
        End Function
        Public Function mcz() As String
            Return String.Empty
        End Function
        Public Function mdx() As String
            Return String.Empty
        End Function
        Public Function mea() As String
            Return String.Empty
        End Function
        Public Function med() As String
            Return String.Empty
        End Function
        Public Function mee() As String
            Return String.Empty
        End Function
        Public Function mef() As String
            Return String.Empty
        End Function
        Public Function Message1() As String
            Return String.Empty
        End Function
        Public Function Message2() As String
            Return String.Empty
        End Function
        Public Function Message5() As String
            Return String.Empty
        End Function
        Public Function Message6() As String
            Return String.Empty
        End Function
        Public Function MessageTitle() As String
            Return String.Empty
        End Function
        Public Function METHOD_NAME() As String
            Return String.Empty
        End Function
        Public Function mfj() As String
            Return String.Empty
        End Function
        Public Function mfo() As String
            Return String.Empty
        End Function
        Public Function mfq() As String
            Return String.Empty
        End Function
        Public Function mg() As String
            Return String.Empty
        End Function
        Public Function mga08() As String
            Return String.Empty
        End Function
        Public Function mga13() As String
            Return String.Empty
        End Function
        Public Function mga13B() As String
            Return String.Empty
        End Function
        Public Function mga14() As String
            Return String.Empty
        End Function
        Public Function mga15() As String
            Return String.Empty
        End Function
        Public Function Mid2() As String
            Return String.Empty
        End Function
        Public Function mih() As String
            Return String.Empty
        End Function
        Public Function mik() As String
            Return String.Empty
        End Function
        Public Function mim() As String
            Return String.Empty
        End Function
        Public Function min() As String
            Return String.Empty
        End Function
        Public Function mio() As String
            Return String.Empty
        End Function
        Public Function miq() As String
            Return String.Empty
        End Function
        Public Function mir() As String
            Return String.Empty
        End Function
        Public Function mis() As String
            Return String.Empty
        End Function
        Public Function MISSINGDIR() As String
            Return String.Empty
        End Function
        Public Function mit() As String
            Return String.Empty
        End Function
        Public Function miu() As String
            Return String.Empty
        End Function
        Public Function miv() As String
            Return String.Empty
        End Function
        Public Function miw() As String
            Return String.Empty
        End Function
        Public Function mix() As String
            Return String.Empty
        End Function
        Public Function miy() As String
            Return String.Empty
        End Function
        Public Function miz() As String
            Return String.Empty
        End Function
        Public Function mja() As String
            Return String.Empty
        End Function
        Public Function mjh() As String
            Return String.Empty
        End Function
        Public Function mjj() As String
            Return String.Empty
        End Function
        Public Function mjk() As String
            Return String.Empty
        End Function
        Public Function mjl() As String
            Return String.Empty
        End Function
        Public Function mjm() As String
            Return String.Empty
        End Function
        Public Function mjn() As String
            Return String.Empty
        End Function
        Public Function mjo() As String
            Return String.Empty
        End Function
        Public Function mjp() As String
            Return String.Empty
        End Function
        Public Function mjq() As String
            Return String.Empty
        End Function
        Public Function mjr() As String
            Return String.Empty
        End Function
        Public Function mjs() As String
            Return String.Empty
        End Function
        Public Function mjt() As String
            Return String.Empty
        End Function
        Public Function mju() As String
            Return String.Empty
        End Function
        Public Function mjv() As String
            Return String.Empty
        End Function
        Public Function mjw() As String
            Return String.Empty
        End Function
        Public Function mjx() As String
            Return String.Empty
        End Function
        Public Function mjy() As String
            Return String.Empty
        End Function
        Public Function mjz() As String
            Return String.Empty
        End Function
        Public Function mk_muki() As String
            Return String.Empty
        End Function
        Public Function mka() As String
            Return String.Empty
        End Function
        Public Function mkb() As String
            Return String.Empty
        End Function
        Public Function mkc() As String
            Return String.Empty
        End Function
        Public Function mkd() As String
            Return String.Empty
        End Function
        Public Function mke() As String
            Return String.Empty
        End Function
        Public Function mkf() As String
            Return String.Empty
        End Function
        Public Function mkg() As String
            Return String.Empty
        End Function
        Public Function mkh() As String
            Return String.Empty
        End Function
        Public Function mki() As String
            Return String.Empty
        End Function
        Public Function mkj() As String
            Return String.Empty
        End Function
        Public Function mkk() As String
            Return String.Empty
        End Function
        Public Function mkl() As String
            Return String.Empty
        End Function
        Public Function mkm() As String
            Return String.Empty
        End Function
        Public Function mkn() As String
            Return String.Empty
        End Function
        Public Function mko() As String
            Return String.Empty
        End Function
        Public Function mkp() As String
            Return String.Empty
        End Function
        Public Function mkq() As String
            Return String.Empty
        End Function
        Public Function mkr() As String
            Return String.Empty
        End Function
        Public Function mks() As String
            Return String.Empty
        End Function
        Public Function mkt() As String
            Return String.Empty
        End Function
        Public Function mku() As String
            Return String.Empty
        End Function
        Public Function mkv() As String
            Return String.Empty
        End Function
        Public Function mkw() As String
            Return String.Empty
        End Function
        Public Function mkx() As String
            Return String.Empty
        End Function
        Public Function mky() As String
            Return String.Empty
        End Function
        Public Function mkz() As String
            Return String.Empty
        End Function
        Public Function mla() As String
            Return String.Empty
        End Function
        Public Function mlb() As String
            Return String.Empty
        End Function
        Public Function mlc() As String
            Return String.Empty
        End Function
        Public Function mld() As String
            Return String.Empty
        End Function
        Public Function mle() As String
            Return String.Empty
        End Function
        Public Function mlf() As String
            Return String.Empty
        End Function
        Public Function mlg() As String
            Return String.Empty
        End Function
        Public Function mlh() As String
            Return String.Empty
        End Function
        Public Function mli() As String
            Return String.Empty
        End Function
        Public Function mlj() As String
            Return String.Empty
        End Function
        Public Function mlk() As String
            Return String.Empty
        End Function
        Public Function mll() As String
            Return String.Empty
        End Function
        Public Function mlm() As String
            Return String.Empty
        End Function
        Public Function mln() As String
            Return String.Empty
        End Function
        Public Function mlo() As String
            Return String.Empty
        End Function
        Public Function mlp() As String
            Return String.Empty
        End Function
        Public Function mlq() As String
            Return String.Empty
        End Function
        Public Function mlr() As String
            Return String.Empty
        End Function
        Public Function mls() As String
            Return String.Empty
        End Function
        Public Function mlt() As String
            Return String.Empty
        End Function
        Public Function mlu() As String
            Return String.Empty
        End Function
        Public Function mlv() As String
            Return String.Empty
        End Function
        Public Function mlw() As String
            Return String.Empty
        End Function
        Public Function mlx() As String
            Return String.Empty
        End Function
        Public Function mly() As String
            Return String.Empty
        End Function
        Public Function mlz() As String
            Return String.Empty
        End Function
        Public Function mma() As String
            Return String.Empty
        End Function
        Public Function mmb() As String
            Return String.Empty
        End Function
        Public Function mmc() As String
            Return String.Empty
        End Function
        Public Function mmd() As String
            Return String.Empty
        End Function
        Public Function mme() As String
            Return String.Empty
        End Function
        Public Function mmf() As String
            Return String.Empty
        End Function
        Public Function mmg() As String
            Return String.Empty
        End Function
        Public Function mmh() As String
            Return String.Empty
        End Function
        Public Function mmi() As String
            Return String.Empty
        End Function
        Public Function mmj() As String
            Return String.Empty
        End Function
        Public Function mmjyo() As String
            Return String.Empty
        End Function
        Public Function mmk() As String
            Return String.Empty
        End Function
        Public Function mml() As String
            Return String.Empty
        End Function
        Public Function mmm() As String
            Return String.Empty
        End Function
        Public Function mmn() As String
            Return String.Empty
        End Function
        Public Function mmo() As String
            Return String.Empty
        End Function
        Public Function mmp() As String
            Return String.Empty
        End Function
        Public Function mmq() As String
            Return String.Empty
        End Function
        Public Function mmr() As String
            Return String.Empty
        End Function
        Public Function mms() As String
            Return String.Empty
        End Function
        Public Function mmt() As String
            Return String.Empty
        End Function
        Public Function mmu() As String
            Return String.Empty
        End Function
        Public Function mmv() As String
            Return String.Empty
        End Function
        Public Function mmw() As String
            Return String.Empty
        End Function
        Public Function mmx() As String
            Return String.Empty
        End Function
        Public Function mmy() As String
            Return String.Empty
        End Function
        Public Function mmz() As String
            Return String.Empty
        End Function
        Public Function mna() As String
            Return String.Empty
        End Function
        Public Function mnb() As String
            Return String.Empty
        End Function
        Public Function mnc() As String
            Return String.Empty
        End Function
        Public Function mnd() As String
            Return String.Empty
        End Function
        Public Function mne() As String
            Return String.Empty
        End Function
        Public Function mnf() As String
            Return String.Empty
        End Function
        Public Function mng() As String
            Return String.Empty
        End Function
        Public Function mnh() As String
            Return String.Empty
        End Function
        Public Function mni() As String
            Return String.Empty
        End Function
        Public Function mnj() As String
            Return String.Empty
        End Function
        Public Function mnk() As String
            Return String.Empty
        End Function
        Public Function mnl() As String
            Return String.Empty
        End Function
        Public Function mnm() As String
            Return String.Empty
        End Function
        Public Function mnn() As String
            Return String.Empty
        End Function
        Public Function mno() As String
            Return String.Empty
        End Function
        Public Function mnp() As String
            Return String.Empty
        End Function
        Public Function mnq() As String
            Return String.Empty
        End Function
        Public Function mnr() As String
            Return String.Empty
        End Function
        Public Function mns() As String
            Return String.Empty
        End Function
        Public Function mnt() As String
            Return String.Empty
        End Function
        Public Function mnu() As String
            Return String.Empty
        End Function
        Public Function mnv() As String
            Return String.Empty
        End Function
        Public Function mnw() As String
            Return String.Empty
        End Function
        Public Function mnx() As String
            Return String.Empty
        End Function
        Public Function mny() As String
            Return String.Empty
        End Function
        Public Function mnz() As String
            Return String.Empty
        End Function
        Public Function moa() As String
            Return String.Empty
        End Function
        Public Function mob() As String
            Return String.Empty
        End Function
        Public Function moc() As String
            Return String.Empty
        End Function
        Public Function [mod]() As String
            Return String.Empty
        End Function
        Public Function moe() As String
            Return String.Empty
        End Function
        Public Function mof() As String
            Return String.Empty
        End Function
        Public Function mog() As String
            Return String.Empty
        End Function
        Public Function moh() As String
            Return String.Empty
        End Function
        Public Function moi() As String
            Return String.Empty
        End Function
        Public Function moj() As String
            Return String.Empty
        End Function
        Public Function mojiAngle3() As String
            Return String.Empty
        End Function
        Public Function mojiCodeEND() As String
            Return String.Empty
        End Function
        Public Function mojiHeight1() As String
            Return String.Empty
        End Function
        Public Function mojiHeight2() As String
            Return String.Empty
        End Function
        Public Function mojiHeight3() As String
            Return String.Empty
        End Function
        Public Function mojiLayer3() As String
            Return String.Empty
        End Function
        Public Function mojiPoint2() As String
            Return String.Empty
        End Function
        Public Function mojiTenkai2() As String
            Return String.Empty
        End Function
        Public Function mojiText2() As String
            Return String.Empty
        End Function
        Public Function mok() As String
            Return String.Empty
        End Function
        Public Function mol() As String
            Return String.Empty
        End Function
        Public Function mom() As String
            Return String.Empty
        End Function
        Public Function mon() As String
            Return String.Empty
        End Function
        Public Function moo() As String
            Return String.Empty
        End Function
        Public Function mop() As String
            Return String.Empty
        End Function
        Public Function moq() As String
            Return String.Empty
        End Function
        Public Function mor() As String
            Return String.Empty
        End Function
        Public Function mos() As String
            Return String.Empty
        End Function
        Public Function mot() As String
            Return String.Empty
        End Function
        Public Function mou() As String
            Return String.Empty
        End Function
        Public Function mov() As String
            Return String.Empty
        End Function
        Public Function mow() As String
            Return String.Empty
        End Function
        Public Function mox() As String
            Return String.Empty
        End Function
        Public Function moy() As String
            Return String.Empty
        End Function
        Public Function moz() As String
            Return String.Empty
        End Function
        Public Function mpa() As String
            Return String.Empty
        End Function
        Public Function mpb() As String
            Return String.Empty
        End Function
        Public Function mpc() As String
            Return String.Empty
        End Function
        Public Function mpd() As String
            Return String.Empty
        End Function
        Public Function mpe() As String
            Return String.Empty
        End Function
        Public Function mpf() As String
            Return String.Empty
        End Function
        Public Function mpg() As String
            Return String.Empty
        End Function
        Public Function mph() As String
            Return String.Empty
        End Function
        Public Function mpi() As String
            Return String.Empty
        End Function
        Public Function mpj() As String
            Return String.Empty
        End Function
        Public Function mpk() As String
            Return String.Empty
        End Function
        Public Function mpl() As String
            Return String.Empty
        End Function
        Public Function mpm() As String
            Return String.Empty
        End Function
        Public Function mpn() As String
            Return String.Empty
        End Function
        Public Function mpo() As String
            Return String.Empty
        End Function
        Public Function mpp() As String
            Return String.Empty
        End Function
        Public Function mpq() As String
            Return String.Empty
        End Function
        Public Function mpr() As String
            Return String.Empty
        End Function
        Public Function mps() As String
            Return String.Empty
        End Function
        Public Function mpt() As String
            Return String.Empty
        End Function
        Public Function mpu() As String
            Return String.Empty
        End Function
        Public Function mpv() As String
            Return String.Empty
        End Function
        Public Function mpw() As String
            Return String.Empty
        End Function
        Public Function mpx() As String
            Return String.Empty
        End Function
        Public Function mpy() As String
            Return String.Empty
        End Function
        Public Function mpz() As String
            Return String.Empty
        End Function
        Public Function mqa() As String
            Return String.Empty
        End Function
        Public Function mqb() As String
            Return String.Empty
        End Function
        Public Function mqc() As String
            Return String.Empty
        End Function
        Public Function mqd() As String
            Return String.Empty
        End Function
        Public Function mqe() As String
            Return String.Empty
        End Function
        Public Function mqf() As String
            Return String.Empty
        End Function
        Public Function mqg() As String
            Return String.Empty
        End Function
        Public Function mqh() As String
            Return String.Empty
        End Function
        Public Function mqi() As String
            Return String.Empty
        End Function
        Public Function mqj() As String
            Return String.Empty
        End Function
        Public Function mqk() As String
            Return String.Empty
        End Function
        Public Function mql() As String
            Return String.Empty
        End Function
        Public Function mqm() As String
            Return String.Empty
        End Function
        Public Function mqn() As String
            Return String.Empty
        End Function
        Public Function mqo() As String
            Return String.Empty
        End Function
        Public Function mqp() As String
            Return String.Empty
        End Function
        Public Function mqq() As String
            Return String.Empty
        End Function
        Public Function mqr() As String
            Return String.Empty
        End Function
        Public Function mqs() As String
            Return String.Empty
        End Function
        Public Function mqt() As String
            Return String.Empty
        End Function
        Public Function mqu() As String
            Return String.Empty
        End Function
        Public Function mqv() As String
            Return String.Empty
        End Function
        Public Function mqw() As String
            Return String.Empty
        End Function
        Public Function mqx() As String
            Return String.Empty
        End Function
        Public Function mqy() As String
            Return String.Empty
        End Function
        Public Function mqz() As String
            Return String.Empty
        End Function
        Public Function mra() As String
            Return String.Empty
        End Function
        Public Function mrb() As String
            Return String.Empty
        End Function
        Public Function mrc() As String
            Return String.Empty
        End Function
        Public Function mrd() As String
            Return String.Empty
        End Function
        Public Function mre() As String
            Return String.Empty
        End Function
        Public Function mrf() As String
            Return String.Empty
        End Function
        Public Function mrg() As String
            Return String.Empty
        End Function
        Public Function mrh() As String
            Return String.Empty
        End Function
        Public Function mri() As String
            Return String.Empty
        End Function
        Public Function mrj() As String
            Return String.Empty
        End Function
        Public Function mrk() As String
            Return String.Empty
        End Function
        Public Function mrl() As String
            Return String.Empty
        End Function
        Public Function mrm() As String
            Return String.Empty
        End Function
        Public Function mrn() As String
            Return String.Empty
        End Function
        Public Function mro() As String
            Return String.Empty
        End Function
        Public Function mrp() As String
            Return String.Empty
        End Function
        Public Function mrq() As String
            Return String.Empty
        End Function
        Public Function mrr() As String
            Return String.Empty
        End Function
        Public Function mrs() As String
            Return String.Empty
        End Function
        Public Function mrt() As String
            Return String.Empty
        End Function
        Public Function mru() As String
            Return String.Empty
        End Function
        Public Function mrv() As String
            Return String.Empty
        End Function
        Public Function mrw() As String
            Return String.Empty
        End Function
        Public Function mrx() As String
            Return String.Empty
        End Function
        Public Function mry() As String
            Return String.Empty
        End Function
        Public Function mrz() As String
            Return String.Empty
        End Function
        Public Function msa() As String
            Return String.Empty
        End Function
        Public Function msb() As String
            Return String.Empty
        End Function
        Public Function msc() As String
            Return String.Empty
        End Function
        Public Function msc26() As String
            Return String.Empty
        End Function
        Public Function msc27() As String
            Return String.Empty
        End Function
        Public Function msc34() As String
            Return String.Empty
        End Function
        Public Function msc90a() As String
            Return String.Empty
        End Function
        Public Function msd() As String
            Return String.Empty
        End Function
        Public Function mse() As String
            Return String.Empty
        End Function
        Public Function msf() As String
            Return String.Empty
        End Function
        Public Function msg() As String
            Return String.Empty
        End Function
        Public Function Msg0021() As String
            Return String.Empty
        End Function
        Public Function msg01() As String
            Return String.Empty
        End Function
        Public Function Msg0107() As String
            Return String.Empty
        End Function
        Public Function Msg0265() As String
            Return String.Empty
        End Function
        Public Function Msg0266() As String
            Return String.Empty
        End Function
        Public Function Msg0327() As String
            Return String.Empty
        End Function
        Public Function Msg0328() As String
            Return String.Empty
        End Function
        Public Function Msg0329() As String
            Return String.Empty
        End Function
        Public Function Msg0330() As String
            Return String.Empty
        End Function
        Public Function msg05() As String
            Return String.Empty
        End Function
        Public Function Msg075() As String
            Return String.Empty
        End Function
        Public Function Msg076() As String
            Return String.Empty
        End Function
        Public Function Msg089() As String
            Return String.Empty
        End Function
        Public Function msg10() As String
            Return String.Empty
        End Function
        Public Function MSG101() As String
            Return String.Empty
        End Function
        Public Function MSG102() As String
            Return String.Empty
        End Function
        Public Function MSG103() As String
            Return String.Empty
        End Function
        Public Function msg104() As String
            Return String.Empty
        End Function
        Public Function MSG105() As String
            Return String.Empty
        End Function
        Public Function msg107() As String
            Return String.Empty
        End Function
        Public Function msg114() As String
            Return String.Empty
        End Function
        Public Function msg115() As String
            Return String.Empty
        End Function
        Public Function msg116() As String
            Return String.Empty
        End Function
        Public Function MSG147() As String
            Return String.Empty
        End Function
        Public Function MSG151() As String
            Return String.Empty
        End Function
        Public Function MSG158() As String
            Return String.Empty
        End Function
        Public Function msg17A() As String
            Return String.Empty
        End Function
        Public Function msg17B() As String
            Return String.Empty
        End Function
        Public Function msg17C() As String
            Return String.Empty
        End Function
        Public Function msg17D() As String
            Return String.Empty
        End Function
        Public Function msg17E() As String
            Return String.Empty
        End Function
        Public Function msg17F() As String
            Return String.Empty
        End Function
        Public Function msg17G() As String
            Return String.Empty
        End Function
        Public Function msg17H() As String
            Return String.Empty
        End Function
        Public Function msg17I() As String
            Return String.Empty
        End Function
        Public Function msg17J() As String
            Return String.Empty
        End Function
        Public Function msg17K() As String
            Return String.Empty
        End Function
        Public Function msg2() As String
            Return String.Empty
        End Function
        Public Function Msg2000() As String
            Return String.Empty
        End Function
        Public Function Msg2001() As String
            Return String.Empty
        End Function
        Public Function Msg2002() As String
            Return String.Empty
        End Function
        Public Function Msg2003() As String
            Return String.Empty
        End Function
        Public Function MSG25() As String
            Return String.Empty
        End Function
        Public Function MSG501() As String
            Return String.Empty
        End Function
        Public Function MSG502() As String
            Return String.Empty
        End Function
        Public Function MSG503() As String
            Return String.Empty
        End Function
        Public Function MSG504() As String
            Return String.Empty
        End Function
        Public Function MSG505() As String
            Return String.Empty
        End Function
        Public Function MSG506() As String
            Return String.Empty
        End Function
        Public Function MSG99() As String
            Return String.Empty
        End Function
        Public Function Msg_109() As String
            Return String.Empty
        End Function
        Public Function Msg_13() As String
            Return String.Empty
        End Function
        Public Function Msg_258() As String
            Return String.Empty
        End Function
        Public Function Msg_262() As String
            Return String.Empty
        End Function
        Public Function msg_264() As String
            Return String.Empty
        End Function
        Public Function Msg_266() As String
            Return String.Empty
        End Function
        Public Function Msg_267() As String
            Return String.Empty
        End Function
        Public Function Msg_268() As String
            Return String.Empty
        End Function
        Public Function Msg_269() As String
            Return String.Empty
        End Function
        Public Function Msg_270() As String
            Return String.Empty
        End Function
        Public Function Msg_271() As String
            Return String.Empty
        End Function
        Public Function msg_275() As String
            Return String.Empty
        End Function
        Public Function msg_276() As String
            Return String.Empty
        End Function
        Public Function Msg_278() As String
            Return String.Empty
        End Function
        Public Function Msg_279() As String
            Return String.Empty
        End Function
        Public Function Msg_282() As String
            Return String.Empty
        End Function
        Public Function Msg_283() As String
            Return String.Empty
        End Function
        Public Function Msg_284() As String
            Return String.Empty
        End Function
        Public Function Msg_285() As String
            Return String.Empty
        End Function
        Public Function Msg_286() As String
            Return String.Empty
        End Function
        Public Function Msg_287() As String
            Return String.Empty
        End Function
        Public Function Msg_288() As String
            Return String.Empty
        End Function
        Public Function Msg_289() As String
            Return String.Empty
        End Function
        Public Function msg_290() As String
            Return String.Empty
        End Function
        Public Function Msg_291() As String
            Return String.Empty
        End Function
        Public Function Msg_292() As String
            Return String.Empty
        End Function
        Public Function Msg_293() As String
            Return String.Empty
        End Function
        Public Function Msg_294() As String
            Return String.Empty
        End Function
        Public Function Msg_295() As String
            Return String.Empty
        End Function
        Public Function Msg_296() As String
            Return String.Empty
        End Function
        Public Function Msg_297() As String
            Return String.Empty
        End Function
        Public Function Msg_298() As String
            Return String.Empty
        End Function
        Public Function Msg_299() As String
            Return String.Empty
        End Function
        Public Function Msg_300() As String
            Return String.Empty
        End Function
        Public Function Msg_301() As String
            Return String.Empty
        End Function
        Public Function Msg_302() As String
            Return String.Empty
        End Function
        Public Function Msg_303() As String
            Return String.Empty
        End Function
        Public Function Msg_304() As String
            Return String.Empty
        End Function
        Public Function Msg_305() As String
            Return String.Empty
        End Function
        Public Function Msg_306() As String
            Return String.Empty
        End Function
        Public Function Msg_307() As String
            Return String.Empty
        End Function
        Public Function Msg_308() As String
            Return String.Empty
        End Function
        Public Function Msg_309() As String
            Return String.Empty
        End Function
        Public Function Msg_310() As String
            Return String.Empty
        End Function
        Public Function Msg_311() As String
            Return String.Empty
        End Function
        Public Function Msg_312() As String
            Return String.Empty
        End Function
        Public Function Msg_313() As String
            Return String.Empty
        End Function
        Public Function Msg_314() As String
            Return String.Empty
        End Function
        Public Function Msg_315() As String
            Return String.Empty
        End Function
        Public Function Msg_316() As String
            Return String.Empty
        End Function
        Public Function Msg_317() As String
            Return String.Empty
        End Function
        Public Function Msg_318() As String
            Return String.Empty
        End Function
        Public Function Msg_319() As String
            Return String.Empty
        End Function
        Public Function Msg_320() As String
            Return String.Empty
        End Function
        Public Function Msg_321() As String
            Return String.Empty
        End Function
        Public Function Msg_322() As String
            Return String.Empty
        End Function
        Public Function Msg_323() As String
            Return String.Empty
        End Function
        Public Function Msg_324() As String
            Return String.Empty
        End Function
        Public Function msg_325() As String
            Return String.Empty
        End Function
        Public Function msg_326() As String
            Return String.Empty
        End Function
        Public Function Msg_327() As String
            Return String.Empty
        End Function
        Public Function Msg_328() As String
            Return String.Empty
        End Function
        Public Function Msg_329() As String
            Return String.Empty
        End Function
        Public Function Msg_330() As String
            Return String.Empty
        End Function
        Public Function Msg_331() As String
            Return String.Empty
        End Function
        Public Function Msg_332() As String
            Return String.Empty
        End Function
        Public Function Msg_333() As String
            Return String.Empty
        End Function
        Public Function Msg_334() As String
            Return String.Empty
        End Function
        Public Function Msg_335() As String
            Return String.Empty
        End Function
        Public Function Msg_336() As String
            Return String.Empty
        End Function
        Public Function Msg_337() As String
            Return String.Empty
        End Function
        Public Function Msg_338() As String
            Return String.Empty
        End Function
        Public Function Msg_339() As String
            Return String.Empty
        End Function
        Public Function Msg_340() As String
            Return String.Empty
        End Function
        Public Function Msg_341() As String
            Return String.Empty
        End Function
        Public Function Msg_342() As String
            Return String.Empty
        End Function
        Public Function Msg_344() As String
            Return String.Empty
        End Function
        Public Function Msg_345() As String
            Return String.Empty
        End Function
        Public Function Msg_346() As String
            Return String.Empty
        End Function
        Public Function Msg_347() As String
            Return String.Empty
        End Function
        Public Function Msg_348() As String
            Return String.Empty
        End Function
        Public Function Msg_349() As String
            Return String.Empty
        End Function
        Public Function Msg_350() As String
            Return String.Empty
        End Function
        Public Function Msg_40() As String
            Return String.Empty
        End Function
        Public Function Msg_450() As String
            Return String.Empty
        End Function
        Public Function Msg_53() As String
            Return String.Empty
        End Function
        Public Function msg_59() As String
            Return String.Empty
        End Function
        Public Function msg_84() As String
            Return String.Empty
        End Function
        Public Function MSG_kga1() As String
            Return String.Empty
        End Function
        Public Function MSG_kga15() As String
            Return String.Empty
        End Function
        Public Function MSG_kga16() As String
            Return String.Empty
        End Function
        Public Function MSG_kga3() As String
            Return String.Empty
        End Function
        Public Function MSG_kga5() As String
            Return String.Empty
        End Function
        Public Function MSG_kga6() As String
            Return String.Empty
        End Function
        Public Function MSG_kga7() As String
            Return String.Empty
        End Function
        Public Function MSG_kga8() As String
            Return String.Empty
        End Function
        Public Function MSG_ks16() As String
            Return String.Empty
        End Function
        Public Function MsgJAN2032() As String
            Return String.Empty
        End Function
        Public Function MsgJAN2033() As String
            Return String.Empty
        End Function
        Public Function MsgJAN2034() As String
            Return String.Empty
        End Function
        Public Function MsgJAN2035() As String
            Return String.Empty
        End Function
        Public Function MsgJAN2036() As String
            Return String.Empty
        End Function
        Public Function MsgJAN2043() As String
            Return String.Empty
        End Function
        Public Function MsgTitle() As String
            Return String.Empty
        End Function
        Public Function MsgTitleInfo() As String
            Return String.Empty
        End Function
        Public Function Msgその他複写() As String
            Return String.Empty
        End Function
        Public Function msgスラブ地耐力確認() As String
            Return String.Empty
        End Function
        Public Function msgスラブ水平荷重確認() As String
            Return String.Empty
        End Function
        Public Function msg基礎梁水平荷重確認() As String
            Return String.Empty
        End Function
        Public Function Msg平家複写() As String
            Return String.Empty
        End Function
        Public Function msg接地圧地耐力確認() As String
            Return String.Empty
        End Function
        Public Function msg接地圧水平荷重確認() As String
            Return String.Empty
        End Function
        Public Function msg接地圧簡地耐力確認() As String
            Return String.Empty
        End Function
        Public Function Msg水平荷重同一() As String
            Return String.Empty
        End Function
        Public Function Msg水平荷重変更確認() As String
            Return String.Empty
        End Function
        Public Function Msg水平荷重未計算() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量１() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量１１() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量１２() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量１３() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量１４() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量１５() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量１６() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量２() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量３() As String
            Return String.Empty
        End Function
        Public Function MSG簡易重量４() As String
            Return String.Empty
        End Function
        Public Function Msg複写確認() As String
            Return String.Empty
        End Function
        Public Function msh() As String
            Return String.Empty
        End Function
        Public Function msi() As String
            Return String.Empty
        End Function
        Public Function msj() As String
            Return String.Empty
        End Function
        Public Function msk() As String
            Return String.Empty
        End Function
        Public Function msl() As String
            Return String.Empty
        End Function
        Public Function msm() As String
            Return String.Empty
        End Function
        Public Function msm65() As String
            Return String.Empty
        End Function
        Public Function msm68() As String
            Return String.Empty
        End Function
        Public Function msm69() As String
            Return String.Empty
        End Function
        Public Function msn() As String
            Return String.Empty
        End Function
        Public Function mso() As String
            Return String.Empty
        End Function
        Public Function msp() As String
            Return String.Empty
        End Function
        Public Function msq() As String
            Return String.Empty
        End Function
        Public Function msr() As String
            Return String.Empty
        End Function
        Public Function mss() As String
            Return String.Empty
        End Function
        Public Function mst() As String
            Return String.Empty
        End Function
        Public Function msu() As String
            Return String.Empty
        End Function
        Public Function msv() As String
            Return String.Empty
        End Function
        Public Function msw() As String
            Return String.Empty
        End Function
        Public Function msx() As String
            Return String.Empty
        End Function
        Public Function msy() As String
            Return String.Empty
        End Function
        Public Function msz() As String
            Return String.Empty
        End Function
        Public Function Mt_nagasa() As String
            Return String.Empty
        End Function
        Public Function Mt_nagasa2() As String
            Return String.Empty
        End Function
        Public Function mta() As String
            Return String.Empty
        End Function
        Public Function mtb() As String
            Return String.Empty
        End Function
        Public Function mtc() As String
            Return String.Empty
        End Function
        Public Function mtd() As String
            Return String.Empty
        End Function
        Public Function mte() As String
            Return String.Empty
        End Function
        Public Function mtf() As String
            Return String.Empty
        End Function
        Public Function mtg() As String
            Return String.Empty
        End Function
        Public Function mth() As String
            Return String.Empty
        End Function
        Public Function mti() As String
            Return String.Empty
        End Function
        Public Function mtj() As String
            Return String.Empty
        End Function
        Public Function mtk() As String
            Return String.Empty
        End Function
        Public Function mtl() As String
            Return String.Empty
        End Function
        Public Function mtm() As String
            Return String.Empty
        End Function
        Public Function mtn() As String
            Return String.Empty
        End Function
        Public Function mto() As String
            Return String.Empty
        End Function
        Public Function mtp() As String
            Return String.Empty
        End Function
        Public Function mtq() As String
            Return String.Empty
        End Function
        Public Function mtr() As String
            Return String.Empty
        End Function
        Public Function mts() As String
            Return String.Empty
        End Function
        Public Function mtt() As String
            Return String.Empty
        End Function
        Public Function mtu() As String
            Return String.Empty
        End Function
        Public Function mtv() As String
            Return String.Empty
        End Function
        Public Function mtw() As String
            Return String.Empty
        End Function
        Public Function muf() As String
            Return String.Empty
        End Function
        Public Function mug() As String
            Return String.Empty
        End Function
        Public Function muh() As String
            Return String.Empty
        End Function
        Public Function mui() As String
            Return String.Empty
        End Function
        Public Function muj() As String
            Return String.Empty
        End Function
        Public Function muk() As String
            Return String.Empty
        End Function
        Public Function mul() As String
            Return String.Empty
        End Function
        Public Function mum() As String
            Return String.Empty
        End Function
        Public Function mun() As String
            Return String.Empty
        End Function
        Public Function muo() As String
            Return String.Empty
        End Function
        Public Function mup() As String
            Return String.Empty
        End Function
        Public Function muq() As String
            Return String.Empty
        End Function
        Public Function mur() As String
            Return String.Empty
        End Function
        Public Function mus() As String
            Return String.Empty
        End Function
        Public Function mut() As String
            Return String.Empty
        End Function
        Public Function muu() As String
            Return String.Empty
        End Function
        Public Function muv() As String
            Return String.Empty
        End Function
        Public Function muw() As String
            Return String.Empty
        End Function
        Public Function mux() As String
            Return String.Empty
        End Function
        Public Function muy() As String
            Return String.Empty
        End Function
        Public Function muz() As String
            Return String.Empty
        End Function
        Public Function mva() As String
            Return String.Empty
        End Function
        Public Function mvb() As String
            Return String.Empty
        End Function
        Public Function mvc() As String
            Return String.Empty
        End Function
        Public Function mvd() As String
            Return String.Empty
        End Function
        Public Function mve() As String
            Return String.Empty
        End Function
        Public Function mvf() As String
            Return String.Empty
        End Function
        Public Function mvg() As String
            Return String.Empty
        End Function
        Public Function mvh() As String
            Return String.Empty
        End Function
        Public Function mvi() As String
            Return String.Empty
        End Function
        Public Function mvj() As String
            Return String.Empty
        End Function
        Public Function mvk() As String
            Return String.Empty
        End Function
        Public Function mvl() As String
            Return String.Empty
        End Function
        Public Function mvm() As String
            Return String.Empty
        End Function
        Public Function mvn() As String
            Return String.Empty
        End Function
        Public Function mvs() As String
            Return String.Empty
        End Function
        Public Function mvt() As String
            Return String.Empty
        End Function
        Public Function mvu() As String
            Return String.Empty
        End Function
        Public Function mvv() As String
            Return String.Empty
        End Function
        Public Function mvw() As String
            Return String.Empty
        End Function
        Public Function mvx() As String
            Return String.Empty
        End Function
        Public Function mvy() As String
            Return String.Empty
        End Function
        Public Function mvz() As String
            Return String.Empty
        End Function
        Public Function mwa() As String
            Return String.Empty
        End Function
        Public Function mwc() As String
            Return String.Empty
        End Function
        Public Function mwe() As String
            Return String.Empty
        End Function
        Public Function mwq() As String
            Return String.Empty
        End Function
        Public Function mwr() As String
            Return String.Empty
        End Function
        Public Function mws() As String
            Return String.Empty
        End Function
        Public Function mwt() As String
            Return String.Empty
        End Function
        Public Function mwu() As String
            Return String.Empty
        End Function
        Public Function mwv() As String
            Return String.Empty
        End Function
        Public Function mww() As String
            Return String.Empty
        End Function
        Public Function mwx() As String
            Return String.Empty
        End Function
        Public Function mwy() As String
            Return String.Empty
        End Function
        Public Function mwz() As String
            Return String.Empty
        End Function
        Public Function mxa() As String
            Return String.Empty
        End Function
        Public Function mxb() As String
            Return String.Empty
        End Function
        Public Function mxc() As String
            Return String.Empty
        End Function
        Public Function mxd() As String
            Return String.Empty
        End Function
        Public Function mxe() As String
            Return String.Empty
        End Function
        Public Function mxf() As String
            Return String.Empty
        End Function
        Public Function mxg() As String
            Return String.Empty
        End Function
        Public Function mxh() As String
            Return String.Empty
        End Function
        Public Function mxi() As String
            Return String.Empty
        End Function
        Public Function mxj() As String
            Return String.Empty
        End Function
        Public Function mxk() As String
            Return String.Empty
        End Function
        Public Function mxl() As String
            Return String.Empty
        End Function
        Public Function mxm() As String
            Return String.Empty
        End Function
        Public Function mxn() As String
            Return String.Empty
        End Function
        Public Function mxo() As String
            Return String.Empty
        End Function
        Public Function mxp() As String
            Return String.Empty
        End Function
        Public Function mxq() As String
            Return String.Empty
        End Function
        Public Function mxr() As String
            Return String.Empty
        End Function
        Public Function mxs() As String
            Return String.Empty
        End Function
        Public Function mxt() As String
            Return String.Empty
        End Function
        Public Function mxu() As String
            Return String.Empty
        End Function
        Public Function mxv() As String
            Return String.Empty
        End Function
        Public Function mxw() As String
            Return String.Empty
        End Function
        Public Function mxx() As String
            Return String.Empty
        End Function
        Public Function mxy() As String
            Return String.Empty
        End Function
        Public Function mxz() As String
            Return String.Empty
        End Function
        Public Function mya() As String
            Return String.Empty
        End Function
        Public Function myb() As String
            Return String.Empty
        End Function
        Public Function myc() As String
            Return String.Empty
        End Function
        Public Function myd() As String
            Return String.Empty
        End Function
        Public Function mye() As String
            Return String.Empty
        End Function
        Public Function myf() As String
            Return String.Empty
        End Function
        Public Function myg() As String
            Return String.Empty
        End Function
        Public Function myh() As String
            Return String.Empty
        End Function
        Public Function myi() As String
            Return String.Empty
        End Function
        Public Function myj() As String
            Return String.Empty
        End Function
        Public Function myk() As String
            Return String.Empty
        End Function
        Public Function myl() As String
            Return String.Empty
        End Function
        Public Function mym() As String
            Return String.Empty
        End Function
        Public Function myn() As String
            Return String.Empty
        End Function
        Public Function myo() As String
            Return String.Empty
        End Function
        Public Function myp() As String
            Return String.Empty
        End Function
        Public Function myq() As String
            Return String.Empty
        End Function
        Public Function myr() As String
            Return String.Empty
        End Function
        Public Function mys() As String
            Return String.Empty
        End Function
        Public Function myt() As String
            Return String.Empty
        End Function
        Public Function myu() As String
            Return String.Empty
        End Function
        Public Function myv() As String
            Return String.Empty
        End Function
        Public Function myw() As String
            Return String.Empty
        End Function
        Public Function myx() As String
            Return String.Empty
        End Function
        Public Function myy() As String
            Return String.Empty
        End Function
        Public Function myz() As String
            Return String.Empty
        End Function
        Public Function mza() As String
            Return String.Empty
        End Function
        Public Function mzb() As String
            Return String.Empty
        End Function
        Public Function mzc() As String
            Return String.Empty
        End Function
        Public Function MzC476() As String
            Return String.Empty
        End Function
        Public Function mzd() As String
            Return String.Empty
        End Function
        Public Function mze() As String
            Return String.Empty
        End Function
        Public Function mzf() As String
            Return String.Empty
        End Function
        Public Function mzg() As String
            Return String.Empty
        End Function
        Public Function mzh() As String
            Return String.Empty
        End Function
        Public Function mzi() As String
            Return String.Empty
        End Function
        Public Function mzj() As String
            Return String.Empty
        End Function
        Public Function mzk() As String
            Return String.Empty
        End Function
        Public Function mzl() As String
            Return String.Empty
        End Function
        Public Function mzm() As String
            Return String.Empty
        End Function
        Public Function mzn() As String
            Return String.Empty
        End Function
        Public Function mzo() As String
            Return String.Empty
        End Function
        Public Function mzp() As String
            Return String.Empty
        End Function
        Public Function mzq() As String
            Return String.Empty
        End Function
        Public Function mzr() As String
            Return String.Empty
        End Function
        Public Function mzs() As String
            Return String.Empty
        End Function
        Public Function mzt() As String
            Return String.Empty
        End Function
        Public Function mzu() As String
            Return String.Empty
        End Function
        Public Function mzv() As String
            Return String.Empty
        End Function
        Public Function mzy() As String
            Return String.Empty
        End Function
        Public Function nac() As String
            Return String.Empty
        End Function
        Public Function nad() As String
            Return String.Empty
        End Function
        Public Function nae() As String
            Return String.Empty
        End Function
        Public Function naf() As String
            Return String.Empty
        End Function
        Public Function nag() As String
            Return String.Empty
        End Function
        Public Function nah() As String
            Return String.Empty
        End Function
        Public Function nai() As String
            Return String.Empty
        End Function
        Public Function naj() As String
            Return String.Empty
        End Function
        Public Function nak() As String
            Return String.Empty
        End Function
        Public Function nal() As String
            Return String.Empty
        End Function
        Public Function nam() As String
            Return String.Empty
        End Function
        Public Function nan() As String
            Return String.Empty
        End Function
        Public Function nao() As String
            Return String.Empty
        End Function
        Public Function nap() As String
            Return String.Empty
        End Function
        Public Function naq() As String
            Return String.Empty
        End Function
        Public Function nar() As String
            Return String.Empty
        End Function
        Public Function nas() As String
            Return String.Empty
        End Function
        Public Function nasi4() As String
            Return String.Empty
        End Function
        Public Function nat() As String
            Return String.Empty
        End Function
        Public Function nau() As String
            Return String.Empty
        End Function
        Public Function nav() As String
            Return String.Empty
        End Function
        Public Function naw() As String
            Return String.Empty
        End Function
        Public Function nax() As String
            Return String.Empty
        End Function
        Public Function nay() As String
            Return String.Empty
        End Function
        Public Function naz() As String
            Return String.Empty
        End Function
        Public Function nba() As String
            Return String.Empty
        End Function
        Public Function nbb() As String
            Return String.Empty
        End Function
        Public Function nbc() As String
            Return String.Empty
        End Function
        Public Function nbd() As String
            Return String.Empty
        End Function
        Public Function nbe() As String
            Return String.Empty
        End Function
        Public Function nbf() As String
            Return String.Empty
        End Function
        Public Function nbg() As String
            Return String.Empty
        End Function
        Public Function nbh() As String
            Return String.Empty
        End Function
        Public Function nbi() As String
            Return String.Empty
        End Function
        Public Function nbj() As String
            Return String.Empty
        End Function
        Public Function nbk() As String
            Return String.Empty
        End Function
        Public Function nbl() As String
            Return String.Empty
        End Function
        Public Function nbm() As String
            Return String.Empty
        End Function
        Public Function nbn() As String
            Return String.Empty
        End Function
        Public Function nbo() As String
            Return String.Empty
        End Function
        Public Function nbp() As String
            Return String.Empty
        End Function
        Public Function nbq() As String
            Return String.Empty
        End Function
        Public Function nbr() As String
            Return String.Empty
        End Function
        Public Function nbs() As String
            Return String.Empty
        End Function
        Public Function nbt() As String
            Return String.Empty
        End Function
        Public Function nbtbasu() As String
            Return String.Empty
        End Function
        Public Function nbu() As String
            Return String.Empty
        End Function
        Public Function nbv() As String
            Return String.Empty
        End Function
        Public Function nbw() As String
            Return String.Empty
        End Function
        Public Function nbx() As String
            Return String.Empty
        End Function
        Public Function nby() As String
            Return String.Empty
        End Function
        Public Function nbz() As String
            Return String.Empty
        End Function
        Public Function nca() As String
            Return String.Empty
        End Function
        Public Function ncb() As String
            Return String.Empty
        End Function
        Public Function ncc() As String
            Return String.Empty
        End Function
        Public Function ncd() As String
            Return String.Empty
        End Function
        Public Function ncq() As String
            Return String.Empty
        End Function
        Public Function ncr() As String
            Return String.Empty
        End Function
        Public Function ncs() As String
            Return String.Empty
        End Function
        Public Function nct() As String
            Return String.Empty
        End Function
        Public Function ncu() As String
            Return String.Empty
        End Function
        Public Function ncv() As String
            Return String.Empty
        End Function
        Public Function ncw() As String
            Return String.Empty
        End Function
        Public Function ncx() As String
            Return String.Empty
        End Function
        Public Function ncy() As String
            Return String.Empty
        End Function
        Public Function ncz() As String
            Return String.Empty
        End Function
        Public Function nda() As String
            Return String.Empty
        End Function
        Public Function ndb() As String
            Return String.Empty
        End Function
        Public Function ndc() As String
            Return String.Empty
        End Function
        Public Function ndd() As String
            Return String.Empty
        End Function
        Public Function nde() As String
            Return String.Empty
        End Function
        Public Function ndf() As String
            Return String.Empty
        End Function
        Public Function ndg() As String
            Return String.Empty
        End Function
        Public Function ndh() As String
            Return String.Empty
        End Function
        Public Function ndi() As String
            Return String.Empty
        End Function
        Public Function ndj() As String
            Return String.Empty
        End Function
        Public Function ndk() As String
            Return String.Empty
        End Function
        Public Function ndl() As String
            Return String.Empty
        End Function
        Public Function ndm() As String
            Return String.Empty
        End Function
        Public Function ndn() As String
            Return String.Empty
        End Function
        Public Function ndo() As String
            Return String.Empty
        End Function
        Public Function ndp() As String
            Return String.Empty
        End Function
        Public Function ndq() As String
            Return String.Empty
        End Function
        Public Function ndr() As String
            Return String.Empty
        End Function
        Public Function nds() As String
            Return String.Empty
        End Function
        Public Function ndt() As String
            Return String.Empty
        End Function
        Public Function ndu() As String
            Return String.Empty
        End Function
        Public Function ndv() As String
            Return String.Empty
        End Function
        Public Function ndw() As String
            Return String.Empty
        End Function
        Public Function ndx() As String
            Return String.Empty
        End Function
        Public Function ndy() As String
            Return String.Empty
        End Function
        Public Function ndz() As String
            Return String.Empty
        End Function
        Public Function nea() As String
            Return String.Empty
        End Function
        Public Function neb() As String
            Return String.Empty
        End Function
        Public Function nec() As String
            Return String.Empty
        End Function
        Public Function ned() As String
            Return String.Empty
        End Function
        Public Function nee() As String
            Return String.Empty
        End Function
        Public Function nef() As String
            Return String.Empty
        End Function
        Public Function neg() As String
            Return String.Empty
        End Function
        Public Function neh() As String
            Return String.Empty
        End Function
        Public Function nei() As String
            Return String.Empty
        End Function
        Public Function nel() As String
            Return String.Empty
        End Function
        Public Function nem() As String
            Return String.Empty
        End Function
        Public Function nen() As String
            Return String.Empty
        End Function
        Public Function neo() As String
            Return String.Empty
        End Function
        Public Function nep() As String
            Return String.Empty
        End Function
        Public Function neq() As String
            Return String.Empty
        End Function
        Public Function ner() As String
            Return String.Empty
        End Function
        Public Function nes() As String
            Return String.Empty
        End Function
        Public Function net() As String
            Return String.Empty
        End Function
        Public Function NETWORKLOCK() As String
            Return String.Empty
        End Function
        Public Function NETWORKROCK() As String
            Return String.Empty
        End Function
        Public Function neu() As String
            Return String.Empty
        End Function
        Public Function nev() As String
            Return String.Empty
        End Function
        Public Function nex() As String
            Return String.Empty
        End Function
        Public Function ney() As String
            Return String.Empty
        End Function
        Public Function nff() As String
            Return String.Empty
        End Function
        Public Function nfg() As String
            Return String.Empty
        End Function
        Public Function nfh() As String
            Return String.Empty
        End Function
        Public Function nfi() As String
            Return String.Empty
        End Function
        Public Function nfj() As String
            Return String.Empty
        End Function
        Public Function nfp() As String
            Return String.Empty
        End Function
        Public Function nfs() As String
            Return String.Empty
        End Function
        Public Function nft() As String
            Return String.Empty
        End Function
        Public Function nfu() As String
            Return String.Empty
        End Function
        Public Function nfv() As String
            Return String.Empty
        End Function
        Public Function nfw() As String
            Return String.Empty
        End Function
        Public Function nfx() As String
            Return String.Empty
        End Function
        Public Function nfy() As String
            Return String.Empty
        End Function
        Public Function nfz() As String
            Return String.Empty
        End Function
        Public Function nga() As String
            Return String.Empty
        End Function
        Public Function ngb() As String
            Return String.Empty
        End Function
        Public Function ngc() As String
            Return String.Empty
        End Function
        Public Function ngd() As String
            Return String.Empty
        End Function
        Public Function nge() As String
            Return String.Empty
        End Function
        Public Function ngf() As String
            Return String.Empty
        End Function
        Public Function ngg() As String
            Return String.Empty
        End Function
        Public Function ngh() As String
            Return String.Empty
        End Function
        Public Function ngi() As String
            Return String.Empty
        End Function
        Public Function ngj() As String
            Return String.Empty
        End Function
        Public Function ngk() As String
            Return String.Empty
        End Function
        Public Function ngl() As String
            Return String.Empty
        End Function
        Public Function ngm() As String
            Return String.Empty
        End Function
        Public Function ngn() As String
            Return String.Empty
        End Function
        Public Function ngo() As String
            Return String.Empty
        End Function
        Public Function ngp() As String
            Return String.Empty
        End Function
        Public Function ngq() As String
            Return String.Empty
        End Function
        Public Function ngr() As String
            Return String.Empty
        End Function
        Public Function ngs() As String
            Return String.Empty
        End Function
        Public Function ngt() As String
            Return String.Empty
        End Function
        Public Function ngu() As String
            Return String.Empty
        End Function
        Public Function ngv() As String
            Return String.Empty
        End Function
        Public Function ngw() As String
            Return String.Empty
        End Function
        Public Function ngx() As String
            Return String.Empty
        End Function
        Public Function ngy() As String
            Return String.Empty
        End Function
        Public Function ngz() As String
            Return String.Empty
        End Function
        Public Function nha() As String
            Return String.Empty
        End Function
        Public Function nhb() As String
            Return String.Empty
        End Function
        Public Function nhc() As String
            Return String.Empty
        End Function
        Public Function nhd() As String
            Return String.Empty
        End Function
        Public Function nhe() As String
            Return String.Empty
        End Function
        Public Function nhf() As String
            Return String.Empty
        End Function
        Public Function nhg() As String
            Return String.Empty
        End Function
        Public Function nhh() As String
            Return String.Empty
        End Function
        Public Function nhi() As String
            Return String.Empty
        End Function
        Public Function nhj() As String
            Return String.Empty
        End Function
        Public Function nhk() As String
            Return String.Empty
        End Function
        Public Function nhl() As String
            Return String.Empty
        End Function
        Public Function nhm() As String
            Return String.Empty
        End Function
        Public Function nhn() As String
            Return String.Empty
        End Function
        Public Function nho() As String
            Return String.Empty
        End Function
        Public Function nhp() As String
            Return String.Empty
        End Function
        Public Function nhq() As String
            Return String.Empty
        End Function
        Public Function nhr() As String
            Return String.Empty
        End Function
        Public Function nhs() As String
            Return String.Empty
        End Function
        Public Function nht() As String
            Return String.Empty
        End Function
        Public Function nhu() As String
            Return String.Empty
        End Function
        Public Function nhv() As String
            Return String.Empty
        End Function
        Public Function nhw() As String
            Return String.Empty
        End Function
        Public Function nhx() As String
            Return String.Empty
        End Function
        Public Function nif() As String
            Return String.Empty
        End Function
        Public Function niq() As String
            Return String.Empty
        End Function
        Public Function nir() As String
            Return String.Empty
        End Function
        Public Function nis() As String
            Return String.Empty
        End Function
        Public Function nit() As String
            Return String.Empty
        End Function
        Public Function niu() As String
            Return String.Empty
        End Function
        Public Function niv() As String
            Return String.Empty
        End Function
        Public Function niw() As String
            Return String.Empty
        End Function
        Public Function nix() As String
            Return String.Empty
        End Function
        Public Function niy() As String
            Return String.Empty
        End Function
        Public Function niz() As String
            Return String.Empty
        End Function
        Public Function nja() As String
            Return String.Empty
        End Function
        Public Function njb() As String
            Return String.Empty
        End Function
        Public Function njc() As String
            Return String.Empty
        End Function
        Public Function njd() As String
            Return String.Empty
        End Function
        Public Function nje() As String
            Return String.Empty
        End Function
        Public Function njf() As String
            Return String.Empty
        End Function
        Public Function njg() As String
            Return String.Empty
        End Function
        Public Function njh() As String
            Return String.Empty
        End Function
        Public Function nji() As String
            Return String.Empty
        End Function
        Public Function njj() As String
            Return String.Empty
        End Function
        Public Function njk() As String
            Return String.Empty
        End Function
        Public Function njl() As String
            Return String.Empty
        End Function
        Public Function njm() As String
            Return String.Empty
        End Function
        Public Function njn() As String
            Return String.Empty
        End Function
        Public Function njo() As String
            Return String.Empty
        End Function
        Public Function njp() As String
            Return String.Empty
        End Function
        Public Function njq() As String
            Return String.Empty
        End Function
        Public Function njr() As String
            Return String.Empty
        End Function
        Public Function njs() As String
            Return String.Empty
        End Function
        Public Function njt() As String
            Return String.Empty
        End Function
        Public Function nju() As String
            Return String.Empty
        End Function
        Public Function njv() As String
            Return String.Empty
        End Function
        Public Function njw() As String
            Return String.Empty
        End Function
        Public Function njx() As String
            Return String.Empty
        End Function
        Public Function njy() As String
            Return String.Empty
        End Function
        Public Function njz() As String
            Return String.Empty
        End Function
        Public Function nka() As String
            Return String.Empty
        End Function
        Public Function nkb() As String
            Return String.Empty
        End Function
        Public Function nkc() As String
            Return String.Empty
        End Function
        Public Function nkd() As String
            Return String.Empty
        End Function
        Public Function nke() As String
            Return String.Empty
        End Function
        Public Function nkf() As String
            Return String.Empty
        End Function
        Public Function nkg() As String
            Return String.Empty
        End Function
        Public Function nkh() As String
            Return String.Empty
        End Function
        Public Function nki() As String
            Return String.Empty
        End Function
        Public Function nkj() As String
            Return String.Empty
        End Function
        Public Function nkk() As String
            Return String.Empty
        End Function
        Public Function nkl() As String
            Return String.Empty
        End Function
        Public Function nkm() As String
            Return String.Empty
        End Function
        Public Function nkn() As String
            Return String.Empty
        End Function
        Public Function nko() As String
            Return String.Empty
        End Function
        Public Function nkp() As String
            Return String.Empty
        End Function
        Public Function nkq() As String
            Return String.Empty
        End Function
        Public Function nkr() As String
            Return String.Empty
        End Function
        Public Function nks() As String
            Return String.Empty
        End Function
        Public Function nkt() As String
            Return String.Empty
        End Function
        Public Function nku() As String
            Return String.Empty
        End Function
        Public Function nkv() As String
            Return String.Empty
        End Function
        Public Function nkw() As String
            Return String.Empty
        End Function
        Public Function nkx() As String
            Return String.Empty
        End Function
        Public Function nky() As String
            Return String.Empty
        End Function
        Public Function nkz() As String
            Return String.Empty
        End Function
        Public Function nla() As String
            Return String.Empty
        End Function
        Public Function nlb() As String
            Return String.Empty
        End Function
        Public Function nlc() As String
            Return String.Empty
        End Function
        Public Function nld() As String
            Return String.Empty
        End Function
        Public Function nle() As String
            Return String.Empty
        End Function
        Public Function nlf() As String
            Return String.Empty
        End Function
        Public Function nlg() As String
            Return String.Empty
        End Function
        Public Function nlh() As String
            Return String.Empty
        End Function
        Public Function nli() As String
            Return String.Empty
        End Function
        Public Function nlj() As String
            Return String.Empty
        End Function
        Public Function nlk() As String
            Return String.Empty
        End Function
        Public Function nll() As String
            Return String.Empty
        End Function
        Public Function nlm() As String
            Return String.Empty
        End Function
        Public Function nln() As String
            Return String.Empty
        End Function
        Public Function nlo() As String
            Return String.Empty
        End Function
        Public Function nlp() As String
            Return String.Empty
        End Function
        Public Function nlq() As String
            Return String.Empty
        End Function
        Public Function nlr() As String
            Return String.Empty
        End Function
        Public Function nls() As String
            Return String.Empty
        End Function
        Public Function nlt() As String
            Return String.Empty
        End Function
        Public Function nlu() As String
            Return String.Empty
        End Function
        Public Function nlv() As String
            Return String.Empty
        End Function
        Public Function nlw() As String
            Return String.Empty
        End Function
        Public Function nlx() As String
            Return String.Empty
        End Function
        Public Function nly() As String
            Return String.Empty
        End Function
        Public Function nlz() As String
            Return String.Empty
        End Function
        Public Function nma() As String
            Return String.Empty
        End Function
        Public Function nmb() As String
            Return String.Empty
        End Function
        Public Function nmc() As String
            Return String.Empty
        End Function
        Public Function nmd() As String
            Return String.Empty
        End Function
        Public Function nme() As String
            Return String.Empty
        End Function
        Public Function nmf() As String
            Return String.Empty
        End Function
        Public Function nmg() As String
            Return String.Empty
        End Function
        Public Function nmh() As String
            Return String.Empty
        End Function
        Public Function nmi() As String
            Return String.Empty
        End Function
        Public Function nmj() As String
            Return String.Empty
        End Function
        Public Function nmk() As String
            Return String.Empty
        End Function
        Public Function nml() As String
            Return String.Empty
        End Function
        Public Function nmm() As String
            Return String.Empty
        End Function
        Public Function nmn() As String
            Return String.Empty
        End Function
        Public Function nmo() As String
            Return String.Empty
        End Function
        Public Function nmp() As String
            Return String.Empty
        End Function
        Public Function nmq() As String
            Return String.Empty
        End Function
        Public Function nmr() As String
            Return String.Empty
        End Function
        Public Function nms() As String
            Return String.Empty
        End Function
        Public Function nmt() As String
            Return String.Empty
        End Function
        Public Function nmu() As String
            Return String.Empty
        End Function
        Public Function nmv() As String
            Return String.Empty
        End Function
        Public Function nmw() As String
            Return String.Empty
        End Function
        Public Function nmx() As String
            Return String.Empty
        End Function
        Public Function nmy() As String
            Return String.Empty
        End Function
        Public Function nmz() As String
            Return String.Empty
        End Function
        Public Function nna() As String
            Return String.Empty
        End Function
        Public Function nnb() As String
            Return String.Empty
        End Function
        Public Function nnc() As String
            Return String.Empty
        End Function
        Public Function nnd() As String
            Return String.Empty
        End Function
        Public Function nne() As String
            Return String.Empty
        End Function
        Public Function nnf() As String
            Return String.Empty
        End Function
        Public Function nng() As String
            Return String.Empty
        End Function
        Public Function nnh() As String
            Return String.Empty
        End Function
        Public Function nni() As String
            Return String.Empty
        End Function
        Public Function nnj() As String
            Return String.Empty
        End Function
        Public Function nnk() As String
            Return String.Empty
        End Function
        Public Function nnl() As String
            Return String.Empty
        End Function
        Public Function nnm() As String
            Return String.Empty
        End Function
        Public Function nnn() As String
            Return String.Empty
        End Function
        Public Function nno() As String
            Return String.Empty
        End Function
        Public Function nnp() As String
            Return String.Empty
        End Function
        Public Function nnq() As String
            Return String.Empty
        End Function
        Public Function nnr() As String
            Return String.Empty
        End Function
        Public Function nns() As String
            Return String.Empty
        End Function
        Public Function nnt() As String
            Return String.Empty
        End Function
        Public Function nnu() As String
            Return String.Empty
        End Function
        Public Function nnv() As String
            Return String.Empty
        End Function
        Public Function nnw() As String
            Return String.Empty
        End Function
        Public Function nnx() As String
            Return String.Empty
        End Function
        Public Function nny() As String
            Return String.Empty
        End Function
        Public Function nnz() As String
            Return String.Empty
        End Function
        Public Function noa() As String
            Return String.Empty
        End Function
        Public Function nob() As String
            Return String.Empty
        End Function
        Public Function noc() As String
            Return String.Empty
        End Function
        Public Function nod() As String
            Return String.Empty
        End Function
        Public Function nol() As String
            Return String.Empty
        End Function
        Public Function nom() As String
            Return String.Empty
        End Function
        Public Function non() As String
            Return String.Empty
        End Function
        Public Function noo() As String
            Return String.Empty
        End Function
        Public Function nop() As String
            Return String.Empty
        End Function
        Public Function noq() As String
            Return String.Empty
        End Function
        Public Function nor() As String
            Return String.Empty
        End Function
        Public Function nos() As String
            Return String.Empty
        End Function
        Public Function nou() As String
            Return String.Empty
        End Function
        Public Function nov() As String
            Return String.Empty
        End Function
        Public Function now() As String
            Return String.Empty
        End Function
        Public Function NoWallLinesMessage() As String
            Return String.Empty
        End Function
        Public Function nox() As String
            Return String.Empty
        End Function
        Public Function noy() As String
            Return String.Empty
        End Function
        Public Function noz() As String
            Return String.Empty
        End Function
        Public Function npa() As String
            Return String.Empty
        End Function
        Public Function npb() As String
            Return String.Empty
        End Function
        Public Function npc() As String
            Return String.Empty
        End Function
        Public Function npd() As String
            Return String.Empty
        End Function
        Public Function npe() As String
            Return String.Empty
        End Function
        Public Function npf() As String
            Return String.Empty
        End Function
        Public Function npg() As String
            Return String.Empty
        End Function
        Public Function nph() As String
            Return String.Empty
        End Function
        Public Function npi() As String
            Return String.Empty
        End Function
        Public Function npj() As String
            Return String.Empty
        End Function
        Public Function npk() As String
            Return String.Empty
        End Function
        Public Function npl() As String
            Return String.Empty
        End Function
        Public Function npm() As String
            Return String.Empty
        End Function
        Public Function npn() As String
            Return String.Empty
        End Function
        Public Function npo() As String
            Return String.Empty
        End Function
        Public Function npp() As String
            Return String.Empty
        End Function
        Public Function npq() As String
            Return String.Empty
        End Function
        Public Function npr() As String
            Return String.Empty
        End Function
        Public Function nps() As String
            Return String.Empty
        End Function
        Public Function npt() As String
            Return String.Empty
        End Function
        Public Function npu() As String
            Return String.Empty
        End Function
        Public Function npv() As String
            Return String.Empty
        End Function
        Public Function npw() As String
            Return String.Empty
        End Function
        Public Function npx() As String
            Return String.Empty
        End Function
        Public Function npy() As String
            Return String.Empty
        End Function
        Public Function npz() As String
            Return String.Empty
        End Function
        Public Function nrg() As String
            Return String.Empty
        End Function
        Public Function nrh() As String
            Return String.Empty
        End Function
        Public Function nri() As String
            Return String.Empty
        End Function
        Public Function nrj() As String
            Return String.Empty
        End Function
        Public Function nrk() As String
            Return String.Empty
        End Function
        Public Function nrl() As String
            Return String.Empty
        End Function
        Public Function nrm() As String
            Return String.Empty
        End Function
        Public Function nrn() As String
            Return String.Empty
        End Function
        Public Function nro() As String
            Return String.Empty
        End Function
        Public Function nrp() As String
            Return String.Empty
        End Function
        Public Function nrq() As String
            Return String.Empty
        End Function
        Public Function nrr() As String
            Return String.Empty
        End Function
        Public Function nrs() As String
            Return String.Empty
        End Function
        Public Function nrt() As String
            Return String.Empty
        End Function
        Public Function nru() As String
            Return String.Empty
        End Function
        Public Function nrv() As String
            Return String.Empty
        End Function
        Public Function nrw() As String
            Return String.Empty
        End Function
        Public Function nrx() As String
            Return String.Empty
        End Function
        Public Function nry() As String
            Return String.Empty
        End Function
        Public Function nrz() As String
            Return String.Empty
        End Function
        Public Function nsa() As String
            Return String.Empty
        End Function
        Public Function nsb() As String
            Return String.Empty
        End Function
        Public Function nsc() As String
            Return String.Empty
        End Function
        Public Function nsd() As String
            Return String.Empty
        End Function
        Public Function nse() As String
            Return String.Empty
        End Function
        Public Function nsf() As String
            Return String.Empty
        End Function
        Public Function nsg() As String
            Return String.Empty
        End Function
        Public Function nsh() As String
            Return String.Empty
        End Function
        Public Function nsi() As String
            Return String.Empty
        End Function
        Public Function nsj() As String
            Return String.Empty
        End Function
        Public Function nsk() As String
            Return String.Empty
        End Function
        Public Function nsl() As String
            Return String.Empty
        End Function
        Public Function nsm() As String
            Return String.Empty
        End Function
        Public Function nsn() As String
            Return String.Empty
        End Function
        Public Function nso() As String
            Return String.Empty
        End Function
        Public Function nsp() As String
            Return String.Empty
        End Function
        Public Function nsq() As String
            Return String.Empty
        End Function
        Public Function nsr() As String
            Return String.Empty
        End Function
        Public Function nss() As String
            Return String.Empty
        End Function
        Public Function nst() As String
            Return String.Empty
        End Function
        Public Function nsu() As String
            Return String.Empty
        End Function
        Public Function nsv() As String
            Return String.Empty
        End Function
        Public Function nsw() As String
            Return String.Empty
        End Function
        Public Function nsx() As String
            Return String.Empty
        End Function
        Public Function nsy() As String
            Return String.Empty
        End Function
        Public Function nsz() As String
            Return String.Empty
        End Function
        Public Function ntc() As String
            Return String.Empty
        End Function
        Public Function ntd() As String
            Return String.Empty
        End Function
        Public Function nte() As String
            Return String.Empty
        End Function
        Public Function ntf() As String
            Return String.Empty
        End Function
        Public Function ntg() As String
            Return String.Empty
        End Function
        Public Function nth() As String
            Return String.Empty
        End Function
        Public Function nti() As String
            Return String.Empty
        End Function
        Public Function ntj() As String
            Return String.Empty
        End Function
        Public Function ntk() As String
            Return String.Empty
        End Function
        Public Function ntl() As String
            Return String.Empty
        End Function
        Public Function ntm() As String
            Return String.Empty
        End Function
        Public Function ntn() As String
            Return String.Empty
        End Function
        Public Function nto() As String
            Return String.Empty
        End Function
        Public Function ntp() As String
            Return String.Empty
        End Function
        Public Function ntq() As String
            Return String.Empty
        End Function
        Public Function ntr() As String
            Return String.Empty
        End Function
        Public Function nts() As String
            Return String.Empty
        End Function
        Public Function ntt() As String
            Return String.Empty
        End Function
        Public Function ntu() As String
            Return String.Empty
        End Function
        Public Function ntv() As String
            Return String.Empty
        End Function
        Public Function ntw() As String
            Return String.Empty
        End Function
        Public Function ntx() As String
            Return String.Empty
        End Function
        Public Function nty() As String
            Return String.Empty
        End Function
        Public Function ntz() As String
            Return String.Empty
        End Function
        Public Function nua() As String
            Return String.Empty
        End Function
        Public Function nub() As String
            Return String.Empty
        End Function
        Public Function nuc() As String
            Return String.Empty
        End Function
        Public Function nud() As String
            Return String.Empty
        End Function
        Public Function nuf() As String
            Return String.Empty
        End Function
        Public Function nug() As String
            Return String.Empty
        End Function
        Public Function nuh() As String
            Return String.Empty
        End Function
        Public Function nui() As String
            Return String.Empty
        End Function
        Public Function nuj() As String
            Return String.Empty
        End Function
        Public Function nuk() As String
            Return String.Empty
        End Function
        Public Function nul() As String
            Return String.Empty
        End Function
        Public Function num() As String
            Return String.Empty
        End Function
        Public Function number1() As String
            Return String.Empty
        End Function
        Public Function nun() As String
            Return String.Empty
        End Function
        Public Function nup() As String
            Return String.Empty
        End Function
        Public Function nuq() As String
            Return String.Empty
        End Function
        Public Function nur() As String
            Return String.Empty
        End Function
        Public Function nus() As String
            Return String.Empty
        End Function
        Public Function nut() As String
            Return String.Empty
        End Function
        Public Function nuu() As String
            Return String.Empty
        End Function
        Public Function nuv() As String
            Return String.Empty
        End Function
        Public Function nuw() As String
            Return String.Empty
        End Function
        Public Function nux() As String
            Return String.Empty
        End Function
        Public Function nuy() As String
            Return String.Empty
        End Function
        Public Function nuz() As String
            Return String.Empty
        End Function
        Public Function nva() As String
            Return String.Empty
        End Function
        Public Function nvb() As String
            Return String.Empty
        End Function
        Public Function nvc() As String
            Return String.Empty
        End Function
        Public Function nvd() As String
            Return String.Empty
        End Function
        Public Function nve() As String
            Return String.Empty
        End Function
        Public Function nvf() As String
            Return String.Empty
        End Function
        Public Function nvg() As String
            Return String.Empty
        End Function
        Public Function nvh() As String
            Return String.Empty
        End Function
        Public Function nvi() As String
            Return String.Empty
        End Function
        Public Function nvj() As String
            Return String.Empty
        End Function
        Public Function nvk() As String
            Return String.Empty
        End Function
        Public Function nvl() As String
            Return String.Empty
        End Function
        Public Function nvm() As String
            Return String.Empty
        End Function
        Public Function nvn() As String
            Return String.Empty
        End Function
        Public Function nvo() As String
            Return String.Empty
        End Function
        Public Function nvp() As String
            Return String.Empty
        End Function
        Public Function nvq() As String
            Return String.Empty
        End Function
        Public Function nvv() As String
            Return String.Empty
        End Function
        Public Function nvw() As String
            Return String.Empty
        End Function
        Public Function nvx() As String
            Return String.Empty
        End Function
        Public Function nwh() As String
            Return String.Empty
        End Function
        Public Function nwz() As String
            Return String.Empty
        End Function
        Public Function nxa() As String
            Return String.Empty
        End Function
        Public Function nxb() As String
            Return String.Empty
        End Function
        Public Function nxc() As String
            Return String.Empty
        End Function
        Public Function nxd() As String
            Return String.Empty
        End Function
        Public Function nxe() As String
            Return String.Empty
        End Function
        Public Function nxf() As String
            Return String.Empty
        End Function
        Public Function nxg() As String
            Return String.Empty
        End Function
        Public Function nxh() As String
            Return String.Empty
        End Function
        Public Function nxi() As String
            Return String.Empty
        End Function
        Public Function nxj() As String
            Return String.Empty
        End Function
        Public Function nxk() As String
            Return String.Empty
        End Function
        Public Function nxl() As String
            Return String.Empty
        End Function
        Public Function nxm() As String
            Return String.Empty
        End Function
        Public Function nxn() As String
            Return String.Empty
        End Function
        Public Function nxx() As String
            Return String.Empty
        End Function
        Public Function nxy() As String
            Return String.Empty
        End Function
        Public Function nxz() As String
            Return String.Empty
        End Function
        Public Function nya() As String
            Return String.Empty
        End Function
        Public Function nyb() As String
            Return String.Empty
        End Function
        Public Function nyc() As String
            Return String.Empty
        End Function
        Public Function nyd() As String
            Return String.Empty
        End Function
        Public Function nyf() As String
            Return String.Empty
        End Function
        Public Function nyg() As String
            Return String.Empty
        End Function
        Public Function nyh() As String
            Return String.Empty
        End Function
        Public Function nyi() As String
            Return String.Empty
        End Function
        Public Function nyk() As String
            Return String.Empty
        End Function
        Public Function nym() As String
            Return String.Empty
        End Function
        Public Function nyn() As String
            Return String.Empty
        End Function
        Public Function nyp() As String
            Return String.Empty
        End Function
        Public Function nyr() As String
            Return String.Empty
        End Function
        Public Function nys() As String
            Return String.Empty
        End Function
        Public Function nyt() As String
            Return String.Empty
        End Function
        Public Function nyu() As String
            Return String.Empty
        End Function
        Public Function nyv() As String
            Return String.Empty
        End Function
        Public Function nyw() As String
            Return String.Empty
        End Function
        Public Function nyx() As String
            Return String.Empty
        End Function
        Public Function nyy() As String
            Return String.Empty
        End Function
        Public Function nyz() As String
            Return String.Empty
        End Function
        Public Function nza() As String
            Return String.Empty
        End Function
        Public Function nzb() As String
            Return String.Empty
        End Function
        Public Function nzc() As String
            Return String.Empty
        End Function
        Public Function nzd() As String
            Return String.Empty
        End Function
        Public Function nze() As String
            Return String.Empty
        End Function
        Public Function nzf() As String
            Return String.Empty
        End Function
        Public Function nzg() As String
            Return String.Empty
        End Function
        Public Function nzh() As String
            Return String.Empty
        End Function
        Public Function nzj() As String
            Return String.Empty
        End Function
        Public Function nzk() As String
            Return String.Empty
        End Function
        Public Function nzl() As String
            Return String.Empty
        End Function
        Public Function nzp() As String
            Return String.Empty
        End Function
        Public Function oae() As String
            Return String.Empty
        End Function
        Public Function oay() As String
            Return String.Empty
        End Function
        Public Function oaz() As String
            Return String.Empty
        End Function
        Public Function oba() As String
            Return String.Empty
        End Function
        Public Function obb() As String
            Return String.Empty
        End Function
        Public Function obc() As String
            Return String.Empty
        End Function
        Public Function obd() As String
            Return String.Empty
        End Function
        Public Function obe() As String
            Return String.Empty
        End Function
        Public Function obf() As String
            Return String.Empty
        End Function
        Public Function obg() As String
            Return String.Empty
        End Function
        Public Function obh() As String
            Return String.Empty
        End Function
        Public Function obi() As String
            Return String.Empty
        End Function
        Public Function obj() As String
            Return String.Empty
        End Function
        Public Function obk() As String
            Return String.Empty
        End Function
        Public Function obl() As String
            Return String.Empty
        End Function
        Public Function obm() As String
            Return String.Empty
        End Function
        Public Function obn() As String
            Return String.Empty
        End Function
        Public Function obo() As String
            Return String.Empty
        End Function
        Public Function obp() As String
            Return String.Empty
        End Function
        Public Function obq() As String
            Return String.Empty
        End Function
        Public Function obr() As String
            Return String.Empty
        End Function
        Public Function obs() As String
            Return String.Empty
        End Function
        Public Function obt() As String
            Return String.Empty
        End Function
        Public Function obu() As String
            Return String.Empty
        End Function
        Public Function obv() As String
            Return String.Empty
        End Function
        Public Function obw() As String
            Return String.Empty
        End Function
        Public Function obx() As String
            Return String.Empty
        End Function
        Public Function oby() As String
            Return String.Empty
        End Function
        Public Function obz() As String
            Return String.Empty
        End Function
        Public Function oca() As String
            Return String.Empty
        End Function
        Public Function ocb() As String
            Return String.Empty
        End Function
        Public Function occ() As String
            Return String.Empty
        End Function
        Public Function ocd() As String
            Return String.Empty
        End Function
        Public Function oce() As String
            Return String.Empty
        End Function
        Public Function ocf() As String
            Return String.Empty
        End Function
        Public Function ocg() As String
            Return String.Empty
        End Function
        Public Function och() As String
            Return String.Empty
        End Function
        Public Function oci() As String
            Return String.Empty
        End Function
        Public Function ocj() As String
            Return String.Empty
        End Function
        Public Function ock() As String
            Return String.Empty
        End Function
        Public Function ocn() As String
            Return String.Empty
        End Function
        Public Function ocq() As String
            Return String.Empty
        End Function
        Public Function ocr() As String
            Return String.Empty
        End Function
        Public Function ocs() As String
            Return String.Empty
        End Function
        Public Function oct() As String
            Return String.Empty
        End Function
        Public Function ocu() As String
            Return String.Empty
        End Function
        Public Function ocv() As String
            Return String.Empty
        End Function
        Public Function ocw() As String
            Return String.Empty
        End Function
        Public Function ocx() As String
            Return String.Empty
        End Function
        Public Function ocy() As String
            Return String.Empty
        End Function
        Public Function ocz() As String
            Return String.Empty
        End Function
        Public Function oda() As String
            Return String.Empty
        End Function
        Public Function odb() As String
            Return String.Empty
        End Function
        Public Function odc() As String
            Return String.Empty
        End Function
        Public Function odd() As String
            Return String.Empty
        End Function
        Public Function ode() As String
            Return String.Empty
        End Function
        Public Function odf() As String
            Return String.Empty
        End Function
        Public Function odg() As String
            Return String.Empty
        End Function
        Public Function odh() As String
            Return String.Empty
        End Function
        Public Function odi() As String
            Return String.Empty
        End Function
        Public Function odj() As String
            Return String.Empty
        End Function
        Public Function odk() As String
            Return String.Empty
        End Function
        Public Function odl() As String
            Return String.Empty
        End Function
        Public Function odm() As String
            Return String.Empty
        End Function
        Public Function odn() As String
            Return String.Empty
        End Function
        Public Function odo() As String
            Return String.Empty
        End Function
        Public Function odp() As String
            Return String.Empty
        End Function
        Public Function odu() As String
            Return String.Empty
        End Function
        Public Function odv() As String
            Return String.Empty
        End Function
        Public Function odw() As String
            Return String.Empty
        End Function
        Public Function odx() As String
            Return String.Empty
        End Function
        Public Function ody() As String
            Return String.Empty
        End Function
        Public Function odz() As String
            Return String.Empty
        End Function
        Public Function oea() As String
            Return String.Empty
        End Function
        Public Function oeb() As String
            Return String.Empty
        End Function
        Public Function oec() As String
            Return String.Empty
        End Function
        Public Function oed() As String
            Return String.Empty
        End Function
        Public Function oee() As String
            Return String.Empty
        End Function
        Public Function oef() As String
            Return String.Empty
        End Function
        Public Function oeg() As String
            Return String.Empty
        End Function
        Public Function oeh() As String
            Return String.Empty
        End Function
        Public Function oei() As String
            Return String.Empty
        End Function
        Public Function oej() As String
            Return String.Empty
        End Function
        Public Function oek() As String
            Return String.Empty
        End Function
        Public Function oel() As String
            Return String.Empty
        End Function
        Public Function oem() As String
            Return String.Empty
        End Function
        Public Function oen() As String
            Return String.Empty
        End Function
        Public Function oeo() As String
            Return String.Empty
        End Function
        Public Function oep() As String
            Return String.Empty
        End Function
        Public Function oeq() As String
            Return String.Empty
        End Function
        Public Function oer() As String
            Return String.Empty
        End Function
        Public Function oes() As String
            Return String.Empty
        End Function
        Public Function oet() As String
            Return String.Empty
        End Function
        Public Function oeu() As String
            Return String.Empty
        End Function
        Public Function oev() As String
            Return String.Empty
        End Function
        Public Function oew() As String
            Return String.Empty
        End Function
        Public Function oex() As String
            Return String.Empty
        End Function
        Public Function oey() As String
            Return String.Empty
        End Function
        Public Function oez() As String
            Return String.Empty
        End Function
        Public Function ofa() As String
            Return String.Empty
        End Function
        Public Function ofb() As String
            Return String.Empty
        End Function
        Public Function ofc() As String
            Return String.Empty
        End Function
        Public Function ofd() As String
            Return String.Empty
        End Function
        Public Function ofe() As String
            Return String.Empty
        End Function
        Public Function off() As String
            Return String.Empty
        End Function
        Public Function ofg() As String
            Return String.Empty
        End Function
        Public Function ofh() As String
            Return String.Empty
        End Function
        Public Function ofi() As String
            Return String.Empty
        End Function
        Public Function ofj() As String
            Return String.Empty
        End Function
        Public Function ofk() As String
            Return String.Empty
        End Function
        Public Function ofl() As String
            Return String.Empty
        End Function
        Public Function ofm() As String
            Return String.Empty
        End Function
        Public Function ofn() As String
            Return String.Empty
        End Function
        Public Function ofo() As String
            Return String.Empty
        End Function
        Public Function ofp() As String
            Return String.Empty
        End Function
        Public Function ofq() As String
            Return String.Empty
        End Function
        Public Function ofr() As String
            Return String.Empty
        End Function
        Public Function ofs() As String
            Return String.Empty
        End Function
        Public Function oft() As String
            Return String.Empty
        End Function
        Public Function ofu() As String
            Return String.Empty
        End Function
        Public Function ofv() As String
            Return String.Empty
        End Function
        Public Function ofw() As String
            Return String.Empty
        End Function
        Public Function ofx() As String
            Return String.Empty
        End Function
        Public Function ofy() As String
            Return String.Empty
        End Function
        Public Function ofz() As String
            Return String.Empty
        End Function
        Public Function oga() As String
            Return String.Empty
        End Function
        Public Function ogb() As String
            Return String.Empty
        End Function
        Public Function ogc() As String
            Return String.Empty
        End Function
        Public Function ogd() As String
            Return String.Empty
        End Function
        Public Function oge() As String
            Return String.Empty
        End Function
        Public Function ogf() As String
            Return String.Empty
        End Function
        Public Function ogg() As String
            Return String.Empty
        End Function
        Public Function ogh() As String
            Return String.Empty
        End Function
        Public Function ogi() As String
            Return String.Empty
        End Function
        Public Function ogj() As String
            Return String.Empty
        End Function
        Public Function ogk() As String
            Return String.Empty
        End Function
        Public Function ogl() As String
            Return String.Empty
        End Function
        Public Function ogm() As String
            Return String.Empty
        End Function
        Public Function ogn() As String
            Return String.Empty
        End Function
        Public Function ogo() As String
            Return String.Empty
        End Function
        Public Function ogp() As String
            Return String.Empty
        End Function
        Public Function ogq() As String
            Return String.Empty
        End Function
        Public Function ogr() As String
            Return String.Empty
        End Function
        Public Function ogx() As String
            Return String.Empty
        End Function
        Public Function ogy() As String
            Return String.Empty
        End Function
        Public Function ogz() As String
            Return String.Empty
        End Function
        Public Function oha() As String
            Return String.Empty
        End Function
        Public Function ohb() As String
            Return String.Empty
        End Function
        Public Function ohc() As String
            Return String.Empty
        End Function
        Public Function ohd() As String
            Return String.Empty
        End Function
        Public Function ohe() As String
            Return String.Empty
        End Function
        Public Function ohf() As String
            Return String.Empty
        End Function
        Public Function ohg() As String
            Return String.Empty
        End Function
        Public Function ohh() As String
            Return String.Empty
        End Function
        Public Function ohi() As String
            Return String.Empty
        End Function
        Public Function ohj() As String
            Return String.Empty
        End Function
        Public Function ohk() As String
            Return String.Empty
        End Function
        Public Function ohl() As String
            Return String.Empty
        End Function
        Public Function ohm() As String
            Return String.Empty
        End Function
        Public Function ohn() As String
            Return String.Empty
        End Function
        Public Function oho() As String
            Return String.Empty
        End Function
        Public Function ohp() As String
            Return String.Empty
        End Function
        Public Function ohq() As String
            Return String.Empty
        End Function
        Public Function ohr() As String
            Return String.Empty
        End Function
        Public Function ohs() As String
            Return String.Empty
        End Function
        Public Function oht() As String
            Return String.Empty
        End Function
        Public Function ohu() As String
            Return String.Empty
        End Function
        Public Function ohv() As String
            Return String.Empty
        End Function
        Public Function ohw() As String
            Return String.Empty
        End Function
        Public Function ohx() As String
            Return String.Empty
        End Function
        Public Function ohy() As String
            Return String.Empty
        End Function
        Public Function ohz() As String
            Return String.Empty
        End Function
        Public Function oia() As String
            Return String.Empty
        End Function
        Public Function oib() As String
            Return String.Empty
        End Function
        Public Function oic() As String
            Return String.Empty
        End Function
        Public Function oid() As String
            Return String.Empty
        End Function
        Public Function oie() As String
            Return String.Empty
        End Function
        Public Function oif() As String
            Return String.Empty
        End Function
        Public Function oig() As String
            Return String.Empty
        End Function
        Public Function oih() As String
            Return String.Empty
        End Function
        Public Function oii() As String
            Return String.Empty
        End Function
        Public Function oij() As String
            Return String.Empty
        End Function
        Public Function oik() As String
            Return String.Empty
        End Function
        Public Function oil() As String
            Return String.Empty
        End Function
        Public Function oim() As String
            Return String.Empty
        End Function
        Public Function oin() As String
            Return String.Empty
        End Function
        Public Function oio() As String
            Return String.Empty
        End Function
        Public Function oip() As String
            Return String.Empty
        End Function
        Public Function oiq() As String
            Return String.Empty
        End Function
        Public Function oir() As String
            Return String.Empty
        End Function
        Public Function ois() As String
            Return String.Empty
        End Function
        Public Function oit() As String
            Return String.Empty
        End Function
        Public Function oiu() As String
            Return String.Empty
        End Function
        Public Function oiv() As String
            Return String.Empty
        End Function
        Public Function oiw() As String
            Return String.Empty
        End Function
        Public Function oix() As String
            Return String.Empty
        End Function
        Public Function oiy() As String
            Return String.Empty
        End Function
        Public Function oiz() As String
            Return String.Empty
        End Function
        Public Function oja() As String
            Return String.Empty
        End Function
        Public Function ojb() As String
            Return String.Empty
        End Function
        Public Function ojc() As String
            Return String.Empty
        End Function
        Public Function ojd() As String
            Return String.Empty
        End Function
        Public Function oje() As String
            Return String.Empty
        End Function
        Public Function ojf() As String
            Return String.Empty
        End Function
        Public Function ojg() As String
            Return String.Empty
        End Function
        Public Function ojh() As String
            Return String.Empty
        End Function
        Public Function oji() As String
            Return String.Empty
        End Function
        Public Function ojj() As String
            Return String.Empty
        End Function
        Public Function ojk() As String
            Return String.Empty
        End Function
        Public Function ojl() As String
            Return String.Empty
        End Function
        Public Function ojm() As String
            Return String.Empty
        End Function
        Public Function ojn() As String
            Return String.Empty
        End Function
        Public Function ojo() As String
            Return String.Empty
        End Function
        Public Function ojp() As String
            Return String.Empty
        End Function
        Public Function ojq() As String
            Return String.Empty
        End Function
        Public Function ojr() As String
            Return String.Empty
        End Function
        Public Function ojs() As String
            Return String.Empty
        End Function
        Public Function ojt() As String
            Return String.Empty
        End Function
        Public Function oju() As String
            Return String.Empty
        End Function
        Public Function ojv() As String
            Return String.Empty
        End Function
        Public Function ojw() As String
            Return String.Empty
        End Function
        Public Function ojx() As String
            Return String.Empty
        End Function
        Public Function ojy() As String
            Return String.Empty
        End Function
        Public Function ojz() As String
            Return String.Empty
        End Function
        Public Function oka() As String
            Return String.Empty
        End Function
        Public Function okb() As String
            Return String.Empty
        End Function
        Public Function okc() As String
            Return String.Empty
        End Function
        Public Function okd() As String
            Return String.Empty
        End Function
        Public Function oke() As String
            Return String.Empty
        End Function
        Public Function okf() As String
            Return String.Empty
        End Function
        Public Function okg() As String
            Return String.Empty
        End Function
        Public Function okh() As String
            Return String.Empty
        End Function
        Public Function oki() As String
            Return String.Empty
        End Function
        Public Function okj() As String
            Return String.Empty
        End Function
        Public Function okk() As String
            Return String.Empty
        End Function
        Public Function okl() As String
            Return String.Empty
        End Function
        Public Function okm() As String
            Return String.Empty
        End Function
        Public Function okn() As String
            Return String.Empty
        End Function
        Public Function oko() As String
            Return String.Empty
        End Function
        Public Function okp() As String
            Return String.Empty
        End Function
        Public Function okq() As String
            Return String.Empty
        End Function
        Public Function okr() As String
            Return String.Empty
        End Function
        Public Function oks() As String
            Return String.Empty
        End Function
        Public Function okt() As String
            Return String.Empty
        End Function
        Public Function oku() As String
            Return String.Empty
        End Function
        Public Function okv() As String
            Return String.Empty
        End Function
        Public Function okw() As String
            Return String.Empty
        End Function
        Public Function okx() As String
            Return String.Empty
        End Function
        Public Function oky() As String
            Return String.Empty
        End Function
        Public Function okz() As String
            Return String.Empty
        End Function
        Public Function ola() As String
            Return String.Empty
        End Function
        Public Function olb() As String
            Return String.Empty
        End Function
        Public Function olc() As String
            Return String.Empty
        End Function
        Public Function old() As String
            Return String.Empty
        End Function
        Public Function ole() As String
            Return String.Empty
        End Function
        Public Function olf() As String
            Return String.Empty
        End Function
        Public Function olg() As String
            Return String.Empty
        End Function
        Public Function olh() As String
            Return String.Empty
        End Function
        Public Function oli() As String
            Return String.Empty
        End Function
        Public Function olj() As String
            Return String.Empty
        End Function
        Public Function olk() As String
            Return String.Empty
        End Function
        Public Function oll() As String
            Return String.Empty
        End Function
        Public Function olm() As String
            Return String.Empty
        End Function
        Public Function oln() As String
            Return String.Empty
        End Function
        Public Function olo() As String
            Return String.Empty
        End Function
        Public Function olp() As String
            Return String.Empty
        End Function
        Public Function olq() As String
            Return String.Empty
        End Function
        Public Function olr() As String
            Return String.Empty
        End Function
        Public Function ols() As String
            Return String.Empty
        End Function
        Public Function olt() As String
            Return String.Empty
        End Function
        Public Function omm() As String
            Return String.Empty
        End Function
        Public Function omn() As String
            Return String.Empty
        End Function
        Public Function omo() As String
            Return String.Empty
        End Function
        Public Function omp() As String
            Return String.Empty
        End Function
        Public Function omq() As String
            Return String.Empty
        End Function
        Public Function omr() As String
            Return String.Empty
        End Function
        Public Function oms() As String
            Return String.Empty
        End Function
        Public Function omt() As String
            Return String.Empty
        End Function
        Public Function omu() As String
            Return String.Empty
        End Function
        Public Function omv() As String
            Return String.Empty
        End Function
        Public Function omw() As String
            Return String.Empty
        End Function
        Public Function omx() As String
            Return String.Empty
        End Function
        Public Function omy() As String
            Return String.Empty
        End Function
        Public Function omz() As String
            Return String.Empty
        End Function
        Public Function ona() As String
            Return String.Empty
        End Function
        Public Function onb() As String
            Return String.Empty
        End Function
        Public Function onc() As String
            Return String.Empty
        End Function
        Public Function ond() As String
            Return String.Empty
        End Function
        Public Function one() As String
            Return String.Empty
        End Function
        Public Function onf() As String
            Return String.Empty
        End Function
        Public Function ong() As String
            Return String.Empty
        End Function
        Public Function onh() As String
            Return String.Empty
        End Function
        Public Function oni() As String
            Return String.Empty
        End Function
        Public Function onj() As String
            Return String.Empty
        End Function
        Public Function onk() As String
            Return String.Empty
        End Function
        Public Function onl() As String
            Return String.Empty
        End Function
        Public Function onm() As String
            Return String.Empty
        End Function
        Public Function onn() As String
            Return String.Empty
        End Function
        Public Function ono() As String
            Return String.Empty
        End Function
        Public Function onp() As String
            Return String.Empty
        End Function
        Public Function onq() As String
            Return String.Empty
        End Function
        Public Function onr() As String
            Return String.Empty
        End Function
        Public Function ons() As String
            Return String.Empty
        End Function
        Public Function ont() As String
            Return String.Empty
        End Function
        Public Function onu() As String
            Return String.Empty
        End Function
        Public Function onv() As String
            Return String.Empty
        End Function
        Public Function onw() As String
            Return String.Empty
        End Function
        Public Function onx() As String
            Return String.Empty
        End Function
        Public Function ony() As String
            Return String.Empty
        End Function
        Public Function onz() As String
            Return String.Empty
        End Function
        Public Function ooa() As String
            Return String.Empty
        End Function
        Public Function oob() As String
            Return String.Empty
        End Function
        Public Function ooc() As String
            Return String.Empty
        End Function
        Public Function ood() As String
            Return String.Empty
        End Function
        Public Function ooe() As String
            Return String.Empty
        End Function
        Public Function oof() As String
            Return String.Empty
        End Function
        Public Function oog() As String
            Return String.Empty
        End Function
        Public Function ooh() As String
            Return String.Empty
        End Function
        Public Function ooi() As String
            Return String.Empty
        End Function
        Public Function ook() As String
            Return String.Empty
        End Function
        Public Function ool() As String
            Return String.Empty
        End Function
        Public Function oom() As String
            Return String.Empty
        End Function
        Public Function oon() As String
            Return String.Empty
        End Function
        Public Function ooo() As String
            Return String.Empty
        End Function
        Public Function opj() As String
            Return String.Empty
        End Function
        Public Function opk() As String
            Return String.Empty
        End Function
        Public Function opm() As String
            Return String.Empty
        End Function
        Public Function opt() As String
            Return String.Empty
        End Function
        Public Function opu() As String
            Return String.Empty
        End Function
        Public Function opv() As String
            Return String.Empty
        End Function
        Public Function opw() As String
            Return String.Empty
        End Function
        Public Function opx() As String
            Return String.Empty
        End Function
        Public Function opy() As String
            Return String.Empty
        End Function
        Public Function opz() As String
            Return String.Empty
        End Function
        Public Function oqa() As String
            Return String.Empty
        End Function
        Public Function oqb() As String
            Return String.Empty
        End Function
        Public Function oqc() As String
            Return String.Empty
        End Function
        Public Function oqd() As String
            Return String.Empty
        End Function
        Public Function oqe() As String
            Return String.Empty
        End Function
        Public Function oqf() As String
            Return String.Empty
        End Function
        Public Function oqg() As String
            Return String.Empty
        End Function
        Public Function oqh() As String
            Return String.Empty
        End Function
        Public Function oqi() As String
            Return String.Empty
        End Function
        Public Function oqj() As String
            Return String.Empty
        End Function
        Public Function oqk() As String
            Return String.Empty
        End Function
        Public Function oql() As String
            Return String.Empty
        End Function
        Public Function oqm() As String
            Return String.Empty
        End Function
        Public Function oqn() As String
            Return String.Empty
        End Function
        Public Function oqo() As String
            Return String.Empty
        End Function
        Public Function oqp() As String
            Return String.Empty
        End Function
        Public Function oqq() As String
            Return String.Empty
        End Function
        Public Function oqs() As String
            Return String.Empty
        End Function
        Public Function oqt() As String
            Return String.Empty
        End Function
        Public Function oqu() As String
            Return String.Empty
        End Function
        Public Function oqv() As String
            Return String.Empty
        End Function
        Public Function oqw() As String
            Return String.Empty
        End Function
        Public Function oqx() As String
            Return String.Empty
        End Function
        Public Function oqy() As String
            Return String.Empty
        End Function
        Public Function oqz() As String
            Return String.Empty
        End Function
        Public Function ora() As String
            Return String.Empty
        End Function
        Public Function orb() As String
            Return String.Empty
        End Function
        Public Function orc() As String
            Return String.Empty
        End Function
        Public Function ord() As String
            Return String.Empty
        End Function
        Public Function ore() As String
            Return String.Empty
        End Function
        Public Function orf() As String
            Return String.Empty
        End Function
        Public Function org() As String
            Return String.Empty
        End Function
        Public Function ORGFLENAME() As String
            Return String.Empty
        End Function
        Public Function ORGZRFLENAME() As String
            Return String.Empty
        End Function
        Public Function orh() As String
            Return String.Empty
        End Function
        Public Function ori() As String
            Return String.Empty
        End Function
        Public Function orj() As String
            Return String.Empty
        End Function
        Public Function ork() As String
            Return String.Empty
        End Function
        Public Function orl() As String
            Return String.Empty
        End Function
        Public Function orm() As String
            Return String.Empty
        End Function
        Public Function orn() As String
            Return String.Empty
        End Function
        Public Function oro() As String
            Return String.Empty
        End Function
        Public Function orp() As String
            Return String.Empty
        End Function
        Public Function orq() As String
            Return String.Empty
        End Function
        Public Function orr() As String
            Return String.Empty
        End Function
        Public Function ors() As String
            Return String.Empty
        End Function
        Public Function ort() As String
            Return String.Empty
        End Function
        Public Function oru() As String
            Return String.Empty
        End Function
        Public Function orv() As String
            Return String.Empty
        End Function
        Public Function orw() As String
            Return String.Empty
        End Function
        Public Function orx() As String
            Return String.Empty
        End Function
        Public Function ory() As String
            Return String.Empty
        End Function
        Public Function orz() As String
            Return String.Empty
        End Function
        Public Function osa() As String
            Return String.Empty
        End Function
        Public Function osb() As String
            Return String.Empty
        End Function
        Public Function osc() As String
            Return String.Empty
        End Function
        Public Function osd() As String
            Return String.Empty
        End Function
        Public Function ose() As String
            Return String.Empty
        End Function
        Public Function osf() As String
            Return String.Empty
        End Function
        Public Function osg() As String
            Return String.Empty
        End Function
        Public Function osh() As String
            Return String.Empty
        End Function
        Public Function osi() As String
            Return String.Empty
        End Function
        Public Function osj() As String
            Return String.Empty
        End Function
        Public Function osk() As String
            Return String.Empty
        End Function
        Public Function osl() As String
            Return String.Empty
        End Function
        Public Function osm() As String
            Return String.Empty
        End Function
        Public Function osn() As String
            Return String.Empty
        End Function
        Public Function oso() As String
            Return String.Empty
        End Function
        Public Function osp() As String
            Return String.Empty
        End Function
        Public Function osq() As String
            Return String.Empty
        End Function
        Public Function osr() As String
            Return String.Empty
        End Function
        Public Function oss() As String
            Return String.Empty
        End Function
        Public Function ost() As String
            Return String.Empty
        End Function
        Public Function osu() As String
            Return String.Empty
        End Function
        Public Function osv() As String
            Return String.Empty
        End Function
        Public Function osw() As String
            Return String.Empty
        End Function
        Public Function osx() As String
            Return String.Empty
        End Function
        Public Function osy() As String
            Return String.Empty
        End Function
        Public Function osz() As String
            Return String.Empty
        End Function
        Public Function ota() As String
            Return String.Empty
        End Function
        Public Function otb() As String
            Return String.Empty
        End Function
        Public Function otc() As String
            Return String.Empty
        End Function
        Public Function otd() As String
            Return String.Empty
        End Function
        Public Function ote() As String
            Return String.Empty
        End Function
        Public Function otf() As String
            Return String.Empty
        End Function
        Public Function otg() As String
            Return String.Empty
        End Function
        Public Function oth() As String
            Return String.Empty
        End Function
        Public Function oti() As String
            Return String.Empty
        End Function
        Public Function otj() As String
            Return String.Empty
        End Function
        Public Function otk() As String
            Return String.Empty
        End Function
        Public Function otl() As String
            Return String.Empty
        End Function
        Public Function otm() As String
            Return String.Empty
        End Function
        Public Function otn() As String
            Return String.Empty
        End Function
        Public Function oto() As String
            Return String.Empty
        End Function
        Public Function otp() As String
            Return String.Empty
        End Function
        Public Function otq() As String
            Return String.Empty
        End Function
        Public Function otr() As String
            Return String.Empty
        End Function
        Public Function ots() As String
            Return String.Empty
        End Function
        Public Function ott() As String
            Return String.Empty
        End Function
        Public Function ouh() As String
            Return String.Empty
        End Function
        Public Function oui() As String
            Return String.Empty
        End Function
        Public Function ouj() As String
            Return String.Empty
        End Function
        Public Function ouk() As String
            Return String.Empty
        End Function
        Public Function oul() As String
            Return String.Empty
        End Function
        Public Function oum() As String
            Return String.Empty
        End Function
        Public Function oun() As String
            Return String.Empty
        End Function
        Public Function ouo() As String
            Return String.Empty
        End Function
        Public Function oup() As String
            Return String.Empty
        End Function
        Public Function ouq() As String
            Return String.Empty
        End Function
        Public Function ous() As String
            Return String.Empty
        End Function
        Public Function ouu() As String
            Return String.Empty
        End Function
        Public Function ouv() As String
            Return String.Empty
        End Function
        Public Function ouw() As String
            Return String.Empty
        End Function
        Public Function oux() As String
            Return String.Empty
        End Function
        Public Function ouy() As String
            Return String.Empty
        End Function
        Public Function ouz() As String
            Return String.Empty
        End Function
        Public Function ova() As String
            Return String.Empty
        End Function
        Public Function ovb() As String
            Return String.Empty
        End Function
        Public Function ovc() As String
            Return String.Empty
        End Function
        Public Function ovd() As String
            Return String.Empty
        End Function
        Public Function ove() As String
            Return String.Empty
        End Function
        Public Function ovf() As String
            Return String.Empty
        End Function
        Public Function ovg() As String
            Return String.Empty
        End Function
        Public Function ovh() As String
            Return String.Empty
        End Function
        Public Function ovi() As String
            Return String.Empty
        End Function
        Public Function ovj() As String
            Return String.Empty
        End Function
        Public Function ovk() As String
            Return String.Empty
        End Function
        Public Function ovl() As String
            Return String.Empty
        End Function
        Public Function ovm() As String
            Return String.Empty
        End Function
        Public Function ovn() As String
            Return String.Empty
        End Function
        Public Function ovo() As String
            Return String.Empty
        End Function
        Public Function ovp() As String
            Return String.Empty
        End Function
        Public Function ovq() As String
            Return String.Empty
        End Function
        Public Function ovr() As String
            Return String.Empty
        End Function
        Public Function ovs() As String
            Return String.Empty
        End Function
        Public Function ovt() As String
            Return String.Empty
        End Function
        Public Function ovu() As String
            Return String.Empty
        End Function
        Public Function ovv() As String
            Return String.Empty
        End Function
        Public Function ovw() As String
            Return String.Empty
        End Function
        Public Function ovx() As String
            Return String.Empty
        End Function
        Public Function ovy() As String
            Return String.Empty
        End Function
        Public Function ovz() As String
            Return String.Empty
        End Function
        Public Function owa() As String
            Return String.Empty
        End Function
        Public Function owb() As String
            Return String.Empty
        End Function
        Public Function owc() As String
            Return String.Empty
        End Function
        Public Function owd() As String
            Return String.Empty
        End Function
        Public Function owe() As String
            Return String.Empty
        End Function
        Public Function owf() As String
            Return String.Empty
        End Function
        Public Function owg() As String
            Return String.Empty
        End Function
        Public Function owh() As String
            Return String.Empty
        End Function
        Public Function owi() As String
            Return String.Empty
        End Function
        Public Function owj() As String
            Return String.Empty
        End Function
        Public Function owm() As String
            Return String.Empty
        End Function
        Public Function owu() As String
            Return String.Empty
        End Function
        Public Function owv() As String
            Return String.Empty
        End Function
        Public Function oww() As String
            Return String.Empty
        End Function
        Public Function owx() As String
            Return String.Empty
        End Function
        Public Function owy() As String
            Return String.Empty
        End Function
        Public Function owz() As String
            Return String.Empty
        End Function
        Public Function oxa() As String
            Return String.Empty
        End Function
        Public Function oxb() As String
            Return String.Empty
        End Function
        Public Function oxc() As String
            Return String.Empty
        End Function
        Public Function oxd() As String
            Return String.Empty
        End Function
        Public Function oxe() As String
            Return String.Empty
        End Function
        Public Function oxf() As String
            Return String.Empty
        End Function
        Public Function oxg() As String
            Return String.Empty
        End Function
        Public Function oxh() As String
            Return String.Empty
        End Function
        Public Function oxi() As String
            Return String.Empty
        End Function
        Public Function oxj() As String
            Return String.Empty
        End Function
        Public Function oxk() As String
            Return String.Empty
        End Function
        Public Function oxl() As String
            Return String.Empty
        End Function
        Public Function oxm() As String
            Return String.Empty
        End Function
        Public Function oxn() As String
            Return String.Empty
        End Function
        Public Function oxo() As String
            Return String.Empty
        End Function
        Public Function oxp() As String
            Return String.Empty
        End Function
        Public Function oxq() As String
            Return String.Empty
        End Function
        Public Function oxr() As String
            Return String.Empty
        End Function
        Public Function oxs() As String
            Return String.Empty
        End Function
        Public Function oxt() As String
            Return String.Empty
        End Function
        Public Function oxu() As String
            Return String.Empty
        End Function
        Public Function oxv() As String
            Return String.Empty
        End Function
        Public Function oxw() As String
            Return String.Empty
        End Function
        Public Function oxx() As String
            Return String.Empty
        End Function
        Public Function oxy() As String
            Return String.Empty
        End Function
        Public Function oxz() As String
            Return String.Empty
        End Function
        Public Function oya() As String
            Return String.Empty
        End Function
        Public Function oyb() As String
            Return String.Empty
        End Function
        Public Function oyc() As String
            Return String.Empty
        End Function
        Public Function oyd() As String
            Return String.Empty
        End Function
        Public Function oye() As String
            Return String.Empty
        End Function
        Public Function oyf() As String
            Return String.Empty
        End Function
        Public Function oyg() As String
            Return String.Empty
        End Function
        Public Function oyh() As String
            Return String.Empty
        End Function
        Public Function oyi() As String
            Return String.Empty
        End Function
        Public Function oyj() As String
            Return String.Empty
        End Function
        Public Function oyk() As String
            Return String.Empty
        End Function
        Public Function oyl() As String
            Return String.Empty
        End Function
        Public Function oym() As String
            Return String.Empty
        End Function
        Public Function oyn() As String
            Return String.Empty
        End Function
        Public Function oyo() As String
            Return String.Empty
        End Function
        Public Function oyp() As String
            Return String.Empty
        End Function
        Public Function oyq() As String
            Return String.Empty
        End Function
        Public Function oyr() As String
            Return String.Empty
        End Function
        Public Function oys() As String
            Return String.Empty
        End Function
        Public Function oyt() As String
            Return String.Empty
        End Function
        Public Function oyu() As String
            Return String.Empty
        End Function
        Public Function oyv() As String
            Return String.Empty
        End Function
        Public Function oyx() As String
            Return String.Empty
        End Function
        Public Function oyy() As String
            Return String.Empty
        End Function
        Public Function oyz() As String
            Return String.Empty
        End Function
        Public Function oza() As String
            Return String.Empty
        End Function
        Public Function ozb() As String
            Return String.Empty
        End Function
        Public Function ozc() As String
            Return String.Empty
        End Function
        Public Function ozd() As String
            Return String.Empty
        End Function
        Public Function oze() As String
            Return String.Empty
        End Function
        Public Function ozf() As String
            Return String.Empty
        End Function
        Public Function ozj() As String
            Return String.Empty
        End Function
        Public Function ozk() As String
            Return String.Empty
        End Function
        Public Function ozl() As String
            Return String.Empty
        End Function
        Public Function ozm() As String
            Return String.Empty
        End Function
        Public Function ozn() As String
            Return String.Empty
        End Function
        Public Function ozo() As String
            Return String.Empty
        End Function
        Public Function ozp() As String
            Return String.Empty
        End Function
        Public Function ozq() As String
            Return String.Empty
        End Function
        Public Function ozr() As String
            Return String.Empty
        End Function
        Public Function ozs() As String
            Return String.Empty
        End Function
        Public Function ozt() As String
            Return String.Empty
        End Function
        Public Function ozu() As String
            Return String.Empty
        End Function
        Public Function ozv() As String
            Return String.Empty
        End Function
        Public Function ozw() As String
            Return String.Empty
        End Function
        Public Function ozx() As String
            Return String.Empty
        End Function
        Public Function ozy() As String
            Return String.Empty
        End Function
        Public Function ozz() As String
            Return String.Empty
        End Function
        Public Function p52() As String
            Return String.Empty
        End Function
        Public Function paa() As String
            Return String.Empty
        End Function
        Public Function pan() As String
            Return String.Empty
        End Function
        Public Function Panel壁倍率1_Click_22() As String
            Return String.Empty
        End Function
        Public Function Panel壁倍率1_Click_23() As String
            Return String.Empty
        End Function
        Public Function Panel壁倍率1_Click_3() As String
            Return String.Empty
        End Function
        Public Function pap() As String
            Return String.Empty
        End Function
        Public Function paq() As String
            Return String.Empty
        End Function
        Public Function par() As String
            Return String.Empty
        End Function
        Public Function pas() As String
            Return String.Empty
        End Function
        Public Function pat() As String
            Return String.Empty
        End Function
        Public Function pau() As String
            Return String.Empty
        End Function
        Public Function pav() As String
            Return String.Empty
        End Function
        Public Function paw() As String
            Return String.Empty
        End Function
        Public Function pax() As String
            Return String.Empty
        End Function
        Public Function pay() As String
            Return String.Empty
        End Function
        Public Function paz() As String
            Return String.Empty
        End Function
        Public Function pba() As String
            Return String.Empty
        End Function
        Public Function pbb() As String
            Return String.Empty
        End Function
        Public Function pbc() As String
            Return String.Empty
        End Function
        Public Function pbd() As String
            Return String.Empty
        End Function
        Public Function pbe() As String
            Return String.Empty
        End Function
        Public Function pbf() As String
            Return String.Empty
        End Function
        Public Function pbg() As String
            Return String.Empty
        End Function
        Public Function pbh() As String
            Return String.Empty
        End Function
        Public Function pbi() As String
            Return String.Empty
        End Function
        Public Function pbj() As String
            Return String.Empty
        End Function
        Public Function pbk() As String
            Return String.Empty
        End Function
        Public Function pbl() As String
            Return String.Empty
        End Function
        Public Function pbm() As String
            Return String.Empty
        End Function
        Public Function pbn() As String
            Return String.Empty
        End Function
        Public Function pbo() As String
            Return String.Empty
        End Function
        Public Function pbp() As String
            Return String.Empty
        End Function
        Public Function pbq() As String
            Return String.Empty
        End Function
        Public Function pbr() As String
            Return String.Empty
        End Function
        Public Function pbs() As String
            Return String.Empty
        End Function
        Public Function pbt() As String
            Return String.Empty
        End Function
        Public Function pbu() As String
            Return String.Empty
        End Function
        Public Function pbv() As String
            Return String.Empty
        End Function
        Public Function pbw() As String
            Return String.Empty
        End Function
        Public Function pbx() As String
            Return String.Empty
        End Function
        Public Function pby() As String
            Return String.Empty
        End Function
        Public Function pbz() As String
            Return String.Empty
        End Function
        Public Function pca() As String
            Return String.Empty
        End Function
        Public Function pcb() As String
            Return String.Empty
        End Function
        Public Function pcc() As String
            Return String.Empty
        End Function
        Public Function pcd() As String
            Return String.Empty
        End Function
        Public Function pce() As String
            Return String.Empty
        End Function
        Public Function pcf() As String
            Return String.Empty
        End Function
        Public Function pcg() As String
            Return String.Empty
        End Function
        Public Function pch() As String
            Return String.Empty
        End Function
        Public Function pci() As String
            Return String.Empty
        End Function
        Public Function PCINFO() As String
            Return String.Empty
        End Function
        Public Function pcj() As String
            Return String.Empty
        End Function
        Public Function pck() As String
            Return String.Empty
        End Function
        Public Function pcl() As String
            Return String.Empty
        End Function
        Public Function pcm() As String
            Return String.Empty
        End Function
        Public Function pcn() As String
            Return String.Empty
        End Function
        Public Function pco() As String
            Return String.Empty
        End Function
        Public Function pcp() As String
            Return String.Empty
        End Function
        Public Function pcq() As String
            Return String.Empty
        End Function
        Public Function pcr() As String
            Return String.Empty
        End Function
        Public Function pcs() As String
            Return String.Empty
        End Function
        Public Function pct() As String
            Return String.Empty
        End Function
        Public Function pcu() As String
            Return String.Empty
        End Function
        Public Function pcv() As String
            Return String.Empty
        End Function
        Public Function pcw() As String
            Return String.Empty
        End Function
        Public Function pcx() As String
            Return String.Empty
        End Function
        Public Function pcy() As String
            Return String.Empty
        End Function
        Public Function pcz() As String
            Return String.Empty
        End Function
        Public Function pda() As String
            Return String.Empty
        End Function
        Public Function pdb() As String
            Return String.Empty
        End Function
        Public Function pdc() As String
            Return String.Empty
        End Function
        Public Function pdd() As String
            Return String.Empty
        End Function
        Public Function pde() As String
            Return String.Empty
        End Function
        Public Function pdf() As String
            Return String.Empty
        End Function
        Public Function pdg() As String
            Return String.Empty
        End Function
        Public Function pdh() As String
            Return String.Empty
        End Function
        Public Function pdi() As String
            Return String.Empty
        End Function
        Public Function pdj() As String
            Return String.Empty
        End Function
        Public Function pdk() As String
            Return String.Empty
        End Function
        Public Function pdl() As String
            Return String.Empty
        End Function
        Public Function pdm() As String
            Return String.Empty
        End Function
        Public Function pdn() As String
            Return String.Empty
        End Function
        Public Function pdo() As String
            Return String.Empty
        End Function
        Public Function pdp() As String
            Return String.Empty
        End Function
        Public Function pdq() As String
            Return String.Empty
        End Function
        Public Function pdr() As String
            Return String.Empty
        End Function
        Public Function pds() As String
            Return String.Empty
        End Function
        Public Function pdt() As String
            Return String.Empty
        End Function
        Public Function pdu() As String
            Return String.Empty
        End Function
        Public Function pdv() As String
            Return String.Empty
        End Function
        Public Function pdw() As String
            Return String.Empty
        End Function
        Public Function pdx() As String
            Return String.Empty
        End Function
        Public Function pdy() As String
            Return String.Empty
        End Function
        Public Function pdz() As String
            Return String.Empty
        End Function
        Public Function pea() As String
            Return String.Empty
        End Function
        Public Function peb() As String
            Return String.Empty
        End Function
        Public Function pec() As String
            Return String.Empty
        End Function
        Public Function ped() As String
            Return String.Empty
        End Function
        Public Function pee() As String
            Return String.Empty
        End Function
        Public Function pef() As String
            Return String.Empty
        End Function
        Public Function peg() As String
            Return String.Empty
        End Function
        Public Function peh() As String
            Return String.Empty
        End Function
        Public Function pei() As String
            Return String.Empty
        End Function
        Public Function pej() As String
            Return String.Empty
        End Function
        Public Function pek() As String
            Return String.Empty
        End Function
        Public Function pel() As String
            Return String.Empty
        End Function
        Public Function pem() As String
            Return String.Empty
        End Function
        Public Function pen() As String
            Return String.Empty
        End Function
        Public Function peo() As String
            Return String.Empty
        End Function
        Public Function pep() As String
            Return String.Empty
        End Function
        Public Function peq() As String
            Return String.Empty
        End Function
        Public Function per() As String
            Return String.Empty
        End Function
        Public Function pes() As String
            Return String.Empty
        End Function
        Public Function pet() As String
            Return String.Empty
        End Function
        Public Function peu() As String
            Return String.Empty
        End Function
        Public Function pev() As String
            Return String.Empty
        End Function
        Public Function pew() As String
            Return String.Empty
        End Function
        Public Function pex() As String
            Return String.Empty
        End Function
        Public Function pey() As String
            Return String.Empty
        End Function
        Public Function pez() As String
            Return String.Empty
        End Function
        Public Function pfa() As String
            Return String.Empty
        End Function
        Public Function pfb() As String
            Return String.Empty
        End Function
        Public Function pfc() As String
            Return String.Empty
        End Function
        Public Function pfd() As String
            Return String.Empty
        End Function
        Public Function pfe() As String
            Return String.Empty
        End Function
        Public Function pff() As String
            Return String.Empty
        End Function
        Public Function pfg() As String
            Return String.Empty
        End Function
        Public Function pfh() As String
            Return String.Empty
        End Function
        Public Function pfi() As String
            Return String.Empty
        End Function
        Public Function pfj() As String
            Return String.Empty
        End Function
        Public Function pfk() As String
            Return String.Empty
        End Function
        Public Function pfl() As String
            Return String.Empty
        End Function
        Public Function pfm() As String
            Return String.Empty
        End Function
        Public Function pfn() As String
            Return String.Empty
        End Function
        Public Function pfo() As String
            Return String.Empty
        End Function
        Public Function pfp() As String
            Return String.Empty
        End Function
        Public Function pfq() As String
            Return String.Empty
        End Function
        Public Function pfr() As String
            Return String.Empty
        End Function
        Public Function pfs() As String
            Return String.Empty
        End Function
        Public Function pft() As String
            Return String.Empty
        End Function
        Public Function pfu() As String
            Return String.Empty
        End Function
        Public Function pfv() As String
            Return String.Empty
        End Function
        Public Function pfw() As String
            Return String.Empty
        End Function
        Public Function pfx() As String
            Return String.Empty
        End Function
        Public Function pfy() As String
            Return String.Empty
        End Function
        Public Function pfz() As String
            Return String.Empty
        End Function
        Public Function pga() As String
            Return String.Empty
        End Function
        Public Function pgb() As String
            Return String.Empty
        End Function
        Public Function pgc() As String
            Return String.Empty
        End Function
        Public Function pgd() As String
            Return String.Empty
        End Function
        Public Function pge() As String
            Return String.Empty
        End Function
        Public Function pgf() As String
            Return String.Empty
        End Function
        Public Function pgg() As String
            Return String.Empty
        End Function
        Public Function pgh() As String
            Return String.Empty
        End Function
        Public Function pgi() As String
            Return String.Empty
        End Function
        Public Function pgj() As String
            Return String.Empty
        End Function
        Public Function pgk() As String
            Return String.Empty
        End Function
        Public Function pgl() As String
            Return String.Empty
        End Function
        Public Function pgm() As String
            Return String.Empty
        End Function
        Public Function pgn() As String
            Return String.Empty
        End Function
        Public Function pgo() As String
            Return String.Empty
        End Function
        Public Function pgp() As String
            Return String.Empty
        End Function
        Public Function pgq() As String
            Return String.Empty
        End Function
        Public Function pgr() As String
            Return String.Empty
        End Function
        Public Function pgs() As String
            Return String.Empty
        End Function
        Public Function pgt() As String
            Return String.Empty
        End Function
        Public Function pgu() As String
            Return String.Empty
        End Function
        Public Function pgv() As String
            Return String.Empty
        End Function
        Public Function pgw() As String
            Return String.Empty
        End Function
        Public Function pgx() As String
            Return String.Empty
        End Function
        Public Function phe() As String
            Return String.Empty
        End Function
        Public Function phf() As String
            Return String.Empty
        End Function
        Public Function phg() As String
            Return String.Empty
        End Function
        Public Function pho() As String
            Return String.Empty
        End Function
        Public Function pht() As String
            Return String.Empty
        End Function
        Public Function pii() As String
            Return String.Empty
        End Function
        Public Function pik() As String
            Return String.Empty
        End Function
        Public Function pil() As String
            Return String.Empty
        End Function
        Public Function pim() As String
            Return String.Empty
        End Function
        Public Function pin() As String
            Return String.Empty
        End Function
        Public Function piq() As String
            Return String.Empty
        End Function
        Public Function pir() As String
            Return String.Empty
        End Function
        Public Function pis() As String
            Return String.Empty
        End Function
        Public Function pit() As String
            Return String.Empty
        End Function
        Public Function piu() As String
            Return String.Empty
        End Function
        Public Function piv() As String
            Return String.Empty
        End Function
        Public Function piw() As String
            Return String.Empty
        End Function
        Public Function pix() As String
            Return String.Empty
        End Function
        Public Function piy() As String
            Return String.Empty
        End Function
        Public Function piz() As String
            Return String.Empty
        End Function
        Public Function pja() As String
            Return String.Empty
        End Function
        Public Function pjb() As String
            Return String.Empty
        End Function
        Public Function pjc() As String
            Return String.Empty
        End Function
        Public Function pjd() As String
            Return String.Empty
        End Function
        Public Function pje() As String
            Return String.Empty
        End Function
        Public Function pjf() As String
            Return String.Empty
        End Function
        Public Function pjg() As String
            Return String.Empty
        End Function
        Public Function pjh() As String
            Return String.Empty
        End Function
        Public Function pji() As String
            Return String.Empty
        End Function
        Public Function pjj() As String
            Return String.Empty
        End Function
        Public Function pjk() As String
            Return String.Empty
        End Function
        Public Function pjl() As String
            Return String.Empty
        End Function
        Public Function pjm() As String
            Return String.Empty
        End Function
        Public Function pjn() As String
            Return String.Empty
        End Function
        Public Function pjo() As String
            Return String.Empty
        End Function
        Public Function pjp() As String
            Return String.Empty
        End Function
        Public Function pjq() As String
            Return String.Empty
        End Function
        Public Function pjr() As String
            Return String.Empty
        End Function
        Public Function pjs() As String
            Return String.Empty
        End Function
        Public Function pjt() As String
            Return String.Empty
        End Function
        Public Function pju() As String
            Return String.Empty
        End Function
        Public Function pjv() As String
            Return String.Empty
        End Function
        Public Function pjw() As String
            Return String.Empty
        End Function
        Public Function pjx() As String
            Return String.Empty
        End Function
        Public Function pjy() As String
            Return String.Empty
        End Function
        Public Function pjz() As String
            Return String.Empty
        End Function
        Public Function pka() As String
            Return String.Empty
        End Function
        Public Function pkb() As String
            Return String.Empty
        End Function
        Public Function pkc() As String
            Return String.Empty
        End Function
        Public Function pkd() As String
            Return String.Empty
        End Function
        Public Function pke() As String
            Return String.Empty
        End Function
        Public Function pkf() As String
            Return String.Empty
        End Function
        Public Function pkg() As String
            Return String.Empty
        End Function
        Public Function pkh() As String
            Return String.Empty
        End Function
        Public Function pki() As String
            Return String.Empty
        End Function
        Public Function pkj() As String
            Return String.Empty
        End Function
        Public Function pkk() As String
            Return String.Empty
        End Function
        Public Function pkl() As String
            Return String.Empty
        End Function
        Public Function pkm() As String
            Return String.Empty
        End Function
        Public Function pkn() As String
            Return String.Empty
        End Function
        Public Function pko() As String
            Return String.Empty
        End Function
        Public Function pkp() As String
            Return String.Empty
        End Function
        Public Function pkq() As String
            Return String.Empty
        End Function
        Public Function pkr() As String
            Return String.Empty
        End Function
        Public Function pks() As String
            Return String.Empty
        End Function
        Public Function pkt() As String
            Return String.Empty
        End Function
        Public Function pku() As String
            Return String.Empty
        End Function
        Public Function pkv() As String
            Return String.Empty
        End Function
        Public Function pkw() As String
            Return String.Empty
        End Function
        Public Function pkx() As String
            Return String.Empty
        End Function
        Public Function pky() As String
            Return String.Empty
        End Function
        Public Function pkz() As String
            Return String.Empty
        End Function
        Public Function pla() As String
            Return String.Empty
        End Function
        Public Function plb() As String
            Return String.Empty
        End Function
        Public Function plc() As String
            Return String.Empty
        End Function
        Public Function pld() As String
            Return String.Empty
        End Function
        Public Function ple() As String
            Return String.Empty
        End Function
        Public Function plf() As String
            Return String.Empty
        End Function
        Public Function plg() As String
            Return String.Empty
        End Function
        Public Function plh() As String
            Return String.Empty
        End Function
        Public Function pli() As String
            Return String.Empty
        End Function
        Public Function plj() As String
            Return String.Empty
        End Function
        Public Function plk() As String
            Return String.Empty
        End Function
        Public Function pll() As String
            Return String.Empty
        End Function
        Public Function plm() As String
            Return String.Empty
        End Function
        Public Function pln() As String
            Return String.Empty
        End Function
        Public Function plo() As String
            Return String.Empty
        End Function
        Public Function plp() As String
            Return String.Empty
        End Function
        Public Function plq() As String
            Return String.Empty
        End Function
        Public Function plr() As String
            Return String.Empty
        End Function
        Public Function pls() As String
            Return String.Empty
        End Function
        Public Function plt() As String
            Return String.Empty
        End Function
        Public Function plu() As String
            Return String.Empty
        End Function
        Public Function plv() As String
            Return String.Empty
        End Function
        Public Function plw() As String
            Return String.Empty
        End Function
        Public Function plx() As String
            Return String.Empty
        End Function
        Public Function ply() As String
            Return String.Empty
        End Function
        Public Function plz() As String
            Return String.Empty
        End Function
        Public Function pm43() As String
            Return String.Empty
        End Function
        Public Function pm44() As String
            Return String.Empty
        End Function
        Public Function pm45() As String
            Return String.Empty
        End Function
        Public Function pm46() As String
            Return String.Empty
        End Function
        Public Function pm47() As String
            Return String.Empty
        End Function
        Public Function pm48() As String
            Return String.Empty
        End Function
        Public Function pm49() As String
            Return String.Empty
        End Function
        Public Function pm50() As String
            Return String.Empty
        End Function
        Public Function pm84() As String
            Return String.Empty
        End Function
        Public Function pma() As String
            Return String.Empty
        End Function
        Public Function pmb() As String
            Return String.Empty
        End Function
        Public Function pmc() As String
            Return String.Empty
        End Function
        Public Function pmd() As String
            Return String.Empty
        End Function
        Public Function pme() As String
            Return String.Empty
        End Function
        Public Function pmf() As String
            Return String.Empty
        End Function
        Public Function pmg() As String
            Return String.Empty
        End Function
        Public Function pmh() As String
            Return String.Empty
        End Function
        Public Function pmi() As String
            Return String.Empty
        End Function
        Public Function pmj() As String
            Return String.Empty
        End Function
        Public Function pmk() As String
            Return String.Empty
        End Function
        Public Function pml() As String
            Return String.Empty
        End Function
        Public Function pmm() As String
            Return String.Empty
        End Function
        Public Function pmn() As String
            Return String.Empty
        End Function
        Public Function pmo() As String
            Return String.Empty
        End Function
        Public Function pmp() As String
            Return String.Empty
        End Function
        Public Function pmq() As String
            Return String.Empty
        End Function
        Public Function pmr() As String
            Return String.Empty
        End Function
        Public Function pms() As String
            Return String.Empty
        End Function
        Public Function pmt() As String
            Return String.Empty
        End Function
        Public Function pmu() As String
            Return String.Empty
        End Function
        Public Function pmv() As String
            Return String.Empty
        End Function
        Public Function pmw() As String
            Return String.Empty
        End Function
        Public Function pmx() As String
            Return String.Empty
        End Function
        Public Function pmy() As String
            Return String.Empty
        End Function
        Public Function pmz() As String
            Return String.Empty
        End Function
        Public Function pn() As String
            Return String.Empty
        End Function
        Public Function pna() As String
            Return String.Empty
        End Function
        Public Function pnb() As String
            Return String.Empty
        End Function
        Public Function pnc() As String
            Return String.Empty
        End Function
        Public Function pnd() As String
            Return String.Empty
        End Function
        Public Function pne() As String
            Return String.Empty
        End Function
        Public Function pnf() As String
            Return String.Empty
        End Function
        Public Function png() As String
            Return String.Empty
        End Function
        Public Function pnh() As String
            Return String.Empty
        End Function
        Public Function pni() As String
            Return String.Empty
        End Function
        Public Function pnj() As String
            Return String.Empty
        End Function
        Public Function pnk() As String
            Return String.Empty
        End Function
        Public Function pnl() As String
            Return String.Empty
        End Function
        Public Function pnm() As String
            Return String.Empty
        End Function
        Public Function pnn() As String
            Return String.Empty
        End Function
        Public Function pno() As String
            Return String.Empty
        End Function
        Public Function pnp() As String
            Return String.Empty
        End Function
        Public Function pnq() As String
            Return String.Empty
        End Function
        Public Function pnr() As String
            Return String.Empty
        End Function
        Public Function pns() As String
            Return String.Empty
        End Function
        Public Function pnt() As String
            Return String.Empty
        End Function
        Public Function pnu() As String
            Return String.Empty
        End Function
        Public Function pnv() As String
            Return String.Empty
        End Function
        Public Function pnw() As String
            Return String.Empty
        End Function
        Public Function pnx() As String
            Return String.Empty
        End Function
        Public Function pny() As String
            Return String.Empty
        End Function
        Public Function pnz() As String
            Return String.Empty
        End Function
        Public Function poa() As String
            Return String.Empty
        End Function
        Public Function pob() As String
            Return String.Empty
        End Function
        Public Function poc() As String
            Return String.Empty
        End Function
        Public Function pod() As String
            Return String.Empty
        End Function
        Public Function poe() As String
            Return String.Empty
        End Function
        Public Function pof() As String
            Return String.Empty
        End Function
        Public Function pog() As String
            Return String.Empty
        End Function
        Public Function poh() As String
            Return String.Empty
        End Function
        Public Function poi() As String
            Return String.Empty
        End Function
        Public Function poj() As String
            Return String.Empty
        End Function
        Public Function pok() As String
            Return String.Empty
        End Function
        Public Function pol() As String
            Return String.Empty
        End Function
        Public Function pom() As String
            Return String.Empty
        End Function
        Public Function pon() As String
            Return String.Empty
        End Function
        Public Function poo() As String
            Return String.Empty
        End Function
        Public Function pop() As String
            Return String.Empty
        End Function
        Public Function poq() As String
            Return String.Empty
        End Function
        Public Function por() As String
            Return String.Empty
        End Function
        Public Function pos() As String
            Return String.Empty
        End Function
        Public Function pot() As String
            Return String.Empty
        End Function
        Public Function pou() As String
            Return String.Empty
        End Function
        Public Function pov() As String
            Return String.Empty
        End Function
        Public Function pow() As String
            Return String.Empty
        End Function
        Public Function pox() As String
            Return String.Empty
        End Function
        Public Function poy() As String
            Return String.Empty
        End Function
        Public Function poz() As String
            Return String.Empty
        End Function
        Public Function ppa() As String
            Return String.Empty
        End Function
        Public Function ppb() As String
            Return String.Empty
        End Function
        Public Function ppc() As String
            Return String.Empty
        End Function
        Public Function ppd() As String
            Return String.Empty
        End Function
        Public Function ppe() As String
            Return String.Empty
        End Function
        Public Function ppf() As String
            Return String.Empty
        End Function
        Public Function ppg() As String
            Return String.Empty
        End Function
        Public Function pph() As String
            Return String.Empty
        End Function
        Public Function ppi() As String
            Return String.Empty
        End Function
        Public Function ppj() As String
            Return String.Empty
        End Function
        Public Function ppk() As String
            Return String.Empty
        End Function
        Public Function ppl() As String
            Return String.Empty
        End Function
        Public Function ppm() As String
            Return String.Empty
        End Function
        Public Function ppn() As String
            Return String.Empty
        End Function
        Public Function ppo() As String
            Return String.Empty
        End Function
        Public Function ppp() As String
            Return String.Empty
        End Function
        Public Function ppq() As String
            Return String.Empty
        End Function
        Public Function ppr() As String
            Return String.Empty
        End Function
        Public Function pps() As String
            Return String.Empty
        End Function
        Public Function ppt() As String
            Return String.Empty
        End Function
        Public Function ppu() As String
            Return String.Empty
        End Function
        Public Function ppv() As String
            Return String.Empty
        End Function
        Public Function ppw() As String
            Return String.Empty
        End Function
        Public Function ppx() As String
            Return String.Empty
        End Function
        Public Function ppy() As String
            Return String.Empty
        End Function
        Public Function ppz() As String
            Return String.Empty
        End Function
        Public Function pqa() As String
            Return String.Empty
        End Function
        Public Function pqb() As String
            Return String.Empty
        End Function
        Public Function pqc() As String
            Return String.Empty
        End Function
        Public Function pqd() As String
            Return String.Empty
        End Function
        Public Function pqe() As String
            Return String.Empty
        End Function
        Public Function pqf() As String
            Return String.Empty
        End Function
        Public Function pqg() As String
            Return String.Empty
        End Function
        Public Function pqh() As String
            Return String.Empty
        End Function
        Public Function pqi() As String
            Return String.Empty
        End Function
        Public Function pqj() As String
            Return String.Empty
        End Function
        Public Function pqk() As String
            Return String.Empty
        End Function
        Public Function pql() As String
            Return String.Empty
        End Function
        Public Function pqm() As String
            Return String.Empty
        End Function
        Public Function pqn() As String
            Return String.Empty
        End Function
        Public Function pqo() As String
            Return String.Empty
        End Function
        Public Function pqp() As String
            Return String.Empty
        End Function
        Public Function pqq() As String
            Return String.Empty
        End Function
        Public Function pqr() As String
            Return String.Empty
        End Function
        Public Function pqs() As String
            Return String.Empty
        End Function
        Public Function pqt() As String
            Return String.Empty
        End Function
        Public Function pqu() As String
            Return String.Empty
        End Function
        Public Function pqv() As String
            Return String.Empty
        End Function
        Public Function pqw() As String
            Return String.Empty
        End Function
        Public Function pqx() As String
            Return String.Empty
        End Function
        Public Function pqy() As String
            Return String.Empty
        End Function
        Public Function pqz() As String
            Return String.Empty
        End Function
        Public Function pra() As String
            Return String.Empty
        End Function
        Public Function prb() As String
            Return String.Empty
        End Function
        Public Function prc() As String
            Return String.Empty
        End Function
        Public Function prd() As String
            Return String.Empty
        End Function
        Public Function pre() As String
            Return String.Empty
        End Function
        Public Function prf() As String
            Return String.Empty
        End Function
        Public Function prg() As String
            Return String.Empty
        End Function
        Public Function prh() As String
            Return String.Empty
        End Function
        Public Function pri() As String
            Return String.Empty
        End Function
        Public Function Print頁終了文字() As String
            Return String.Empty
        End Function
        Public Function Print頁開始文字() As String
            Return String.Empty
        End Function
        Public Function prj() As String
            Return String.Empty
        End Function
        Public Function prk() As String
            Return String.Empty
        End Function
        Public Function puo() As String
            Return String.Empty
        End Function
        Public Function p繰り返さない() As String
            Return String.Empty
        End Function
        Public Function p繰り返す() As String
            Return String.Empty
        End Function
        Public Function qhi() As String
            Return String.Empty
        End Function
        Public Function qhy59() As String
            Return String.Empty
        End Function
        Public Function qhz0() As String
            Return String.Empty
        End Function
        Public Function qhz1() As String
            Return String.Empty
        End Function
        Public Function qhz2() As String
            Return String.Empty
        End Function
        Public Function qhz_() As String
            Return String.Empty
        End Function
        Public Function qiw() As String
            Return String.Empty
        End Function
        Public Function qiw2() As String
            Return String.Empty
        End Function
        Public Function qpy() As String
            Return String.Empty
        End Function
        Public Function qqa() As String
            Return String.Empty
        End Function
        Public Function qqc() As String
            Return String.Empty
        End Function
        Public Function qqe() As String
            Return String.Empty
        End Function
        Public Function qqw() As String
            Return String.Empty
        End Function
        Public Function qyc() As String
            Return String.Empty
        End Function
        Public Function qyf() As String
            Return String.Empty
        End Function
        Public Function qyi() As String
            Return String.Empty
        End Function
        Public Function r354() As String
            Return String.Empty
        End Function
        Public Function r355() As String
            Return String.Empty
        End Function
        Public Function r357() As String
            Return String.Empty
        End Function
        Public Function r358() As String
            Return String.Empty
        End Function
        Public Function r359() As String
            Return String.Empty
        End Function
        Public Function r360() As String
            Return String.Empty
        End Function
        Public Function r361() As String
            Return String.Empty
        End Function
        Public Function r362() As String
            Return String.Empty
        End Function
        Public Function r363() As String
            Return String.Empty
        End Function
        Public Function r364() As String
            Return String.Empty
        End Function
        Public Function r365() As String
            Return String.Empty
        End Function
        Public Function r366() As String
            Return String.Empty
        End Function
        Public Function r368() As String
            Return String.Empty
        End Function
        Public Function r370() As String
            Return String.Empty
        End Function
        Public Function r373() As String
            Return String.Empty
        End Function
        Public Function r380() As String
            Return String.Empty
        End Function
        Public Function r381() As String
            Return String.Empty
        End Function
        Public Function r388() As String
            Return String.Empty
        End Function
        Public Function r501() As String
            Return String.Empty
        End Function
        Public Function r502() As String
            Return String.Empty
        End Function
        Public Function REPPO1FONT() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName10() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName2() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName3() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName4() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName5() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName6() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName7() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName8() As String
            Return String.Empty
        End Function
        Public Function REPPOExchangeName9() As String
            Return String.Empty
        End Function
        Public Function REPPOKOMEA() As String
            Return String.Empty
        End Function
        Public Function rom() As String
            Return String.Empty
        End Function
        Public Function rqr() As String
            Return String.Empty
        End Function
        Public Function rrh() As String
            Return String.Empty
        End Function
        Public Function ruh() As String
            Return String.Empty
        End Function
        Public Function rvj() As String
            Return String.Empty
        End Function
        Public Function rvo() As String
            Return String.Empty
        End Function
        Public Function SAIKOSITUMEI() As String
            Return String.Empty
        End Function
        Public Function SAISHINGENKAI() As String
            Return String.Empty
        End Function
        Public Function SakujoKigou() As String
            Return String.Empty
        End Function
        Public Function scalecode() As String
            Return String.Empty
        End Function
        Public Function SCREENHELPBUTTON1() As String
            Return String.Empty
        End Function
        Public Function SCREENHELPBUTTON2() As String
            Return String.Empty
        End Function
        Public Function SEB_MSG88() As String
            Return String.Empty
        End Function
        Public Function SEB_MSG89() As String
            Return String.Empty
        End Function
        Public Function SEB_MSG90() As String
            Return String.Empty
        End Function
        Public Function SEB_MSG95() As String
            Return String.Empty
        End Function
        Public Function SEB_MSG96() As String
            Return String.Empty
        End Function
        Public Function Separator() As String
            Return String.Empty
        End Function
        Public Function sErrmsg() As String
            Return String.Empty
        End Function
        Public Function ShikakuB() As String
            Return String.Empty
        End Function
        Public Function shn() As String
            Return String.Empty
        End Function
        Public Function shq() As String
            Return String.Empty
        End Function
        Public Function sib() As String
            Return String.Empty
        End Function
        Public Function skc() As String
            Return String.Empty
        End Function
        Public Function sne() As String
            Return String.Empty
        End Function
        Public Function snf() As String
            Return String.Empty
        End Function
        Public Function sng() As String
            Return String.Empty
        End Function
        Public Function snj() As String
            Return String.Empty
        End Function
        Public Function snk() As String
            Return String.Empty
        End Function
        Public Function snl() As String
            Return String.Empty
        End Function
        Public Function snm() As String
            Return String.Empty
        End Function
        Public Function snn() As String
            Return String.Empty
        End Function
        Public Function sno() As String
            Return String.Empty
        End Function
        Public Function snp() As String
            Return String.Empty
        End Function
        Public Function snq() As String
            Return String.Empty
        End Function
        Public Function snr() As String
            Return String.Empty
        End Function
        Public Function sns() As String
            Return String.Empty
        End Function
        Public Function snt() As String
            Return String.Empty
        End Function
        Public Function snu() As String
            Return String.Empty
        End Function
        Public Function snv() As String
            Return String.Empty
        End Function
        Public Function snw() As String
            Return String.Empty
        End Function
        Public Function snx() As String
            Return String.Empty
        End Function
        Public Function sny() As String
            Return String.Empty
        End Function
        Public Function snz() As String
            Return String.Empty
        End Function
        Public Function soa() As String
            Return String.Empty
        End Function
        Public Function sob() As String
            Return String.Empty
        End Function
        Public Function soc() As String
            Return String.Empty
        End Function
        Public Function sod() As String
            Return String.Empty
        End Function
        Public Function sov() As String
            Return String.Empty
        End Function
        Public Function sow() As String
            Return String.Empty
        End Function
        Public Function sox() As String
            Return String.Empty
        End Function
        Public Function soy() As String
            Return String.Empty
        End Function
        Public Function soz() As String
            Return String.Empty
        End Function
        Public Function spa() As String
            Return String.Empty
        End Function
        Public Function spb() As String
            Return String.Empty
        End Function
        Public Function spc() As String
            Return String.Empty
        End Function
        Public Function spd() As String
            Return String.Empty
        End Function
        Public Function spe() As String
            Return String.Empty
        End Function
        Public Function spf() As String
            Return String.Empty
        End Function
        Public Function spg() As String
            Return String.Empty
        End Function
        Public Function sph() As String
            Return String.Empty
        End Function
        Public Function spi() As String
            Return String.Empty
        End Function
        Public Function spj() As String
            Return String.Empty
        End Function
        Public Function spk() As String
            Return String.Empty
        End Function
        Public Function spl() As String
            Return String.Empty
        End Function
        Public Function spm() As String
            Return String.Empty
        End Function
        Public Function spn() As String
            Return String.Empty
        End Function
        Public Function spo() As String
            Return String.Empty
        End Function
        Public Function spp() As String
            Return String.Empty
        End Function
        Public Function spq() As String
            Return String.Empty
        End Function
        Public Function spr() As String
            Return String.Empty
        End Function
        Public Function sps() As String
            Return String.Empty
        End Function
        Public Function spt() As String
            Return String.Empty
        End Function
        Public Function spu() As String
            Return String.Empty
        End Function
        Public Function spv() As String
            Return String.Empty
        End Function
        Public Function spw() As String
            Return String.Empty
        End Function
        Public Function spx() As String
            Return String.Empty
        End Function
        Public Function spy() As String
            Return String.Empty
        End Function
        Public Function spz() As String
            Return String.Empty
        End Function
        Public Function sqa() As String
            Return String.Empty
        End Function
        Public Function sqb() As String
            Return String.Empty
        End Function
        Public Function sqc() As String
            Return String.Empty
        End Function
        Public Function sqd() As String
            Return String.Empty
        End Function
        Public Function sqe() As String
            Return String.Empty
        End Function
        Public Function sqf() As String
            Return String.Empty
        End Function
        Public Function sqg() As String
            Return String.Empty
        End Function
        Public Function sqh() As String
            Return String.Empty
        End Function
        Public Function sqi() As String
            Return String.Empty
        End Function
        Public Function sqj() As String
            Return String.Empty
        End Function
        Public Function sqk() As String
            Return String.Empty
        End Function
        Public Function sql() As String
            Return String.Empty
        End Function
        Public Function sqm() As String
            Return String.Empty
        End Function
        Public Function sqn() As String
            Return String.Empty
        End Function
        Public Function sqo() As String
            Return String.Empty
        End Function
        Public Function sqp() As String
            Return String.Empty
        End Function
        Public Function sqq() As String
            Return String.Empty
        End Function
        Public Function sqr() As String
            Return String.Empty
        End Function
        Public Function sqs() As String
            Return String.Empty
        End Function
        Public Function sqt() As String
            Return String.Empty
        End Function
        Public Function squ() As String
            Return String.Empty
        End Function
        Public Function sqv() As String
            Return String.Empty
        End Function
        Public Function sqw() As String
            Return String.Empty
        End Function
        Public Function sqx() As String
            Return String.Empty
        End Function
        Public Function sqy() As String
            Return String.Empty
        End Function
        Public Function sqz() As String
            Return String.Empty
        End Function
        Public Function srz() As String
            Return String.Empty
        End Function
        Public Function ssa() As String
            Return String.Empty
        End Function
        Public Function ssb() As String
            Return String.Empty
        End Function
        Public Function ssc() As String
            Return String.Empty
        End Function
        Public Function ssd() As String
            Return String.Empty
        End Function
        Public Function ssj() As String
            Return String.Empty
        End Function
        Public Function ssk() As String
            Return String.Empty
        End Function
        Public Function ssl() As String
            Return String.Empty
        End Function
        Public Function ssm() As String
            Return String.Empty
        End Function
        Public Function ssn() As String
            Return String.Empty
        End Function
        Public Function sso() As String
            Return String.Empty
        End Function
        Public Function ssp() As String
            Return String.Empty
        End Function
        Public Function ssq() As String
            Return String.Empty
        End Function
        Public Function ssr() As String
            Return String.Empty
        End Function
        Public Function sss() As String
            Return String.Empty
        End Function
        Public Function sst() As String
            Return String.Empty
        End Function
        Public Function ssu() As String
            Return String.Empty
        End Function
        Public Function ssv() As String
            Return String.Empty
        End Function
        Public Function ssw() As String
            Return String.Empty
        End Function
        Public Function ssx() As String
            Return String.Empty
        End Function
        Public Function ssy() As String
            Return String.Empty
        End Function
        Public Function ssz() As String
            Return String.Empty
        End Function
        Public Function sta() As String
            Return String.Empty
        End Function
        Public Function STATUS_SIZAI() As String
            Return String.Empty
        End Function
        Public Function stb() As String
            Return String.Empty
        End Function
        Public Function stc() As String
            Return String.Empty
        End Function
        Public Function std() As String
            Return String.Empty
        End Function
        Public Function ste() As String
            Return String.Empty
        End Function
        Public Function stf() As String
            Return String.Empty
        End Function
        Public Function stg() As String
            Return String.Empty
        End Function
        Public Function sth() As String
            Return String.Empty
        End Function
        Public Function sti() As String
            Return String.Empty
        End Function
        Public Function stj() As String
            Return String.Empty
        End Function
        Public Function stk() As String
            Return String.Empty
        End Function
        Public Function stl() As String
            Return String.Empty
        End Function
        Public Function stm() As String
            Return String.Empty
        End Function
        Public Function stn() As String
            Return String.Empty
        End Function
        Public Function sto() As String
            Return String.Empty
        End Function
        Public Function stp() As String
            Return String.Empty
        End Function
        Public Function stq() As String
            Return String.Empty
        End Function
        Public Function str() As String
            Return String.Empty
        End Function
        Public Function strAppname() As String
            Return String.Empty
        End Function
        Public Function StrHashiraIchibu() As String
            Return String.Empty
        End Function
        Public Function StrHashiraSubete() As String
            Return String.Empty
        End Function
        Public Function strHeavyRoofKey() As String
            Return String.Empty
        End Function
        Public Function Strings_Low() As String
            Return String.Empty
        End Function
        Public Function Strings_Middle() As String
            Return String.Empty
        End Function
        Public Function Strings_NG() As String
            Return String.Empty
        End Function
        Public Function Strings_Up() As String
            Return String.Empty
        End Function
        Public Function strRateFormat() As String
            Return String.Empty
        End Function
        Public Function sts() As String
            Return String.Empty
        End Function
        Public Function stt() As String
            Return String.Empty
        End Function
        Public Function stx() As String
            Return String.Empty
        End Function
        Public Function sty() As String
            Return String.Empty
        End Function
        Public Function stz() As String
            Return String.Empty
        End Function
        Public Function sua() As String
            Return String.Empty
        End Function
        Public Function [sub]() As String
            Return String.Empty
        End Function
        Public Function suc() As String
            Return String.Empty
        End Function
        Public Function sud() As String
            Return String.Empty
        End Function
        Public Function sue() As String
            Return String.Empty
        End Function
        Public Function suf() As String
            Return String.Empty
        End Function
        Public Function sug() As String
            Return String.Empty
        End Function
        Public Function suh() As String
            Return String.Empty
        End Function
        Public Function sui() As String
            Return String.Empty
        End Function
        Public Function suj() As String
            Return String.Empty
        End Function
        Public Function SUJI_FMT() As String
            Return String.Empty
        End Function
        Public Function suk() As String
            Return String.Empty
        End Function
        Public Function sul() As String
            Return String.Empty
        End Function
        Public Function sum() As String
            Return String.Empty
        End Function
        Public Function sun() As String
            Return String.Empty
        End Function
        Public Function suo() As String
            Return String.Empty
        End Function
        Public Function sup() As String
            Return String.Empty
        End Function
        Public Function SUPERBUNPU() As String
            Return String.Empty
        End Function
        Public Function suq() As String
            Return String.Empty
        End Function
        Public Function suu() As String
            Return String.Empty
        End Function
        Public Function suv() As String
            Return String.Empty
        End Function
        Public Function SyokaiFont() As String
            Return String.Empty
        End Function
        Public Function tateFontName() As String
            Return String.Empty
        End Function
        Public Function TATEMONO() As String
            Return String.Empty
        End Function
        Public Function TDB() As String
            Return String.Empty
        End Function
        Public Function TENJ_e() As String
            Return String.Empty
        End Function
        Public Function TENJ_H() As String
            Return String.Empty
        End Function
        Public Function TENJ_k() As String
            Return String.Empty
        End Function
        Public Function TENJ_kt() As String
            Return String.Empty
        End Function
        Public Function TENJ_ss() As String
            Return String.Empty
        End Function
        Public Function TENJ_Y() As String
            Return String.Empty
        End Function
        Public Function TESTVER() As String
            Return String.Empty
        End Function
        Public Function Text1() As String
            Return String.Empty
        End Function
        Public Function Text10() As String
            Return String.Empty
        End Function
        Public Function Text3() As String
            Return String.Empty
        End Function
        Public Function Text4() As String
            Return String.Empty
        End Function
        Public Function Text5() As String
            Return String.Empty
        End Function
        Public Function Text7() As String
            Return String.Empty
        End Function
        Public Function Text8() As String
            Return String.Empty
        End Function
        Public Function Text9() As String
            Return String.Empty
        End Function
        Public Function Textb3() As String
            Return String.Empty
        End Function
        Public Function Time行() As String
            Return String.Empty
        End Function
        Public Function TITLE() As String
            Return String.Empty
        End Function
        Public Function TITLEKEY() As String
            Return String.Empty
        End Function
        Public Function tmpConvCROTYPEtuyp0() As String
            Return String.Empty
        End Function
        Public Function TOKUTEIBAI2() As String
            Return String.Empty
        End Function
        Public Function TopSectionRate() As String
            Return String.Empty
        End Function
        Public Function tpw() As String
            Return String.Empty
        End Function
        Public Function tpy() As String
            Return String.Empty
        End Function
        Public Function tpz() As String
            Return String.Empty
        End Function
        Public Function tqb() As String
            Return String.Empty
        End Function
        Public Function tqi() As String
            Return String.Empty
        End Function
        Public Function tqj() As String
            Return String.Empty
        End Function
        Public Function tql() As String
            Return String.Empty
        End Function
        Public Function tqm() As String
            Return String.Empty
        End Function
        Public Function tqn() As String
            Return String.Empty
        End Function
        Public Function tqo() As String
            Return String.Empty
        End Function
        Public Function tqq() As String
            Return String.Empty
        End Function
        Public Function tqr() As String
            Return String.Empty
        End Function
        Public Function tqs() As String
            Return String.Empty
        End Function
        Public Function tqu() As String
            Return String.Empty
        End Function
        Public Function tqw() As String
            Return String.Empty
        End Function
        Public Function tqx() As String
            Return String.Empty
        End Function
        Public Function tqy() As String
            Return String.Empty
        End Function
        Public Function tra() As String
            Return String.Empty
        End Function
        Public Function trc() As String
            Return String.Empty
        End Function
        Public Function trd() As String
            Return String.Empty
        End Function
        Public Function trf() As String
            Return String.Empty
        End Function
        Public Function trg() As String
            Return String.Empty
        End Function
        Public Function trh() As String
            Return String.Empty
        End Function
        Public Function tri() As String
            Return String.Empty
        End Function
        Public Function Trimer() As String
            Return String.Empty
        End Function
        Public Function TrimerWarning() As String
            Return String.Empty
        End Function
        Public Function trj() As String
            Return String.Empty
        End Function
        Public Function ttd() As String
            Return String.Empty
        End Function
        Public Function tte() As String
            Return String.Empty
        End Function
        Public Function ttk() As String
            Return String.Empty
        End Function
        Public Function ttl() As String
            Return String.Empty
        End Function
        Public Function ttm() As String
            Return String.Empty
        End Function
        Public Function ttn() As String
            Return String.Empty
        End Function
        Public Function tto() As String
            Return String.Empty
        End Function
        Public Function ttp() As String
            Return String.Empty
        End Function
        Public Function ttq() As String
            Return String.Empty
        End Function
        Public Function ttr() As String
            Return String.Empty
        End Function
        Public Function ttt() As String
            Return String.Empty
        End Function
        Public Function ttu() As String
            Return String.Empty
        End Function
        Public Function ttv() As String
            Return String.Empty
        End Function
        Public Function ttw() As String
            Return String.Empty
        End Function
        Public Function tty() As String
            Return String.Empty
        End Function
        Public Function ttz() As String
            Return String.Empty
        End Function
        Public Function TutinuriMsg() As String
            Return String.Empty
        End Function
        Public Function TutinuriMsg2() As String
            Return String.Empty
        End Function
        Public Function ue21() As String
            Return String.Empty
        End Function
        Public Function ue45() As String
            Return String.Empty
        End Function
        Public Function ue46() As String
            Return String.Empty
        End Function
        Public Function ue47() As String
            Return String.Empty
        End Function
        Public Function ue48() As String
            Return String.Empty
        End Function
        Public Function ue49() As String
            Return String.Empty
        End Function
        Public Function ue55() As String
            Return String.Empty
        End Function
        Public Function ue58() As String
            Return String.Empty
        End Function
        Public Function ue65() As String
            Return String.Empty
        End Function
        Public Function ue81() As String
            Return String.Empty
        End Function
        Public Function ue85() As String
            Return String.Empty
        End Function
        Public Function ue86() As String
            Return String.Empty
        End Function
        Public Function ue89() As String
            Return String.Empty
        End Function
        Public Function ue_() As String
            Return String.Empty
        End Function
        Public Function ueB() As String
            Return String.Empty
        End Function
        Public Function ueh() As String
            Return String.Empty
        End Function
        Public Function ueq() As String
            Return String.Empty
        End Function
        Public Function ueR() As String
            Return String.Empty
        End Function
        Public Function ueu() As String
            Return String.Empty
        End Function
        Public Function uew() As String
            Return String.Empty
        End Function
        Public Function uex() As String
            Return String.Empty
        End Function
        Public Function uey() As String
            Return String.Empty
        End Function
        Public Function ur3() As String
            Return String.Empty
        End Function
        Public Function ur5() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAME() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEheimen() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEhensyuu() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEhigasi() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEhokudo() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEkouji() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEL() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEminami() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEnishi() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMER() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEsiyou() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEtorikumi() As String
            Return String.Empty
        End Function
        Public Function VERSIONNAMEtotal() As String
            Return String.Empty
        End Function
        Public Function VERSIONV7() As String
            Return String.Empty
        End Function
        Public Function VERSIONV7KAI() As String
            Return String.Empty
        End Function
        Public Function W3T_Joken() As String
            Return String.Empty
        End Function
        Public Function W3T_JusokuCount() As String
            Return String.Empty
        End Function
        Public Function W3T_KihonKeijo() As String
            Return String.Empty
        End Function
        Public Function W3T_LimitKabe() As String
            Return String.Empty
        End Function
        Public Function W3T_not_cho_jyo() As String
            Return String.Empty
        End Function
        Public Function W3T_RyoEndJunKabe() As String
            Return String.Empty
        End Function
        Public Function W3T_SujikaiNaname_count() As String
            Return String.Empty
        End Function
        Public Function W3T_SujikaiSansyou_count() As String
            Return String.Empty
        End Function
        Public Function W3T_SujikaiVertical_count() As String
            Return String.Empty
        End Function
        Public Function W3T_tyojyo_hosei() As String
            Return String.Empty
        End Function
        Public Function W4T_Diagonal_member_Hosei() As String
            Return String.Empty
        End Function
        Public Function W4T_DistKabeNaiNot() As String
            Return String.Empty
        End Function
        Public Function W4T_HankoHosei() As String
            Return String.Empty
        End Function
        Public Function W4T_HeightHosei() As String
            Return String.Empty
        End Function
        Public Function W4T_HiuchiMenkin() As String
            Return String.Empty
        End Function
        Public Function W4T_Hyoka() As String
            Return String.Empty
        End Function
        Public Function W4T_InshuHoho() As String
            Return String.Empty
        End Function
        Public Function W4T_InshuKumiawase() As String
            Return String.Empty
        End Function
        Public Function W4T_JikuTaTrs() As String
            Return String.Empty
        End Function
        Public Function W4T_JusokuHosei() As String
            Return String.Empty
        End Function
        Public Function W4T_kakuho() As String
            Return String.Empty
        End Function
        Public Function W4T_KeijoHoho() As String
            Return String.Empty
        End Function
        Public Function W4T_KekkaToben() As String
            Return String.Empty
        End Function
        Public Function W4T_KoyaBariHosei() As String
            Return String.Empty
        End Function
        Public Function W4T_KoyaBariTerm() As String
            Return String.Empty
        End Function
        Public Function W4T_KoyaBariTrs() As String
            Return String.Empty
        End Function
        Public Function W4T_NaiyouMemo() As String
            Return String.Empty
        End Function
        Public Function W4T_NotTaishoEndAdjust() As String
            Return String.Empty
        End Function
        Public Function W4T_NotTaishoKabeHanko() As String
            Return String.Empty
        End Function
        Public Function W4T_NotTaishoSetsugoBu() As String
            Return String.Empty
        End Function
        Public Function W4T_RyEndAdjust() As String
            Return String.Empty
        End Function
        Public Function W4T_Setubi_Grid_Katamae1() As String
            Return String.Empty
        End Function
        Public Function W4T_Setubi_SetuKabe_Memo1() As String
            Return String.Empty
        End Function
        Public Function W4T_TooshiBashira() As String
            Return String.Empty
        End Function
        Public Function W4T_TyousetsuJohoDaiq() As String
            Return String.Empty
        End Function
        Public Function WAIT() As String
            Return String.Empty
        End Function
        Public Function WallSpecChangedMessage() As String
            Return String.Empty
        End Function
        Public Function Weight() As String
            Return String.Empty
        End Function
        Public Function Ymd行() As String
            Return String.Empty
        End Function
        Public Function YMNameBtm() As String
            Return String.Empty
        End Function
        Public Function YOMIKOMIDRIVE() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE10() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE11() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE12() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE13() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE16() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE17() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE18() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE19() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE2() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE20() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE22() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE23() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE24() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE25() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE3() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE3_1() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE5() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE8() As String
            Return String.Empty
        End Function
        Public Function ZAIKEI_MESSAGE9() As String
            Return String.Empty
        End Function
        Public Function zts() As String
            Return String.Empty
        End Function
        Public Function zty() As String
            Return String.Empty
        End Function
        Public Function ª() As String
            Return String.Empty
        End Function
        Public Function ªª() As String
            Return String.Empty
        End Function
        Public Function ªµ() As String
            Return String.Empty
        End Function
        Public Function ªº() As String
            Return String.Empty
        End Function
        Public Function ªΐ() As String
            Return String.Empty
        End Function
        Public Function ªά() As String
            Return String.Empty
        End Function
        Public Function ªΈ() As String
            Return String.Empty
        End Function
        Public Function ªή() As String
            Return String.Empty
        End Function
        Public Function ªΊ() As String
            Return String.Empty
        End Function
        Public Function ªΰ() As String
            Return String.Empty
        End Function
        Public Function ªα() As String
            Return String.Empty
        End Function
        Public Function ªβ() As String
            Return String.Empty
        End Function
        Public Function ªγ() As String
            Return String.Empty
        End Function
        Public Function ªδ() As String
            Return String.Empty
        End Function
        Public Function ªε() As String
            Return String.Empty
        End Function
        Public Function ªζ() As String
            Return String.Empty
        End Function
        Public Function ªη() As String
            Return String.Empty
        End Function
        Public Function ªθ() As String
            Return String.Empty
        End Function
        Public Function ªι() As String
            Return String.Empty
        End Function
        Public Function ªκ() As String
            Return String.Empty
        End Function
        Public Function ªλ() As String
            Return String.Empty
        End Function
        Public Function ªμ() As String
            Return String.Empty
        End Function
        Public Function ªν() As String
            Return String.Empty
        End Function
        Public Function ªξ() As String
            Return String.Empty
        End Function
        Public Function ªο() As String
            Return String.Empty
        End Function
        Public Function ªπ() As String
            Return String.Empty
        End Function
        Public Function ªρ() As String
            Return String.Empty
        End Function
        Public Function ªς() As String
            Return String.Empty
        End Function
        Public Function ªσ() As String
            Return String.Empty
        End Function
        Public Function ªΤ() As String
            Return String.Empty
        End Function
        Public Function ªυ() As String
            Return String.Empty
        End Function
        Public Function ªΦ() As String
            Return String.Empty
        End Function
        Public Function ªΧ() As String
            Return String.Empty
        End Function
        Public Function ªψ() As String
            Return String.Empty
        End Function
        Public Function ªω() As String
            Return String.Empty
        End Function
        Public Function ªϊ() As String
            Return String.Empty
        End Function
        Public Function ªϋ() As String
            Return String.Empty
        End Function
        Public Function ªό() As String
            Return String.Empty
        End Function
        Public Function ªύ() As String
            Return String.Empty
        End Function
        Public Function ªώ() As String
            Return String.Empty
        End Function
        Public Function ªа() As String
            Return String.Empty
        End Function
        Public Function ªб() As String
            Return String.Empty
        End Function
        Public Function ªв() As String
            Return String.Empty
        End Function
        Public Function ªг() As String
            Return String.Empty
        End Function
        Public Function ªд() As String
            Return String.Empty
        End Function
        Public Function ªе() As String
            Return String.Empty
        End Function
        Public Function ªж() As String
            Return String.Empty
        End Function
        Public Function ªз() As String
            Return String.Empty
        End Function
        Public Function ªи() As String
            Return String.Empty
        End Function
        Public Function ªй() As String
            Return String.Empty
        End Function
        Public Function ªк() As String
            Return String.Empty
        End Function
        Public Function ªл() As String
            Return String.Empty
        End Function
        Public Function ªм() As String
            Return String.Empty
        End Function
        Public Function ªн() As String
            Return String.Empty
        End Function
        Public Function ªо() As String
            Return String.Empty
        End Function
        Public Function ªп() As String
            Return String.Empty
        End Function
        Public Function ªр() As String
            Return String.Empty
        End Function
        Public Function ªС() As String
            Return String.Empty
        End Function
        Public Function ªТ() As String
            Return String.Empty
        End Function
        Public Function ªу() As String
            Return String.Empty
        End Function
        Public Function ªФ() As String
            Return String.Empty
        End Function
        Public Function ªЦ() As String
            Return String.Empty
        End Function
        Public Function ªЧ() As String
            Return String.Empty
        End Function
        Public Function ªШ() As String
            Return String.Empty
        End Function
        Public Function ªЩ() As String
            Return String.Empty
        End Function
        Public Function ªЪ() As String
            Return String.Empty
        End Function
        Public Function ªЫ() As String
            Return String.Empty
        End Function
        Public Function ªЬ() As String
            Return String.Empty
        End Function
        Public Function ªэ() As String
            Return String.Empty
        End Function
        Public Function ªЮ() As String
            Return String.Empty
        End Function
        Public Function ªя() As String
            Return String.Empty
        End Function
        Public Function ªЁ() As String
            Return String.Empty
        End Function
        Public Function ªђ() As String
            Return String.Empty
        End Function
        Public Function ªѓ() As String
            Return String.Empty
        End Function
        Public Function ªЄ() As String
            Return String.Empty
        End Function
        Public Function ªЅ() As String
            Return String.Empty
        End Function
        Public Function ªІ() As String
            Return String.Empty
        End Function
        Public Function ªЇ() As String
            Return String.Empty
        End Function
        Public Function ªЈ() As String
            Return String.Empty
        End Function
        Public Function ªЉ() As String
            Return String.Empty
        End Function
        Public Function ªЊ() As String
            Return String.Empty
        End Function
        Public Function ªЋ() As String
            Return String.Empty
        End Function
        Public Function ªЌ() As String
            Return String.Empty
        End Function
        Public Function ªЎ() As String
            Return String.Empty
        End Function
        Public Function ªЏ() As String
            Return String.Empty
        End Function
        Public Function µª() As String
            Return String.Empty
        End Function
        Public Function µµ() As String
            Return String.Empty
        End Function
        Public Function µº() As String
            Return String.Empty
        End Function
        Public Function µά() As String
            Return String.Empty
        End Function
        Public Function µέ() As String
            Return String.Empty
        End Function
        Public Function µή() As String
            Return String.Empty
        End Function
        Public Function µί() As String
            Return String.Empty
        End Function
        Public Function µΰ() As String
            Return String.Empty
        End Function
        Public Function µα() As String
            Return String.Empty
        End Function
        Public Function µβ() As String
            Return String.Empty
        End Function
        Public Function µγ() As String
            Return String.Empty
        End Function
        Public Function µδ() As String
            Return String.Empty
        End Function
        Public Function µε() As String
            Return String.Empty
        End Function
        Public Function µζ() As String
            Return String.Empty
        End Function
        Public Function µη() As String
            Return String.Empty
        End Function
        Public Function µθ() As String
            Return String.Empty
        End Function
        Public Function µι() As String
            Return String.Empty
        End Function
        Public Function µΚ() As String
            Return String.Empty
        End Function
        Public Function µΛ() As String
            Return String.Empty
        End Function
        Public Function µΜ() As String
            Return String.Empty
        End Function
        Public Function µΞ() As String
            Return String.Empty
        End Function
        Public Function µΟ() As String
            Return String.Empty
        End Function
        Public Function µΠ() As String
            Return String.Empty
        End Function
        Public Function µΡ() As String
            Return String.Empty
        End Function
        Public Function µΣ() As String
            Return String.Empty
        End Function
        Public Function µΤ() As String
            Return String.Empty
        End Function
        Public Function µΥ() As String
            Return String.Empty
        End Function
        Public Function µΦ() As String
            Return String.Empty
        End Function
        Public Function µΧ() As String
            Return String.Empty
        End Function
        Public Function µΨ() As String
            Return String.Empty
        End Function
        Public Function µω() As String
            Return String.Empty
        End Function
        Public Function µΪ() As String
            Return String.Empty
        End Function
        Public Function µϋ() As String
            Return String.Empty
        End Function
        Public Function µό() As String
            Return String.Empty
        End Function
        Public Function µύ() As String
            Return String.Empty
        End Function
        Public Function µώ() As String
            Return String.Empty
        End Function
        Public Function µА() As String
            Return String.Empty
        End Function
        Public Function µБ() As String
            Return String.Empty
        End Function
        Public Function µВ() As String
            Return String.Empty
        End Function
        Public Function µГ() As String
            Return String.Empty
        End Function
        Public Function µД() As String
            Return String.Empty
        End Function
        Public Function µл() As String
            Return String.Empty
        End Function
        Public Function µм() As String
            Return String.Empty
        End Function
        Public Function µн() As String
            Return String.Empty
        End Function
        Public Function µо() As String
            Return String.Empty
        End Function
        Public Function µп() As String
            Return String.Empty
        End Function
        Public Function µр() As String
            Return String.Empty
        End Function
        Public Function µс() As String
            Return String.Empty
        End Function
        Public Function µт() As String
            Return String.Empty
        End Function
        Public Function µу() As String
            Return String.Empty
        End Function
        Public Function µФ() As String
            Return String.Empty
        End Function
        Public Function µц() As String
            Return String.Empty
        End Function
        Public Function µч() As String
            Return String.Empty
        End Function
        Public Function µш() As String
            Return String.Empty
        End Function
        Public Function µщ() As String
            Return String.Empty
        End Function
        Public Function µъ() As String
            Return String.Empty
        End Function
        Public Function µы() As String
            Return String.Empty
        End Function
        Public Function µь() As String
            Return String.Empty
        End Function
        Public Function µЭ() As String
            Return String.Empty
        End Function
        Public Function µю() As String
            Return String.Empty
        End Function
        Public Function µя() As String
            Return String.Empty
        End Function
        Public Function µё() As String
            Return String.Empty
        End Function
        Public Function µђ() As String
            Return String.Empty
        End Function
        Public Function µѓ() As String
            Return String.Empty
        End Function
        Public Function µє() As String
            Return String.Empty
        End Function
        Public Function µѕ() As String
            Return String.Empty
        End Function
        Public Function µі() As String
            Return String.Empty
        End Function
        Public Function µї() As String
            Return String.Empty
        End Function
        Public Function µј() As String
            Return String.Empty
        End Function
        Public Function µљ() As String
            Return String.Empty
        End Function
        Public Function µњ() As String
            Return String.Empty
        End Function
        Public Function µћ() As String
            Return String.Empty
        End Function
        Public Function µќ() As String
            Return String.Empty
        End Function
        Public Function µў() As String
            Return String.Empty
        End Function
        Public Function µџ() As String
            Return String.Empty
        End Function
        Public Function µґ() As String
            Return String.Empty
        End Function
        Public Function µғ() As String
            Return String.Empty
        End Function
        Public Function µҖ() As String
            Return String.Empty
        End Function
        Public Function µқ() As String
            Return String.Empty
        End Function
        Public Function µҝ() As String
            Return String.Empty
        End Function
        Public Function µң() As String
            Return String.Empty
        End Function
        Public Function µү() As String
            Return String.Empty
        End Function
        Public Function µұ() As String
            Return String.Empty
        End Function
        Public Function µҳ() As String
            Return String.Empty
        End Function
        Public Function µҹ() As String
            Return String.Empty
        End Function
        Public Function µһ() As String
            Return String.Empty
        End Function
        Public Function µә() As String
            Return String.Empty
        End Function
        Public Function µө() As String
            Return String.Empty
        End Function
        Public Function ºφ() As String
            Return String.Empty
        End Function
        Public Function ά() As String
            Return String.Empty
        End Function
        Public Function έ() As String
            Return String.Empty
        End Function
        Public Function Έα() As String
            Return String.Empty
        End Function
        Public Function ί() As String
            Return String.Empty
        End Function
        Public Function Ίκ() As String
            Return String.Empty
        End Function
        Public Function ΰ() As String
            Return String.Empty
        End Function
        Public Function Α() As String
            Return String.Empty
        End Function
        Public Function Αб() As String
            Return String.Empty
        End Function
        Public Function ΑН() As String
            Return String.Empty
        End Function
        Public Function ΑЫ() As String
            Return String.Empty
        End Function
        Public Function ΑЮ() As String
            Return String.Empty
        End Function
        Public Function ΒЛ() As String
            Return String.Empty
        End Function
        Public Function ΒЪ() As String
            Return String.Empty
        End Function
        Public Function ΒЬ() As String
            Return String.Empty
        End Function
        Public Function Βэ() As String
            Return String.Empty
        End Function
        Public Function Βґ() As String
            Return String.Empty
        End Function
        Public Function Βғ() As String
            Return String.Empty
        End Function
        Public Function Βҗ() As String
            Return String.Empty
        End Function
        Public Function Γ() As String
            Return String.Empty
        End Function
        Public Function ΓΞ() As String
            Return String.Empty
        End Function
        Public Function ΓΥ() As String
            Return String.Empty
        End Function
        Public Function ΓΧ() As String
            Return String.Empty
        End Function
        Public Function δ() As String
            Return String.Empty
        End Function
        Public Function ε() As String
            Return String.Empty
        End Function
        Public Function ΕΡ() As String
            Return String.Empty
        End Function
        Public Function ΕΏ() As String
            Return String.Empty
        End Function
        Public Function Εұ() As String
            Return String.Empty
        End Function
        Public Function Ζ() As String
            Return String.Empty
        End Function
        Public Function Ζй() As String
            Return String.Empty
        End Function
        Public Function Ζл() As String
            Return String.Empty
        End Function
        Public Function Ζь() As String
            Return String.Empty
        End Function
        Public Function ΖЯ() As String
            Return String.Empty
        End Function
        Public Function ΖҒ() As String
            Return String.Empty
        End Function
        Public Function ΖҖ() As String
            Return String.Empty
        End Function
        Public Function ΖҚ() As String
            Return String.Empty
        End Function
        Public Function Ζҝ() As String
            Return String.Empty
        End Function
        Public Function Η() As String
            Return String.Empty
        End Function
        Public Function Ηә() As String
            Return String.Empty
        End Function
        Public Function θ() As String
            Return String.Empty
        End Function
        Public Function ΘΓ() As String
            Return String.Empty
        End Function
        Public Function ΘΕ() As String
            Return String.Empty
        End Function
        Public Function ΘΗ() As String
            Return String.Empty
        End Function
        Public Function ΘΙ() As String
            Return String.Empty
        End Function
        Public Function ΘΚ() As String
            Return String.Empty
        End Function
        Public Function ΘΞ() As String
            Return String.Empty
        End Function
        Public Function ΘΟ() As String
            Return String.Empty
        End Function
        Public Function ΘΤ() As String
            Return String.Empty
        End Function
        Public Function ΘΥ() As String
            Return String.Empty
        End Function
        Public Function Θа() As String
            Return String.Empty
        End Function
        Public Function Θб() As String
            Return String.Empty
        End Function
        Public Function Θв() As String
            Return String.Empty
        End Function
        Public Function Θг() As String
            Return String.Empty
        End Function
        Public Function Θд() As String
            Return String.Empty
        End Function
        Public Function Θе() As String
            Return String.Empty
        End Function
        Public Function Θж() As String
            Return String.Empty
        End Function
        Public Function Θз() As String
            Return String.Empty
        End Function
        Public Function ΘФ() As String
            Return String.Empty
        End Function
        Public Function ΘЦ() As String
            Return String.Empty
        End Function
        Public Function ΘЧ() As String
            Return String.Empty
        End Function
        Public Function Θш() As String
            Return String.Empty
        End Function
        Public Function Θщ() As String
            Return String.Empty
        End Function
        Public Function Θъ() As String
            Return String.Empty
        End Function
        Public Function ΘЫ() As String
            Return String.Empty
        End Function
        Public Function ΘЬ() As String
            Return String.Empty
        End Function
        Public Function ΘЭ() As String
            Return String.Empty
        End Function
        Public Function ΘЮ() As String
            Return String.Empty
        End Function
        Public Function ΘЯ() As String
            Return String.Empty
        End Function
        Public Function Θё() As String
            Return String.Empty
        End Function
        Public Function Θђ() As String
            Return String.Empty
        End Function
        Public Function Θѓ() As String
            Return String.Empty
        End Function
        Public Function Θє() As String
            Return String.Empty
        End Function
        Public Function Θѕ() As String
            Return String.Empty
        End Function
        Public Function Θі() As String
            Return String.Empty
        End Function
        Public Function Θї() As String
            Return String.Empty
        End Function
        Public Function Θј() As String
            Return String.Empty
        End Function
        Public Function Θљ() As String
            Return String.Empty
        End Function
        Public Function Θњ() As String
            Return String.Empty
        End Function
        Public Function Θћ() As String
            Return String.Empty
        End Function
        Public Function Θќ() As String
            Return String.Empty
        End Function
        Public Function Θў() As String
            Return String.Empty
        End Function
        Public Function Θџ() As String
            Return String.Empty
        End Function
        Public Function Θґ() As String
            Return String.Empty
        End Function
        Public Function Θғ() As String
            Return String.Empty
        End Function
        Public Function Θҗ() As String
            Return String.Empty
        End Function
        Public Function Θқ() As String
            Return String.Empty
        End Function
        Public Function Θҝ() As String
            Return String.Empty
        End Function
        Public Function Θң() As String
            Return String.Empty
        End Function
        Public Function Ι() As String
            Return String.Empty
        End Function
        Public Function Ιί() As String
            Return String.Empty
        End Function
        Public Function Ιΰ() As String
            Return String.Empty
        End Function
        Public Function Ια() As String
            Return String.Empty
        End Function
        Public Function Ιβ() As String
            Return String.Empty
        End Function
        Public Function Ιδ() As String
            Return String.Empty
        End Function
        Public Function Ιε() As String
            Return String.Empty
        End Function
        Public Function ΙΖ() As String
            Return String.Empty
        End Function
        Public Function ΙΗ() As String
            Return String.Empty
        End Function
        Public Function ΙΘ() As String
            Return String.Empty
        End Function
        Public Function κ() As String
            Return String.Empty
        End Function
        Public Function Κª() As String
            Return String.Empty
        End Function
        Public Function Κа() As String
            Return String.Empty
        End Function
        Public Function Κб() As String
            Return String.Empty
        End Function
        Public Function Κв() As String
            Return String.Empty
        End Function
        Public Function Κг() As String
            Return String.Empty
        End Function
        Public Function Κш() As String
            Return String.Empty
        End Function
        Public Function Κъ() As String
            Return String.Empty
        End Function
        Public Function ΚЫ() As String
            Return String.Empty
        End Function
        Public Function ΚЬ() As String
            Return String.Empty
        End Function
        Public Function ΚЭ() As String
            Return String.Empty
        End Function
        Public Function ΚЮ() As String
            Return String.Empty
        End Function
        Public Function ΚЯ() As String
            Return String.Empty
        End Function
        Public Function Λ() As String
            Return String.Empty
        End Function
        Public Function Λв() As String
            Return String.Empty
        End Function
        Public Function Λг() As String
            Return String.Empty
        End Function
        Public Function Λд() As String
            Return String.Empty
        End Function
        Public Function Λе() As String
            Return String.Empty
        End Function
        Public Function Λж() As String
            Return String.Empty
        End Function
        Public Function Λз() As String
            Return String.Empty
        End Function
        Public Function Λп() As String
            Return String.Empty
        End Function
        Public Function Λр() As String
            Return String.Empty
        End Function
        Public Function Λс() As String
            Return String.Empty
        End Function
        Public Function Λт() As String
            Return String.Empty
        End Function
        Public Function Λу() As String
            Return String.Empty
        End Function
        Public Function Λц() As String
            Return String.Empty
        End Function
        Public Function Λь() As String
            Return String.Empty
        End Function
        Public Function Λю() As String
            Return String.Empty
        End Function
        Public Function Λя() As String
            Return String.Empty
        End Function
        Public Function Λё() As String
            Return String.Empty
        End Function
        Public Function Λђ() As String
            Return String.Empty
        End Function
        Public Function Λѓ() As String
            Return String.Empty
        End Function
        Public Function Λє() As String
            Return String.Empty
        End Function
        Public Function Λѕ() As String
            Return String.Empty
        End Function
        Public Function Λі() As String
            Return String.Empty
        End Function
        Public Function Λї() As String
            Return String.Empty
        End Function
        Public Function Λј() As String
            Return String.Empty
        End Function
        Public Function Λљ() As String
            Return String.Empty
        End Function
        Public Function Λњ() As String
            Return String.Empty
        End Function
        Public Function ΛҐ() As String
            Return String.Empty
        End Function
        Public Function Λқ() As String
            Return String.Empty
        End Function
        Public Function Λұ() As String
            Return String.Empty
        End Function
        Public Function Λҳ() As String
            Return String.Empty
        End Function
        Public Function Λҹ() As String
            Return String.Empty
        End Function
        Public Function Λһ() As String
            Return String.Empty
        End Function
        Public Function Λә() As String
            Return String.Empty
        End Function
        Public Function Λө() As String
            Return String.Empty
        End Function
        Public Function μ() As String
            Return String.Empty
        End Function
        Public Function Μª() As String
            Return String.Empty
        End Function
        Public Function Μµ() As String
            Return String.Empty
        End Function
        Public Function Μº() As String
            Return String.Empty
        End Function
        Public Function Μΐ() As String
            Return String.Empty
        End Function
        Public Function Μά() As String
            Return String.Empty
        End Function
        Public Function Μέ() As String
            Return String.Empty
        End Function
        Public Function Μή() As String
            Return String.Empty
        End Function
        Public Function Μί() As String
            Return String.Empty
        End Function
        Public Function Μΰ() As String
            Return String.Empty
        End Function
        Public Function ΜΑ() As String
            Return String.Empty
        End Function
        Public Function Μβ() As String
            Return String.Empty
        End Function
        Public Function Μγ() As String
            Return String.Empty
        End Function
        Public Function Μδ() As String
            Return String.Empty
        End Function
        Public Function Με() As String
            Return String.Empty
        End Function
        Public Function Μζ() As String
            Return String.Empty
        End Function
        Public Function Μη() As String
            Return String.Empty
        End Function
        Public Function Μθ() As String
            Return String.Empty
        End Function
        Public Function Μι() As String
            Return String.Empty
        End Function
        Public Function Μκ() As String
            Return String.Empty
        End Function
        Public Function Μλ() As String
            Return String.Empty
        End Function
        Public Function Μμ() As String
            Return String.Empty
        End Function
        Public Function Μν() As String
            Return String.Empty
        End Function
        Public Function Μξ() As String
            Return String.Empty
        End Function
        Public Function Μο() As String
            Return String.Empty
        End Function
        Public Function Μπ() As String
            Return String.Empty
        End Function
        Public Function Μρ() As String
            Return String.Empty
        End Function
        Public Function Μς() As String
            Return String.Empty
        End Function
        Public Function ΜΣ() As String
            Return String.Empty
        End Function
        Public Function Μτ() As String
            Return String.Empty
        End Function
        Public Function Μυ() As String
            Return String.Empty
        End Function
        Public Function Μφ() As String
            Return String.Empty
        End Function
        Public Function Μχ() As String
            Return String.Empty
        End Function
        Public Function Μψ() As String
            Return String.Empty
        End Function
        Public Function Μω() As String
            Return String.Empty
        End Function
        Public Function ΜΪ() As String
            Return String.Empty
        End Function
        Public Function Μϋ() As String
            Return String.Empty
        End Function
        Public Function Μό() As String
            Return String.Empty
        End Function
        Public Function Μύ() As String
            Return String.Empty
        End Function
        Public Function Μώ() As String
            Return String.Empty
        End Function
        Public Function ΜА() As String
            Return String.Empty
        End Function
        Public Function ΜБ() As String
            Return String.Empty
        End Function
        Public Function ΜВ() As String
            Return String.Empty
        End Function
        Public Function ΜГ() As String
            Return String.Empty
        End Function
        Public Function ΜД() As String
            Return String.Empty
        End Function
        Public Function ΜЕ() As String
            Return String.Empty
        End Function
        Public Function ΜЖ() As String
            Return String.Empty
        End Function
        Public Function ΜЗ() As String
            Return String.Empty
        End Function
        Public Function ΜИ() As String
            Return String.Empty
        End Function
        Public Function ΜЙ() As String
            Return String.Empty
        End Function
        Public Function ΜК() As String
            Return String.Empty
        End Function
        Public Function Μл() As String
            Return String.Empty
        End Function
        Public Function Μм() As String
            Return String.Empty
        End Function
        Public Function Μн() As String
            Return String.Empty
        End Function
        Public Function Μо() As String
            Return String.Empty
        End Function
        Public Function Μп() As String
            Return String.Empty
        End Function
        Public Function Μр() As String
            Return String.Empty
        End Function
        Public Function Μс() As String
            Return String.Empty
        End Function
        Public Function Μт() As String
            Return String.Empty
        End Function
        Public Function Μу() As String
            Return String.Empty
        End Function
        Public Function Μф() As String
            Return String.Empty
        End Function
        Public Function Μц() As String
            Return String.Empty
        End Function
        Public Function Μч() As String
            Return String.Empty
        End Function
        Public Function Μш() As String
            Return String.Empty
        End Function
        Public Function Μщ() As String
            Return String.Empty
        End Function
        Public Function Μъ() As String
            Return String.Empty
        End Function
        Public Function Μы() As String
            Return String.Empty
        End Function
        Public Function Μь() As String
            Return String.Empty
        End Function
        Public Function Μэ() As String
            Return String.Empty
        End Function
        Public Function Μю() As String
            Return String.Empty
        End Function
        Public Function Μя() As String
            Return String.Empty
        End Function
        Public Function ΜЁ() As String
            Return String.Empty
        End Function
        Public Function ΜЂ() As String
            Return String.Empty
        End Function
        Public Function ΜЃ() As String
            Return String.Empty
        End Function
        Public Function ΜЄ() As String
            Return String.Empty
        End Function
        Public Function ΜЅ() As String
            Return String.Empty
        End Function
        Public Function ΜІ() As String
            Return String.Empty
        End Function
        Public Function ΜЇ() As String
            Return String.Empty
        End Function
        Public Function ΜЈ() As String
            Return String.Empty
        End Function
        Public Function ΜЉ() As String
            Return String.Empty
        End Function
        Public Function ΜЊ() As String
            Return String.Empty
        End Function
        Public Function ΜЋ() As String
            Return String.Empty
        End Function
        Public Function ΜЌ() As String
            Return String.Empty
        End Function
        Public Function ΜЎ() As String
            Return String.Empty
        End Function
        Public Function Μџ() As String
            Return String.Empty
        End Function
        Public Function Μґ() As String
            Return String.Empty
        End Function
        Public Function Μғ() As String
            Return String.Empty
        End Function
        Public Function Μҗ() As String
            Return String.Empty
        End Function
        Public Function Μқ() As String
            Return String.Empty
        End Function
        Public Function Μҝ() As String
            Return String.Empty
        End Function
        Public Function Μң() As String
            Return String.Empty
        End Function
        Public Function Μү() As String
            Return String.Empty
        End Function
        Public Function Μұ() As String
            Return String.Empty
        End Function
        Public Function Μҳ() As String
            Return String.Empty
        End Function
        Public Function Μҹ() As String
            Return String.Empty
        End Function
        Public Function Μһ() As String
            Return String.Empty
        End Function
        Public Function Μә() As String
            Return String.Empty
        End Function
        Public Function Μө() As String
            Return String.Empty
        End Function
        Public Function Ξ() As String
            Return String.Empty
        End Function
        Public Function Ξº() As String
            Return String.Empty
        End Function
        Public Function Ξΐ() As String
            Return String.Empty
        End Function
        Public Function Ξά() As String
            Return String.Empty
        End Function
        Public Function Ξέ() As String
            Return String.Empty
        End Function
        Public Function Ξή() As String
            Return String.Empty
        End Function
        Public Function Ξί() As String
            Return String.Empty
        End Function
        Public Function Ξΰ() As String
            Return String.Empty
        End Function
        Public Function ΞΑ() As String
            Return String.Empty
        End Function
        Public Function ΞΒ() As String
            Return String.Empty
        End Function
        Public Function ΞΓ() As String
            Return String.Empty
        End Function
        Public Function Ξδ() As String
            Return String.Empty
        End Function
        Public Function Ξε() As String
            Return String.Empty
        End Function
        Public Function ΞΖ() As String
            Return String.Empty
        End Function
        Public Function Ξη() As String
            Return String.Empty
        End Function
        Public Function Ξθ() As String
            Return String.Empty
        End Function
        Public Function Ξι() As String
            Return String.Empty
        End Function
        Public Function Ξκ() As String
            Return String.Empty
        End Function
        Public Function Ξλ() As String
            Return String.Empty
        End Function
        Public Function Ξμ() As String
            Return String.Empty
        End Function
        Public Function Ξν() As String
            Return String.Empty
        End Function
        Public Function ΞΞ() As String
            Return String.Empty
        End Function
        Public Function ΞΟ() As String
            Return String.Empty
        End Function
        Public Function Ξπ() As String
            Return String.Empty
        End Function
        Public Function Ξρ() As String
            Return String.Empty
        End Function
        Public Function Ξς() As String
            Return String.Empty
        End Function
        Public Function Ξσ() As String
            Return String.Empty
        End Function
        Public Function ΞΤ() As String
            Return String.Empty
        End Function
        Public Function Ξυ() As String
            Return String.Empty
        End Function
        Public Function Ξφ() As String
            Return String.Empty
        End Function
        Public Function Ξχ() As String
            Return String.Empty
        End Function
        Public Function Ξψ() As String
            Return String.Empty
        End Function
        Public Function Ξω() As String
            Return String.Empty
        End Function
        Public Function ΞΪ() As String
            Return String.Empty
        End Function
        Public Function Ξϋ() As String
            Return String.Empty
        End Function
        Public Function Ξό() As String
            Return String.Empty
        End Function
        Public Function ΞΎ() As String
            Return String.Empty
        End Function
        Public Function Ξώ() As String
            Return String.Empty
        End Function
        Public Function Ξа() As String
            Return String.Empty
        End Function
        Public Function ΞБ() As String
            Return String.Empty
        End Function
        Public Function Ξв() As String
            Return String.Empty
        End Function
        Public Function Ξг() As String
            Return String.Empty
        End Function
        Public Function Ξд() As String
            Return String.Empty
        End Function
        Public Function ΞЕ() As String
            Return String.Empty
        End Function
        Public Function Ξж() As String
            Return String.Empty
        End Function
        Public Function Ξз() As String
            Return String.Empty
        End Function
        Public Function Ξи() As String
            Return String.Empty
        End Function
        Public Function Ξй() As String
            Return String.Empty
        End Function
        Public Function Ξк() As String
            Return String.Empty
        End Function
        Public Function Ξл() As String
            Return String.Empty
        End Function
        Public Function Ξм() As String
            Return String.Empty
        End Function
        Public Function Ξн() As String
            Return String.Empty
        End Function
        Public Function Ξо() As String
            Return String.Empty
        End Function
        Public Function Ξп() As String
            Return String.Empty
        End Function
        Public Function ΞР() As String
            Return String.Empty
        End Function
        Public Function ΞС() As String
            Return String.Empty
        End Function
        Public Function ΞТ() As String
            Return String.Empty
        End Function
        Public Function ΞУ() As String
            Return String.Empty
        End Function
        Public Function ΞФ() As String
            Return String.Empty
        End Function
        Public Function ΞЦ() As String
            Return String.Empty
        End Function
        Public Function ΞЧ() As String
            Return String.Empty
        End Function
        Public Function Ξш() As String
            Return String.Empty
        End Function
        Public Function Ξщ() As String
            Return String.Empty
        End Function
        Public Function Ξъ() As String
            Return String.Empty
        End Function
        Public Function Ξы() As String
            Return String.Empty
        End Function
        Public Function Ξь() As String
            Return String.Empty
        End Function
        Public Function Ξэ() As String
            Return String.Empty
        End Function
        Public Function Ξю() As String
            Return String.Empty
        End Function
        Public Function Ξя() As String
            Return String.Empty
        End Function
        Public Function Ξё() As String
            Return String.Empty
        End Function
        Public Function Ξђ() As String
            Return String.Empty
        End Function
        Public Function Ξѓ() As String
            Return String.Empty
        End Function
        Public Function ΞЄ() As String
            Return String.Empty
        End Function
        Public Function ΞЅ() As String
            Return String.Empty
        End Function
        Public Function ΞІ() As String
            Return String.Empty
        End Function
        Public Function ΞЇ() As String
            Return String.Empty
        End Function
        Public Function Ξј() As String
            Return String.Empty
        End Function
        Public Function Ξљ() As String
            Return String.Empty
        End Function
        Public Function Ξњ() As String
            Return String.Empty
        End Function
        Public Function Ξћ() As String
            Return String.Empty
        End Function
        Public Function Ξќ() As String
            Return String.Empty
        End Function
        Public Function Ξў() As String
            Return String.Empty
        End Function
        Public Function Ξџ() As String
            Return String.Empty
        End Function
        Public Function Ξґ() As String
            Return String.Empty
        End Function
        Public Function Ξғ() As String
            Return String.Empty
        End Function
        Public Function Ξҗ() As String
            Return String.Empty
        End Function
        Public Function ΞҚ() As String
            Return String.Empty
        End Function
        Public Function Ξҝ() As String
            Return String.Empty
        End Function
        Public Function Ξң() As String
            Return String.Empty
        End Function
        Public Function Ξү() As String
            Return String.Empty
        End Function
        Public Function Ξұ() As String
            Return String.Empty
        End Function
        Public Function Ξҳ() As String
            Return String.Empty
        End Function
        Public Function Ξҹ() As String
            Return String.Empty
        End Function
        Public Function Ξһ() As String
            Return String.Empty
        End Function
        Public Function ΞӘ() As String
            Return String.Empty
        End Function
        Public Function Ξө() As String
            Return String.Empty
        End Function
        Public Function ο() As String
            Return String.Empty
        End Function
        Public Function Οª() As String
            Return String.Empty
        End Function
        Public Function Οµ() As String
            Return String.Empty
        End Function
        Public Function Οº() As String
            Return String.Empty
        End Function
        Public Function Οΐ() As String
            Return String.Empty
        End Function
        Public Function Οά() As String
            Return String.Empty
        End Function
        Public Function Οέ() As String
            Return String.Empty
        End Function
        Public Function Οή() As String
            Return String.Empty
        End Function
        Public Function Οί() As String
            Return String.Empty
        End Function
        Public Function Οΰ() As String
            Return String.Empty
        End Function
        Public Function Οα() As String
            Return String.Empty
        End Function
        Public Function Οβ() As String
            Return String.Empty
        End Function
        Public Function Ογ() As String
            Return String.Empty
        End Function
        Public Function Οδ() As String
            Return String.Empty
        End Function
        Public Function Οε() As String
            Return String.Empty
        End Function
        Public Function ΟΖ() As String
            Return String.Empty
        End Function
        Public Function Οη() As String
            Return String.Empty
        End Function
        Public Function Οθ() As String
            Return String.Empty
        End Function
        Public Function ΟΙ() As String
            Return String.Empty
        End Function
        Public Function Οκ() As String
            Return String.Empty
        End Function
        Public Function ΟΛ() As String
            Return String.Empty
        End Function
        Public Function ΟΜ() As String
            Return String.Empty
        End Function
        Public Function Ον() As String
            Return String.Empty
        End Function
        Public Function ΟΞ() As String
            Return String.Empty
        End Function
        Public Function Οο() As String
            Return String.Empty
        End Function
        Public Function Οπ() As String
            Return String.Empty
        End Function
        Public Function Ορ() As String
            Return String.Empty
        End Function
        Public Function Ος() As String
            Return String.Empty
        End Function
        Public Function Οσ() As String
            Return String.Empty
        End Function
        Public Function Οτ() As String
            Return String.Empty
        End Function
        Public Function Ου() As String
            Return String.Empty
        End Function
        Public Function Οφ() As String
            Return String.Empty
        End Function
        Public Function Οχ() As String
            Return String.Empty
        End Function
        Public Function Οψ() As String
            Return String.Empty
        End Function
        Public Function Οω() As String
            Return String.Empty
        End Function
        Public Function Οϊ() As String
            Return String.Empty
        End Function
        Public Function Οϋ() As String
            Return String.Empty
        End Function
        Public Function Οό() As String
            Return String.Empty
        End Function
        Public Function Ού() As String
            Return String.Empty
        End Function
        Public Function ΟΏ() As String
            Return String.Empty
        End Function
        Public Function Οа() As String
            Return String.Empty
        End Function
        Public Function Οб() As String
            Return String.Empty
        End Function
        Public Function Οв() As String
            Return String.Empty
        End Function
        Public Function Οг() As String
            Return String.Empty
        End Function
        Public Function Οд() As String
            Return String.Empty
        End Function
        Public Function Οе() As String
            Return String.Empty
        End Function
        Public Function Οж() As String
            Return String.Empty
        End Function
        Public Function Οз() As String
            Return String.Empty
        End Function
        Public Function Οи() As String
            Return String.Empty
        End Function
        Public Function Οй() As String
            Return String.Empty
        End Function
        Public Function Οк() As String
            Return String.Empty
        End Function
        Public Function Οл() As String
            Return String.Empty
        End Function
        Public Function Οм() As String
            Return String.Empty
        End Function
        Public Function Οн() As String
            Return String.Empty
        End Function
        Public Function Οо() As String
            Return String.Empty
        End Function
        Public Function Οп() As String
            Return String.Empty
        End Function
        Public Function Οр() As String
            Return String.Empty
        End Function
        Public Function Οс() As String
            Return String.Empty
        End Function
        Public Function Οт() As String
            Return String.Empty
        End Function
        Public Function Οу() As String
            Return String.Empty
        End Function
        Public Function Οф() As String
            Return String.Empty
        End Function
        Public Function Οц() As String
            Return String.Empty
        End Function
        Public Function Οч() As String
            Return String.Empty
        End Function
        Public Function Οш() As String
            Return String.Empty
        End Function
        Public Function Οщ() As String
            Return String.Empty
        End Function
        Public Function Οъ() As String
            Return String.Empty
        End Function
        Public Function Οы() As String
            Return String.Empty
        End Function
        Public Function Οь() As String
            Return String.Empty
        End Function
        Public Function Οэ() As String
            Return String.Empty
        End Function
        Public Function Οю() As String
            Return String.Empty
        End Function
        Public Function Οя() As String
            Return String.Empty
        End Function
        Public Function Οё() As String
            Return String.Empty
        End Function
        Public Function Οђ() As String
            Return String.Empty
        End Function
        Public Function Οѓ() As String
            Return String.Empty
        End Function
        Public Function Οє() As String
            Return String.Empty
        End Function
        Public Function Οѕ() As String
            Return String.Empty
        End Function
        Public Function Οі() As String
            Return String.Empty
        End Function
        Public Function ΟЇ() As String
            Return String.Empty
        End Function
        Public Function Οј() As String
            Return String.Empty
        End Function
        Public Function ΟЉ() As String
            Return String.Empty
        End Function
        Public Function Οњ() As String
            Return String.Empty
        End Function
        Public Function Οћ() As String
            Return String.Empty
        End Function
        Public Function Οќ() As String
            Return String.Empty
        End Function
        Public Function Οў() As String
            Return String.Empty
        End Function
        Public Function Οџ() As String
            Return String.Empty
        End Function
        Public Function Οґ() As String
            Return String.Empty
        End Function
        Public Function Οғ() As String
            Return String.Empty
        End Function
        Public Function Οҗ() As String
            Return String.Empty
        End Function
        Public Function Οқ() As String
            Return String.Empty
        End Function
        Public Function Οҝ() As String
            Return String.Empty
        End Function
        Public Function Οң() As String
            Return String.Empty
        End Function
        Public Function Οү() As String
            Return String.Empty
        End Function
        Public Function Οұ() As String
            Return String.Empty
        End Function
        Public Function Οҳ() As String
            Return String.Empty
        End Function
        Public Function Οҹ() As String
            Return String.Empty
        End Function
        Public Function Οһ() As String
            Return String.Empty
        End Function
        Public Function Οә() As String
            Return String.Empty
        End Function
        Public Function Οө() As String
            Return String.Empty
        End Function
        Public Function Π() As String
            Return String.Empty
        End Function
        Public Function Πª() As String
            Return String.Empty
        End Function
        Public Function Πµ() As String
            Return String.Empty
        End Function
        Public Function Πº() As String
            Return String.Empty
        End Function
        Public Function Πΐ() As String
            Return String.Empty
        End Function
        Public Function Πά() As String
            Return String.Empty
        End Function
        Public Function Πέ() As String
            Return String.Empty
        End Function
        Public Function Πή() As String
            Return String.Empty
        End Function
        Public Function Πί() As String
            Return String.Empty
        End Function
        Public Function Πΰ() As String
            Return String.Empty
        End Function
        Public Function Πα() As String
            Return String.Empty
        End Function
        Public Function Πβ() As String
            Return String.Empty
        End Function
        Public Function ΠΓ() As String
            Return String.Empty
        End Function
        Public Function Πδ() As String
            Return String.Empty
        End Function
        Public Function ΠΕ() As String
            Return String.Empty
        End Function
        Public Function Πζ() As String
            Return String.Empty
        End Function
        Public Function Πη() As String
            Return String.Empty
        End Function
        Public Function Πθ() As String
            Return String.Empty
        End Function
        Public Function Πι() As String
            Return String.Empty
        End Function
        Public Function Πκ() As String
            Return String.Empty
        End Function
        Public Function Πλ() As String
            Return String.Empty
        End Function
        Public Function Πμ() As String
            Return String.Empty
        End Function
        Public Function Πν() As String
            Return String.Empty
        End Function
        Public Function Πξ() As String
            Return String.Empty
        End Function
        Public Function Πο() As String
            Return String.Empty
        End Function
        Public Function Ππ() As String
            Return String.Empty
        End Function
        Public Function ΠΡ() As String
            Return String.Empty
        End Function
        Public Function Πς() As String
            Return String.Empty
        End Function
        Public Function ΠΣ() As String
            Return String.Empty
        End Function
        Public Function ΠΤ() As String
            Return String.Empty
        End Function
        Public Function ΠΥ() As String
            Return String.Empty
        End Function
        Public Function ΠΦ() As String
            Return String.Empty
        End Function
        Public Function ΠΧ() As String
            Return String.Empty
        End Function
        Public Function ΠΨ() As String
            Return String.Empty
        End Function
        Public Function ΠΩ() As String
            Return String.Empty
        End Function
        Public Function ΠΪ() As String
            Return String.Empty
        End Function
        Public Function ΠΫ() As String
            Return String.Empty
        End Function
        Public Function Πό() As String
            Return String.Empty
        End Function
        Public Function Πύ() As String
            Return String.Empty
        End Function
        Public Function ΠΏ() As String
            Return String.Empty
        End Function
        Public Function Πа() As String
            Return String.Empty
        End Function
        Public Function Πб() As String
            Return String.Empty
        End Function
        Public Function Πв() As String
            Return String.Empty
        End Function
        Public Function Πг() As String
            Return String.Empty
        End Function
        Public Function ΠД() As String
            Return String.Empty
        End Function
        Public Function ΠЕ() As String
            Return String.Empty
        End Function
        Public Function ΠЖ() As String
            Return String.Empty
        End Function
        Public Function ΠЗ() As String
            Return String.Empty
        End Function
        Public Function Πи() As String
            Return String.Empty
        End Function
        Public Function Πй() As String
            Return String.Empty
        End Function
        Public Function Πк() As String
            Return String.Empty
        End Function
        Public Function Πл() As String
            Return String.Empty
        End Function
        Public Function Πм() As String
            Return String.Empty
        End Function
        Public Function Πн() As String
            Return String.Empty
        End Function
        Public Function Πо() As String
            Return String.Empty
        End Function
        Public Function ΠП() As String
            Return String.Empty
        End Function
        Public Function ΠР() As String
            Return String.Empty
        End Function
        Public Function ΠС() As String
            Return String.Empty
        End Function
        Public Function ΠТ() As String
            Return String.Empty
        End Function
        Public Function ΠУ() As String
            Return String.Empty
        End Function
        Public Function ΠФ() As String
            Return String.Empty
        End Function
        Public Function ΠЦ() As String
            Return String.Empty
        End Function
        Public Function ΠЧ() As String
            Return String.Empty
        End Function
        Public Function ΠШ() As String
            Return String.Empty
        End Function
        Public Function ΠЩ() As String
            Return String.Empty
        End Function
        Public Function ΠЪ() As String
            Return String.Empty
        End Function
        Public Function ΠЫ() As String
            Return String.Empty
        End Function
        Public Function ΠЬ() As String
            Return String.Empty
        End Function
        Public Function ΠЭ() As String
            Return String.Empty
        End Function
        Public Function ΠЮ() As String
            Return String.Empty
        End Function
        Public Function ΠЯ() As String
            Return String.Empty
        End Function
        Public Function ΠЄ() As String
            Return String.Empty
        End Function
        Public Function ΠЅ() As String
            Return String.Empty
        End Function
        Public Function ΠІ() As String
            Return String.Empty
        End Function
        Public Function ΠЇ() As String
            Return String.Empty
        End Function
        Public Function ΠЈ() As String
            Return String.Empty
        End Function
        Public Function ΠЉ() As String
            Return String.Empty
        End Function
        Public Function ΠЊ() As String
            Return String.Empty
        End Function
        Public Function ΠЏ() As String
            Return String.Empty
        End Function
        Public Function ρ() As String
            Return String.Empty
        End Function
        Public Function Ρο() As String
            Return String.Empty
        End Function
        Public Function Ρχ() As String
            Return String.Empty
        End Function
        Public Function Ρψ() As String
            Return String.Empty
        End Function
        Public Function Ρω() As String
            Return String.Empty
        End Function
        Public Function Ρϊ() As String
            Return String.Empty
        End Function
        Public Function Ρϋ() As String
            Return String.Empty
        End Function
        Public Function Ρό() As String
            Return String.Empty
        End Function
        Public Function Ρύ() As String
            Return String.Empty
        End Function
        Public Function Ρώ() As String
            Return String.Empty
        End Function
        Public Function Ρа() As String
            Return String.Empty
        End Function
        Public Function Ρб() As String
            Return String.Empty
        End Function
        Public Function Ρв() As String
            Return String.Empty
        End Function
        Public Function Ρг() As String
            Return String.Empty
        End Function
        Public Function Ρд() As String
            Return String.Empty
        End Function
        Public Function Ρе() As String
            Return String.Empty
        End Function
        Public Function Ρж() As String
            Return String.Empty
        End Function
        Public Function Ρз() As String
            Return String.Empty
        End Function
        Public Function Ρи() As String
            Return String.Empty
        End Function
        Public Function Ρй() As String
            Return String.Empty
        End Function
        Public Function Ρк() As String
            Return String.Empty
        End Function
        Public Function Ρл() As String
            Return String.Empty
        End Function
        Public Function Ρм() As String
            Return String.Empty
        End Function
        Public Function Ρн() As String
            Return String.Empty
        End Function
        Public Function Ρо() As String
            Return String.Empty
        End Function
        Public Function Ρп() As String
            Return String.Empty
        End Function
        Public Function Ρр() As String
            Return String.Empty
        End Function
        Public Function Ρс() As String
            Return String.Empty
        End Function
        Public Function Ρт() As String
            Return String.Empty
        End Function
        Public Function Ρу() As String
            Return String.Empty
        End Function
        Public Function Ρф() As String
            Return String.Empty
        End Function
        Public Function Ρц() As String
            Return String.Empty
        End Function
        Public Function Ρч() As String
            Return String.Empty
        End Function
        Public Function Ρш() As String
            Return String.Empty
        End Function
        Public Function Ρщ() As String
            Return String.Empty
        End Function
        Public Function Ρъ() As String
            Return String.Empty
        End Function
        Public Function Ρы() As String
            Return String.Empty
        End Function
        Public Function Ρь() As String
            Return String.Empty
        End Function
        Public Function Ρэ() As String
            Return String.Empty
        End Function
        Public Function Ρю() As String
            Return String.Empty
        End Function
        Public Function Ρя() As String
            Return String.Empty
        End Function
        Public Function Ρё() As String
            Return String.Empty
        End Function
        Public Function Ρђ() As String
            Return String.Empty
        End Function
        Public Function Ρѓ() As String
            Return String.Empty
        End Function
        Public Function Ρє() As String
            Return String.Empty
        End Function
        Public Function Ρѕ() As String
            Return String.Empty
        End Function
        Public Function Ρі() As String
            Return String.Empty
        End Function
        Public Function ΡЇ() As String
            Return String.Empty
        End Function
        Public Function Ρј() As String
            Return String.Empty
        End Function
        Public Function Ρљ() As String
            Return String.Empty
        End Function
        Public Function Ρњ() As String
            Return String.Empty
        End Function
        Public Function Ρћ() As String
            Return String.Empty
        End Function
        Public Function Ρќ() As String
            Return String.Empty
        End Function
        Public Function Ρў() As String
            Return String.Empty
        End Function
        Public Function Ρџ() As String
            Return String.Empty
        End Function
        Public Function Ρґ() As String
            Return String.Empty
        End Function
        Public Function Ρғ() As String
            Return String.Empty
        End Function
        Public Function Ρҗ() As String
            Return String.Empty
        End Function
        Public Function Ρқ() As String
            Return String.Empty
        End Function
        Public Function Ρҝ() As String
            Return String.Empty
        End Function
        Public Function Ρң() As String
            Return String.Empty
        End Function
        Public Function Ρү() As String
            Return String.Empty
        End Function
        Public Function Ρұ() As String
            Return String.Empty
        End Function
        Public Function Ρҳ() As String
            Return String.Empty
        End Function
        Public Function Ρҹ() As String
            Return String.Empty
        End Function
        Public Function Ρһ() As String
            Return String.Empty
        End Function
        Public Function Ρә() As String
            Return String.Empty
        End Function
        Public Function Ρө() As String
            Return String.Empty
        End Function
        Public Function ς() As String
            Return String.Empty
        End Function
        Public Function Σµ() As String
            Return String.Empty
        End Function
        Public Function Σº() As String
            Return String.Empty
        End Function
        Public Function Σΐ() As String
            Return String.Empty
        End Function
        Public Function ΣΈ() As String
            Return String.Empty
        End Function
        Public Function ΣΉ() As String
            Return String.Empty
        End Function
        Public Function ΣΊ() As String
            Return String.Empty
        End Function
        Public Function ΣΑ() As String
            Return String.Empty
        End Function
        Public Function ΣΒ() As String
            Return String.Empty
        End Function
        Public Function ΣΓ() As String
            Return String.Empty
        End Function
        Public Function Σδ() As String
            Return String.Empty
        End Function
        Public Function Σε() As String
            Return String.Empty
        End Function
        Public Function Σζ() As String
            Return String.Empty
        End Function
        Public Function Ση() As String
            Return String.Empty
        End Function
        Public Function Σθ() As String
            Return String.Empty
        End Function
        Public Function ΣΙ() As String
            Return String.Empty
        End Function
        Public Function Σκ() As String
            Return String.Empty
        End Function
        Public Function ΣΛ() As String
            Return String.Empty
        End Function
        Public Function ΣΜ() As String
            Return String.Empty
        End Function
        Public Function Σν() As String
            Return String.Empty
        End Function
        Public Function ΣΞ() As String
            Return String.Empty
        End Function
        Public Function Σο() As String
            Return String.Empty
        End Function
        Public Function ΣΠ() As String
            Return String.Empty
        End Function
        Public Function Σρ() As String
            Return String.Empty
        End Function
        Public Function Σς() As String
            Return String.Empty
        End Function
        Public Function Σσ() As String
            Return String.Empty
        End Function
        Public Function Στ() As String
            Return String.Empty
        End Function
        Public Function Συ() As String
            Return String.Empty
        End Function
        Public Function Σφ() As String
            Return String.Empty
        End Function
        Public Function Σχ() As String
            Return String.Empty
        End Function
        Public Function Σψ() As String
            Return String.Empty
        End Function
        Public Function Σω() As String
            Return String.Empty
        End Function
        Public Function ΣΪ() As String
            Return String.Empty
        End Function
        Public Function ΣΫ() As String
            Return String.Empty
        End Function
        Public Function Σό() As String
            Return String.Empty
        End Function
        Public Function Σύ() As String
            Return String.Empty
        End Function
        Public Function Σώ() As String
            Return String.Empty
        End Function
        Public Function Σа() As String
            Return String.Empty
        End Function
        Public Function ΣБ() As String
            Return String.Empty
        End Function
        Public Function Σв() As String
            Return String.Empty
        End Function
        Public Function Σг() As String
            Return String.Empty
        End Function
        Public Function Σд() As String
            Return String.Empty
        End Function
        Public Function Σе() As String
            Return String.Empty
        End Function
        Public Function Σж() As String
            Return String.Empty
        End Function
        Public Function Σз() As String
            Return String.Empty
        End Function
        Public Function Σи() As String
            Return String.Empty
        End Function
        Public Function Σй() As String
            Return String.Empty
        End Function
        Public Function Σк() As String
            Return String.Empty
        End Function
        Public Function Σл() As String
            Return String.Empty
        End Function
        Public Function Σм() As String
            Return String.Empty
        End Function
        Public Function Σн() As String
            Return String.Empty
        End Function
        Public Function ΣО() As String
            Return String.Empty
        End Function
        Public Function Σп() As String
            Return String.Empty
        End Function
        Public Function ΣР() As String
            Return String.Empty
        End Function
        Public Function Σс() As String
            Return String.Empty
        End Function
        Public Function Σт() As String
            Return String.Empty
        End Function
        Public Function Σу() As String
            Return String.Empty
        End Function
        Public Function Σф() As String
            Return String.Empty
        End Function
        Public Function Σц() As String
            Return String.Empty
        End Function
        Public Function Σч() As String
            Return String.Empty
        End Function
        Public Function Σш() As String
            Return String.Empty
        End Function
        Public Function Σщ() As String
            Return String.Empty
        End Function
        Public Function Σъ() As String
            Return String.Empty
        End Function
        Public Function Σы() As String
            Return String.Empty
        End Function
        Public Function Σь() As String
            Return String.Empty
        End Function
        Public Function Σэ() As String
            Return String.Empty
        End Function
        Public Function Σю() As String
            Return String.Empty
        End Function
        Public Function Σя() As String
            Return String.Empty
        End Function
        Public Function Σё() As String
            Return String.Empty
        End Function
        Public Function Σђ() As String
            Return String.Empty
        End Function
        Public Function ΣЃ() As String
            Return String.Empty
        End Function
        Public Function Σє() As String
            Return String.Empty
        End Function
        Public Function Σѕ() As String
            Return String.Empty
        End Function
        Public Function Σі() As String
            Return String.Empty
        End Function
        Public Function Σї() As String
            Return String.Empty
        End Function
        Public Function ΣЈ() As String
            Return String.Empty
        End Function
        Public Function Σљ() As String
            Return String.Empty
        End Function
        Public Function Σњ() As String
            Return String.Empty
        End Function
        Public Function Σћ() As String
            Return String.Empty
        End Function
        Public Function Σќ() As String
            Return String.Empty
        End Function
        Public Function Σў() As String
            Return String.Empty
        End Function
        Public Function Σџ() As String
            Return String.Empty
        End Function
        Public Function Σґ() As String
            Return String.Empty
        End Function
        Public Function ΣҒ() As String
            Return String.Empty
        End Function
        Public Function Σҗ() As String
            Return String.Empty
        End Function
        Public Function Σқ() As String
            Return String.Empty
        End Function
        Public Function Σҝ() As String
            Return String.Empty
        End Function
        Public Function ΣҢ() As String
            Return String.Empty
        End Function
        Public Function Σү() As String
            Return String.Empty
        End Function
        Public Function Σұ() As String
            Return String.Empty
        End Function
        Public Function Σҳ() As String
            Return String.Empty
        End Function
        Public Function Σҹ() As String
            Return String.Empty
        End Function
        Public Function ΣҺ() As String
            Return String.Empty
        End Function
        Public Function Σә() As String
            Return String.Empty
        End Function
        Public Function ΣӨ() As String
            Return String.Empty
        End Function
        Public Function τ() As String
            Return String.Empty
        End Function
        Public Function Τª() As String
            Return String.Empty
        End Function
        Public Function Τµ() As String
            Return String.Empty
        End Function
        Public Function Τº() As String
            Return String.Empty
        End Function
        Public Function ΤΨ() As String
            Return String.Empty
        End Function
        Public Function ΤΩ() As String
            Return String.Empty
        End Function
        Public Function Τр() As String
            Return String.Empty
        End Function
        Public Function Τщ() As String
            Return String.Empty
        End Function
        Public Function Τъ() As String
            Return String.Empty
        End Function
        Public Function Τы() As String
            Return String.Empty
        End Function
        Public Function Τь() As String
            Return String.Empty
        End Function
        Public Function Τэ() As String
            Return String.Empty
        End Function
        Public Function Τю() As String
            Return String.Empty
        End Function
        Public Function Τя() As String
            Return String.Empty
        End Function
        Public Function Τё() As String
            Return String.Empty
        End Function
        Public Function Τђ() As String
            Return String.Empty
        End Function
        Public Function Τѓ() As String
            Return String.Empty
        End Function
        Public Function Τє() As String
            Return String.Empty
        End Function
        Public Function Τѕ() As String
            Return String.Empty
        End Function
        Public Function Τі() As String
            Return String.Empty
        End Function
        Public Function Τї() As String
            Return String.Empty
        End Function
        Public Function Τј() As String
            Return String.Empty
        End Function
        Public Function Τљ() As String
            Return String.Empty
        End Function
        Public Function Τњ() As String
            Return String.Empty
        End Function
        Public Function Τћ() As String
            Return String.Empty
        End Function
        Public Function Τќ() As String
            Return String.Empty
        End Function
        Public Function Τў() As String
            Return String.Empty
        End Function
        Public Function Τџ() As String
            Return String.Empty
        End Function
        Public Function ΤҐ() As String
            Return String.Empty
        End Function
        Public Function Τғ() As String
            Return String.Empty
        End Function
        Public Function Τҗ() As String
            Return String.Empty
        End Function
        Public Function ΤҚ() As String
            Return String.Empty
        End Function
        Public Function Τҝ() As String
            Return String.Empty
        End Function
        Public Function Τң() As String
            Return String.Empty
        End Function
        Public Function Τү() As String
            Return String.Empty
        End Function
        Public Function Τұ() As String
            Return String.Empty
        End Function
        Public Function Τҳ() As String
            Return String.Empty
        End Function
        Public Function Τҹ() As String
            Return String.Empty
        End Function
        Public Function Τһ() As String
            Return String.Empty
        End Function
        Public Function Τә() As String
            Return String.Empty
        End Function
        Public Function Τө() As String
            Return String.Empty
        End Function
        Public Function υ() As String
            Return String.Empty
        End Function
        Public Function Υª() As String
            Return String.Empty
        End Function
        Public Function Υµ() As String
            Return String.Empty
        End Function
        Public Function Υº() As String
            Return String.Empty
        End Function
        Public Function Υΐ() As String
            Return String.Empty
        End Function
        Public Function ΥΑ() As String
            Return String.Empty
        End Function
        Public Function ΥΒ() As String
            Return String.Empty
        End Function
        Public Function ΥΓ() As String
            Return String.Empty
        End Function
        Public Function Υδ() As String
            Return String.Empty
        End Function
        Public Function ΥΕ() As String
            Return String.Empty
        End Function
        Public Function ΥΖ() As String
            Return String.Empty
        End Function
        Public Function Υη() As String
            Return String.Empty
        End Function
        Public Function Υθ() As String
            Return String.Empty
        End Function
        Public Function Υι() As String
            Return String.Empty
        End Function
        Public Function Υκ() As String
            Return String.Empty
        End Function
        Public Function Υλ() As String
            Return String.Empty
        End Function
        Public Function Υμ() As String
            Return String.Empty
        End Function
        Public Function Υν() As String
            Return String.Empty
        End Function
        Public Function Υξ() As String
            Return String.Empty
        End Function
        Public Function Υο() As String
            Return String.Empty
        End Function
        Public Function Υπ() As String
            Return String.Empty
        End Function
        Public Function Υρ() As String
            Return String.Empty
        End Function
        Public Function Υς() As String
            Return String.Empty
        End Function
        Public Function Υσ() As String
            Return String.Empty
        End Function
        Public Function Υτ() As String
            Return String.Empty
        End Function
        Public Function Υυ() As String
            Return String.Empty
        End Function
        Public Function ΥΦ() As String
            Return String.Empty
        End Function
        Public Function ΥΧ() As String
            Return String.Empty
        End Function
        Public Function ΥΨ() As String
            Return String.Empty
        End Function
        Public Function ΥΩ() As String
            Return String.Empty
        End Function
        Public Function ΥΪ() As String
            Return String.Empty
        End Function
        Public Function ΥΫ() As String
            Return String.Empty
        End Function
        Public Function ΥΌ() As String
            Return String.Empty
        End Function
        Public Function Υύ() As String
            Return String.Empty
        End Function
        Public Function Υώ() As String
            Return String.Empty
        End Function
        Public Function Υа() As String
            Return String.Empty
        End Function
        Public Function Υб() As String
            Return String.Empty
        End Function
        Public Function Υв() As String
            Return String.Empty
        End Function
        Public Function Υг() As String
            Return String.Empty
        End Function
        Public Function Υд() As String
            Return String.Empty
        End Function
        Public Function ΥН() As String
            Return String.Empty
        End Function
        Public Function ΥО() As String
            Return String.Empty
        End Function
        Public Function ΥП() As String
            Return String.Empty
        End Function
        Public Function ΥР() As String
            Return String.Empty
        End Function
        Public Function ΥС() As String
            Return String.Empty
        End Function
        Public Function ΥТ() As String
            Return String.Empty
        End Function
        Public Function ΥУ() As String
            Return String.Empty
        End Function
        Public Function ΥФ() As String
            Return String.Empty
        End Function
        Public Function ΥЦ() As String
            Return String.Empty
        End Function
        Public Function ΥЧ() As String
            Return String.Empty
        End Function
        Public Function ΥШ() As String
            Return String.Empty
        End Function
        Public Function ΥЩ() As String
            Return String.Empty
        End Function
        Public Function ΥЪ() As String
            Return String.Empty
        End Function
        Public Function ΥЫ() As String
            Return String.Empty
        End Function
        Public Function ΥЬ() As String
            Return String.Empty
        End Function
        Public Function ΥЭ() As String
            Return String.Empty
        End Function
        Public Function ΥЮ() As String
            Return String.Empty
        End Function
        Public Function ΥЯ() As String
            Return String.Empty
        End Function
        Public Function ΥЁ() As String
            Return String.Empty
        End Function
        Public Function ΥЂ() As String
            Return String.Empty
        End Function
        Public Function ΥЃ() As String
            Return String.Empty
        End Function
        Public Function ΥЄ() As String
            Return String.Empty
        End Function
        Public Function ΥЅ() As String
            Return String.Empty
        End Function
        Public Function ΥІ() As String
            Return String.Empty
        End Function
        Public Function ΥЇ() As String
            Return String.Empty
        End Function
        Public Function ΥЈ() As String
            Return String.Empty
        End Function
        Public Function ΥЉ() As String
            Return String.Empty
        End Function
        Public Function ΥЊ() As String
            Return String.Empty
        End Function
        Public Function ΥЋ() As String
            Return String.Empty
        End Function
        Public Function ΥЌ() As String
            Return String.Empty
        End Function
        Public Function ΥЎ() As String
            Return String.Empty
        End Function
        Public Function ΥЏ() As String
            Return String.Empty
        End Function
        Public Function Φ() As String
            Return String.Empty
        End Function
        Public Function χ() As String
            Return String.Empty
        End Function
        Public Function Ψ() As String
            Return String.Empty
        End Function
        Public Function Ό() As String
            Return String.Empty
        End Function
        Public Function Όѓ() As String
            Return String.Empty
        End Function
        Public Function Ύ() As String
            Return String.Empty
        End Function
        Public Function Ώ() As String
            Return String.Empty
        End Function
        Public Function Ώњ() As String
            Return String.Empty
        End Function
        Public Function Б() As String
            Return String.Empty
        End Function
        Public Function Г() As String
            Return String.Empty
        End Function
        Public Function д() As String
            Return String.Empty
        End Function
        Public Function е() As String
            Return String.Empty
        End Function
        Public Function ж() As String
            Return String.Empty
        End Function
        Public Function з() As String
            Return String.Empty
        End Function
        Public Function и() As String
            Return String.Empty
        End Function
        Public Function й() As String
            Return String.Empty
        End Function
        Public Function к() As String
            Return String.Empty
        End Function
        Public Function л() As String
            Return String.Empty
        End Function
        Public Function м() As String
            Return String.Empty
        End Function
        Public Function н() As String
            Return String.Empty
        End Function
        Public Function о() As String
            Return String.Empty
        End Function
        Public Function п() As String
            Return String.Empty
        End Function
        Public Function р() As String
            Return String.Empty
        End Function
        Public Function с() As String
            Return String.Empty
        End Function
        Public Function Т() As String
            Return String.Empty
        End Function
        Public Function У() As String
            Return String.Empty
        End Function
        Public Function Ф() As String
            Return String.Empty
        End Function
        Public Function Ц() As String
            Return String.Empty
        End Function
        Public Function ч() As String
            Return String.Empty
        End Function
        Public Function ш() As String
            Return String.Empty
        End Function
        Public Function щ() As String
            Return String.Empty
        End Function
        Public Function Ъ() As String
            Return String.Empty
        End Function
        Public Function Ы() As String
            Return String.Empty
        End Function
        Public Function ь() As String
            Return String.Empty
        End Function
        Public Function э() As String
            Return String.Empty
        End Function
        Public Function ю() As String
            Return String.Empty
        End Function
        Public Function я() As String
            Return String.Empty
        End Function
        Public Function ё() As String
            Return String.Empty
        End Function
        Public Function ђ() As String
            Return String.Empty
        End Function
        Public Function ѓ() As String
            Return String.Empty
        End Function
        Public Function є() As String
            Return String.Empty
        End Function
        Public Function ѕ() As String
            Return String.Empty
        End Function
        Public Function і() As String
            Return String.Empty
        End Function
        Public Function ї() As String
            Return String.Empty
        End Function
        Public Function Ј() As String
            Return String.Empty
        End Function
        Public Function Њ() As String
            Return String.Empty
        End Function
        Public Function Ќ() As String
            Return String.Empty
        End Function
        Public Function ў() As String
            Return String.Empty
        End Function
        Public Function џ() As String
            Return String.Empty
        End Function
        Public Function Ґ() As String
            Return String.Empty
        End Function
        Public Function ғ() As String
            Return String.Empty
        End Function
        Public Function җ() As String
            Return String.Empty
        End Function
        Public Function ң() As String
            Return String.Empty
        End Function
        Public Function ү() As String
            Return String.Empty
        End Function
        Public Function ұ() As String
            Return String.Empty
        End Function
        Public Function ҹ() As String
            Return String.Empty
        End Function
        Public Function ә() As String
            Return String.Empty
        End Function
        Public Function ө() As String
            Return String.Empty
        End Function
        Public Function そ() As String
            Return String.Empty
        End Function
        Public Function わせ大扉() As String
            Return String.Empty
        End Function
        Public Function わせ定() As String
            Return String.Empty
        End Function
        Public Function サンプル名01() As String
            Return String.Empty
        End Function
        Public Function サンプル名02() As String
            Return String.Empty
        End Function
        Public Function サンプル名03() As String
            Return String.Empty
        End Function
        Public Function サンプル名04() As String
            Return String.Empty
        End Function
        Public Function サンプル名05() As String
            Return String.Empty
        End Function
        Public Function サンプル名06() As String
            Return String.Empty
        End Function
        Public Function サンプル名07() As String
            Return String.Empty
        End Function
        Public Function サンプル名08() As String
            Return String.Empty
        End Function
        Public Function サンプル名09() As String
            Return String.Empty
        End Function
        Public Function サンプル名10() As String
            Return String.Empty
        End Function
        Public Function サンプル名11() As String
            Return String.Empty
        End Function
        Public Function サンプル名12() As String
            Return String.Empty
        End Function
        Public Function サンプル名13() As String
            Return String.Empty
        End Function
        Public Function データが登録されていません() As String
            Return String.Empty
        End Function
        Public Function バージョン前文字() As String
            Return String.Empty
        End Function
        Public Function ファイル読込Message63() As String
            Return String.Empty
        End Function
        Public Function ファイル読込Title() As String
            Return String.Empty
        End Function
        Public Function フリーポラリス() As String
            Return String.Empty
        End Function
        Public Function フリー枠全般() As String
            Return String.Empty
        End Function
        Public Function フリー枠明朝() As String
            Return String.Empty
        End Function
        Public Function ヘルプLoadMessage() As String
            Return String.Empty
        End Function
        Public Function ヘルプLoadMessage7() As String
            Return String.Empty
        End Function
        Public Function ヘルプLoadTitle() As String
            Return String.Empty
        End Function
        Public Function レ() As String
            Return String.Empty
        End Function
        Public Function レ狂() As String
            Return String.Empty
        End Function
        Public Function レ獣() As String
            Return String.Empty
        End Function
        Public Function 一段目下がり() As String
            Return String.Empty
        End Function
        Public Function 一段目下がり寸法() As String
            Return String.Empty
        End Function
        Public Function 一点鎖線() As String
            Return String.Empty
        End Function
        Public Function 上端筋下側二列目の段差は環境設定されます() As String
            Return String.Empty
        End Function
        Public Function 上１段目() As String
            Return String.Empty
        End Function
        Public Function 上１段目寸法() As String
            Return String.Empty
        End Function
        Public Function 上２段目() As String
            Return String.Empty
        End Function
        Public Function 上２段目寸法() As String
            Return String.Empty
        End Function
        Public Function 上３段目() As String
            Return String.Empty
        End Function
        Public Function 上３段目寸法() As String
            Return String.Empty
        End Function
        Public Function 下がり() As String
            Return String.Empty
        End Function
        Public Function 下がりの段数０段です() As String
            Return String.Empty
        End Function
        Public Function 下がり寸法() As String
            Return String.Empty
        End Function
        Public Function 下垂壁文字() As String
            Return String.Empty
        End Function
        Public Function 並替登録() As String
            Return String.Empty
        End Function
        Public Function 二段目下がり() As String
            Return String.Empty
        End Function
        Public Function 二段目下がり寸法() As String
            Return String.Empty
        End Function
        Public Function 二点鎖線() As String
            Return String.Empty
        End Function
        Public Function 個() As String
            Return String.Empty
        End Function
        Public Function 倍率50000下余白() As String
            Return String.Empty
        End Function
        Public Function 先頭記号1() As String
            Return String.Empty
        End Function
        Public Function 先頭記号2() As String
            Return String.Empty
        End Function
        Public Function 免責Message() As String
            Return String.Empty
        End Function
        Public Function 入れ替え問合せ() As String
            Return String.Empty
        End Function
        Public Function 入力項目出力文字() As String
            Return String.Empty
        End Function
        Public Function 内壁軸組行() As String
            Return String.Empty
        End Function
        Public Function 区() As String
            Return String.Empty
        End Function
        Public Function 区域区分行() As String
            Return String.Empty
        End Function
        Public Function 問11() As String
            Return String.Empty
        End Function
        Public Function 問12() As String
            Return String.Empty
        End Function
        Public Function 問121() As String
            Return String.Empty
        End Function
        Public Function 問122() As String
            Return String.Empty
        End Function
        Public Function 問123() As String
            Return String.Empty
        End Function
        Public Function 問5() As String
            Return String.Empty
        End Function
        Public Function 問6() As String
            Return String.Empty
        End Function
        Public Function 図番号見出し() As String
            Return String.Empty
        End Function
        Public Function 地名行() As String
            Return String.Empty
        End Function
        Public Function 地域行() As String
            Return String.Empty
        End Function
        Public Function 地震地域係数Message() As String
            Return String.Empty
        End Function
        Public Function 垂木重量行() As String
            Return String.Empty
        End Function
        Public Function 壁() As String
            Return String.Empty
        End Function
        Public Function 壁仕メモ保存名() As String
            Return String.Empty
        End Function
        Public Function 壁仕メモ保存確認一() As String
            Return String.Empty
        End Function
        Public Function 壁仕メモ保存確認二() As String
            Return String.Empty
        End Function
        Public Function 壁倍率文字() As String
            Return String.Empty
        End Function
        Public Function 外() As String
            Return String.Empty
        End Function
        Public Function 外壁軸組行() As String
            Return String.Empty
        End Function
        Public Function 天井重量行() As String
            Return String.Empty
        End Function
        Public Function 夫() As String
            Return String.Empty
        End Function
        Public Function 実線() As String
            Return String.Empty
        End Function
        Public Function 小屋裏物置の関係法令Message() As String
            Return String.Empty
        End Function
        Public Function 小数書式() As String
            Return String.Empty
        End Function
        Public Function 屋() As String
            Return String.Empty
        End Function
        Public Function 屋根重量行() As String
            Return String.Empty
        End Function
        Public Function 工事区分行() As String
            Return String.Empty
        End Function
        Public Function 床仕上重量行() As String
            Return String.Empty
        End Function
        Public Function 床工法行() As String
            Return String.Empty
        End Function
        Public Function 床根太間隔行() As String
            Return String.Empty
        End Function
        Public Function 床構造用合板行() As String
            Return String.Empty
        End Function
        Public Function 床荷重行() As String
            Return String.Empty
        End Function
        Public Function 座標() As String
            Return String.Empty
        End Function
        Public Function 建て方行() As String
            Return String.Empty
        End Function
        Public Function 建め() As String
            Return String.Empty
        End Function
        Public Function 建物区分行() As String
            Return String.Empty
        End Function
        Public Function 建物名称() As String
            Return String.Empty
        End Function
        Public Function 建物名行() As String
            Return String.Empty
        End Function
        Public Function 建物重量選択1表示() As String
            Return String.Empty
        End Function
        Public Function 建物重量選択2表示() As String
            Return String.Empty
        End Function
        Public Function 建物重量選択3表示() As String
            Return String.Empty
        End Function
        Public Function 建物重量選択有表示() As String
            Return String.Empty
        End Function
        Public Function 建物重量選択無表示() As String
            Return String.Empty
        End Function
        Public Function 建物重量ﾌｫｰﾑ1() As String
            Return String.Empty
        End Function
        Public Function 建物重量ﾌｫｰﾑ2() As String
            Return String.Empty
        End Function
        Public Function 建物重量ﾌｫｰﾑ3_1() As String
            Return String.Empty
        End Function
        Public Function 建物重量ﾌｫｰﾑ3_2() As String
            Return String.Empty
        End Function
        Public Function 建物重量ﾌｫｰﾑ3_3() As String
            Return String.Empty
        End Function
        Public Function 建築面積計算書面積表示() As String
            Return String.Empty
        End Function
        Public Function 建設地行() As String
            Return String.Empty
        End Function
        Public Function 戸() As String
            Return String.Empty
        End Function
        Public Function 手摺壁天端高さH1と水平建物h0と水平建物h1は環境設定されます() As String
            Return String.Empty
        End Function
        Public Function 指定行() As String
            Return String.Empty
        End Function
        Public Function 改行() As String
            Return String.Empty
        End Function
        Public Function 改行コード() As String
            Return String.Empty
        End Function
        Public Function 教21() As String
            Return String.Empty
        End Function
        Public Function 数値2() As String
            Return String.Empty
        End Function
        Public Function 明朝() As String
            Return String.Empty
        End Function
        Public Function 枠組壁ファイル() As String
            Return String.Empty
        End Function
        Public Function 柱符号記号頁1() As String
            Return String.Empty
        End Function
        Public Function 柱符号記号頁2() As String
            Return String.Empty
        End Function
        Public Function 柱符号記号頁3() As String
            Return String.Empty
        End Function
        Public Function 柱金物補正１階Message() As String
            Return String.Empty
        End Function
        Public Function 格納() As String
            Return String.Empty
        End Function
        Public Function 桜() As String
            Return String.Empty
        End Function
        Public Function 梁() As String
            Return String.Empty
        End Function
        Public Function 樹種スパムウッド() As String
            Return String.Empty
        End Function
        Public Function 樹種ビバ() As String
            Return String.Empty
        End Function
        Public Function 水平スラブの項目が無いためXレベル戻し数を入力してください() As String
            Return String.Empty
        End Function
        Public Function 求積寸法印刷() As String
            Return String.Empty
        End Function
        Public Function 注() As String
            Return String.Empty
        End Function
        Public Function 注意() As String
            Return String.Empty
        End Function
        Public Function 火() As String
            Return String.Empty
        End Function
        Public Function 点線() As String
            Return String.Empty
        End Function
        Public Function 熊猫() As String
            Return String.Empty
        End Function
        Public Function 熊馬犬() As String
            Return String.Empty
        End Function
        Public Function 版表示見出し() As String
            Return String.Empty
        End Function
        Public Function 犬() As String
            Return String.Empty
        End Function
        Public Function 独自壁1行() As String
            Return String.Empty
        End Function
        Public Function 独自壁2行() As String
            Return String.Empty
        End Function
        Public Function 独自壁3行() As String
            Return String.Empty
        End Function
        Public Function 猫羊牛() As String
            Return String.Empty
        End Function
        Public Function 猫羊犬() As String
            Return String.Empty
        End Function
        Public Function 猫豚熊() As String
            Return String.Empty
        End Function
        Public Function 猫豚馬() As String
            Return String.Empty
        End Function
        Public Function 瓦重量行() As String
            Return String.Empty
        End Function
        Public Function 甲() As String
            Return String.Empty
        End Function
        Public Function 画面中央メッセージ() As String
            Return String.Empty
        End Function
        Public Function 略称名称行() As String
            Return String.Empty
        End Function
        Public Function 番号区切文字() As String
            Return String.Empty
        End Function
        Public Function 破線() As String
            Return String.Empty
        End Function
        Public Function 確認タイトル() As String
            Return String.Empty
        End Function
        Public Function 禁止文字一() As String
            Return String.Empty
        End Function
        Public Function 禁止文字二() As String
            Return String.Empty
        End Function
        Public Function 禁止文字警告() As String
            Return String.Empty
        End Function
        Public Function 程利_復() As String
            Return String.Empty
        End Function
        Public Function 程利_止() As String
            Return String.Empty
        End Function
        Public Function 立面方向行() As String
            Return String.Empty
        End Function
        Public Function 筋かい検索文字列() As String
            Return String.Empty
        End Function
        Public Function 筋交量行() As String
            Return String.Empty
        End Function
        Public Function 総壁開口面積印刷() As String
            Return String.Empty
        End Function
        Public Function 耐力壁倍率() As String
            Return String.Empty
        End Function
        Public Function 行幅付寸と誤差の数値形式() As String
            Return String.Empty
        End Function
        Public Function 表題区切り() As String
            Return String.Empty
        End Function
        Public Function 表題既定() As String
            Return String.Empty
        End Function
        Public Function 表題末尾() As String
            Return String.Empty
        End Function
        Public Function 複写します() As String
            Return String.Empty
        End Function
        Public Function 複写する行を選択してください() As String
            Return String.Empty
        End Function
        Public Function 複写登録() As String
            Return String.Empty
        End Function
        Public Function 複写確認() As String
            Return String.Empty
        End Function
        Public Function 記号_副() As String
            Return String.Empty
        End Function
        Public Function 記号_正() As String
            Return String.Empty
        End Function
        Public Function 警告() As String
            Return String.Empty
        End Function
        Public Function 警告_処理続行() As String
            Return String.Empty
        End Function
        Public Function 赤枠異常Message() As String
            Return String.Empty
        End Function
        Public Function 起動不具合Message() As String
            Return String.Empty
        End Function
        Public Function 軟弱地盤低減係数() As String
            Return String.Empty
        End Function
        Public Function 軸組と一覧Message() As String
            Return String.Empty
        End Function
        Public Function 透かしフォント名() As String
            Return String.Empty
        End Function
        Public Function 透かし文字A3() As String
            Return String.Empty
        End Function
        Public Function 透かし文字A4() As String
            Return String.Empty
        End Function
        Public Function 透かし文字フォント() As String
            Return String.Empty
        End Function
        Public Function 達率() As String
            Return String.Empty
        End Function
        Public Function 適用区分行() As String
            Return String.Empty
        End Function
        Public Function 部数初期値() As String
            Return String.Empty
        End Function
        Public Function 配筋案1() As String
            Return String.Empty
        End Function
        Public Function 配筋案2() As String
            Return String.Empty
        End Function
        Public Function 配筋案3() As String
            Return String.Empty
        End Function
        Public Function 配筋案4() As String
            Return String.Empty
        End Function
        Public Function 配筋案5() As String
            Return String.Empty
        End Function
        Public Function 鉄() As String
            Return String.Empty
        End Function
        Public Function 閉じ括弧() As String
            Return String.Empty
        End Function
        Public Function 開口位置寸法一覧() As String
            Return String.Empty
        End Function
        Public Function 開口名称一覧() As String
            Return String.Empty
        End Function
        Public Function 開口寸法印刷() As String
            Return String.Empty
        End Function
        Public Function 開口率計算() As String
            Return String.Empty
        End Function
        Public Function 開口面積一覧() As String
            Return String.Empty
        End Function
        Public Function 防() As String
            Return String.Empty
        End Function
        Public Function 集成ファイル() As String
            Return String.Empty
        End Function
        Public Function 雨() As String
            Return String.Empty
        End Function
        Public Function 面積配置() As String
            Return String.Empty
        End Function
        Public Function 頁番号末尾() As String
            Return String.Empty
        End Function
        Public Function 項目4前文字() As String
            Return String.Empty
        End Function
        Public Function 項目4見出し() As String
            Return String.Empty
        End Function
        Public Function 項目7前文字() As String
            Return String.Empty
        End Function
        Public Function 項目7見出し() As String
            Return String.Empty
        End Function
        Public Function 馬鹿牛() As String
            Return String.Empty
        End Function
        Public Function 馬鹿犬() As String
            Return String.Empty
        End Function
        Public Function 馬鹿猫() As String
            Return String.Empty
        End Function
        Public Function 馬鹿馬() As String
            Return String.Empty
        End Function
        Public Function 鳥龍牛() As String
            Return String.Empty
        End Function
        Public Function 鳥龍犬() As String
            Return String.Empty
        End Function
        Public Function 鳥龍馬() As String
            Return String.Empty
        End Function
        Public Function 鳥龍鳥() As String
            Return String.Empty
        End Function
        Public Function Ａ列() As String
            Return String.Empty
        End Function
        Public Function Ｂ列() As String
            Return String.Empty
        End Function
        Public Function Ｃ列() As String
            Return String.Empty
        End Function
        Public Function Ｄ列() As String
            Return String.Empty
        End Function
        Public Function Ｅ列() As String
            Return String.Empty
        End Function
        Public Function Ｆ列() As String
            Return String.Empty
        End Function
        Public Function Ｇ列() As String
            Return String.Empty
        End Function
        Public Function Ｈ列() As String
            Return String.Empty
        End Function
        Public Function Ｉ列() As String
            Return String.Empty
        End Function
        Public Function Ｊ列() As String
            Return String.Empty
        End Function
        Public Function Ｋ列() As String
            Return String.Empty
        End Function
        Public Function Ｌ列() As String
            Return String.Empty
        End Function
        Public Function Ｍ列() As String
            Return String.Empty
        End Function
        Public Function Ｎ列() As String
            Return String.Empty
        End Function
        Public Function Ｏ列() As String
            Return String.Empty
        End Function
        Public Function Ｐ列() As String
            Return String.Empty
        End Function
        Public Function Ｑ列() As String
            Return String.Empty
        End Function
        Public Function Ｒ列() As String
            Return String.Empty
        End Function
        Public Function Ｒｔ() As String
            Return String.Empty
        End Function
        Public Function Ｓ列() As String
            Return String.Empty
        End Function
        Public Function Ｔ列() As String
            Return String.Empty
        End Function
        Public Function ｘ() As String
            Return String.Empty
        End Function
        Public Function Ｙ() As String
            Return String.Empty
        End Function

    End Module

End Namespace
