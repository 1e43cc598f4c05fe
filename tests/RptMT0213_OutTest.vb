<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' 検収チェックリストのジョブごとのテストです。共通変数を使うので、テストは一つずつ実行します。
''' </summary>
Public Class RptMT0213_OutTest

    ''' <summary>
    ''' These are the three header labels followed by gstrPGMID, gstrVER and mintPrintSEQ_999 as set
    ''' in sub準備.
    ''' </summary>
    Private Const 頁見出し As String = " | PGM-ID | 版 | 連番 | MT0213 | 2.0 | 7 | "

    ''' <summary>店舗 101・仕入先 2001 と商品二つ（店舗 101 だけ）を登録し、明細 objRows を入れます。</summary>
    Private Sub sub準備(ByVal ParamArray objRows As Object()())
        ' Every shared variable is reset, because module-level values would otherwise carry over
        ' from the previous test.
        gstrPGMID = "MT0213" : gstrVER = "2.0" : gstrTitle = "検収"
        gobjCommDB.mintPrintSEQ_999 = 7
        gintIni会社 = 1 : gintIniTotalPage = 0 : gintRbnFlag = 1 : gintRbnFlag2 = 1
        gudt帳票ヘッダー項目Data = New udt帳票ヘッダー項目(1) {}
        gudt項目Data = New udt項目(30) {}
        gPara基本 = New udtPara基本(30) {}
        gudtラジオボタン項目Data = New udtラジオボタン項目(2) {}

        gdtbTenpo = New DataTable
        gdtbTenpo.Columns.Add("TENPO", GetType(Integer))
        gdtbTenpo.Columns.Add("NM", GetType(String))
        gdtbTenpo.PrimaryKey = New DataColumn() {gdtbTenpo.Columns(0)}
        gdtbTenpo.Rows.Add(101, "本店")
        ' Clone copies the columns and primary key but no rows, so 2001 is the only known
        ' supplier.
        gdtbSiire = gdtbTenpo.Clone
        gdtbSiire.Rows.Add(2001, "山田食品")
        ' The goods table is shared. Re-adding the same keys without clearing would throw
        ' ConstraintException.
        gObjSYOHN.mdtbSYOHN.Rows.Clear()
        gObjSYOHN.mdtbSYOHN.Rows.Add(1, 101, 4901234567894, "緑茶")
        gObjSYOHN.mdtbSYOHN.Rows.Add(1, 101, 4901234567900, "麦茶")

        gdtbMain = New DataTable
        For Each strCol As String In Split("TENPO SIIRE DENP JAN TAXKUBN DKIN UKIN DKINS UKINS KOSU SIKOSU HAKUBN S_DATE NDATE")
            gdtbMain.Columns.Add(strCol, GetType(Long))
        Next
        For Each objRow As Object() In objRows
            ' Each objRow gives the first eleven columns in Split order. HAKUBN 1 and the two
            ' dates are appended here.
            gdtbMain.Rows.Add(objRow.Concat(New Object() {1, 20261201, 20261203}).ToArray)
        Next
    End Sub

    ''' <summary>二店舗、店舗 101 に仕入先二つ。税区分 0・1・2、マイナスの検収個数、未登録の店舗・仕入先・商品を含みます。</summary>
    Private Sub sub準備_二店舗()
        ' Store 102's only row uses a code registered for store 101 alone, so its name is 未登録
        ' because the store is part of the goods key.
        sub準備(New Object() {101, 2001, 1001, 4901234567894, 0, 1000, 1300, 1080, 1404, 10, 7},
                New Object() {101, 2001, 1002, 4901234567900, 1, 500, 650, 540, 702, 5, 8},
                New Object() {101, 2002, 1003, 4901234567894, 2, 2000, 2600, 2160, 2808, 4, 1},
                New Object() {102, 2001, 1004, 4901234567900, 0, 100, 130, 108, 140, 2, 0})
    End Sub

    Private Function fnc実行() As RptMT0213_Out
        Dim rpt As New RptMT0213_Out
        rpt.Run()
        Return rpt
    End Function

    <Fact>
    Public Sub 明細_グループ計_頁()
        sub準備_二店舗()
        Dim rpt As RptMT0213_Out = fnc実行()

        ' Store 102 starts its own page, so four rows make two pages.
        Assert.Equal(2, rpt.Document.Pages.Count)
        Dim lst1 As List(Of String) = rpt.Document.Pages(0).Lines
        Assert.Matches("^検収 \| 印字日時 : \d{4}年\d\d月\d\d日 \d\d:\d\d:\d\d \| ", lst1(0))
        Assert.EndsWith(頁見出し & "1 | 2 | 頁中 | 頁", lst1(0))
        Assert.Equal(New String() {
            "店舗 | 101 | 本店",
            "2001 | 山田食品 | 1",
            "[Gainsboro] 4901234567894 | 1001 | 緑茶 | 1,000 | 1,300 | 7 | 10 | 3 | 2026/12/01 | 2026/12/03 | 3,240",
            "4901234567900 | 1002 | 麦茶 | 540 | 702 | 8 | 5 | -3 | 2026/12/01 | 2026/12/03 | -1,620",
            "0 | 15 | 仕入先計 | 15 | 1,620",
            "2002 | 未登録 | 1",
            "[Gainsboro] 4901234567894 | 1003 | 緑茶 | 2,000 | 2,600 | 1 | 4 | 3 | 2026/12/01 | 2026/12/03 | 6,480",
            "3 | 4 | 仕入先計 | 1 | 6,480",
            "3 | 19 | 店舗計 | 16 | 8,100"}, lst1.Skip(1))
        ' 店舗 102 は新しい頁。商品は店舗 101 にしか登録がないので未登録。
        Dim lst2 As List(Of String) = rpt.Document.Pages(1).Lines
        Assert.EndsWith(頁見出し & "2 | 2 | 頁中 | 頁", lst2(0))
        Assert.Equal(New String() {
            "店舗 | 102 | 未登録",
            "2001 | 山田食品 | 1",
            "[Gainsboro] 4901234567900 | 1004 | 未登録 | 100 | 130 | 0 | 2 | 2 | 2026/12/01 | 2026/12/03 | 216",
            "2 | 2 | 仕入先計 | 0 | 216",
            "2 | 2 | 店舗計 | 0 | 216"}, lst2.Skip(1))
    End Sub

    <Fact>
    Public Sub 検索条件_オプション_見出し()
        sub準備_二店舗()
        gudt項目Data(3) = New udt項目 With {.mintKey = 3, .mintFlag = 1, .mintIndex = 3, .mintToTxtFlag = 1, .mstrName = "店舗"}
        gPara基本(3) = New udtPara基本 With {.lngFrom = 101, .lngTo = 102}
        gudt項目Data(1) = New udt項目 With {.mintKey = 1, .mintFlag = 1, .mintIndex = 1, .mintToTxtFlag = 1, .mstrName = "*納品日*"}
        gPara基本(1) = New udtPara基本 With {.lngFrom = 20261201, .lngTo = 20261215}
        ' 項目 5 は項目 2（時刻、To なし）を指す。
        gudt項目Data(2) = New udt項目 With {.mintKey = 2, .mintFlag = 1, .mstrName = "時刻"}
        ' Item 2 itself has no mintIndex. The expected line shows 時刻 once, after 店舗, with only its
        ' From value, since mintToTxtFlag is 0.
        gudt項目Data(5) = New udt項目 With {.mintKey = 2, .mintIndex = 5}
        gPara基本(2) = New udtPara基本 With {.lngFrom = 930, .lngTo = 1800}
        ' 選択肢のない項目（mintIndex 2）は印字しない。
        gudt項目Data(4) = New udt項目 With {.mintKey = 4, .mintFlag = 1, .mintIndex = 2, .mstrName = "部門"}
        gintRbnFlag = 2
        gudtラジオボタン項目Data(1) = New udtラジオボタン項目 With {.mintFlag = 1, .mstrGbxNm = "区分", .mstrRbnNm1 = "明細", .mstrRbnNm2 = "合計"}
        ' gintRbnFlag 2 selects mstrRbnNm2, so the line shows 順序  コード順 even though mstrRbnNm1 is
        ' empty.
        gudtラジオボタン項目Data(2) = New udtラジオボタン項目 With {.mintFlag = 1, .mstrGbxNm = "順序", .mstrRbnNm2 = "コード順"}
        With gudt帳票ヘッダー項目Data(1)
            .mstrHeaderNm1 = "H1" : .mstrHeaderNm4 = "H4" : .mstrHeaderNm14 = "H14"
            .mstrHeaderNm15 = "H15" : .mstrHeaderNm18 = "H18" : .mstrHeaderNm30 = "H30"
        End With
        Dim rpt As RptMT0213_Out = fnc実行()

        Dim lst As List(Of String) = rpt.Document.Pages(0).Lines
        Assert.EndsWith(" | 頁中 | 頁 | H15 | H30 | H18", lst(0))
        ' The names come in mintIndex order, then one ～ per item with mintToTxtFlag 1, then the
        ' values. 20261201 prints as 2026/12/01 and 930 as 09:30. Asterisks are dropped from
        ' *納品日*.
        Assert.Equal("店舗 | 101 | 本店 | H1 | H4 | H14 | 納品日 | 店舗 | 時刻 | ～ | ～ | 2026/12/01 | 2026/12/15 | 101 | 102 | 09:30 | 区分  合計 | 順序  コード順", lst(1))
    End Sub

    <Fact>
    Public Sub 合計のみ()
        sub準備_二店舗()
        ' With 2 the detail lines vanish, and the store line keeps only headings 1–3 and 11–14.
        gintRbnFlag2 = 2
        With gudt帳票ヘッダー項目Data(1)
            .mstrHeaderNm1 = "H1" : .mstrHeaderNm2 = "H2" : .mstrHeaderNm3 = "H3" : .mstrHeaderNm4 = "H4" : .mstrHeaderNm5 = "H5"
            .mstrHeaderNm6 = "H6" : .mstrHeaderNm7 = "H7" : .mstrHeaderNm8 = "H8" : .mstrHeaderNm9 = "H9" : .mstrHeaderNm10 = "H10"
            .mstrHeaderNm11 = "H11" : .mstrHeaderNm12 = "H12" : .mstrHeaderNm13 = "H13" : .mstrHeaderNm14 = "H14"
        End With
        Dim rpt As RptMT0213_Out = fnc実行()

        Assert.Equal(New String() {
            "店舗 | 101 | 本店 | H1 | H2 | H3 | H11 | H12 | H13 | H14",
            "2001 | 山田食品 | 1",
            "0 | 15 | 仕入先計 | 15 | 1,620",
            "2002 | 未登録 | 1",
            "3 | 4 | 仕入先計 | 1 | 6,480",
            "3 | 19 | 店舗計 | 16 | 8,100"}, rpt.Document.Pages(0).Lines.Skip(1))
        Assert.Equal(New String() {
            "店舗 | 102 | 未登録 | H1 | H2 | H3 | H11 | H12 | H13 | H14",
            "2001 | 山田食品 | 1",
            "2 | 2 | 仕入先計 | 0 | 216",
            "2 | 2 | 店舗計 | 0 | 216"}, rpt.Document.Pages(1).Lines.Skip(1))
    End Sub

    <Fact>
    Public Sub 頁設定_通し頁()
        sub準備_二店舗()
        gintIniTotalPage = 1
        Dim rpt As RptMT0213_Out = fnc実行()

        Assert.EndsWith(頁見出し & "1 | 頁", rpt.Document.Pages(0).Lines(0))
        Assert.EndsWith(頁見出し & "2 | 頁", rpt.Document.Pages(1).Lines(0))
        ' The test expects page-header control 11 at 9.66 inches when the total is not printed.
        ' The stub keeps Left in inches.
        Assert.Equal(9.66F, rpt.Sections("PageHeader").Controls(11).Left)
    End Sub

    <Fact>
    Public Sub 進捗表示()
        sub準備_二店舗()
        ' Controls(0) is the ProgressBar that the cntFP constructor adds.
        Dim pbr As System.Windows.Forms.ProgressBar = CType(gcntFP.Controls(0), System.Windows.Forms.ProgressBar)
        Dim lstValue As New List(Of Integer)
        Dim rpt As New RptMT0213_Out
        ' This handler is added after the report was built, so it runs after the report's own
        ' handling. Each recorded value therefore already counts the row just fetched.
        AddHandler rpt.FetchData, Sub(sender, e) lstValue.Add(pbr.Value)
        rpt.Run()

        Assert.True(gcntFP.Visible)
        ' The maximum equals the four rows in gdtbMain.
        Assert.Equal(4, pbr.Maximum)
        ' 各行の後。最後は EOF の呼び出し。
        Assert.Equal(New Integer() {1, 2, 3, 4, 4}, lstValue)
    End Sub

    <Fact>
    Public Sub しおり_網掛け()
        sub準備(New Object() {101, 2001, 1001, 4901234567894, 0, 1, 1, 1, 1, 1, 0},
                New Object() {101, 2001, 1002, 4901234567894, 0, 1, 1, 1, 1, 1, 0},
                New Object() {101, 2001, 1003, 4901234567894, 0, 1, 1, 1, 1, 1, 0},
                New Object() {101, 2002, 1004, 4901234567894, 0, 1, 1, 1, 1, 1, 0},
                New Object() {101, 2002, 1005, 4901234567894, 0, 1, 1, 1, 1, 1, 0},
                New Object() {102, 2001, 1006, 4901234567894, 0, 1, 1, 1, 1, 1, 0})
        Dim rpt As RptMT0213_Out = fnc実行()

        Assert.Equal(New String() {"1 (101)本店\(1001)", "1 (101)本店\(1002)", "1 (101)本店\(1003)",
                                   "1 (101)本店\(1004)", "1 (101)本店\(1005)", "2 (102)未登録\(1006)"},
                     rpt.Document.Bookmarks.Select(Function(o) o.PageNumber & " " & o.Label))
        ' All six rows share this code, and it appears only on detail lines, so this picks exactly
        ' the six detail lines in print order.
        Dim lstShade = rpt.Document.Pages.SelectMany(Function(o) o.Lines).Where(Function(s) s.Contains("4901234567894 |")).Select(Function(s) s.StartsWith("[Gainsboro] "))
        ' Shading alternates within each supplier group and restarts shaded at each new group:
        ' 1001 T, 1002 F, 1003 T, then 1004 T, 1005 F, and 1006 T for store 102.
        Assert.Equal(New Boolean() {True, False, True, True, False, True}, lstShade)
    End Sub

End Class
