'************************************************************************************************
'　処理名　　：売上集計表ＰＧ出力処理
'  処理説明　：売上集計表ＰＧの画面データを印刷する
'************************************************************************************************
Option Explicit On

Imports System.Math
Imports MT0713.ModMT0713_Main

''' <summary>
''' This report prints one detail row per store and per category or maker from gdtbMain. It adds
''' subtotal and store footers and lists the chosen search conditions in the store header. Data
''' is supplied row by row through FetchData rather than through a data source.
''' </summary>
Public Class RptMT0713_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    '変数
    '添え字
    Private mintI As Integer = 0
    ''' <summary>
    ''' This is the stripe counter for detail rows. DataInitialize and every subtotal footer
    ''' reset it.
    ''' </summary>
    Private mintStripe As Integer = 1


    '行カウント用変数
    Private mintGyo As Integer
    '要素数用変数(画面データ取得用)
    Private mintDataMax As Integer
    '行数タイトル変数
    Private mintDitailMax As Integer = gdtbMain.Rows.Count

    Private mintMaxPage As Integer
    Private mintPage As Integer
    Private mbln1LinePrint As Boolean
    Private mintSeq As Integer
    Private mintTenpo As Integer

    '初期処理
    Private mintInitFlag As Integer
    ''' <summary>
    ''' These four decimals are per-group values. The subtotal footer sets the two _Sub values to
    ''' zero when a subtotal group closes, and the store footer does the same for the two _Tenpo
    ''' values when a store group closes.
    ''' </summary>
    Private mdecSsir_Ukei_Sub As Decimal
    Private mdecSsir_Dkei_Sub As Decimal
    Private mdecSsir_Ukei_Tenpo As Decimal
    Private mdecSsir_Dkei_Tenpo As Decimal

    Private Row_M As DataRow

