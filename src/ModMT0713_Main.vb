'************************************************************************************************
'　処理名　　：売上集計表ＰＧ起動処理
'  処理説明　：入力ファイル(DataSetのXML)から画面データと設定を読み、売上集計表を印刷する
'************************************************************************************************

Module ModMT0713_Main

    '帳票ヘッダー項目
    Public Structure 帳票ヘッダー項目Data
        ''' <summary>
        ''' Each instance holds the eleven captions of one Header row, stored at the row's NO. The
        ''' tests use row 1 for the amount captions, where an empty NM11 gives the caption 粗利率, and
        ''' row 4 for the code and name captions.
        ''' </summary>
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
    End Structure

    'ラジオボックス項目
    Public Structure ラジオボックス項目Data
        ''' <summary>
        ''' Holds one Radio row: a group caption and up to eight choice captions. In the tests the
        ''' printed choice is the CHKNM whose number is the matching gintRbnn_Type.
        ''' </summary>
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mstrchkNm1 As String
        Public mstrchkNm2 As String
        Public mstrchkNm3 As String
        Public mstrchkNm4 As String
        Public mstrchkNm5 As String
        Public mstrchkNm6 As String
        Public mstrchkNm7 As String
        Public mstrchkNm8 As String
    End Structure

    '画面データ
    Public gdtbMain As DataTable
    '印刷タイトル、プログラムID、バージョン
    Public gHeaderTitle As String
    ''' <summary>
    ''' The tests expect this after PGM-ID in the page header.
    ''' </summary>
    Public gstrPGMID As String = "MT0713"
    Public gstrVER As String
    '設定
    Public gintIniTotalPage As Integer
    ''' <summary>
    ''' In the tests, 0 prints the retail row alone, with no cost, rate, margin or quantity rows.
    ''' </summary>
    Public gintIni下代表示 As Integer
    Public gintIni処理店舗 As Integer
    ''' <summary>
    ''' In the tests, 0 takes the margin as retail sales less cost sales. 1 takes it as retail sales
    ''' less opening, purchase and transfer cost plus actual stock.
    ''' </summary>
    Public gint粗利率タイプ As Integer
    ''' <summary>
    ''' The tests group by classification with 1 and 0, and by maker with 0 and 1.
    ''' </summary>
    Public gintRbnFlag1 As Integer
    Public gintRbnFlag2 As Integer
    Public gintRbn1_Type As Integer
    Public gintRbn2_Type As Integer
    Public gintRbn3_Type As Integer
    '帳票ヘッダー項目(1～4)、ラジオボックス項目(1～3)
    Public gudt帳票ヘッダー項目Data(4) As 帳票ヘッダー項目Data
    Public gudtラジオボックス項目Data(3) As ラジオボックス項目Data
    'プリント範囲画面、共通DB、プログレスバー
    Public gFrmプリント範囲 As Frmプリント範囲
    Public gobjCommDB As CommDB
    Public gcntFP As cntFP

    ''' <summary>
    ''' Reads the input file named by args(0), shows the print-range form with the values it
    ''' sets, runs the report and writes the rendered pages and bookmarks to standard output.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        ' args(0) must name a DataSet XML file. The tests write it with its schema, so the column
        ' types survive the read.
        Dim dsInput As New DataSet
        dsInput.ReadXml(args(0))

        gstrVER = My.Application.Info.Version.ToString
        gdtbMain = dsInput.Tables("Main")
        gobjCommDB = New CommDB(dsInput.Tables("Msg"))
        ' The form is made before the Item and Control rows are applied, and its ClientSize must
        ' be final before the progress bar is placed at its foot.
        gFrmプリント範囲 = New Frmプリント範囲
        gFrmプリント範囲.gdtbTenpo = dsInput.Tables("Tenpo")
        gcntFP = New cntFP
        gcntFP.SetBounds(10, gFrmプリント範囲.ClientSize.Height - 30, 250, 20)
        gFrmプリント範囲.Controls.Add(gcntFP)

        ' Only the first Setting row is read, and CInt fails on a missing column or a null value.
        With dsInput.Tables("Setting").Rows(0)
            gHeaderTitle = .Item("TITLE").ToString
            gintIniTotalPage = CInt(.Item("TOTALPAGE"))
            gintIni下代表示 = CInt(.Item("下代表示"))
            gintIni処理店舗 = CInt(.Item("処理店舗"))
            gint粗利率タイプ = CInt(.Item("粗利率タイプ"))
            gintRbnFlag1 = CInt(.Item("RBNFLAG1"))
            gintRbnFlag2 = CInt(.Item("RBNFLAG2"))
            gintRbn1_Type = CInt(.Item("RBN1_TYPE"))
            gintRbn2_Type = CInt(.Item("RBN2_TYPE"))
            gintRbn3_Type = CInt(.Item("RBN3_TYPE"))
            ' The tests show this number after SEQ in the page header.
            gobjCommDB.mintPrintSEQ_999 = CInt(.Item("PRINTSEQ"))
        End With
        ' NO picks the element, so only 0 to 4 fit here, and a repeated NO overwrites the earlier
        ' row. The Radio and Item loops below follow the same rule with 0 to 3 and 0 to 28.
        For Each rowHeader As DataRow In dsInput.Tables("Header").Rows
            With gudt帳票ヘッダー項目Data(CInt(rowHeader("NO")))
                .mstrHeaderNm1 = rowHeader("NM1").ToString
                .mstrHeaderNm2 = rowHeader("NM2").ToString
                .mstrHeaderNm3 = rowHeader("NM3").ToString
                .mstrHeaderNm4 = rowHeader("NM4").ToString
                .mstrHeaderNm5 = rowHeader("NM5").ToString
                .mstrHeaderNm6 = rowHeader("NM6").ToString
                .mstrHeaderNm7 = rowHeader("NM7").ToString
                .mstrHeaderNm8 = rowHeader("NM8").ToString
                .mstrHeaderNm9 = rowHeader("NM9").ToString
                .mstrHeaderNm10 = rowHeader("NM10").ToString
                .mstrHeaderNm11 = rowHeader("NM11").ToString
            End With
        Next
        For Each rowRadio As DataRow In dsInput.Tables("Radio").Rows
            With gudtラジオボックス項目Data(CInt(rowRadio("NO")))
                .mintFlag = CInt(rowRadio("FLAG"))
                .mstrGbxNm = rowRadio("GBXNM").ToString
                .mstrchkNm1 = rowRadio("CHKNM1").ToString
                .mstrchkNm2 = rowRadio("CHKNM2").ToString
                .mstrchkNm3 = rowRadio("CHKNM3").ToString
                .mstrchkNm4 = rowRadio("CHKNM4").ToString
                .mstrchkNm5 = rowRadio("CHKNM5").ToString
                .mstrchkNm6 = rowRadio("CHKNM6").ToString
                .mstrchkNm7 = rowRadio("CHKNM7").ToString
                .mstrchkNm8 = rowRadio("CHKNM8").ToString
            End With
        Next
        For Each rowItem As DataRow In dsInput.Tables("Item").Rows
            With gFrmプリント範囲.gudt項目Data(CInt(rowItem("NO")))
                .mintFlag = CInt(rowItem("FLAG"))
                .mintPosY = CInt(rowItem("POSY"))
                .mstrName = rowItem("NAME").ToString
                .mintToTxtFlag = CInt(rowItem("TOTXTFLAG"))
            End With
        Next
        ' NAME must be one of the form's field names, because the constructor named each control
        ' after its field. The report reads the Text and Visible set here.
        For Each rowControl As DataRow In dsInput.Tables("Control").Rows
            With gFrmプリント範囲.Controls(rowControl("NAME").ToString)
                .Text = rowControl("TEXT").ToString
                .Visible = CBool(rowControl("VISIBLE"))
            End With
        Next

        '画面を表示してから印刷する(非表示の画面のコントロールは Visible が False になる)
        gFrmプリント範囲.Show()
        ' The report reads the globals and the form filled above. Run raises DataInitialize, then
        ' FetchData until EOF, and builds Document.
        Dim rptOut As New RptMT0713_Out
        rptOut.Run()
        ' UTF8Encoding(False) writes no byte order mark. Disposing the writer flushes the text to
        ' standard output, which the tests read as UTF-8.
        Using wtrOut As New IO.StreamWriter(Console.OpenStandardOutput(), New Text.UTF8Encoding(False))
            wtrOut.Write(rptOut.Document.ToString)
        End Using
    End Sub

End Module
