'************************************************************************************************
' 売上集計表ＰＧのテスト: each test writes an input DataSet, starts MT0713.exe on it as the README
' does and reads the rendered report from its standard output.
'************************************************************************************************

Public Class RptMT0713_OutTests

    'Z, S, I, U, TY, TA の順に UKEI, DKEI, KOSU
    Private Shared ReadOnly mdecFood() As Decimal = {1000, 700, 10, 3000, 2100, 30, 500, 350, 5, 2500, 1800, 25, 2000, 1400, 20, 1950, 1365, 19}
    ''' <summary>
    ''' Drink has no transfer, so class A's transfer total is food's 350 alone.
    ''' </summary>
    Private Shared ReadOnly mdecDrink() As Decimal = {800, 560, 8, 1200, 840, 12, 0, 0, 0, 1500, 1050, 15, 500, 350, 5, 520, 364, 5}
    ''' <summary>
    ''' Cloth's negative transfer makes store 1's cost transfer total 350 + 0 - 250 = 100.
    ''' </summary>
    Private Shared ReadOnly mdecCloth() As Decimal = {5000, 2500, 20, 2000, 1000, 8, -500, -250, -2, 3000, 1500, 12, 3500, 1750, 14, 3400, 1700, 13}
    ''' <summary>
    ''' Eighteen zero amounts, for a row whose sales are zero.
    ''' </summary>
    Private Shared ReadOnly mdecZero(17) As Decimal

    ''' <summary>
    ''' Each column spec is a name with an optional :Type suffix. "TENPO:Int32" becomes an Int32
    ''' column, and a bare name becomes a String column.
    ''' </summary>
    Private Shared Function AddTable(ByVal dsInput As DataSet, ByVal strName As String, ByVal ParamArray strColumns() As String) As DataTable
        Dim dtbNew As DataTable = dsInput.Tables.Add(strName)
        For Each strColumn As String In strColumns
            Dim strParts() As String = strColumn.Split(":"c)
            dtbNew.Columns.Add(strParts(0), If(strParts.Length = 1, GetType(String), Type.GetType("System." & strParts(1))))
        Next
        Return dtbNew
    End Function

    ''' <summary>An input with no rows, store 1 本店, message 87, a classification grouping at cost, no conditions.</summary>
    Private Shared Function NewInput() As DataSet
        Dim dsInput As New DataSet("MT0713")
        ' Main has four key columns followed by eighteen amount columns, Z_UKEI, Z_DKEI, Z_KOSU,
        ' S_UKEI and so on, in the order AddRow fills them.
        Dim dtbMain As DataTable = AddTable(dsInput, "Main", "TENPO:Int32", "CD:Int32", "GRUP", "NAME")
        For Each strAmount As String In {"Z", "S", "I", "U", "TY", "TA"}
            For Each strKind As String In {"UKEI", "DKEI", "KOSU"}
                dtbMain.Columns.Add(strAmount & "_" & strKind, GetType(Decimal))
            Next
        Next
        Dim dtbTenpo As DataTable = AddTable(dsInput, "Tenpo", "TENPO:Int32", "NM")
        ' The key on TENPO goes into the schema that Print writes with the data.
        dtbTenpo.PrimaryKey = {dtbTenpo.Columns("TENPO")}
        dtbTenpo.Rows.Add(1, "本店")
        AddTable(dsInput, "Msg", "NO:Int32", "MSG").Rows.Add(87, "店舗未登録")
        ' The values are: title, TOTALPAGE 0, 下代表示 1, 処理店舗 99999, 粗利率タイプ 0, classification
        ' grouping (RBNFLAG1 1, RBNFLAG2 0), each radio type 1, and print sequence 7.
        AddTable(dsInput, "Setting", "TITLE", "TOTALPAGE:Int32", "下代表示:Int32", "処理店舗:Int32", "粗利率タイプ:Int32", "RBNFLAG1:Int32", "RBNFLAG2:Int32",
                 "RBN1_TYPE:Int32", "RBN2_TYPE:Int32", "RBN3_TYPE:Int32", "PRINTSEQ:Int32").Rows.Add("売上集計表", 0, 1, 99999, 0, 1, 0, 1, 1, 1, 7)
        Dim dtbHeader As DataTable = AddTable(dsInput, "Header", "NO:Int32", "NM1", "NM2", "NM3", "NM4", "NM5", "NM6", "NM7", "NM8", "NM9", "NM10", "NM11")
        ' Row 1 leaves NM11 empty, which the caption test relies on for the default 粗利率.
        dtbHeader.Rows.Add(1, "", "", "前月棚卸", "仕入", "移動振替", "原価率", "売上", "計算在庫", "実在庫", "ロス", "")
        dtbHeader.Rows.Add(4, "部門", "部門名", "メーカー", "メーカー名", "分類計")
        AddTable(dsInput, "Radio", "NO:Int32", "FLAG:Int32", "GBXNM", "CHKNM1", "CHKNM2", "CHKNM3", "CHKNM4", "CHKNM5", "CHKNM6", "CHKNM7", "CHKNM8")
        AddTable(dsInput, "Item", "NO:Int32", "FLAG:Int32", "POSY:Int32", "NAME", "TOTXTFLAG:Int32")
        '年月 is listed whenever the form shows its label, so a test that lists it shows the label again
        AddTable(dsInput, "Control", "NAME", "TEXT", "VISIBLE:Boolean").Rows.Add("lbl年月", "年月", False)
        Return dsInput
    End Function

    Private Shared Sub AddRow(ByVal dsInput As DataSet, ByVal intTenpo As Integer, ByVal intCd As Integer, ByVal strGrup As String, ByVal strName As String, ByVal decAmounts() As Decimal)
        Dim rowMain As DataRow = dsInput.Tables("Main").Rows.Add(intTenpo, intCd, strGrup, strName)
        For intI As Integer = 0 To 17
            ' Amounts start after the four key columns, so decAmounts(1) lands in Z_DKEI.
            rowMain(4 + intI) = decAmounts(intI)
        Next
    End Sub

    ''' <summary>Store 1 with classifications A (two rows) and B, store 2 支店 with B.</summary>
    Private Shared Function SalesInput() As DataSet
        Dim dsInput As DataSet = NewInput()
        dsInput.Tables("Tenpo").Rows.Add(2, "支店")
        AddRow(dsInput, 1, 101, "A", "食品", mdecFood)
        AddRow(dsInput, 1, 102, "A", "飲料", mdecDrink)
        AddRow(dsInput, 1, 201, "B", "衣料", mdecCloth)
        ' Store 2 reuses the food amounts, so its 衣料 lines match food's figures.
        AddRow(dsInput, 2, 201, "B", "衣料", mdecFood)
        Return dsInput
    End Function

    Private Shared Sub SetValue(ByVal dsInput As DataSet, ByVal strName As String, ByVal objValue As Object)
        ' Settings live in the single Setting row, so each edit goes to row 0.
        dsInput.Tables("Setting").Rows(0)(strName) = objValue
    End Sub

    Private Shared Function Print(ByVal dsInput As DataSet) As String
        Dim strPath As String = IO.Path.GetTempFileName
        ' WriteSchema keeps the column types and the Tenpo key, which ReadXml in Main restores.
        dsInput.WriteXml(strPath, XmlWriteMode.WriteSchema)
        ' The program runs under mono with the input path as its only argument, each path quoted
        ' so spaces survive.
        Dim psiRun As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MT0713.exe") & """ """ & strPath & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using prcRun As Process = Process.Start(psiRun)
            Dim strOut As String = prcRun.StandardOutput.ReadToEnd
            Dim strError As String = prcRun.StandardError.ReadToEnd
            prcRun.WaitForExit()
            ' A nonzero exit fails the test and shows the program's standard error.
            Assert.True(prcRun.ExitCode = 0, strError)
            Return strOut
        End Using
    End Function

    '------------------------------------------------------------------ 帳票の仕事

    <Fact>
    Public Sub DetailRows_PrintAmountsLossCostRateMarginAndStoreName()
        Dim strOut As String = Print(SalesInput())

        Assert.Contains("店舗 | 1 | 本店", strOut)
        ' The cost rate is (700 + 2,100 + 350) / (1,000 + 3,000 + 500) = 70.00%. The loss is 1,365
        ' - 1,400 = -35, and the margin is 2,500 - 1,800 = 700, which is 28.00% of retail sales.
        Assert.Contains("101 | 食品 | 原価 | 700 | 2,100 | 350 | 70.00% | 1,800 | 1,400 | 1,365 | -35 | 700 | 28.00%", strOut)
        Assert.Contains("1 | A | 売価 | 1,000 | 3,000 | 500 | 2,500 | 2,000 | 1,950 | -50", strOut)
        Assert.Contains("数量 | 10 | 30 | 5 | 25 | 20 | 19 | -1", strOut)
        ' Cloth's cost rate is (2,500 + 1,000 - 250) / (5,000 + 2,000 - 500) = 50.00%.
        Assert.Contains("201 | 衣料 | 原価 | 2,500 | 1,000 | -250 | 50.00% | 1,500 | 1,750 | 1,700 | -50 | 1,500 | 50.00%", strOut)
        Assert.Contains("1 | B | 売価 | 5,000 | 2,000 | -500 | 3,000 | 3,500 | 3,400 | -100", strOut)
        Assert.Contains("店舗 | 2 | 支店", strOut)
        Assert.Contains("201 | 衣料 | 原価 | 700 | 2,100 | 350 | 70.00% | 1,800 | 1,400 | 1,365 | -35 | 700 | 28.00%", strOut)
        Assert.Contains("2 | B | 売価 | 1,000 | 3,000 | 500 | 2,500 | 2,000 | 1,950 | -50", strOut)
    End Sub

    <Fact>
    Public Sub GroupTotals_SumEachClassificationAndStoreWithTheirRates()
        Dim strOut As String = Print(SalesInput())

        ' Totals recompute their rates from the summed amounts. Class A's margin of 4,000 - 2,850
        ' = 1,150 gives 28.75%, not an average of the rows' rates.
        Assert.Contains("分類計 | A | 原価 | 1,260 | 2,940 | 350 | 70.00% | 2,850 | 1,750 | 1,729 | -21 | 1,150 | 28.75%" & vbLf &
                        "1 | 売価 | 1,800 | 4,200 | 500 | 4,000 | 2,500 | 2,470 | -30" & vbLf &
                        "数量 | 18 | 42 | 5 | 40 | 25 | 24 | -1", strOut)
        Assert.Contains("分類計 | B | 原価 | 2,500 | 1,000 | -250 | 50.00% | 1,500 | 1,750 | 1,700 | -50 | 1,500 | 50.00%", strOut)
        ' Store 1's cost rate is 7,800 / 13,000 = 60.00%, and its margin is 7,000 - 4,350 = 2,650,
        ' which is 37.86%.
        Assert.Contains("店舗計 | 原価 | 3,760 | 3,940 | 100 | 60.00% | 4,350 | 3,500 | 3,429 | -71 | 2,650 | 37.86%" & vbLf &
                        "売価 | 6,800 | 6,200 | 0 | 7,000 | 6,000 | 5,870 | -130" & vbLf &
                        "数量 | 38 | 50 | 3 | 52 | 39 | 37 | -2", strOut)
        ' Store 2 has one row, so its total equals that row.
        Assert.Contains("店舗計 | 原価 | 700 | 2,100 | 350 | 70.00% | 1,800 | 1,400 | 1,365 | -35 | 700 | 28.00%", strOut)
    End Sub

    <Fact>
    Public Sub SearchConditions_ListTheFormsConditionsInPositionOrderWithTheRadioGroups()
        Dim dsInput As DataSet = NewInput()
        AddRow(dsInput, 1, 101, "A", "食品", mdecFood)
        With dsInput.Tables("Item").Rows
            ' POSY orders the listing: 年月 (10), then 分類 (20), then 店舗 (30), two conditions to a
            ' line. The asterisks around 店舗 do not print.
            .Add(1, 1, 30, "*店舗*", 1)
            .Add(2, 1, 10, "年月", 1)
            ' TOTXTFLAG 0 prints the From value alone, so 分類 shows A even though its To holds B.
            .Add(5, 1, 20, "分類", 0)
        End With
        With dsInput.Tables("Control").Rows
            .Add("txt店舗From", "1", True)
            .Add("txt店舗To", "5", True)
            ' 年月 is listed only when lbl年月 is visible.
            .Add("lbl年月", "年月", True)
            .Add("txt年月From", "2026/10", True)
            .Add("txt年月To", "2026/11", True)
            .Add("txt分類From", "A", True)
            .Add("txt分類To", "B", True)
        End With
        With dsInput.Tables("Radio").Rows
            .Add(1, 1, "集計区分", "分類別", "メーカー別")
            .Add(2, 1, "金額", "税込", "税抜")
            .Add(3, 1, "出力", "明細", "合計", "全て")
        End With
        ' RBN1_TYPE 2 picks the second choice, メーカー別, and RBN3_TYPE 3 picks 全て. Radio 2 keeps type
        ' 1, which is 税込.
        SetValue(dsInput, "RBN1_TYPE", 2)
        SetValue(dsInput, "RBN3_TYPE", 3)

        Dim strOut As String = Print(dsInput)

        Assert.Contains("[GrpHTENPO]" & vbLf & "店舗 | 1 | 本店" & vbLf &
                        "年月 | 2026/10 | ～ | 2026/11 | 分類 | A" & vbLf &
                        "店舗 | 1 | ～ | 5" & vbLf &
                        "金額  税込 | 集計区分  メーカー別 | 出力  全て" & vbLf, strOut)
    End Sub

    <Fact>
    Public Sub RetailOnly_PrintsOneRetailRowWithoutCostRateOrMargin()
        Dim dsInput As DataSet = SalesInput()
        ' With 下代表示 0, each detail and total is a single retail line, followed directly by the
        ' next section or page.
        SetValue(dsInput, "下代表示", 0)

        Dim strOut As String = Print(dsInput)

        Assert.Contains("[Detail White]" & vbLf & "101 | 食品 | 売価 | 1,000 | 3,000 | 500 | 2,500 | 2,000 | 1,950 | -50" & vbLf & "[", strOut)
        Assert.Contains("分類計 | A | 売価 | 1,800 | 4,200 | 500 | 4,000 | 2,500 | 2,470 | -30" & vbLf & "[", strOut)
        Assert.Contains("店舗計 | 売価 | 6,800 | 6,200 | 0 | 7,000 | 6,000 | 5,870 | -130" & vbLf & "===", strOut)
        Assert.Contains("部門 | 部門名 | 前月棚卸 | 仕入 | 移動振替 | 売上 | 計算在庫 | 実在庫 | ロス" & vbLf, strOut)
        Assert.DoesNotContain("原価", strOut)
        Assert.DoesNotContain("%", strOut)
        Assert.DoesNotContain("数量", strOut)
    End Sub

    <Fact>
    Public Sub Grouping_MakerHasNoSubtotalAndBookmarksStoreMakerWhereClassificationBookmarksThreeLevels()
        Dim dsInput As DataSet = SalesInput()
        Dim strClassification As String = Print(dsInput)
        ' Flags 0 and 1 switch the grouping from classification to maker.
        SetValue(dsInput, "RBNFLAG1", 0)
        SetValue(dsInput, "RBNFLAG2", 1)

        Dim strMaker As String = Print(dsInput)

        Assert.Contains("[GrpFSUB]", strClassification)
        ' Classification bookmarks have three levels, joined by backslashes: store,
        ' classification, and the detail's code and name, followed by the page.
        Assert.Contains("(店舗：1)本店\(分類：A)\(部門：102)飲料 (page 1)", strClassification)
        Assert.Contains("(店舗：2)支店\(分類：B)\(部門：201)衣料 (page 3)", strClassification)
        ' Grouped by maker, no GrpFSUB section prints and the bookmarks have two levels.
        Assert.DoesNotContain("[GrpFSUB]", strMaker)
        Assert.Contains("メーカー | メーカー名 | 前月棚卸", strMaker)
        Assert.Contains("(店舗：1)本店\(ﾒｰｶｰ：102)飲料 (page 1)", strMaker)
        Assert.DoesNotContain("分類：", strMaker)
    End Sub

    <Fact>
    Public Sub PageHeader_PrintsTitleIdsDatePageAndTotalOrTheRunningNumberOnly()
        Dim dsInput As DataSet = SalesInput()
        Dim strOut As String = Print(dsInput)
        ' TOTALPAGE 1 drops the total, so each header shows its running page number alone.
        SetValue(dsInput, "TOTALPAGE", 1)

        Dim strRunning As String = Print(dsInput)

        ' The version comes from the report's assembly, which the program prints after Ver.
        Dim strVersion As String = GetType(RptMT0713_Out).Assembly.GetName.Version.ToString
        ' With TOTALPAGE 0 the header shows the page and the total. The total is filled in once
        ' the run knows there are 3 pages.
        Assert.Matches("=== Page 3 ===\n\[PageHeader\]\n売上集計表\nPGM-ID \| MT0713 \| Ver\. \| " & Text.RegularExpressions.Regex.Escape(strVersion) &
                       " \| SEQ \| 7 \| 印字日時 : \d{4}年\d{2}月\d{2}日 \d{2}:\d{2}:\d{2} \| 3 \| / \| 3 \| 頁\n", strOut)
        Assert.Contains("| 1 | / | 3 | 頁" & vbLf, strOut)
        Assert.Contains("| 頁 | 1" & vbLf, strRunning)
        Assert.Contains("| 頁 | 3" & vbLf, strRunning)
        Assert.DoesNotContain(" / ", strRunning)
    End Sub

    '------------------------------------------------------------------ 仕事の規則

    <Fact>
    Public Sub MarginType1_IsRetailSalesLessOpeningPurchaseAndTransferCostPlusActualStock()
        Dim dsInput As DataSet = SalesInput()
        SetValue(dsInput, "粗利率タイプ", 1)

        Dim strOut As String = Print(dsInput)

        ' 2,500 - (700 + 2,100 + 350 - 1,365) = 715
        Assert.Contains("101 | 食品 | 原価 | 700 | 2,100 | 350 | 70.00% | 1,800 | 1,400 | 1,365 | -35 | 715 | 28.60%", strOut)
        ' For class A the margin is 4,000 - (1,260 + 2,940 + 350 - 1,729) = 1,179, which is 29.48%
        ' of 4,000.
        Assert.Contains("分類計 | A | 原価 | 1,260 | 2,940 | 350 | 70.00% | 2,850 | 1,750 | 1,729 | -21 | 1,179 | 29.48%", strOut)
    End Sub

    <Fact>
    Public Sub Rates_AreBlankOnZeroSalesAndOnZeroOrNegativeTotals()
        Dim dsInput As DataSet = NewInput()
        ' Clone keeps the shared food array unchanged for the other tests.
        Dim decLoss() As Decimal = CType(mdecFood.Clone, Decimal())
        ' Index 1 is Z_DKEI, so the cost-rate numerator becomes -3,000 + 2,100 + 350 = -550. The
        ' rate then prints blank while the margin stays 700.
        decLoss(1) = -3000
        AddRow(dsInput, 1, 101, "A", "空", mdecZero)
        AddRow(dsInput, 1, 201, "B", "返品", decLoss)

        Dim strOut As String = Print(dsInput)

        ' Zero retail sales leave both rate columns blank.
        Assert.Contains("101 | 空 | 原価 | 0 | 0 | 0 |  | 0 | 0 | 0 | 0 | 0 | " & vbLf, strOut)
        Assert.Contains("分類計 | A | 原価 | 0 | 0 | 0 |  | 0 | 0 | 0 | 0 | 0 | " & vbLf, strOut)
        Assert.Contains("201 | 返品 | 原価 | -3,000 | 2,100 | 350 |  | 1,800 | 1,400 | 1,365 | -35 | 700 | 28.00%", strOut)
        Assert.Contains("店舗計 | 原価 | -3,000 | 2,100 | 350 |  | 1,800 | 1,400 | 1,365 | -35 | 700 | 28.00%", strOut)
    End Sub

    <Fact>
    Public Sub StoreName_ComesFromTheStoreTableTheAllStoreTotalOrMessage87()
        Dim dsInput As DataSet = NewInput()
        AddRow(dsInput, 1, 101, "A", "食品", mdecFood)
        ' Store 9 is not in Tenpo, so its name comes from message 87. Store 99999 prints 全店合計 with
        ' no code.
        AddRow(dsInput, 9, 101, "A", "食品", mdecFood)
        AddRow(dsInput, 99999, 101, "A", "食品", mdecFood)
        Dim strOut As String = Print(dsInput)
        ' With no messages, FncGET_MSG returns False and leaves mstrMsg_1 unset, so store 9's name
        ' prints empty.
        dsInput.Tables("Msg").Rows.Clear()

        Dim strNoMessage As String = Print(dsInput)

        Assert.Contains("店舗 | 1 | 本店" & vbLf, strOut)
        Assert.Contains("店舗 | 9 | 店舗未登録" & vbLf, strOut)
        Assert.Contains("店舗 |  |  全店合計" & vbLf, strOut)
        Assert.Contains("(店舗：9)店舗未登録\(分類：A)", strOut)
        Assert.Contains("店舗 | 9 | " & vbLf, strNoMessage)
    End Sub

    <Fact>
    Public Sub Conditions_StopAtTen()
        Dim dsInput As DataSet = NewInput()
        AddRow(dsInput, 1, 101, "A", "食品", mdecFood)
        ' Items 3 to 13 make eleven conditions. Only the first ten print, so 項目13 is absent.
        For intNo As Integer = 3 To 13
            dsInput.Tables("Item").Rows.Add(intNo, 1, intNo, "項目" & intNo.ToString("00"), 0)
        Next

        Dim strOut As String = Print(dsInput)

        ' With no Control rows the values are empty, and 項目11 and 項目12 share the last line.
        Assert.Contains("項目11 |  | 項目12 | " & vbLf, strOut)
        Assert.DoesNotContain("項目13", strOut)
    End Sub

    <Fact>
    Public Sub Conditions_FollowTheSingleStoreFreeSelectionAndTheFormsVisibility()
        Dim dsInput As DataSet = NewInput()
        AddRow(dsInput, 1, 101, "A", "食品", mdecFood)
        ' 処理店舗 1 makes the store condition show store 1 alone, even though txt店舗To holds 5.
        SetValue(dsInput, "処理店舗", 1)
        With dsInput.Tables("Item").Rows
            .Add(1, 0, 1, "店舗", 1)
            ' FLAG 10 and FLAG 11 print 自由選択 in place of a value.
            .Add(6, 10, 2, "部門", 1)
            .Add(2, 1, 3, "年月", 1)
            .Add(3, 1, 4, "日付", 1)
            .Add(7, 11, 5, "仕入先", 1)
        End With
        With dsInput.Tables("Control").Rows
            .Add("txt店舗From", "1", True)
            .Add("txt店舗To", "5", True)
            ' The hidden label drops 年月, and the hidden To box leaves 日付 with only its From value.
            .Add("lbl年月", "年月", False)
            .Add("txt日付From", "2026/11/01", True)
            .Add("txt日付To", "2026/11/30", False)
        End With

        Dim strOut As String = Print(dsInput)

        Assert.Contains("店舗 | 1 | 本店" & vbLf & "店舗 | 1 | 部門 | 自由選択" & vbLf & "日付 | 2026/11/01 | 仕入先 | 自由選択" & vbLf, strOut)
    End Sub

    <Fact>
    Public Sub MarginRateCaption_DefaultsWhenHeaderName11IsEmpty()
        Dim dsInput As DataSet = SalesInput()
        Dim strOut As String = Print(dsInput)
        ' A non-empty NM11 replaces the default caption 粗利率.
        dsInput.Tables("Header").Rows(0)("NM11") = "利益率"

        Dim strNamed As String = Print(dsInput)

        Assert.Contains("部門 | 部門名 | 前月棚卸 | 仕入 | 移動振替 | 原価率 | 売上 | 計算在庫 | 実在庫 | ロス | 粗利率" & vbLf, strOut)
        Assert.Contains("| ロス | 利益率" & vbLf, strNamed)
    End Sub

    <Fact>
    Public Sub RowStripes_RestartAfterEachSubtotal()
        Dim dsInput As DataSet = NewInput()
        AddRow(dsInput, 1, 101, "A", "食品", mdecFood)
        AddRow(dsInput, 1, 201, "B", "衣料", mdecCloth)
        AddRow(dsInput, 1, 202, "B", "雑貨", mdecDrink)

        Dim strOut As String = Print(dsInput)

        Dim strColors = Text.RegularExpressions.Regex.Matches(strOut, "\[Detail (\w+)\]").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value)
        ' Stripes restart after each subtotal, so 101 (class A) and 201 (first row of class B)
        ' both print White, and 202 prints WhiteSmoke.
        Assert.Equal({"White", "White", "WhiteSmoke"}, strColors)
    End Sub

End Class