#Region " ActiveReports デザイナで生成されたコード "

    ''' <summary>
    ''' Building the report loads the layout. Because field initialisers have already run,
    ''' gdtbMain must be populated before this call.
    ''' </summary>
    Public Sub New()
        '
        ' ActiveReports デザイナ サポートに必要です。
        '
        Me.InitializeReport()
        ' mintGyo starts at 0 here. DataInitialize sets it to 0 again before the first fetch, so a
        ' report object that is run again starts its line count from zero.
        mintGyo = 0
    End Sub

    ''' <summary>
    ''' The section fields are declared WithEvents so that the Format handlers further down can
    ''' attach to them through Handles clauses. They stay Nothing until InitializeReport looks each
    ''' one up by name in the loaded layout, so no handler runs before the layout has been loaded.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents GrpHTENPO As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents GrpHSUB As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GrpFSUB As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents GrpFTENPO As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    ''' <summary>
    ''' Control fields are filled by position in InitializeReport, and a field's name does not
    ''' always match its type. The detail-row value fields are Labels. Several fields named
    ''' lbl..._SUB and lbl..._TENPO are TextBox controls in the two footers. A field whose declared
    ''' type differs from the control at its index fails at the CType cast when the layout loads.
    ''' </summary>
    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private lblH3 As DataDynamics.ActiveReports.Label
    Private lblH2 As DataDynamics.ActiveReports.Label
    Private lblH1 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private Label19 As DataDynamics.ActiveReports.Label
    Private lblTENPOCD As DataDynamics.ActiveReports.Label
    Private lblTENPONM As DataDynamics.ActiveReports.Label
    Private lblH4 As DataDynamics.ActiveReports.Label
    Private lblH5 As DataDynamics.ActiveReports.Label
    Private lblH6 As DataDynamics.ActiveReports.Label
    Private lblH7 As DataDynamics.ActiveReports.Label
    Private lblH8 As DataDynamics.ActiveReports.Label
    Private lblH9 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lbl1 to lbl10 hold the condition names, and each has matching From, Kara and To labels.
    ''' Together they form the ten condition slots that Sub検索条件設定 fills in POSY order.
    ''' </summary>
    Private lbl1 As DataDynamics.ActiveReports.Label
    Private lbl2 As DataDynamics.ActiveReports.Label
    Private lbl3 As DataDynamics.ActiveReports.Label
    Private lbl4 As DataDynamics.ActiveReports.Label
    Private lbl5 As DataDynamics.ActiveReports.Label
    Private lbl6 As DataDynamics.ActiveReports.Label
    Private lbl1Kara As DataDynamics.ActiveReports.Label
    Private lbl2Kara As DataDynamics.ActiveReports.Label
    Private lbl4Kara As DataDynamics.ActiveReports.Label
    Private lbl3Kara As DataDynamics.ActiveReports.Label
    Private lbl1From As DataDynamics.ActiveReports.Label
    Private lbl1To As DataDynamics.ActiveReports.Label
    Private lbl2From As DataDynamics.ActiveReports.Label
    Private lbl2To As DataDynamics.ActiveReports.Label
    Private lbl3From As DataDynamics.ActiveReports.Label
    Private lbl4From As DataDynamics.ActiveReports.Label
    Private lbl3To As DataDynamics.ActiveReports.Label
    Private lbl4To As DataDynamics.ActiveReports.Label
    Private lbl5Kara As DataDynamics.ActiveReports.Label
    Private lbl6Kara As DataDynamics.ActiveReports.Label
    Private lbl5From As DataDynamics.ActiveReports.Label
    Private lbl6From As DataDynamics.ActiveReports.Label
    Private lbl5To As DataDynamics.ActiveReports.Label
    Private lbl6To As DataDynamics.ActiveReports.Label
    Private lbl7 As DataDynamics.ActiveReports.Label
    Private lbl8 As DataDynamics.ActiveReports.Label
    Private lbl7Kara As DataDynamics.ActiveReports.Label
    Private lbl8Kara As DataDynamics.ActiveReports.Label
    Private lbl7From As DataDynamics.ActiveReports.Label
    Private lbl8From As DataDynamics.ActiveReports.Label
    Private lbl7To As DataDynamics.ActiveReports.Label
    Private lbl8To As DataDynamics.ActiveReports.Label
    Private lbl9 As DataDynamics.ActiveReports.Label
    Private lbl10 As DataDynamics.ActiveReports.Label
    Private lbl9Kara As DataDynamics.ActiveReports.Label
    Private lbl9From As DataDynamics.ActiveReports.Label
    Private lbl10From As DataDynamics.ActiveReports.Label
    Private lbl9To As DataDynamics.ActiveReports.Label
    Private lbl10To As DataDynamics.ActiveReports.Label
    Private lbl10Kara As DataDynamics.ActiveReports.Label
    Private LineHead As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' lbl11 to lbl13 show the chosen option of each radio group. lblH11 is the margin-rate column
    ''' heading, which falls back to 粗利率 when header set 1 has no eleventh heading.
    ''' </summary>
    Private lbl12 As DataDynamics.ActiveReports.Label
    Private lbl11 As DataDynamics.ActiveReports.Label
    Private lblH11 As DataDynamics.ActiveReports.Label
    Private lbl13 As DataDynamics.ActiveReports.Label
    Private lblNM As DataDynamics.ActiveReports.Label
    Private lblSIIRE_UKEI As DataDynamics.ActiveReports.Label
    Private lblTENPO As DataDynamics.ActiveReports.Label
    Private lblIDOFURI_UKEI As DataDynamics.ActiveReports.Label
    Private lblURI_UKEI As DataDynamics.ActiveReports.Label
    Private lblCOST_RATE As DataDynamics.ActiveReports.Label
    Private lblKEISAN_UKEI As DataDynamics.ActiveReports.Label
    Private lblZITU_UKEI As DataDynamics.ActiveReports.Label
    Private lblLOSUU_UKEI As DataDynamics.ActiveReports.Label
    Private lblCD As DataDynamics.ActiveReports.Label
    Private lblTITLE_UKEI As DataDynamics.ActiveReports.Label
    Private lblZEN_TANA_UKEI As DataDynamics.ActiveReports.Label
    Private lblTITLE_DKEI As DataDynamics.ActiveReports.Label
    Private lblTITLE_KOSU As DataDynamics.ActiveReports.Label
    Private lblSIIRE_DKEI As DataDynamics.ActiveReports.Label
    Private lblIDOFURI_DKEI As DataDynamics.ActiveReports.Label
    Private lblZEN_TANA_DKEI As DataDynamics.ActiveReports.Label
    Private lblSIIRE_KOSU As DataDynamics.ActiveReports.Label
    Private lblIDOFURI_KOSU As DataDynamics.ActiveReports.Label
    Private lblZEN_TANA_KOSU As DataDynamics.ActiveReports.Label
    Private lblKEISAN_DKEI As DataDynamics.ActiveReports.Label
    Private lblZITU_DKEI As DataDynamics.ActiveReports.Label
    Private lblLOSUU_DKEI As DataDynamics.ActiveReports.Label
    Private lblKEISAN_KOSU As DataDynamics.ActiveReports.Label
    Private lblZITU_KOSU As DataDynamics.ActiveReports.Label
    Private lblLOSUU_KOSU As DataDynamics.ActiveReports.Label
    Private lblURI_DKEI As DataDynamics.ActiveReports.Label
    Private lblURI_KOSU As DataDynamics.ActiveReports.Label
    Private lblSUB_CD As DataDynamics.ActiveReports.Label
    Private lblSoriRITU As DataDynamics.ActiveReports.Label
    Private lblSORI As DataDynamics.ActiveReports.Label
    Private lblSTOTAL_DKEI As DataDynamics.ActiveReports.Label
    Private lblSTOTAL_UKEI As DataDynamics.ActiveReports.Label
    Private lblSUB_TOTAL As DataDynamics.ActiveReports.Label
    Private lblSUB_TOTAL_CD As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Of the footer total boxes, only a few are read by name in this class: the STOTAL pair, the
    ''' URI pair and the SORI box of each footer. The rest, named TextBoxN, get their bindings and
    ''' summaries from the layout.
    ''' </summary>
    Private TextBox8 As DataDynamics.ActiveReports.TextBox
    Private TextBox43 As DataDynamics.ActiveReports.TextBox
    Private TextBox42 As DataDynamics.ActiveReports.TextBox
    Private lblTITLE_KOSU_SUB As DataDynamics.ActiveReports.Label
    Private lblTITLE_DKEI_SUB As DataDynamics.ActiveReports.Label
    Private lblTITLE_UKEI_SUB As DataDynamics.ActiveReports.Label
    Private lblZEN_TANA_UKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private lblSIIRE_UKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private TextBox39 As DataDynamics.ActiveReports.TextBox
    Private TextBox38 As DataDynamics.ActiveReports.TextBox
    Private lblIDOFURI_UKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private TextBox36 As DataDynamics.ActiveReports.TextBox
    Private TextBox35 As DataDynamics.ActiveReports.TextBox
    Private lblCOST_RATE_SUB As DataDynamics.ActiveReports.TextBox
    Private TextBox33 As DataDynamics.ActiveReports.TextBox
    Private lblURI_DKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private lblURI_UKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private TextBox30 As DataDynamics.ActiveReports.TextBox
    Private lblKEISAN_UKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private TextBox13 As DataDynamics.ActiveReports.TextBox
    Private TextBox12 As DataDynamics.ActiveReports.TextBox
    Private lblZITU_UKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private TextBox7 As DataDynamics.ActiveReports.TextBox
    Private lblLOSUU_UKEI_SUB As DataDynamics.ActiveReports.TextBox
    Private TextBox As DataDynamics.ActiveReports.TextBox
    Private lblSUB_TOTAL_NM As DataDynamics.ActiveReports.Label
    Private Line2 As DataDynamics.ActiveReports.Line
    Private lblSORIRITU_Sub As DataDynamics.ActiveReports.Label
    Private txtBSORI As DataDynamics.ActiveReports.TextBox
    Private txtSTOTAL_DKEIS As DataDynamics.ActiveReports.TextBox
    Private txtSTOTAL_UKEIS As DataDynamics.ActiveReports.TextBox
    Private TextBox28 As DataDynamics.ActiveReports.TextBox
    Private TextBox3 As DataDynamics.ActiveReports.TextBox
    Private lblTITLE_KOSU_TENPO As DataDynamics.ActiveReports.Label
    Private lblTITLE_DKEI_TENPO As DataDynamics.ActiveReports.Label
    Private lblTITLE_UKEI_TENPO As DataDynamics.ActiveReports.Label
    Private lblZEN_TANA_UKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private lblSIIRE_UKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private TextBox6 As DataDynamics.ActiveReports.TextBox
    Private TextBox9 As DataDynamics.ActiveReports.TextBox
    Private lblIDOFURI_UKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private TextBox15 As DataDynamics.ActiveReports.TextBox
    Private TextBox16 As DataDynamics.ActiveReports.TextBox
    Private lblCOST_RATE_TENPO As DataDynamics.ActiveReports.TextBox
    Private TextBox18 As DataDynamics.ActiveReports.TextBox
    Private lblURI_DKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private lblURI_UKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private TextBox22 As DataDynamics.ActiveReports.TextBox
    Private lblKEISAN_UKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private TextBox24 As DataDynamics.ActiveReports.TextBox
    Private TextBox25 As DataDynamics.ActiveReports.TextBox
    Private lblZITU_UKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private TextBox27 As DataDynamics.ActiveReports.TextBox
    Private lblLOSUU_UKEI_TENPO As DataDynamics.ActiveReports.TextBox
    Private TextBox21 As DataDynamics.ActiveReports.TextBox
    Private TextBox4 As DataDynamics.ActiveReports.TextBox
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Line As DataDynamics.ActiveReports.Line
    Private Line3 As DataDynamics.ActiveReports.Line
    Private lblSORIRITU_Tenpo As DataDynamics.ActiveReports.Label
    Private txtTSORI As DataDynamics.ActiveReports.TextBox
    Private txtSTOTAL_DKEIT As DataDynamics.ActiveReports.TextBox
    Private txtSTOTAL_UKEIT As DataDynamics.ActiveReports.TextBox

    'メモ: 以下のプロシージャは ActiveReports デザイナで必要です。
    '    変更するには、デザイナを使用してください。
    'コードの変更はデザイナを使用して行ってください。
    Public Sub InitializeReport()
        '@Language="Visual Basic.Net"
        '@UseResXFormat=True
        LoadLayout(Me.GetType, "MT0713.RptMT0713_Out.rpx")

        ' Sections are looked up by name and controls by index. Reordering or inserting
        ' controls in RptMT0713_Out.rpx shifts the indexes below and breaks these casts or
        ' binds the wrong control.
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        ' Each section name must match a section name in the layout file exactly. The report is
        ' then driven through these fields: Detail for every fetched row, GrpFSUB and GrpFTENPO
        ' when their groups close.
        Me.GrpHTENPO = CType(Me.Sections("GrpHTENPO"), DataDynamics.ActiveReports.GroupHeader)
        Me.GrpHSUB = CType(Me.Sections("GrpHSUB"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GrpFSUB = CType(Me.Sections("GrpFSUB"), DataDynamics.ActiveReports.GroupFooter)
        Me.GrpFTENPO = CType(Me.Sections("GrpFTENPO"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        ' Each index must match the control's position in its section of the layout file.
        Me.txtHead = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
        ' PageHeader controls take indexes 0 to 11. Each section numbers its own controls from
        ' zero, which is why GrpHTENPO starts again at 0 below.
        Me.Label1 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.Label)
        ' txtPage and txtTotalPage, with their captions Label5 and Label6, are the controls that
        ' DataInitialize hides, moves or switches to a running summary when the total-page option
        ' is 1.
        Me.txtPage = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        ' GrpHTENPO carries the column headings lblH1 to lblH11 and the store code and name
        ' labels. It also holds the search-condition slots, so all of these print each time a
        ' store header prints.
        Me.lblH3 = CType(Me.GrpHTENPO.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblH2 = CType(Me.GrpHTENPO.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblH1 = CType(Me.GrpHTENPO.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Line1 = CType(Me.GrpHTENPO.Controls(3), DataDynamics.ActiveReports.Line)
        Me.Label19 = CType(Me.GrpHTENPO.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblTENPOCD = CType(Me.GrpHTENPO.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblTENPONM = CType(Me.GrpHTENPO.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblH4 = CType(Me.GrpHTENPO.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblH5 = CType(Me.GrpHTENPO.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblH6 = CType(Me.GrpHTENPO.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblH7 = CType(Me.GrpHTENPO.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblH8 = CType(Me.GrpHTENPO.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblH9 = CType(Me.GrpHTENPO.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.GrpHTENPO.Controls(13), DataDynamics.ActiveReports.Label)
        ' The condition-slot labels are not stored in slot order: lbl4Kara comes before lbl3Kara,
        ' and lbl3From sits between lbl2To and lbl4From. When the layout changes, each index must
        ' be matched to its control by name rather than by counting.
        Me.lbl1 = CType(Me.GrpHTENPO.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lbl2 = CType(Me.GrpHTENPO.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.GrpHTENPO.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.GrpHTENPO.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.GrpHTENPO.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.GrpHTENPO.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lbl1Kara = CType(Me.GrpHTENPO.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lbl2Kara = CType(Me.GrpHTENPO.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lbl4Kara = CType(Me.GrpHTENPO.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lbl3Kara = CType(Me.GrpHTENPO.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lbl1From = CType(Me.GrpHTENPO.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lbl1To = CType(Me.GrpHTENPO.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lbl2From = CType(Me.GrpHTENPO.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lbl2To = CType(Me.GrpHTENPO.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lbl3From = CType(Me.GrpHTENPO.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lbl4From = CType(Me.GrpHTENPO.Controls(29), DataDynamics.ActiveReports.Label)
        Me.lbl3To = CType(Me.GrpHTENPO.Controls(30), DataDynamics.ActiveReports.Label)
        Me.lbl4To = CType(Me.GrpHTENPO.Controls(31), DataDynamics.ActiveReports.Label)
        Me.lbl5Kara = CType(Me.GrpHTENPO.Controls(32), DataDynamics.ActiveReports.Label)
        Me.lbl6Kara = CType(Me.GrpHTENPO.Controls(33), DataDynamics.ActiveReports.Label)
        Me.lbl5From = CType(Me.GrpHTENPO.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lbl6From = CType(Me.GrpHTENPO.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lbl5To = CType(Me.GrpHTENPO.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lbl6To = CType(Me.GrpHTENPO.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.GrpHTENPO.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.GrpHTENPO.Controls(39), DataDynamics.ActiveReports.Label)
        Me.lbl7Kara = CType(Me.GrpHTENPO.Controls(40), DataDynamics.ActiveReports.Label)
        Me.lbl8Kara = CType(Me.GrpHTENPO.Controls(41), DataDynamics.ActiveReports.Label)
        Me.lbl7From = CType(Me.GrpHTENPO.Controls(42), DataDynamics.ActiveReports.Label)
        Me.lbl8From = CType(Me.GrpHTENPO.Controls(43), DataDynamics.ActiveReports.Label)
        Me.lbl7To = CType(Me.GrpHTENPO.Controls(44), DataDynamics.ActiveReports.Label)
        Me.lbl8To = CType(Me.GrpHTENPO.Controls(45), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.GrpHTENPO.Controls(46), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.GrpHTENPO.Controls(47), DataDynamics.ActiveReports.Label)
        Me.lbl9Kara = CType(Me.GrpHTENPO.Controls(48), DataDynamics.ActiveReports.Label)
        Me.lbl9From = CType(Me.GrpHTENPO.Controls(49), DataDynamics.ActiveReports.Label)
        Me.lbl10From = CType(Me.GrpHTENPO.Controls(50), DataDynamics.ActiveReports.Label)
        Me.lbl9To = CType(Me.GrpHTENPO.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lbl10To = CType(Me.GrpHTENPO.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lbl10Kara = CType(Me.GrpHTENPO.Controls(53), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.GrpHTENPO.Controls(54), DataDynamics.ActiveReports.Line)
        ' lbl12, lbl11 and lbl13 are the three radio-group captions. lblH11 is the margin-rate
        ' heading. Only their Text and Visible properties are changed in code.
        Me.lbl12 = CType(Me.GrpHTENPO.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lbl11 = CType(Me.GrpHTENPO.Controls(56), DataDynamics.ActiveReports.Label)
        Me.lblH11 = CType(Me.GrpHTENPO.Controls(57), DataDynamics.ActiveReports.Label)
        Me.lbl13 = CType(Me.GrpHTENPO.Controls(58), DataDynamics.ActiveReports.Label)
        ' Detail_Format reads lblURI_UKEI, lblURI_DKEI, lblSORI, lblSTOTAL_DKEI and lblSTOTAL_UKEI
        ' back as numbers. These indexes must therefore point to the controls bound to those same
        ' fields, or the rates are computed from the wrong columns.
        Me.lblNM = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblSIIRE_UKEI = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblTENPO = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblIDOFURI_UKEI = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblURI_UKEI = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblCOST_RATE = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblKEISAN_UKEI = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblZITU_UKEI = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblLOSUU_UKEI = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        ' lblTENPO, lblTENPONM, lblSUB_CD, lblCD and lblNM supply the bookmark text that
        ' Detail_Format builds for every detail row.
        Me.lblCD = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblTITLE_UKEI = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblZEN_TANA_UKEI = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblTITLE_DKEI = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblTITLE_KOSU = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblSIIRE_DKEI = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblIDOFURI_DKEI = CType(Me.Detail.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblZEN_TANA_DKEI = CType(Me.Detail.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lblSIIRE_KOSU = CType(Me.Detail.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lblIDOFURI_KOSU = CType(Me.Detail.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lblZEN_TANA_KOSU = CType(Me.Detail.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lblKEISAN_DKEI = CType(Me.Detail.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lblZITU_DKEI = CType(Me.Detail.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lblLOSUU_DKEI = CType(Me.Detail.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lblKEISAN_KOSU = CType(Me.Detail.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lblZITU_KOSU = CType(Me.Detail.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lblLOSUU_KOSU = CType(Me.Detail.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lblURI_DKEI = CType(Me.Detail.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lblURI_KOSU = CType(Me.Detail.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lblSUB_CD = CType(Me.Detail.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lblSoriRITU = CType(Me.Detail.Controls(29), DataDynamics.ActiveReports.Label)
        Me.lblSORI = CType(Me.Detail.Controls(30), DataDynamics.ActiveReports.Label)
        Me.lblSTOTAL_DKEI = CType(Me.Detail.Controls(31), DataDynamics.ActiveReports.Label)
        Me.lblSTOTAL_UKEI = CType(Me.Detail.Controls(32), DataDynamics.ActiveReports.Label)
        ' GrpFSUB_Format reads txtSTOTAL_DKEIS, txtSTOTAL_UKEIS, lblURI_UKEI_SUB, lblURI_DKEI_SUB
        ' and txtBSORI as numbers. It writes lblCOST_RATE_SUB and lblSORIRITU_Sub.
        Me.lblSUB_TOTAL = CType(Me.GrpFSUB.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblSUB_TOTAL_CD = CType(Me.GrpFSUB.Controls(1), DataDynamics.ActiveReports.Label)
        Me.TextBox8 = CType(Me.GrpFSUB.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.TextBox43 = CType(Me.GrpFSUB.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.TextBox42 = CType(Me.GrpFSUB.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.lblTITLE_KOSU_SUB = CType(Me.GrpFSUB.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblTITLE_DKEI_SUB = CType(Me.GrpFSUB.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblTITLE_UKEI_SUB = CType(Me.GrpFSUB.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblZEN_TANA_UKEI_SUB = CType(Me.GrpFSUB.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.lblSIIRE_UKEI_SUB = CType(Me.GrpFSUB.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.TextBox39 = CType(Me.GrpFSUB.Controls(10), DataDynamics.ActiveReports.TextBox)
        Me.TextBox38 = CType(Me.GrpFSUB.Controls(11), DataDynamics.ActiveReports.TextBox)
        Me.lblIDOFURI_UKEI_SUB = CType(Me.GrpFSUB.Controls(12), DataDynamics.ActiveReports.TextBox)
        Me.TextBox36 = CType(Me.GrpFSUB.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.TextBox35 = CType(Me.GrpFSUB.Controls(14), DataDynamics.ActiveReports.TextBox)
        Me.lblCOST_RATE_SUB = CType(Me.GrpFSUB.Controls(15), DataDynamics.ActiveReports.TextBox)
        Me.TextBox33 = CType(Me.GrpFSUB.Controls(16), DataDynamics.ActiveReports.TextBox)
        Me.lblURI_DKEI_SUB = CType(Me.GrpFSUB.Controls(17), DataDynamics.ActiveReports.TextBox)
        Me.lblURI_UKEI_SUB = CType(Me.GrpFSUB.Controls(18), DataDynamics.ActiveReports.TextBox)
        Me.TextBox30 = CType(Me.GrpFSUB.Controls(19), DataDynamics.ActiveReports.TextBox)
        Me.lblKEISAN_UKEI_SUB = CType(Me.GrpFSUB.Controls(20), DataDynamics.ActiveReports.TextBox)
        Me.TextBox13 = CType(Me.GrpFSUB.Controls(21), DataDynamics.ActiveReports.TextBox)
        Me.TextBox12 = CType(Me.GrpFSUB.Controls(22), DataDynamics.ActiveReports.TextBox)
        Me.lblZITU_UKEI_SUB = CType(Me.GrpFSUB.Controls(23), DataDynamics.ActiveReports.TextBox)
        Me.TextBox7 = CType(Me.GrpFSUB.Controls(24), DataDynamics.ActiveReports.TextBox)
        Me.lblLOSUU_UKEI_SUB = CType(Me.GrpFSUB.Controls(25), DataDynamics.ActiveReports.TextBox)
        Me.TextBox = CType(Me.GrpFSUB.Controls(26), DataDynamics.ActiveReports.TextBox)
        Me.lblSUB_TOTAL_NM = CType(Me.GrpFSUB.Controls(27), DataDynamics.ActiveReports.Label)
        Me.Line2 = CType(Me.GrpFSUB.Controls(28), DataDynamics.ActiveReports.Line)
        Me.lblSORIRITU_Sub = CType(Me.GrpFSUB.Controls(29), DataDynamics.ActiveReports.Label)
        ' txtBSORI is the subtotal of SORI. The subtotal margin rate divides this value, not the
        ' URI difference, by subtotal retail sales.
        Me.txtBSORI = CType(Me.GrpFSUB.Controls(30), DataDynamics.ActiveReports.TextBox)
        Me.txtSTOTAL_DKEIS = CType(Me.GrpFSUB.Controls(31), DataDynamics.ActiveReports.TextBox)
        Me.txtSTOTAL_UKEIS = CType(Me.GrpFSUB.Controls(32), DataDynamics.ActiveReports.TextBox)
        ' GrpFTENPO_Format reads txtSTOTAL_DKEIT, txtSTOTAL_UKEIT, lblURI_UKEI_TENPO,
        ' lblURI_DKEI_TENPO and txtTSORI. It writes lblCOST_RATE_TENPO and lblSORIRITU_Tenpo.
        Me.TextBox28 = CType(Me.GrpFTENPO.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.TextBox3 = CType(Me.GrpFTENPO.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblTITLE_KOSU_TENPO = CType(Me.GrpFTENPO.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblTITLE_DKEI_TENPO = CType(Me.GrpFTENPO.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblTITLE_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblZEN_TANA_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.lblSIIRE_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.TextBox6 = CType(Me.GrpFTENPO.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.TextBox9 = CType(Me.GrpFTENPO.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.lblIDOFURI_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.TextBox15 = CType(Me.GrpFTENPO.Controls(10), DataDynamics.ActiveReports.TextBox)
        Me.TextBox16 = CType(Me.GrpFTENPO.Controls(11), DataDynamics.ActiveReports.TextBox)
        Me.lblCOST_RATE_TENPO = CType(Me.GrpFTENPO.Controls(12), DataDynamics.ActiveReports.TextBox)
        Me.TextBox18 = CType(Me.GrpFTENPO.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.lblURI_DKEI_TENPO = CType(Me.GrpFTENPO.Controls(14), DataDynamics.ActiveReports.TextBox)
        Me.lblURI_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(15), DataDynamics.ActiveReports.TextBox)
        Me.TextBox22 = CType(Me.GrpFTENPO.Controls(16), DataDynamics.ActiveReports.TextBox)
        Me.lblKEISAN_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(17), DataDynamics.ActiveReports.TextBox)
        Me.TextBox24 = CType(Me.GrpFTENPO.Controls(18), DataDynamics.ActiveReports.TextBox)
        Me.TextBox25 = CType(Me.GrpFTENPO.Controls(19), DataDynamics.ActiveReports.TextBox)
        Me.lblZITU_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(20), DataDynamics.ActiveReports.TextBox)
        Me.TextBox27 = CType(Me.GrpFTENPO.Controls(21), DataDynamics.ActiveReports.TextBox)
        Me.lblLOSUU_UKEI_TENPO = CType(Me.GrpFTENPO.Controls(22), DataDynamics.ActiveReports.TextBox)
        Me.TextBox21 = CType(Me.GrpFTENPO.Controls(23), DataDynamics.ActiveReports.TextBox)
        Me.TextBox4 = CType(Me.GrpFTENPO.Controls(24), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.GrpFTENPO.Controls(25), DataDynamics.ActiveReports.Label)
        Me.Line = CType(Me.GrpFTENPO.Controls(26), DataDynamics.ActiveReports.Line)
        Me.Line3 = CType(Me.GrpFTENPO.Controls(27), DataDynamics.ActiveReports.Line)
        Me.lblSORIRITU_Tenpo = CType(Me.GrpFTENPO.Controls(28), DataDynamics.ActiveReports.Label)
        Me.txtTSORI = CType(Me.GrpFTENPO.Controls(29), DataDynamics.ActiveReports.TextBox)
        Me.txtSTOTAL_DKEIT = CType(Me.GrpFTENPO.Controls(30), DataDynamics.ActiveReports.TextBox)
        Me.txtSTOTAL_UKEIT = CType(Me.GrpFTENPO.Controls(31), DataDynamics.ActiveReports.TextBox)
    End Sub

#End Region

    ''' <summary>
    ''' イベント クラス：RptMT0713_Out
    ''' イベント名　：DataInitialize
    ''' </summary>
    ''' <param name="sender">コントロールを所有するセクション</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub RptMt0713_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        ' The cost-rate heading and the three cost-rate boxes are first made visible here. This
        ' leaves the display-mode block further down as the only place that hides them, whatever
        ' state the layout file stores.
        lblH6.Visible = True

        '締処理区分が毎日の時、ページに関するラベルを非表示にする。
        lblCOST_RATE.Visible = True
        lblCOST_RATE_SUB.Visible = True
        lblCOST_RATE_TENPO.Visible = True

        ' When the total-page option is 1, the page number and its caption are hidden, the
        ' total-page caption is moved left to 9.66, and the total box runs its count over the
        ' whole report.
        If gintIniTotalPage = 1 Then
            Label6.Left = 9.66
            txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            txtPage.Visible = False
            Label5.Visible = False
        End If

        '検索条件設定処理
        sub検索条件設定処理()

        '小計のタイトル名を設定する
        If gintRbnFlag1 = 1 Then
            ' The subtotal caption is the fifth heading of header set 4. It is set only for
            ' grouping choice 1, which is also the only choice that shows the subtotal footer.
            lblSUB_TOTAL.Text = gudt帳票ヘッダー項目Data(4).mstrHeaderNm5
        End If

        ' Display mode 0 shrinks the detail and footer sections to a single value row, hides
        ' every cost-side and rate control, and retitles the remaining row "売価". The DKEI text
        ' boxes stay visible and hold retail values.
        If gintIni下代表示 = 0 Then
            ' The heights use the report's layout unit. They shrink each band to the single cost
            ' row that stays visible in this mode. With taller values, the hidden retail rows
            ' would leave blank space under every detail, subtotal and store row.
            Detail.Height = 0.349
            GrpFSUB.Height = 0.45
            GrpFTENPO.Height = 0.45

            lblH6.Visible = False
            lblCOST_RATE.Visible = False
            lblCOST_RATE_SUB.Visible = False
            lblCOST_RATE_TENPO.Visible = False

            ' Hiding the retail (UKEI) rows does not stop FetchData from filling their fields.
            ' Detail_Format and the footers still read lblURI_UKEI and the URI_UKEI totals as the
            ' divisor for the margin rate.
            lblTITLE_UKEI.Visible = False
            lblZEN_TANA_UKEI.Visible = False
            lblSIIRE_UKEI.Visible = False
            lblIDOFURI_UKEI.Visible = False
            lblURI_UKEI.Visible = False
            lblKEISAN_UKEI.Visible = False
            lblZITU_UKEI.Visible = False
            lblLOSUU_UKEI.Visible = False
            lblTITLE_UKEI_SUB.Visible = False
            lblZEN_TANA_UKEI_SUB.Visible = False
            lblSIIRE_UKEI_SUB.Visible = False
            lblIDOFURI_UKEI_SUB.Visible = False
            lblURI_UKEI_SUB.Visible = False
            lblKEISAN_UKEI_SUB.Visible = False
            lblZITU_UKEI_SUB.Visible = False
            lblLOSUU_UKEI_SUB.Visible = False
            lblTITLE_UKEI_TENPO.Visible = False
            lblZEN_TANA_UKEI_TENPO.Visible = False
            lblSIIRE_UKEI_TENPO.Visible = False
            lblIDOFURI_UKEI_TENPO.Visible = False
            lblURI_UKEI_TENPO.Visible = False
            lblKEISAN_UKEI_TENPO.Visible = False
            lblZITU_UKEI_TENPO.Visible = False
            lblLOSUU_UKEI_TENPO.Visible = False

            ' In this mode the cost row is reused for retail values. FetchData writes the UKEI
            ' columns into the DKEI fields, so the row title is changed to 売価 to match.
            lblTITLE_DKEI.Text = "売価"
            lblTITLE_DKEI_SUB.Text = "売価"
            lblTITLE_DKEI_TENPO.Text = "売価"
            ' Only the margin heading, labels and boxes are hidden. The Format handlers still
            ' compute and assign the rate text, so that part of the code runs in both modes.
            lblH11.Visible = False
            lblSoriRITU.Visible = False
            lblSORIRITU_Sub.Visible = False
            lblSORIRITU_Tenpo.Visible = False
            lblSORI.Visible = False
            txtBSORI.Visible = False
            txtTSORI.Visible = False
        End If
        ' The subtotal footer is shown only for the first grouping choice and hidden otherwise.
        If gintRbnFlag1 = 1 Then
            GrpFSUB.Visible = True
        Else
            GrpFSUB.Visible = False
        End If
        ' The store footer is shown for every grouping choice, unlike the subtotal footer above
        ' it.
        GrpFTENPO.Visible = True

        'フィールドの宣言、追加
        Me.Fields.Add("PGMID")
        ' Each field name is declared before the first FetchData call. PGMID, VER, SEQ and DATE
        ' are set once below, and FetchData does not write them, so they keep the same value on
        ' every row.
        Me.Fields.Add("VER")
        Me.Fields.Add("SEQ")
        Me.Fields.Add("DATE")
        Me.Fields.Add("TITLE")
        Me.Fields.Add("TENPO")
        Me.Fields.Add("TENPOCD")
        Me.Fields.Add("TENPONM")
        Me.Fields.Add("SUB_CD")
        Me.Fields.Add("CD")
        Me.Fields.Add("NM")
        Me.Fields.Add("ZEN_TANA_UKEI")
        Me.Fields.Add("ZEN_TANA_DKEI")
        Me.Fields.Add("ZEN_TANA_KOSU")
        Me.Fields.Add("SIIRE_UKEI")
        Me.Fields.Add("SIIRE_DKEI")
        Me.Fields.Add("SIIRE_KOSU")
        Me.Fields.Add("IDOFURI_UKEI")
        Me.Fields.Add("IDOFURI_DKEI")
        Me.Fields.Add("IDOFURI_KOSU")
        Me.Fields.Add("COST_RATE")
        Me.Fields.Add("URI_UKEI")
        Me.Fields.Add("URI_DKEI")
        Me.Fields.Add("URI_KOSU")
        Me.Fields.Add("KEISAN_UKEI")
        Me.Fields.Add("KEISAN_DKEI")
        Me.Fields.Add("KEISAN_KOSU")
        Me.Fields.Add("ZITU_UKEI")
        Me.Fields.Add("ZITU_DKEI")
        Me.Fields.Add("ZITU_KOSU")
        Me.Fields.Add("LOSUU_UKEI")
        Me.Fields.Add("LOSUU_DKEI")
        Me.Fields.Add("LOSUU_KOSU")
        Me.Fields.Add("SUB_TOTAL_CD")
        Me.Fields.Add("SUB_TOTAL_NM")
        Me.Fields.Add("SORI")
        Me.Fields.Add("STOTAL_UKEI")
        Me.Fields.Add("STOTAL_DKEI")

        '初期処理
        mintStripe = 0
        ' The stripe count set to 0 on the line above makes the first detail row, at even count 0,
        ' print White. The page and line counters and the one-line flag are also reset here, so
        ' they start afresh each time the report runs.
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True
        ' The program ID and version come from module-level values, and they print on each page
        ' through the page header fields.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The sequence number is printed without separators. For example, 42 prints "42".
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' The colons in this pattern are time-separator specifiers, so they print as the
        ' current culture's separator. The other characters are copied as literals.
        Fields("DATE").Value = Format(Now(), "印字日時 : yyyy年MM月dd日 HH:mm:ss")


        'データ件数を設定
        gcntFP.mcntFPintPbar(0) = mintDitailMax

    End Sub

    ''' <summary>
    ''' イベント クラス：RptMT0713_Out
    ''' イベント名　：FetchData
    ''' </summary>
    ''' <param name="sender">コントロールを所有するセクション</param>
    ''' <param name="eArgs">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub RptMt0713_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData

        '--------------------------- 宣言
        '店舗名称取得用フィールド
        Dim mrowENT As DataRow
        '配列変数宣言
        Dim objKEY() As Object

        ' Rows.Find takes an object array holding one value per primary-key column. A single store
        ' code therefore needs this one-element array, which is rebuilt on every fetch.
        objKEY = New Object(0) {}

        '最終行判定
        If mintI > mintDitailMax - 1 Then
            ' mintDitailMax was read from gdtbMain.Rows.Count when the report object was
            ' created, so gdtbMain must be filled before New is called. An empty table ends
            ' the report on the first fetch with no detail rows.
            eArgs.EOF = True
            Exit Sub
        End If

        ' The store name is cleared on every row, so that a failed lookup below does not carry
        ' over the previous row's name.
        Fields("TENPONM").Value = ""

        ' mintI is the cursor into gdtbMain. It is raised by one at the end of this block, so each
        ' FetchData call consumes exactly one table row, in table order. Grouping depends on that
        ' order, so rows of one store and one subtotal group must be adjacent in gdtbMain.
        With gdtbMain.Rows(mintI)

            'タイトル名設定
            Fields("TITLE").Value = gHeaderTitle '印刷タイトル

            '------------------- 店舗名称設定処理

            Fields("TENPO").Value = .Item("TENPO")
            ' TENPO 99999 marks the all-store total row. It prints with no store code and the
            ' fixed total name. TENPO must be a non-null number for CInt.
            If CInt(.Item("TENPO")) = 99999 Then
                ' An empty store code keeps the all-store total row from showing 99999. The
                ' leading space in the name is kept as part of the printed text.
                Fields("TENPOCD").Value = ""
                Fields("TENPONM").Value = " 全店合計"
            Else
                ' The pattern ####0 prints the code with no separators or padding. For example,
                ' store 12 prints "12" and store 1234 prints "1234".
                Fields("TENPOCD").Value = Format(.Item("TENPO"), "####0")
                '-- 店舗範囲より取得
                objKEY(0) = CInt(.Item("TENPO"))
                ' Rows.Find needs a primary key on gdtbTenpo and matches the key against the
                ' integer store code.
                mrowENT = gFrmプリント範囲.gdtbTenpo.Rows.Find(objKEY)
                ' When the store code is not in the print-range table, the name comes from
                ' message 87. If that message cannot be read, the name stays empty.
                If mrowENT Is Nothing Then
                    ' Only when FncGET_MSG returns True is mstrMsg_1 used as the store name.
                    ' Otherwise the empty name set at the start of this fetch stays in place.
                    With gobjCommDB
                        If .FncGET_MSG(87, 87) = True Then
                            Fields("TENPONM").Value = .mstrMsg_1
                        End If
                    End With
                Else
                    ' ToString turns a DBNull name into an empty string, so a found store with no
                    ' name prints blank rather than failing.
                    Fields("TENPONM").Value = mrowENT.Item("NM").ToString
                End If
            End If

            ' CD must be numeric for CInt. For example, 7 prints "7". CStr and CDec of a null
            ' column throw, so every column read in this block must be non-null.
            Fields("CD").Value = Format(CInt(.Item("CD")), "###0")
            ' GRUP feeds SUB_CD, which appears as the 分類 part of the bookmark. NAME feeds NM, the
            ' row's printed name. CStr of a DBNull value throws, so both columns must hold values.
            Fields("SUB_CD").Value = CStr(.Item("GRUP"))
            Fields("NM").Value = CStr(.Item("NAME"))

            '売価
            If gintIni下代表示 = 0 Then
                ' "##,###,###,##0" groups by thousands and always prints at least one digit.
                ' For example, 1234567 prints "1,234,567" and 0 prints "0".
                Fields("ZEN_TANA_DKEI").Value = Format(CDec(.Item("Z_UKEI")), "##,###,###,##0")
                ' In this branch every DKEI display field takes its matching UKEI column. For
                ' example, with S_UKEI 300000 the purchase row prints "300,000" in the cost
                ' position.
                Fields("SIIRE_DKEI").Value = Format(CDec(.Item("S_UKEI")), "##,###,###,##0")
                Fields("IDOFURI_DKEI").Value = Format(CDec(.Item("I_UKEI")), "##,###,###,##0")
                Fields("URI_DKEI").Value = Format(CDec(.Item("U_UKEI")), "##,###,###,##0")
                Fields("KEISAN_DKEI").Value = Format(CDec(.Item("TY_UKEI")), "##,###,###,##0")
                Fields("ZITU_DKEI").Value = Format(CDec(.Item("TA_UKEI")), "##,###,###,##0")
                ' Loss is actual minus calculated, so a shortage prints negative. For example,
                ' 95 - 100 prints "-5".
                Fields("LOSUU_DKEI").Value = Format(CDec(.Item("TA_UKEI")) - CDec(.Item("TY_UKEI")), "##,###,###,##0")
            Else
                ' In cost-display mode the DKEI fields take the DKEI columns, so each figure
                ' prints on the cost row. For example, I_DKEI -2500 prints "-2,500", because the
                ' minus sign comes before the grouped digits.
                Fields("ZEN_TANA_DKEI").Value = Format(CDec(.Item("Z_DKEI")), "##,###,###,##0")
                Fields("SIIRE_DKEI").Value = Format(CDec(.Item("S_DKEI")), "##,###,###,##0")
                Fields("IDOFURI_DKEI").Value = Format(CDec(.Item("I_DKEI")), "##,###,###,##0")
                Fields("URI_DKEI").Value = Format(CDec(.Item("U_DKEI")), "##,###,###,##0")
                Fields("KEISAN_DKEI").Value = Format(CDec(.Item("TY_DKEI")), "##,###,###,##0")
                Fields("ZITU_DKEI").Value = Format(CDec(.Item("TA_DKEI")), "##,###,###,##0")
                ' The cost loss follows the same actual-minus-calculated rule as the retail loss.
                ' For example, TA_DKEI 880 and TY_DKEI 900 print "-20".
                Fields("LOSUU_DKEI").Value = Format(CDec(.Item("TA_DKEI")) - CDec(.Item("TY_DKEI")), "##,###,###,##0")
            End If


            ' The UKEI and KOSU fields are written in both display modes. In mode 0 their controls
            ' are hidden, but URI_UKEI must still be set, because Detail_Format divides by
            ' lblURI_UKEI and CDec of blank text throws.
            Fields("ZEN_TANA_UKEI").Value = Format(CDec(.Item("Z_UKEI")), "##,###,###,##0")
            Fields("ZEN_TANA_KOSU").Value = Format(CDec(.Item("Z_KOSU")), "##,###,###,##0")
            Fields("SIIRE_UKEI").Value = Format(CDec(.Item("S_UKEI")), "##,###,###,##0")
            Fields("SIIRE_KOSU").Value = Format(CDec(.Item("S_KOSU")), "##,###,###,##0")
            Fields("IDOFURI_UKEI").Value = Format(CDec(.Item("I_UKEI")), "##,###,###,##0")
            Fields("IDOFURI_KOSU").Value = Format(CDec(.Item("I_KOSU")), "##,###,###,##0")

            ' STOTAL is opening plus purchases plus transfers. It is always built from the
            ' cost columns, even when the DKEI display fields carry retail values. For
            ' example, 100 + 300 + 50 = 450, printed as "450".
            Fields("STOTAL_DKEI").Value = Format(CDec(.Item("Z_DKEI")) + CDec(.Item("S_DKEI")) + CDec(.Item("I_DKEI")), "#,##0")
            ' STOTAL uses the shorter #,##0 pattern, which CDec in Detail_Format reads back to the
            ' same number. For example, 1234 prints "1,234" and reads back as 1234.
            Fields("STOTAL_UKEI").Value = Format(CDec(.Item("Z_UKEI")) + CDec(.Item("S_UKEI")) + CDec(.Item("I_UKEI")), "#,##0")

            ' URI_UKEI is the divisor of the row's margin rate in Detail_Format. A zero here
            ' leaves that rate blank.
            Fields("URI_UKEI").Value = Format(CDec(.Item("U_UKEI")), "##,###,###,##0")
            Fields("URI_KOSU").Value = Format(CDec(.Item("U_KOSU")), "##,###,###,##0")

            Fields("KEISAN_UKEI").Value = Format(CDec(.Item("TY_UKEI")), "##,###,###,##0")
            Fields("KEISAN_KOSU").Value = Format(CDec(.Item("TY_KOSU")), "##,###,###,##0")
            Fields("ZITU_UKEI").Value = Format(CDec(.Item("TA_UKEI")), "##,###,###,##0")
            Fields("ZITU_KOSU").Value = Format(CDec(.Item("TA_KOSU")), "##,###,###,##0")
            ' The retail loss is actual retail minus calculated retail. For example, 1,200 - 1,250
            ' prints "-50".
            Fields("LOSUU_UKEI").Value = Format(CDec(.Item("TA_UKEI")) - CDec(.Item("TY_UKEI")), "##,###,###,##0")
            ' The quantity loss is worked out the same way. For example, 48 counted against 50
            ' calculated prints "-2".
            Fields("LOSUU_KOSU").Value = Format(CDec(.Item("TA_KOSU")) - CDec(.Item("TY_KOSU")), "##,###,###,##0")

            ' gint粗利率タイプ chooses between two margin formulas. Only SORI holds the result, and
            ' Detail_Format derives the printed rate from it, so both the amount and the rate
            ' follow the same choice.
            If gint粗利率タイプ = 0 Then
                ' With margin type 0, the margin is simply sales at retail minus sales at
                ' cost. For example, 500 - 330 = 170.
                Fields("SORI").Value = Format(CDec(.Item("U_UKEI")) - CDec(.Item("U_DKEI")), "#,##0")
            Else
                ' This is retail sales minus the cost of goods moved out: opening cost plus
                ' purchase cost plus transfer cost, less actual closing cost. For example, 500
                ' - (100 + 300 + 50 - 120) = 170.
                Fields("SORI").Value = Format(CDec(.Item("U_UKEI")) - (CDec(.Item("Z_DKEI")) + CDec(.Item("S_DKEI")) + CDec(.Item("I_DKEI")) - CDec(.Item("TA_DKEI"))), "#,##0")
            End If
            '行数増加
            mintI = mintI + 1
            'バーの値を加算
            gcntFP.mcntFPintPbar(1) = mintI

            '合計の件数分の時、
            gcntFP.cntsubFP_Disp(6)
            '次レコードへ
            eArgs.EOF = False

        End With

    End Sub

    ''' <summary>
    ''' Runs for each detail row after its fields are bound. The rates are worked out here from
    ''' the formatted text of the controls, because FetchData stores only strings.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        Dim mdecSori As Decimal
        Dim mdecUri_Ukei As Decimal

        mdecSori = CDec(lblURI_UKEI.Text) - CDec(lblURI_DKEI.Text)
        ' The divisor is always retail sales (URI_UKEI), including when the retail rows are
        ' hidden. CDec parses the text that Format wrote under the same culture, so the group
        ' separators read back, but blank text would throw.
        mdecUri_Ukei = CDec(lblURI_UKEI.Text)

        ' The margin amount is taken from the SORI field, so the rate follows whichever margin
        ' formula FetchData chose through gint粗利率タイプ. For example, SORI 170 over retail sales
        ' 500 prints "34.00%", and SORI -50 over 500 prints "-10.00%".
        mdecSori = CDec(lblSORI.Text)
        ' The rate is left blank when either value is zero, which also keeps the division from
        ' failing on zero sales.
        If mdecSori = 0 Or mdecUri_Ukei = 0 Then
            ' A blank rate is printed both for zero margin and for zero sales. For example, SORI 0
            ' over 500 prints blank rather than "0.00%".
            lblSoriRITU.Text = ""
        Else
            ' The pattern #0.00% multiplies by 100 and keeps two decimals. For example, 1 / 3
            ' prints "33.33%", and 2 / 500 prints "0.40%".
            lblSoriRITU.Text = Format(mdecSori / mdecUri_Ukei, "#0.00%")
        End If
        '粗利率計算　計算後、フィールドにセットしている為、フィールドから取得する。
        Dim mdecDKEI As Decimal
        Dim mdecUKEI As Decimal

        '売価
        If gintIni下代表示 <> 0 Then
            ' The cost rate is the STOTAL cost over the STOTAL retail. For example, 450 / 600
            ' prints "75.00%". It is computed only in cost-display mode, and a zero or
            ' negative total on either side leaves it blank.
            mdecDKEI = CDec(lblSTOTAL_DKEI.Text)
            mdecUKEI = CDec(lblSTOTAL_UKEI.Text)
            If mdecDKEI <= 0 Or mdecUKEI <= 0 Then
                lblCOST_RATE.Text = ""
            Else
                ' A cost above retail gives a rate above 100. For example, 700 / 600 prints
                ' "116.67%".
                lblCOST_RATE.Text = Format(mdecDKEI / mdecUKEI, "####0.00%")
            End If
        End If
        ' The two grouping flags are tested in order, so flag 1 decides the bookmark shape when
        ' both are set.
        If gintRbnFlag1 = 1 Then
            ' The backslash splits the bookmark into tree levels. In the classification layout
            ' these are store, then classification, then department. In the maker layout, on
            ' the next branch, they are store, then maker. When neither flag is 1, no bookmark
            ' is added.
            Detail.AddBookmark("(店舗：" & Me.lblTENPO.Text & ")" & Me.lblTENPONM.Text & "\" & "(分類：" & Me.lblSUB_CD.Text & ")" & "\" & "(部門：" & Me.lblCD.Text & ")" & Me.lblNM.Text)
        ElseIf gintRbnFlag2 = 1 Then
            ' The bookmark is built from the texts the bound labels already show. It therefore
            ' follows whatever FetchData wrote to TENPO, TENPONM, CD and NM for this row,
            ' including the empty code and total name of the all-store row.
            Detail.AddBookmark("(店舗：" & Me.lblTENPO.Text & ")" & Me.lblTENPONM.Text & "\" & "(ﾒｰｶｰ：" & Me.lblCD.Text & ")" & Me.lblNM.Text)
        End If
        ' Rows alternate White and WhiteSmoke by mintStripe. Both DataInitialize and each
        ' subtotal footer reset the count to 0.
        If mintStripe Mod 2 = 0 Then
            Me.Detail.BackColor = System.Drawing.Color.White
        Else
            Me.Detail.BackColor = System.Drawing.Color.WhiteSmoke
        End If
        ' The count is raised after the color is chosen. Counts 0, 1 and 2 therefore give White,
        ' WhiteSmoke and White for the first three rows after a reset.
        mintStripe = mintStripe + 1

    End Sub

    ''' <summary>
    ''' Runs when a subtotal group ends. It computes the subtotal cost rate and margin rate from
    ''' the footer totals.
    ''' </summary>
    Private Sub GrpFSUB_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpFSUB.Format

        Dim mdecSori As Decimal
        Dim mdecUri_Ukei As Decimal
        Dim mdecDKEI As Decimal
        Dim mdecUKEI As Decimal

        '粗利率計算　計算後、フィールドにセットしている為、フィールドから取得する。
        '売価
        If gintIni下代表示 <> 0 Then
            ' The footer reads the text of its total boxes rather than the fields, so the
            ' rates are worked out only after the group totals have been formatted. The same
            ' blank-on-zero-or-negative rule as the detail row applies.
            mdecDKEI = CDec(txtSTOTAL_DKEIS.Text)
            ' These totals are read as text, so their summary format in the layout must stay a
            ' number CDec can parse. For example, "4,500" reads back as 4500.
            mdecUKEI = CDec(txtSTOTAL_UKEIS.Text)
            If mdecDKEI <= 0 Or mdecUKEI <= 0 Then
                lblCOST_RATE_SUB.Text = ""
            Else
                ' For example, a subtotal cost of 900 over a retail total of 1,200 prints
                ' "75.00%". A cost of 0 or less leaves the box blank.
                lblCOST_RATE_SUB.Text = Format(mdecDKEI / mdecUKEI, "####0.00%")
            End If
        End If

        ' The subtotal margin rate is the subtotal SORI (txtBSORI) over the subtotal retail
        ' sales. For example, 340 / 1,000 prints "34.00%". It is blank when either value is
        ' zero.
        mdecSori = CDec(lblURI_UKEI_SUB.Text) - CDec(lblURI_DKEI_SUB.Text)
        mdecUri_Ukei = CDec(lblURI_UKEI_SUB.Text)
        ' For example, a txtBSORI of "-50" over subtotal retail sales of "1,000" prints "-5.00%".
        ' Both boxes must hold parseable text, because CDec of blank text throws.
        mdecSori = CDec(txtBSORI.Text)
        If mdecSori = 0 Or mdecUri_Ukei = 0 Then
            lblSORIRITU_Sub.Text = ""
        Else
            lblSORIRITU_Sub.Text = Format(mdecSori / mdecUri_Ukei, "#0.00%")
        End If
        ' The two subtotal decimals are zeroed here, once per closing subtotal group.
        mdecSsir_Ukei_Sub = 0
        mdecSsir_Dkei_Sub = 0
        ' Resetting the stripe counter makes the first detail row after every subtotal print
        ' white, because an even count selects White.
        mintStripe = 0
    End Sub

    ''' <summary>
    ''' Runs when a store group ends. It computes the store cost rate and margin rate from the
    ''' store totals.
    ''' </summary>
    Private Sub GrpFTENPO_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpFTENPO.Format


        '粗利率計算　計算後、フィールドにセットしている為、フィールドから取得する。
        Dim mdecSori As Decimal
        Dim mdecUri_Ukei As Decimal
        Dim mdecDKEI As Decimal
        Dim mdecUKEI As Decimal
        '売価
        If gintIni下代表示 <> 0 Then
            ' The store-level cost rate uses the store totals of STOTAL. For example, 4,500 /
            ' 6,000 prints "75.00%", and it is blank when either total is zero or negative.
            mdecDKEI = CDec(txtSTOTAL_DKEIT.Text)
            ' Both values come from the store footer's own summary boxes, so they cover only the
            ' rows of the store that has just ended.
            mdecUKEI = CDec(txtSTOTAL_UKEIT.Text)
            If mdecDKEI <= 0 Or mdecUKEI <= 0 Then
                lblCOST_RATE_TENPO.Text = ""
            Else
                ' For example, a store cost of 12,000 over a retail total of 10,000 prints
                ' "120.00%".
                lblCOST_RATE_TENPO.Text = Format(mdecDKEI / mdecUKEI, "####0.00%")
            End If
        End If

        ' The store margin rate is txtTSORI over the store's retail sales, under the same zero
        ' rule as the detail and subtotal rows.
        mdecSori = CDec(lblURI_UKEI_TENPO.Text) - CDec(lblURI_DKEI_TENPO.Text)
        mdecUri_Ukei = CDec(lblURI_UKEI_TENPO.Text)
        ' For example, a store SORI of 1,700 over store retail sales of 5,000 prints "34.00%".
        ' SORI 0 or sales 0 leaves it blank.
        mdecSori = CDec(txtTSORI.Text)
        If mdecSori = 0 Or mdecUri_Ukei = 0 Then
            lblSORIRITU_Tenpo.Text = ""
        Else
            lblSORIRITU_Tenpo.Text = Format(mdecSori / mdecUri_Ukei, "#0.00%")
        End If

        ' The two store-level decimals are zeroed here, once per closing store group.
        mdecSsir_Ukei_Tenpo = 0
        mdecSsir_Dkei_Tenpo = 0

    End Sub
    '------------------------------------------------------------------------------------------------
    ' 機能：検索条件設定処理
    ' 引数：なし
    ' 備考：
    '--------------------------------------------------------------------------------
    Private Sub sub検索条件設定処理()

        'DataTable宣言
        Dim dtbTilet As New DataTable
        ' The table is sorted by screen position (POSY), so the header lists conditions in the
        ' order they appear on the print-range form.
        Dim strSortKEY As String = " POSY "
        '行変数宣言
        Dim i As Integer

        'Title情報格納
        Call subdtbTilet_New_Set(dtbTilet)

        '条件格納処理
        i = -1
        ' i starts at -1 and is passed ByRef, so after collection it holds the index of the last
        ' stored row. For example, three stored conditions leave i at 2, and no stored condition
        ' leaves -1.
        Call Sub検索条件格納(dtbTilet, i)
        '表示順はポジションとする
        Dim dtv As DataView = dtbTilet.DefaultView
        ' Sub検索条件設定 reads rows by position with Rows(i), and a DataTable keeps insertion order
        ' even when its DefaultView is sorted. The rows are therefore copied into this empty
        ' clone in POSY order, so that the header slots follow each condition's screen
        ' position rather than the order in which the conditions were collected.
        Dim dtb As DataTable = dtbTilet.Clone
        Dim dtr As DataRowView
        ' POSY is an Integer column, so the sort is numeric. For example, positions 120, 5 and 30
        ' come out as 5, 30 and 120, not in text order.
        dtv.Sort = strSortKEY
        For Each dtr In dtv
            dtb.ImportRow(dtr.Row)
        Next

        '絞込検索条件テーブル初期化
        dtbTilet.Clear()
        ' The sorted copy replaces the collected table. Because ImportRow copies every row, i
        ' still equals the index of its last row.
        dtbTilet = dtb
        ' The table and the last index are passed on, and Sub検索条件設定 fills the header slots from
        ' row 0 up to i.
        Call Sub検索条件設定(dtbTilet, i)
        dtbTilet = Nothing

        Dim mintCount As Integer

        ' mintCount is reused as the index into gudtラジオボックス項目Data and is set again before each of
        ' the three blocks. The blocks run in the order 2, 1, 3.
        mintCount = 2

        ' Radio group 2 feeds lbl11, group 1 feeds lbl12 and group 3 feeds lbl13. The group
        ' index, the label and the type variable must stay paired.
        If gudtラジオボックス項目Data(mintCount).mintFlag = 1 Then

            ' The label is made visible only here. When the group flag is not 1, lbl11 keeps the
            ' visibility and text stored in the layout.
            lbl11.Visible = True

            ' A type outside 1 to 8 leaves the label visible with its layout text.
            Select Case gintRbn2_Type
                Case 1
                    ' The caption is the group name, two spaces, then the name of the chosen
                    ' option. For example, group "A" with option "B" gives "A  B".
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm1
                Case 2
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm2
                Case 3
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm3
                Case 4
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm4
                Case 5
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm5
                Case 6
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm6
                Case 7
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm7
                Case 8
                    lbl11.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm8
            End Select
        End If
        ' Group 1 pairs with gintRbn1_Type and lbl12. This is the same radio-group data that
        ' supplies the grouping flags used across the report.
        mintCount = 1
        '--- 表示・非表示フラグ
        If gudtラジオボックス項目Data(mintCount).mintFlag = 1 Then
            lbl12.Visible = True
            ' A type outside 1 to 8 leaves lbl12 visible with its layout text, just as for lbl11.
            Select Case gintRbn1_Type
                Case 1
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm1
                Case 2
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm2
                Case 3
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm3
                Case 4
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm4
                Case 5
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm5
                Case 6
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm6
                Case 7
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm7
                Case 8
                    lbl12.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm8

            End Select
        End If
        ' Group 3 pairs with gintRbn3_Type and lbl13.
        mintCount = 3
        If gudtラジオボックス項目Data(mintCount).mintFlag = 1 Then
            lbl13.Visible = True
            ' Types 1 to 8 pick mstrchkNm1 to mstrchkNm8. Any other value leaves lbl13 unchanged
            ' apart from being made visible.
            Select Case gintRbn3_Type
                Case 1
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm1
                Case 2
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm2
                Case 3
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm3
                Case 4
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm4
                Case 5
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm5
                Case 6
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm6
                Case 7
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm7
                Case 8
                    lbl13.Text = gudtラジオボックス項目Data(mintCount).mstrGbxNm _
                                         & Space(2) _
                                         & gudtラジオボックス項目Data(mintCount).mstrchkNm8

            End Select
        End If
        'ヘッダー情報設定
        mintCount = 1
        ' The first two header captions come from header set 4, and which pair is used depends
        ' on the grouping choice. The remaining captions come from header set 1.
        If gintRbnFlag1 = 1 Then
            ' Grouping 1 takes headings 1 and 2 of set 4, and grouping 2 takes headings 3 and 4.
            ' When neither flag is 1, lblH1 and lblH2 keep their layout captions.
            lblH1.Text = gudt帳票ヘッダー項目Data(4).mstrHeaderNm1
            lblH2.Text = gudt帳票ヘッダー項目Data(4).mstrHeaderNm2
        ElseIf gintRbnFlag2 = 1 Then
            lblH1.Text = gudt帳票ヘッダー項目Data(4).mstrHeaderNm3
            lblH2.Text = gudt帳票ヘッダー項目Data(4).mstrHeaderNm4
        End If

        ' mintCount is 1 at this point, so every caption below reads header set 1.
        lblH3.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm3
        lblH4.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm4
        lblH5.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm5
        ' Setting the text does not change visibility. In display mode 0, DataInitialize hides
        ' lblH6 after this method returns, so the caption is assigned but not printed.
        lblH6.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm6
        lblH7.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm7
        lblH8.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm8
        lblH9.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm9
        lblH10.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm10
        ' The comparison with vbNullString is true for both Nothing and an empty string, so
        ' either case falls back to the default caption.
        If gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm11 = vbNullString Then
            lblH11.Text = "粗利率"
        Else
            lblH11.Text = gudt帳票ヘッダー項目Data(mintCount).mstrHeaderNm11
        End If

    End Sub


    '------------------------------------------------------------------------------------------------
    ' 機能：条件テーブル新規設定処理
    ' 引数：dtbTilet    - 条件格納Table
    ' 備考：
    '--------------------------------------------------------------------------------
    Private Sub subdtbTilet_New_Set(ByRef dtbtitle As DataTable)

        'DataTableデータクリア
        dtbtitle.Clear()
        '列追加
        dtbtitle.Columns.Add("NAME", GetType(String))
        ' POSY is typed Integer so that the DataView sort in sub検索条件設定処理 compares positions as
        ' numbers.
        dtbtitle.Columns.Add("POSY", GetType(Integer))
        dtbtitle.Columns.Add("FROM", GetType(String))
        ' The column is named "To", while rows write "TO". Column lookup by name falls back to
        ' a case-insensitive match, so both address the same column.
        dtbtitle.Columns.Add("To", GetType(String))
        ' TOFLAG is read with CInt in Sub検索条件設定, so it must hold a number in every row.
        dtbtitle.Columns.Add("TOFLAG", GetType(Integer))
        'デフォルト値設定
        dtbtitle.Columns("NAME").DefaultValue = ""
        ' NewRow applies these defaults. A column that a case leaves unset, such as TO and TOFLAG
        ' for a single store, therefore reads as "" or 0 rather than DBNull, so CStr and CInt in
        ' Sub検索条件設定 do not fail on it.
        dtbtitle.Columns("POSY").DefaultValue = 0
        dtbtitle.Columns("FROM").DefaultValue = ""
        dtbtitle.Columns("To").DefaultValue = ""
        dtbtitle.Columns("TOFLAG").DefaultValue = 0
    End Sub
    '------------------------------------------------------------------------------------------------
    ' 機能：検索条件格納処理
    ' 引数：dtbTilet    - 条件格納Table
    '      ：intJ       - 行No.
    ' 備考：
    '--------------------------------------------------------------------------------
    Private Sub Sub検索条件格納(ByRef dtbTitle As DataTable, ByRef intJ As Integer)

        ' A new row is created for each listed condition, filled, and then added. Its POSY
        ' decides its header slot after sorting.
        Dim rowEntity As DataRow

        ' Each case adds at most the rows shown, and intJ is raised before every add. Case
        ' numbers must match the item indexes of gudt項目Data.
        For i As Integer = 1 To 28
            ' The With block is entered again for each i. Every .gudt項目Data reference reads the
            ' item settings held by the print-range form.
            With gFrmプリント範囲

                ' Indexes 24 to 28 match no case, so those items add no row whatever their flags.
                Select Case i
                    Case 1 '店舗
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Or
                                gintIni処理店舗 <> 99999 Then
                            ' A row is added when the item flag is 1 or when a single store is
                            ' processed (gintIni処理店舗 other than 99999). A single-store run
                            ' therefore lists the store even when the store item's flag is off.
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            ' Asterisks are removed from item names before printing.
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt店舗From.Text
                            ' The To value is written only for the all-store range. For a single
                            ' store, TOFLAG keeps its default 0, so only the From code prints.
                            If gintIni処理店舗 = 99999 Then
                                rowEntity("TO") = gFrmプリント範囲.txt店舗To.Text
                                rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            dtbTitle.Rows.Add(rowEntity)
                        End If
                        '-- F9,F10店舗指定
                        If .gudt項目Data(i).mintFlag = 10 Or
                            .gudt項目Data(i).mintFlag = 11 Then
                            ' Flags 10 and 11 print the fixed From text 自由選択 with no To part. If a
                            ' single store is processed and the flag is 10 or 11, both this row
                            ' and the one above are added, with the same POSY.
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = "自由選択"
                            rowEntity("TO") = ""
                            rowEntity("TOFLAG") = 0
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 2 '年月
                        ' Year-month depends on whether the form shows its label, not on the
                        ' item flag.
                        If gFrmプリント範囲.lbl年月.Visible = True Then
                            ' Year-month copies both boxes and the item's TOFLAG. The mark and the
                            ' To value still print only when that flag is 1.
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt年月From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt年月To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 3 '日付
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt日付From.Text

                            ' A date To value is printed only when the form shows the To box.
                            ' Otherwise TOFLAG stays 0 and only From appears.
                            If gFrmプリント範囲.txt日付To.Visible Then
                                rowEntity("TO") = gFrmプリント範囲.txt日付To.Text
                                rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 4 '大分類
                        ' From 大分類 onward, each case follows one pattern. Flag 1 copies the item's
                        ' From and To boxes and its TOFLAG, so the To value prints only when the
                        ' item's To flag is 1.
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt大分類From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt大分類To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 5 '分類
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt分類From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt分類To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 6 '部門
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt部門From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt部門To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If
                        '-- F9:F10店舗指定
                        If .gudt項目Data(i).mintFlag = 10 Or
                           .gudt項目Data(i).mintFlag = 11 Then
                            ' For 部門, flags 10 and 11 add a 自由選択 row instead of a range. Flag 1
                            ' and flags 10 or 11 exclude each other here, so at most one row is
                            ' added.
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = "自由選択"
                            rowEntity("TO") = ""
                            rowEntity("TOFLAG") = 0
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    ' 仕入先 has both forms: a From-To range for flag 1, and a 自由選択 row for flags 10
                    ' and 11.
                    Case 7 '仕入先
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt仕入先From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt仕入先To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If
                        '-- F9:F10店舗指定
                        If .gudt項目Data(i).mintFlag = 10 Or
                           .gudt項目Data(i).mintFlag = 11 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = "自由選択"
                            rowEntity("TO") = ""
                            rowEntity("TOFLAG") = 0
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 8 'メーカー
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txtメーカーFrom.Text
                            rowEntity("TO") = gFrmプリント範囲.txtメーカーTo.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If
                        '-- F9:F10店舗指定
                        If .gudt項目Data(i).mintFlag = 10 Or
                           .gudt項目Data(i).mintFlag = 11 Then
                            ' The メーカー free-selection row is built the same way as those of the
                            ' other items that offer flags 10 and 11.
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = "自由選択"
                            rowEntity("TO") = ""
                            rowEntity("TOFLAG") = 0
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    ' From here to 年月日４, only flag 1 adds a row. Other flag values add nothing for
                    ' these items.
                    Case 9 '商品
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt商品From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt商品To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 10 '得意先
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt得意先From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt得意先To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 11 '担当者
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt担当者From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt担当者To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 12 'クラス
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txtクラスFrom.Text
                            rowEntity("TO") = gFrmプリント範囲.txtクラスTo.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If


                    ' 委託, レポート and レジ each copy their own From and To boxes from the print-range
                    ' form.
                    Case 13 '委託
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt委託From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt委託To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 14 'レポート
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txtレポートFrom.Text
                            rowEntity("TO") = gFrmプリント範囲.txtレポートTo.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 15 'レジ
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txtレジFrom.Text
                            rowEntity("TO") = gFrmプリント範囲.txtレジTo.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 16 '品番
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt品番From.Text
                            ' The To box for 品番 is referenced as txt品番to. Visual Basic names are
                            ' not case-sensitive, so the casing does not affect the lookup.
                            rowEntity("TO") = gFrmプリント範囲.txt品番to.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 17 'カラー
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txtカラーFrom.Text
                            rowEntity("TO") = gFrmプリント範囲.txtカラーTo.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 18 'サイズ
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txtサイズFrom.Text
                            rowEntity("TO") = gFrmプリント範囲.txtサイズTo.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 19 '季節
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt季節From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt季節To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If
                        '-- F9,F10店舗指定
                        If .gudt項目Data(i).mintFlag = 10 Or
                            .gudt項目Data(i).mintFlag = 11 Then
                            ' 季節 is the last item that accepts flags 10 and 11. It adds a 自由選択 row
                            ' in the same way as 店舗, 部門, 仕入先 and メーカー.
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = "自由選択"
                            rowEntity("TO") = ""
                            rowEntity("TOFLAG") = 0
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    ' The four 年月日 items are separate conditions, each with its own position and
                    ' its own pair of boxes on the form.
                    Case 20 '年月日
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt年月日From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt年月日To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 21 '年月日２
                        '■９．締処理年月日
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt年月日２From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt年月日２To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 22 '年月日３
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt年月日３From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt年月日３To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                    Case 23 '年月日４
                        '-- 単一店舗指定時処理
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ += 1
                            rowEntity = dtbTitle.NewRow
                            rowEntity("POSY") = .gudt項目Data(i).mintPosY
                            rowEntity("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            rowEntity("FROM") = gFrmプリント範囲.txt年月日４From.Text
                            rowEntity("TO") = gFrmプリント範囲.txt年月日４To.Text
                            rowEntity("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(rowEntity)
                        End If

                End Select
            End With
        Next

    End Sub

    '------------------------------------------------------------------------------------------------
    ' 機能：画面項目設定処理(From～To結合処理は起動中に実施するからここではみ出し件数の判断のみ)
    ' 引数：dtbTitle    - 条件格納Table
    ' 　　：ByVal intmax
    '       - 条件格納Tableより設定する
    ' 備考：
    '--------------------------------------------------------------------------------
    Private Sub Sub検索条件設定(ByVal dtbTitle As DataTable, ByVal intmax As Integer)

        Dim rowArrTitle As System.Data.DataRow

        Dim i As Integer

        ' intmax is the index of the last condition row, and -1 when no condition was stored,
        ' in which case the loop body never runs. Rows are taken by position, so the table
        ' must already be in POSY order.
        For i = 0 To intmax

            ' A DataTable passed ByVal is still the same table object, because only the reference
            ' is copied. Rows(i) throws when i is past the last row, so intmax must come from the
            ' collection pass that built this table.
            rowArrTitle = dtbTitle.Rows(i)

            '項目設定
            Select Case i
                ' Only row indexes 0 to 9 have label slots (lbl1 to lbl10). Any condition
                ' sorted after the tenth position is not printed in the header.
                Case 0
                    ' The From value is always shown. The range mark and To value appear only
                    ' when TOFLAG is 1, which is why the TOFLAG default of 0 matters for rows
                    ' that never set it.
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl1Kara.Visible = True
                        lbl1To.Visible = True
                        lbl1To.Text = CStr(rowArrTitle("TO"))
                    End If
                    ' The name and From labels are made visible for every filled slot. Slots after
                    ' intmax are not touched and keep their layout visibility.
                    lbl1.Visible = True
                    lbl1From.Visible = True
                    lbl1.Text = CStr(rowArrTitle("NAME"))
                    lbl1From.Text = CStr(rowArrTitle("FROM"))

                ' Each later case repeats the first slot's logic for the next label set. For
                ' example, the second condition in POSY order fills lbl2 and lbl2From, plus
                ' lbl2Kara and lbl2To when its TOFLAG is 1.
                Case 1
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl2Kara.Visible = True
                        lbl2To.Visible = True
                        lbl2To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl2.Visible = True
                    lbl2From.Visible = True
                    lbl2.Text = CStr(rowArrTitle("NAME"))
                    lbl2From.Text = CStr(rowArrTitle("FROM"))

                Case 2
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl3Kara.Visible = True
                        lbl3To.Visible = True
                        lbl3To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl3.Visible = True
                    lbl3From.Visible = True
                    lbl3.Text = CStr(rowArrTitle("NAME"))
                    lbl3From.Text = CStr(rowArrTitle("FROM"))

                Case 3
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl4Kara.Visible = True
                        lbl4To.Visible = True
                        lbl4To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl4.Visible = True
                    lbl4From.Visible = True
                    lbl4.Text = CStr(rowArrTitle("NAME"))
                    lbl4From.Text = CStr(rowArrTitle("FROM"))

                ' For example, a fifth condition with TOFLAG 0 shows only lbl5 and lbl5From.
                ' lbl5Kara and lbl5To keep their layout visibility.
                Case 4
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl5Kara.Visible = True
                        lbl5To.Visible = True
                        lbl5To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl5.Visible = True
                    lbl5From.Visible = True
                    lbl5.Text = CStr(rowArrTitle("NAME"))
                    lbl5From.Text = CStr(rowArrTitle("FROM"))

                Case 5
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl6Kara.Visible = True
                        lbl6To.Visible = True
                        lbl6To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl6.Visible = True
                    lbl6From.Visible = True
                    lbl6.Text = CStr(rowArrTitle("NAME"))
                    lbl6From.Text = CStr(rowArrTitle("FROM"))

                Case 6
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl7Kara.Visible = True
                        lbl7To.Visible = True
                        lbl7To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl7.Visible = True
                    lbl7From.Visible = True
                    lbl7.Text = CStr(rowArrTitle("NAME"))
                    lbl7From.Text = CStr(rowArrTitle("FROM"))

                Case 7
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl8Kara.Visible = True
                        lbl8To.Visible = True
                        lbl8To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl8.Visible = True
                    lbl8From.Visible = True
                    lbl8.Text = CStr(rowArrTitle("NAME"))
                    lbl8From.Text = CStr(rowArrTitle("FROM"))

                Case 8
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl9Kara.Visible = True
                        lbl9To.Visible = True
                        lbl9To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl9.Visible = True
                    lbl9From.Visible = True
                    lbl9.Text = CStr(rowArrTitle("NAME"))
                    lbl9From.Text = CStr(rowArrTitle("FROM"))

                ' The tenth slot is the last one. A row at index 10 or higher matches no case and
                ' is skipped, even though the loop still reads it.
                Case 9
                    If CInt(rowArrTitle("TOFLAG")) = 1 Then
                        lbl10Kara.Visible = True
                        lbl10To.Visible = True
                        lbl10To.Text = CStr(rowArrTitle("TO"))
                    End If
                    lbl10.Visible = True
                    lbl10From.Visible = True
                    lbl10.Text = CStr(rowArrTitle("NAME"))
                    lbl10From.Text = CStr(rowArrTitle("FROM"))

            End Select
        Next
    End Sub


End Class
