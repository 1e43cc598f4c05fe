''' <summary>
''' 検収チェックリストの共通変数です。呼び出し側が値を入れてから RptMT0213_Out を作成します。
''' </summary>
Public Module modMT0213

    ''' <summary>
    ''' Every column is Long. The tests expect one report line per row.
    ''' </summary>
    Public gdtbMain As DataTable        '印字データ
    Public gdtbTenpo As DataTable       '店舗マスタ（主キー１列、NM）
    Public gdtbSiire As DataTable       '仕入先マスタ（主キー１列、NM）

    Public gstrPGMID As String          'PGM-ID
    Public gstrVER As String            'VER
    Public gstrTitle As String          '見出し
    ''' <summary>
    ''' The tests show 0 printing "page | total | 頁中 | 頁" and 1 printing "page | 頁".
    ''' </summary>
    Public gintIniTotalPage As Integer  '総ページ設定
    Public gintIni会社 As Integer       '会社
    Public gintRbnFlag As Integer       'ラジオボタン選択
    ''' <summary>
    ''' With 2 the detail lines are left out, but group headers, supplier totals and store totals
    ''' still print.
    ''' </summary>
    Public gintRbnFlag2 As Integer      '印字区分（2:合計のみ）

    ''' <summary>
    ''' These arrays are filled from index 1. The bound is the last index, so (1) holds two
    ''' elements.
    ''' </summary>
    Public gudt帳票ヘッダー項目Data(1) As udt帳票ヘッダー項目
    ''' <summary>
    ''' gPara基本(k) holds the From/To of the item whose mintKey is k. In the tests, item 5 with
    ''' mintKey 2 prints item 2's name and value.
    ''' </summary>
    Public gudt項目Data(30) As udt項目
    Public gPara基本(30) As udtPara基本
    Public gudtラジオボタン項目Data(2) As udtラジオボタン項目

    ''' <summary>
    ''' These shared instances keep their data between runs, which is why the tests reset them and
    ''' run one at a time.
    ''' </summary>
    Public gobjCommDB As New clsCommDB
    Public gObjSYOHN As New clsSYOHN
    Public gcntFP As New cntFP

    '帳票ヘッダー項目
    Public Structure udt帳票ヘッダー項目
        Public mstrHeaderNm1 As String
        Public mstrHeaderNm2 As String
        Public mstrHeaderNm3 As String
        Public mstrHeaderNm4 As String
        Public mstrHeaderNm5 As String
        Public mstrHeaderNm6 As String
        Public mstrHeaderNm7 As String
        Public mstrHeaderNm8 As String
        Public mstrHeaderNm9 As String
        Public mstrHeaderNm10 As String
        Public mstrHeaderNm11 As String
        Public mstrHeaderNm12 As String
        Public mstrHeaderNm13 As String
        Public mstrHeaderNm14 As String
        Public mstrHeaderNm15 As String
        Public mstrHeaderNm16 As String
        Public mstrHeaderNm17 As String
        Public mstrHeaderNm18 As String
        Public mstrHeaderNm19 As String
        Public mstrHeaderNm20 As String
        Public mstrHeaderNm21 As String
        Public mstrHeaderNm22 As String
        Public mstrHeaderNm23 As String
        Public mstrHeaderNm24 As String
        Public mstrHeaderNm25 As String
        Public mstrHeaderNm26 As String
        Public mstrHeaderNm27 As String
        Public mstrHeaderNm28 As String
        Public mstrHeaderNm29 As String
        Public mstrHeaderNm30 As String
    End Structure

    '検索条件項目
    Public Structure udt項目
        Public mintKey As Integer
        Public mintFlag As Integer
        ''' <summary>
        ''' In the tests an item with mintIndex 2 is not printed, and printed items follow mintIndex
        ''' order (納品日 1, 店舗 3, 時刻 5).
        ''' </summary>
        Public mintIndex As Integer
        ''' <summary>
        ''' With 1, lngTo prints after lngFrom and a ～ is added for the item. With 0, only lngFrom
        ''' prints.
        ''' </summary>
        Public mintToTxtFlag As Integer
        Public mstrName As String
    End Structure

    '検索条件値（From～To）
    Public Structure udtPara基本
        Public lngFrom As Long
        Public lngTo As Long
    End Structure

    'ラジオボタン項目
    Public Structure udtラジオボタン項目
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mstrRbnNm1 As String
        Public mstrRbnNm2 As String
        Public mstrRbnNm3 As String
        Public mstrRbnNm4 As String
    End Structure

End Module
