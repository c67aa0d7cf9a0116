' Holds the program's shared state as module-level fields: flags, default values, text slots and
' fixed-size numeric or Object tables that any code under namespace ma can read and write
' directly. A module has one shared copy, so a value written by one caller is the value every
' later reader sees until something reassigns it. The fields hold no logic of their own. Their
' initializers, including the string fields filled from ml calls, run once in declaration order,
' on first access to any member of mh.
Imports KabeChk6
Namespace Global.ma
Module mh
    ''' <summary>
    ''' These Boolean switches start False and change only when assigned elsewhere. Nothing in this
    ''' module resets them.
    ''' </summary>
    Public 表計算MChk As Boolean = False
    Public 計算ツールChk As Boolean = False ' V2.1.0.9
    Public 簡易計算ツールChk As Boolean = False ' V3.3.2.0
    ''' <summary>
    ''' The bounds are upper indices, so each table is 101 by 26, which is 2626 String cells. Every
    ''' cell is Nothing until it is written.
    ''' </summary>
    Public KabeTeigen1(100, 25) As String ' 2008/9/16
    Public KabeTeigen2(100, 25) As String ' 2008/9/16
    ''' <summary>
    ''' This is an Integer starting at 0 rather than a Boolean, so it can hold more than two states.
    ''' </summary>
    Public 床倍率吹抜等Chk As Integer = 0 ' 2008/11/24  2009/07/21
    Public 出隅柱１階２階Chk As Boolean = False ' 2008/11/29  2009/05/29
    Public 出隅柱１階２階Chk2 As Boolean = False ' 2009/05/29
    Public 太陽光Ｐ図示無視Chk As Boolean = False ' 2009/08/02
    ''' <summary>
    ''' Def地震地域係数 starts at 0. Def建物高さ and Def階高 each have three Single slots, indices 0 to 2, and
    ''' every slot also starts at 0.
    ''' </summary>
    Public Def地震地域係数 As Single = 0 ' 2009/08/26
    Public Def建物高さ(2) As Single ' 2009/09/01
    Public Def階高(2) As Single ' 2009/09/01
    Public 採用応力度表示Chk As Boolean = False ' 2009/02/13
    Public 壁倍表示Chk As Boolean = False ' 2010/01/18
    Public 表示Count As Integer = 0 ' 2010/01/18
    Public 体験版Chk As Boolean = False
    Public AP終了Chk As Boolean = False
    Public 接続稼働Chk As Boolean = False ' 2011/08/12
    Public ベタ基礎登録Chk As Boolean = False
    ''' <summary>
    ''' Indices run from 0 to 380, giving 381 String slots. An index past 380 throws
    ''' IndexOutOfRangeException instead of growing the array.
    ''' </summary>
    Public HasiraKyodo(380) As String
    Public 建物重量選択Chk As Boolean = False
    Public 建物重量選択3Chk As Integer = 0
    Public ベタ基礎印刷Chk As Boolean = False
    Public ベタ基礎印刷NO As Integer = 0
    Public ベタ基礎印刷MMkai As Integer = 0
    Public ベタ基礎印刷PrWidth As Single = 0
    Public ベタ基礎印刷PrHeight As Single = 0
    Public ベタ基礎印刷頁 As Integer = 0 ' 2013/05/16
    ''' <summary>
    ''' This flag starts True, unlike the neighbouring print settings, which start at False or 0.
    ''' </summary>
    Public ベタ基礎印刷頁有 As Boolean = True ' 2013/05/16
    Public ベタ基礎印刷PrOffsetX As Single = 0 ' 2013/06/19
    Public ベタ基礎印刷PrOffsetY As Single = 0 ' 2013/06/19
    ''' <summary>
    ''' The Beta tables have no As clause, so they are Object arrays whose elements start as Nothing
    ''' and are used through late binding. That only compiles with Option Strict Off.
    ''' </summary>
    Public Beta接地圧(9, 29)
    Public Beta水平荷重(79)
    Public Betaスラブ(9, 69)
    Public Beta基礎梁(9, 89)
    Public Beta人通口(9, 69)
    Public 床複数選択Chk As Boolean = False ' 2014/05/23
    Public 柱負担面積作図Chk As Boolean = False
    Public HasiraHutanChk As Integer = 0
    Public DaiSyoHariChk As Integer = 0 ' 2018/04/06
    Public HayamiZeh(10) As String
    Public Hoho1Kaberyo(2) As Single
    Public Hoho1Kaberyo性能(2) As Single
    Public Hoho12Kaberyo(2) As Single
    Public KOJIFOLDA(19) As String
    Public RirekiName As String = ""
    Public GyokanChk As Boolean = False
    Public hekisenZahyo(4, 6)

    ''' <summary>
    ''' These initializers call ml while the type is being initialized. If any such call throws, the
    ''' first access to any mh member fails with TypeInitializationException, and mh stays unusable
    ''' for the rest of the process.
    ''' </summary>
    Public RaTpmB As String = ml.mxr()
    Public RbcKbPw As String = ml.mxs()
    Public RbdKbPw As String = ml.mxt()
    ''' <summary>
    ''' Each of these Object tables has 10 columns, 0 to 9. HasiraHutanData, MensekiData and
    ''' KabetyoData have 101 rows, and BunkatuData has 201.
    ''' </summary>
    Public HasiraHutanData(100, 9) ' 6〜
    Public BunkatuData(200, 9) ' 7〜
    Public MensekiData(100, 9) ' 7〜
    Public KabetyoData(100, 9) ' 7〜
    Public ChitairyokuKankyo(100) As Single
    Public ChitairyokuSiyo(20) As String
    Public UtiwakeYukaSiyoChk As Boolean = False ' V2.1.3.2
    Public KaberituSiyoChk As Boolean = False ' V2.1.3.2
    Public TyokkaZahyo(5) As Single ' V3.3.1.9
    Public JGHyojiChk As Boolean = False ' 2011/07/05
    Public ToriSinHen As String = ""
    Public GentenX As Double
    Public GentenY As Double
    ''' <summary>
    ''' Each array has three Boolean slots, indices 0 to 2, and all start False.
    ''' </summary>
    Public Bairiitu50upChk(2) As Boolean ' 2011/06/24
    Public Jusoku50upChk(2) As Boolean ' 2011/06/24
    Public KataSujiHonsu(3)
    Public ZoGenChi(2)
    Public SetugoKekkaGamen(1, 6)
    Public SankozuGamen(1)
    Public SankozuGamen2(2)
    Public KoFormSettei(30, 1)
    Public HDhyojiChk(5)
    Public KabeYoso(19, 19) ' 2011/08/17
    Public SutiNyurokuData(22)
    Public SutiNyurokuZahyo(3, 1)
    Public RenkabeDATAChk(10)
    Public JunkabeDATAChk(10)
    Public KabeSiyoDB(50, 2)
    Public KabeSiyoDBichi(50, 3)
    Public KabeSiyoList(2, 2) As String
    Public WakuKabeSiyoList(9) As String
    Public JusokuKabeHantei(3, 1)
    Public TaiSinKabeRyo(3) 'V3.2.2.1
    'grid1
    Public Seino_YukaSyuturyokuData1(20, 5)
    Public Seino_YukaSyuturyokuData2(20, 5)
    Public Seino_YukaMaisu(3)
    Public Seino_JUNYukaMenseki(3)
    Public Seino_SumYukaMenseki(3)
    Public Seino_JisinjiKabeRyo(3)  '2009/08/15
    Public Seino_TanJisinKaberyo(3) ' 2009/08/15
    Public Seino_CE(3)
    Public Seino_CW(3)
    Public Seino_HuatujiKabeRyoX(3)
    Public Seino_HuatujiKabeRyoY(3)
    Public Seino_JUNKabeRyoX(3)
    Public Seino_JUNKabeRyoY(3)
    Public Seino_JUNKabeRyoX15(3)
    Public Seino_JUNKabeRyoY15(3)
    Public Seino_SumKabeRyoX(3)
    Public Seino_SumKabeRyoY(3)
    Public Seino_SumKabeRyo50upX(3)
    Public Seino_SumKabeRyo50upY(3)
    Public Seino_HituyoKabeRyoX(3) ' 2009/01/12
    Public Seino_HituyoKabeRyoY(3) ' 2009/01/12
    Public Seino_KabeMaisuDataX(3)
    Public Seino_KabeMaisuDataY(3)
    'grid2
    Public Seino_KabeSyuturyokuData1X(100, 10)
    Public Seino_KabeSyuturyokuData1Y(100, 10)
    Public Seino_KabeSyuturyokuData2X(100, 10)
    Public Seino_KabeSyuturyokuData2Y(100, 10)
    Public Seino_GosinX(3)
    Public Seino_GosinY(3)
    Public Seino_SumKabeNejiriX(3)
    Public Seino_SumKabeNejiriY(3)
    ''' <summary>
    ''' These two arrays are typed Single, while their neighbours are Object. Arithmetic on them is
    ''' early bound, and each slot starts at 0 rather than Nothing.
    ''' </summary>
    Public Seino_DanryokuHankeiX(3) As Single
    Public Seino_DanryokuHankeiY(3) As Single
    Public Seino_SumKabeKryoriX(3)
    Public Seino_SumKabeKryoriY(3)
    Public Seino_HensinKyoriX(3)
    Public Seino_HensinKyoriY(3)
    Public Seino_HensinRituX(3)
    Public Seino_HensinRituY(3)
    Public Seino_KyoyoHensinKyoriX(3)
    Public Seino_KyoyoHensinKyoriY(3)
    Public NchiHosei(2)
    Public KaiTakasa(2)
    Public UtinoriTakasa(2)
    Public JUNTAITakasa(6)
    Public MenZaiSeino(6, 1)
    Public KabeColorNO(45)
    Public SujikaiZusi(10)
    Public Kanamono(10) As String
    Public Kanamono1(10) As String
    Public SankakuData(100, 2) ' 2008/12/27
    ''' <summary>
    ''' CadData holds 1001 by 16, which is 16016 Object slots. Like every fixed-size table here, it
    ''' is allocated when the module initializes, whether or not it is later used.
    ''' </summary>
    Public CadData(1000, 15) ' 2008/12/27
    Public KyokaiData(4, 4)
    Public XhokoMin As Single = 0 ' 2009/01/21
    Public XhokoMax As Single = 0 ' 2009/01/21
    Public HiutiSiyoBango(20) ' 2009/01/22
    Public YukaSiyoBango(26) ' 2009/02/15
    Public TokuYukaSiyo(4, 1) ' 2009/02/16
    Public TyokaHasiraRitu(2) ' 2009/03/11
    Public TyokaKabeRituX(2) ' 2009/03/11
    Public TyokaKabeRituY(2) ' 2009/03/11
    Public SumiKadoData(101, 10) ' 2009/05/11
    Public SumiKadoKasyo0(3) '2009/05/11
    Public SumiKadoKasyo1(3) '2009/05/11
    Public SinData(100, 29) ' 2009/06/03
    Public NanameSinData(20, 9) '2009/06/03
    Public drawFlag As Boolean = False
    ''' <summary>
    ''' The 101 Point entries start at (0,0), because Point is a value type.
    ''' </summary>
    Public ptSakuzu(100) As Point '作図する線の座標
    Public MigiSentakuChk As Boolean = False
    Public OsetHiuti(1)
    Public DumperKasyo(1, 3)
    Public KanaITIRAN(3, 10)
    ''' <summary>
    ''' Each of these tables is 53 by 53, which is 2809 Object slots. Indices 0 to 52 are valid on
    ''' both axes.
    ''' </summary>
    Public SetugoKekka1(52, 52)
    Public SetugoKekka2(52, 52)
    Public Hyo3Kekka1(52, 52)
    Public Hyo3Kekka2(52, 52)
    Public ToshiHasira(52, 52)
    Public SumiHashira1(52, 52)
    Public SumiHashira2(52, 52)
    Public KanaNyuroku1(52, 52)
    Public KanaNyuroku2(52, 52)
    Public NchiNyuroku1(52, 52)
    Public NchiNyuroku2(52, 52)
    Public YukaSyuturyokuData1(100, 9)
    Public YukaSyuturyokuData2(100, 9)
    Public YukaSyuturyokuData3(100, 9) ' V3.3.1.0
    Public YukaMaisu(3)
    Public JisinjiKabeRyo(3)
    Public HuatujiKabeRyoX(3)
    Public HuatujiKabeRyoY(3)
    Public KoyauraSakujoMenseki(3)
    Public KabeSyuturyokuData1X(100, 20)
    Public KabeSyuturyokuData1Y(100, 20)
    Public KabeSyuturyokuData2X(100, 20)
    Public KabeSyuturyokuData2Y(100, 20)
    Public KabeSyuturyokuData3X(100, 20)
    Public KabeSyuturyokuData3Y(100, 20)
    Public KabeMaisuDataX(3)
    Public KabeMaisuDataY(3)
    Public SumKabeNejiriX(3)
    Public SumKabeNejiriY(3)
    Public DanryokuHankeiX(3) As Single
    Public DanryokuHankeiY(3) As Single
    ''' <summary>
    ''' This ml call runs only after every field declared above it has been initialized, because
    ''' initializers follow textual order.
    ''' </summary>
    Public abcKbPw As String = ml.mxu()
    Public SumKabeKryoriX(3)
    Public SumKabeKryoriY(3)
    Public HensinKyoriX(3)
    Public HensinKyoriY(3)
    Public HensinRituX(3)
    Public HensinRituY(3)
    Public KyoyoHensinKyoriX(3)
    Public KyoyoHensinKyoriY(3)
    Public SumYukaMensekiSub(3)
    Public JusinXSub(3)
    Public JusinYSub(3)
    Public SumNXSub(3)
    Public SumNYSub(3)
    Public SumYukaMensekiDSub(3)
    Public SumNXDSub(3)
    Public SumNYDSub(3)
    Public TyokuYukaMenseki(3)
    Public TyokuBalMenseki(3)
    Public TyokuKoyaMenseki(3)
    Public TyokuOHMenseki(3)
    Public TyokuPochMenseki(3)
    Public TyokuHukiMenseki(3)
    Public TyokuKoryoMenseki(3)
    Public TyokuKoryoHoseiMenseki(3)
    Public TyokuSinseiMenseki(3)
    Public MaxKaberituMenseki(3, 3)
    Public SumYukaMensekiB(3)
    Public SumHukiMenseki(3)
    Public SumBalMenseki(3)
    Public SumOHMenseki(3)
    Public abdKbPw As String = ml.mxv()
    Public SumPochMenseki(3)
    Public SumKoyauraMenseki(3)
    Public SumKoyauraSakujoMenseki(3)
    Public SumKoryoMenseki(3)
    Public SumKoryoHoseiMenseki(3)
    Public SumSinseiMenseki(3)
    Public KoyauraMenseki(3)
    Public MaxKoyaTakasa(3)
    Public SumKabeRyoKyoriX(3)
    Public SumKabeRyoKyoriY(3)
    Public SumYukaMenseki(3)
    Public DFSumYukaMenseki(3)
    Public 内訳YukaMenseki(3)
    Public SumNX(3)
    Public SumNY(3)
    Public SumKabeRyoX(3)
    Public SumKabeRyoY(3)
    Public SumKabeRyo50upX(3)
    Public SumKabeRyo50upY(3)
    Public 重床面積(3)
    Public 重ＢＡＬ面積(3)
    Public 重小屋裏面積(3)
    Public 重太陽Ｐ面積(3)
    ''' <summary>
    ''' Af用床面積 and Af用元床面積 are Single arrays that start at 0, so reading them before assignment
    ''' gives 0 rather than Nothing.
    ''' </summary>
    Public Af用床面積(3) As Single
    Public Af用元床面積(3) As Single ' *** 表計算用 ***
    Public SumKabeRyoX1(3)
    Public SumKabeRyoY1(3)
    Public HituyoKabeRyoX(3)
    Public HituyoKabeRyoY(3)
    Public JusinX(3)
    Public JusinY(3)
    Public YaneYukaJuryo(10)
    Public YukaJuryo(1)
    Public GosinX(3)
    Public GosinY(3)
    Public JisinBairitu(2, 8)
    Public KakuSunpo(2, 3)
    Public abeKbPw As String = ml.mxw()
    Public JisinRyoku(3)
    Public SonotaJisinRyoku(2, 2)
    Public Komoku(11)
    Public MitukeMensekiX(3)
    Public MitukeMensekiY(3)
    Public KaniMitukeMensekiX(3)
    Public KaniMitukeMensekiY(3)
    Public JusokuData(200, 10)
    Public TakakuX(20) As Single
    Public TakakuY(20) As Single
    Public TakakuMenseki(3, 3)
    Public JusokuTakakuMenseki(3, 3)
    Public MaxTakakuMenseki(3, 3)
    Public JusikuKoyaMenseki(3, 3)
    Public JusikuKoyaMensekiTA1(3, 3)
    Public JusikuKoyaMensekiTA2(3, 3)
    Public JusikuBalMenseki(3, 3)
    Public JusikuKaiMenseki1(1, 3)
    Public JusikuKaiMenseki2(1, 3)
    Public SumKabe1P4X(3, 1)
    Public SumKabe1P4Y(3, 1)
    Public HituyoKabe1P4X(3, 1)
    Public HituyoKabe1P4Y(3, 1)
    Public JusokuRituX(3, 1)
    Public JusokuRituY(3, 1)
    Public JusokuKabeRitu(3, 1)
    Public KabeJusokuData1UX(100, 10)
    Public KabeJusokuData1DX(100, 10)
    Public KabeJusokuData1LY(100, 10)
    Public KabeJusokuData1RY(100, 10)
    Public KabeJusokuData2UX(100, 10)
    Public KabeJusokuData2DX(100, 10)
    Public KabeJusokuData2LY(100, 10)
    Public KabeJusokuData2RY(100, 10)
    Public KabeJusokuData3UX(100, 10)
    Public KabeJusokuData3DX(100, 10)
    Public KabeJusokuData3LY(100, 10)
    Public KabeJusokuData3RY(100, 10)

    ' *** 施工用集計表 ***
    Public KenkokuSetugo1(53, 30)
    Public KenkokuSetugo2(53, 30)
    Public MaxWidthX1(3)
    Public MaxWidthX2(3)
    Public MaxWidthY1(3)
    Public MaxWidthY2(3)

    ' *** 耐力壁線詳細表 ***
    Public TairyokuKabeSen1X(50, 11)
    Public TairyokuKabeSen1Y(50, 11)
    Public TairyokuKabeSen2X(50, 11)
    Public TairyokuKabeSen2Y(50, 11)

    ' *** 床・屋根倍率計算式他 ***
    Public YukaBairituKeisan1X(20, 33)
    Public YukaBairituKeisan1Y(20, 33)
    Public YukaBairituKeisan2X(20, 33)
    Public YukaBairituKeisan2Y(20, 33)
    Public YukaBairituHojo1(20, 30)
    Public YukaBairituHojo2(20, 30)

    Public TaihiDRIVE As String = ""
    Public abfKbPw As String = ml.mxx()
    ''' <summary>
    ''' These four String slots start as Nothing. VB string comparison treats Nothing as equal to
    ''' "", so an unset slot compares equal to an empty string.
    ''' </summary>
    Public Time_PASSWORD1(3) As String ' V2.1.0.7
    Public HozonCHK As Boolean = True ' V2.1.0.8
    ''' <summary>
    ''' These six separate Boolean fields all start True. Each one must be changed individually,
    ''' because none of them is derived from another.
    ''' </summary>
    Public stuvwxy As Boolean = True ' V3.0.2.9 ' V3.3.2.8
    Public stuuwxy As Boolean = True ' V3.0.2.9 ' V3.3.2.8
    Public stuvvxy As Boolean = True ' V3.0.2.9 ' V3.3.2.8
    Public stuvxxy As Boolean = True ' V3.0.2.9 ' V3.3.2.8
    Public sttvwxy As Boolean = True ' V3.0.2.9 ' V3.3.2.8
    Public stuwwxy As Boolean = True ' V3.0.2.9 ' V3.3.2.8
    ''' <summary>
    ''' Each of these five Object tables is 1001 by 10. The four Dxf size arrays below have two
    ''' slots each, indices 0 and 1, and DxfLineHaba has seven.
    ''' </summary>
    Public DxfDataX(1000, 9) ' V3.1.5.6
    Public DxfDataY(1000, 9) ' V3.1.5.6
    Public DxfData1(1000, 9) ' V3.1.5.6
    Public DxfData2(1000, 9) ' V3.1.5.6
    Public DxfData3(1000, 9) ' V3.1.5.6
    Public DxfWidthX(1)
    Public DxfHeightX(1)
    Public DxfWidthY(1)
    Public DxfHeightY(1)
    Public DxfLineHaba(6)
    Public abgKbPw As String = ml.mxy()
    Public abhKbPw As String = ml.mxz()
    Public SaTpmB As String = ml.mya()
    Public GtcMeX As String = ml.myb()
    ''' <summary>
    ''' SaisyoHyoji and SaisyoHyoji1 each hold five Booleans, indices 0 to 4, and all start False.
    ''' </summary>
    Public SaisyoHyoji(4) As Boolean ' V3.3.4.2
    Public SaisyoHyoji1(4) As Boolean ' V3.3.4.2
    ''' <summary>
    ''' Each XWidth and YWidth array has eight Object slots, indices 0 to 7, and each starts as
    ''' Nothing.
    ''' </summary>
    Public XWidth1(7)
    Public XWidth2(7)
    Public XWidth3(7) ' V3.1.7.0
    Public YWidth1(7)
    Public YWidth2(7)
    Public YWidth3(7) ' V3.1.7.0
    Public XWidth0(7)
    Public YWidth0(7)
    ''' <summary>
    ''' This array has 501 String slots, from 0 to 500. They start as Nothing, and a read past 500
    ''' throws.
    ''' </summary>
    Public KankyoSettei(500) As String ' V2.1.3.4
    Public YukaBango(3) ' V3.1.7.1
    ''' <summary>
    ''' YukaGoseiBairitu is typed Single and starts at 0, while YukaBango and the UMU arrays are
    ''' Object and start as Nothing.
    ''' </summary>
    Public YukaGoseiBairitu(3) As Single ' V3.1.7.1
    Public TairyokuSenUMU(2) ' V3.1.7.1
    Public HiutiUMU(2) ' V3.1.7.1
    Public YukaGoseiUMU(2) ' V3.1.7.1
    Public YukaKukakuUMU(2) ' V3.1.7.1
End Module
End Namespace
