''' <summary>
''' 検収チェックリストの起動例です。呼び出し側の画面の代わりに共通変数へデータを入れ、
''' RptMT0213_Out を実行して各ページの行としおりを表示します。
''' </summary>
Module modExample

    ''' <summary>
    ''' gintIni会社 is 1, the same company number the goods rows below are added under.
    ''' </summary>
    Sub Main()
        gstrPGMID = "MT0213"
        gstrVER = "1.0.0"
        gstrTitle = "検収チェックリスト"
        gintIni会社 = 1
        ' With 0 the page header shows the page number and the total ("1 | 2 | 頁中 | 頁" in the
        ' tests). With 1 it shows the number alone.
        gintIniTotalPage = 0
        gintRbnFlag = 1
        ' gintRbnFlag picks the radio-button label that is printed. gintRbnFlag2 = 2 would drop
        ' the detail lines and keep only the headers and totals. Both are 1 here, so the detail
        ' lines print.
        gintRbnFlag2 = 1
        ' The tests show this value in the page header after PGM-ID and 版.
        gobjCommDB.mintPrintSEQ_999 = 12

        '店舗マスタ（102 は未登録）・仕入先マスタ（2002 は未登録）
        gdtbTenpo = New DataTable
        ' Store 102 has no row here, so its name prints as 未登録, as the tests expect for an unknown
        ' store.
        gdtbTenpo.Columns.Add("TENPO", GetType(Integer))
        gdtbTenpo.Columns.Add("NM", GetType(String))
        gdtbTenpo.PrimaryKey = New DataColumn() {gdtbTenpo.Columns(0)}
        gdtbTenpo.Rows.Add(101, "本店")
        gdtbSiire = New DataTable
        gdtbSiire.Columns.Add("SIIRE", GetType(Integer))
        gdtbSiire.Columns.Add("NM", GetType(String))
        gdtbSiire.PrimaryKey = New DataColumn() {gdtbSiire.Columns(0)}
        gdtbSiire.Rows.Add(2001, "山田食品")

        '商品マスタ（4909999999999 は未登録）
        gObjSYOHN.mdtbSYOHN.Rows.Add(1, 101, 4901234567894, "緑茶 500ml")
        gObjSYOHN.mdtbSYOHN.Rows.Add(1, 101, 4901234567900, "麦茶 2L")
        gObjSYOHN.mdtbSYOHN.Rows.Add(1, 102, 4901234567894, "緑茶 500ml")

        '明細（店舗・仕入先順）
        gdtbMain = New DataTable
        ' Rows.Add fills columns by position, so every row below must follow this Split order.
        For Each strCol As String In Split("TENPO SIIRE HAKUBN S_DATE NDATE DENP JAN TAXKUBN DKIN UKIN DKINS UKINS KOSU SIKOSU")
            gdtbMain.Columns.Add(strCol, GetType(Long))
        Next
        ' By the rule the tests expect, row 40 gives 検収個数 KOSU − SIKOSU = 10 − 7 = 3 and 検収金額 3 ×
        ' DKINS 1080 = 3,240. Row 42 gives 4 − 6 = −2 and −4,320. The stub starts a group whenever
        ' the value differs from the previous row, so a store's rows must stay together.
        gdtbMain.Rows.Add(101, 2001, 1, 20261201, 20261203, 1001, 4901234567894, 0, 1000, 1300, 1080, 1404, 10, 7)
        gdtbMain.Rows.Add(101, 2001, 1, 20261201, 20261203, 1002, 4901234567900, 1, 500, 650, 540, 702, 5, 5)
        gdtbMain.Rows.Add(101, 2002, 2, 20261202, 20261204, 1003, 4909999999999, 2, 2000, 2600, 2160, 2808, 4, 6)
        gdtbMain.Rows.Add(102, 2001, 1, 20261205, 20261207, 1004, 4901234567894, 0, 1200, 1560, 1296, 1685, 12, 2)

        '検索条件：店舗（範囲）、納品日（範囲）、納品時刻（From のみ）
        gudt項目Data(3) = New udt項目 With {.mintKey = 3, .mintFlag = 1, .mintIndex = 1, .mintToTxtFlag = 1, .mstrName = "店舗"}
        ' gPara基本 shares its index with gudt項目Data, so slot 3 holds item 3's range.
        gPara基本(3) = New udtPara基本 With {.lngFrom = 101, .lngTo = 102}
        gudt項目Data(1) = New udt項目 With {.mintKey = 1, .mintFlag = 1, .mintIndex = 3, .mintToTxtFlag = 1, .mstrName = "*納品日"}
        gPara基本(1) = New udtPara基本 With {.lngFrom = 20261201, .lngTo = 20261215}
        gudt項目Data(2) = New udt項目 With {.mintKey = 2, .mintFlag = 1, .mintIndex = 5, .mstrName = "納品時刻"}
        ' Only lngFrom is set and mintToTxtFlag stays 0, so only the start time prints. The tests
        ' show 930 printed as 09:30.
        gPara基本(2).lngFrom = 930
        gudtラジオボタン項目Data(1) = New udtラジオボタン項目 With {.mintFlag = 1, .mstrGbxNm = "印字区分", .mstrRbnNm1 = "明細", .mstrRbnNm2 = "合計のみ"}

        With gudt帳票ヘッダー項目Data(1)
            .mstrHeaderNm1 = "仕入先" : .mstrHeaderNm2 = "仕入先名" : .mstrHeaderNm3 = "配区"
            .mstrHeaderNm4 = "JANコード" : .mstrHeaderNm5 = "伝票No" : .mstrHeaderNm6 = "商品名"
            .mstrHeaderNm7 = "伝票金額" : .mstrHeaderNm8 = "売上金額" : .mstrHeaderNm9 = "作成日"
            .mstrHeaderNm10 = "納品日" : .mstrHeaderNm11 = "仕入個数" : .mstrHeaderNm12 = "個数"
            .mstrHeaderNm13 = "検収個数" : .mstrHeaderNm14 = "検収金額"
        End With

        Dim rptMT0213 As New RptMT0213_Out
        rptMT0213.Run()

        For intPage As Integer = 0 To rptMT0213.Document.Pages.Count - 1
            Console.WriteLine("===== " & (intPage + 1) & " 頁 =====")
            For Each strLine As String In rptMT0213.Document.Pages(intPage).Lines
                Console.WriteLine(strLine)
            Next
        Next
        Console.WriteLine("===== しおり =====")
        ' The tests expect labels of the form (store)name\(slip no), one per detail row, each with
        ' the page that row printed on.
        For Each objMark In rptMT0213.Document.Bookmarks
            Console.WriteLine(objMark.PageNumber & " 頁 : " & objMark.Label)
        Next

        ' After Run the progress form is still shown (the tests check this), so it is closed here.
        gcntFP.Close()
    End Sub

End Module
