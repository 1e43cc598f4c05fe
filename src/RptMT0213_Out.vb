' Builds a printable report of store, supplier and item rows with ActiveReports. The rows come
' from the shared table gdtbMain, and names are looked up in gdtbTenpo, gdtbSiire and gObjSYOHN.
' DataInitialize runs first: it fills the search-condition and heading labels from global
' settings, registers every bound field and sets the per-run values. FetchData is then called once
' per row: it advances the row index mintI, fills the fields through sub明細 and reports progress,
' and sets EOF once the table is used up. The Format handlers then bookmark each detail line and
' shade alternate lines, and the shading counter restarts at each supplier group header.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
''' <summary>
''' The class keeps its state between engine callbacks in private fields. The row cursor mintI and
''' the shading counter i both live for the whole run, so their starting values and the places that
''' change them matter for output order and colouring.
''' </summary>
Public Class RptMT0213_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Zero-based index of the next gdtbMain row that FetchData will read. It starts at 0 by
    ''' default and is only advanced by FetchData. It is not reset in DataInitialize, so a new
    ''' instance is what starts reading from the first row.
    ''' </summary>
    Private mintI As Integer
    ''' <summary>
    ''' Counter for alternate-line shading in Detail_Format. An even value gives a grey line and an
    ''' odd value gives no colour. GrpHSIIRE_Format sets it to 0, so within each supplier group the
    ''' lines run grey, plain, grey, and so on.
    ''' </summary>
    Private i As Integer = 1
    Private mintGyo As Integer
    Private mintDataMax As Integer
    ''' <summary>
    ''' The row count is captured in this field initializer, which runs when the constructor runs,
    ''' before InitializeReport. gdtbMain must therefore already hold its final rows when the report
    ''' is created. Rows added or removed afterwards are not reflected in the EOF test or in the
    ''' progress-bar maximum.
    ''' </summary>
    Private mintDitailMax As Integer = gdtbMain.Rows.Count
    Private mintMaxPage As Integer
    Private mintPage As Integer
    Private mbln1LinePrint As Boolean
    Private mintMESAISU As Integer

#Region " Windows フォーム デザイナによって生成されたコードです。 "

    ''' <summary>
    ''' The field initializers above, including the gdtbMain row count, run as part of this
    ''' constructor before InitializeReport loads the layout.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '  デザイナ サポートに必要な呼び出しです。
        InitializeReport()

    End Sub

    ''' <summary>
    ''' The sections are declared WithEvents so that the Handles clauses on Detail_Format and
    ''' GrpHSIIRE_Format attach when InitializeReport assigns these fields. A section left as
    ''' Nothing would raise no Format events in this class.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents GrpHGRAND As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents GrpHSIIRE As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GrpFSIIRE As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents GrpFTENPO As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    ''' <summary>
    ''' These control fields have no value until InitializeReport casts them out of the loaded
    ''' layout. Code that touches them, such as sub検索設定 and subヘッダー項目設定処理, must therefore run after
    ''' the constructor, which it does through DataInitialize.
    ''' </summary>
    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private lblH15 As DataDynamics.ActiveReports.Label
    Private lblH16 As DataDynamics.ActiveReports.Label
    Private lblH17 As DataDynamics.ActiveReports.Label
    Private lblH19 As DataDynamics.ActiveReports.Label
    Private lblH20 As DataDynamics.ActiveReports.Label
    Private lblH21 As DataDynamics.ActiveReports.Label
    Private lblH22 As DataDynamics.ActiveReports.Label
    Private lblH23 As DataDynamics.ActiveReports.Label
    Private lblH24 As DataDynamics.ActiveReports.Label
    Private lblH25 As DataDynamics.ActiveReports.Label
    Private lblH26 As DataDynamics.ActiveReports.Label
    Private lblH27 As DataDynamics.ActiveReports.Label
    Private lblH28 As DataDynamics.ActiveReports.Label
    Private lblH29 As DataDynamics.ActiveReports.Label
    Private lblH30 As DataDynamics.ActiveReports.Label
    Private lblH18 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private lblinfo As DataDynamics.ActiveReports.Label
    Private lblTENPO As DataDynamics.ActiveReports.Label
    Private lblTENPONM As DataDynamics.ActiveReports.Label
    Private lblH1 As DataDynamics.ActiveReports.Label
    Private lblH2 As DataDynamics.ActiveReports.Label
    Private lblH3 As DataDynamics.ActiveReports.Label
    Private lblH4 As DataDynamics.ActiveReports.Label
    Private lblH5 As DataDynamics.ActiveReports.Label
    Private lblH6 As DataDynamics.ActiveReports.Label
    Private lblH7 As DataDynamics.ActiveReports.Label
    Private lblH8 As DataDynamics.ActiveReports.Label
    Private lblH9 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    Private lblH11 As DataDynamics.ActiveReports.Label
    Private lblH12 As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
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
    Private lbl11 As DataDynamics.ActiveReports.Label
    Private lbl12 As DataDynamics.ActiveReports.Label
    Private lblSIIRE As DataDynamics.ActiveReports.Label
    Private lblSIIRENM As DataDynamics.ActiveReports.Label
    Private lblHAKUBN As DataDynamics.ActiveReports.Label
    Private lblJAN As DataDynamics.ActiveReports.Label
    Private lblDENP As DataDynamics.ActiveReports.Label
    Private lblJANNM As DataDynamics.ActiveReports.Label
    Private lblDKINS As DataDynamics.ActiveReports.Label
    Private lblUKINS As DataDynamics.ActiveReports.Label
    Private lblSIKOSU As DataDynamics.ActiveReports.Label
    Private lblKOSU As DataDynamics.ActiveReports.Label
    Private lblKEKOSU As DataDynamics.ActiveReports.Label
    Private lblMT0707_SEQ As DataDynamics.ActiveReports.Label
    Private lblS_DATE As DataDynamics.ActiveReports.Label
    Private lblNDATE As DataDynamics.ActiveReports.Label
    Private lblKEDKEI As DataDynamics.ActiveReports.Label
    Private Label As DataDynamics.ActiveReports.Label
    Private txtSUM_SUB_KEKOSU As DataDynamics.ActiveReports.TextBox
    Private txtSUM_SUB_KOSU As DataDynamics.ActiveReports.TextBox
    Private label12L As DataDynamics.ActiveReports.Label
    Private txtSUM_SUB_SIKOSU As DataDynamics.ActiveReports.TextBox
    Private txtSUM_SUB_KEDKEI As DataDynamics.ActiveReports.TextBox
    Private Line As DataDynamics.ActiveReports.Line
    Private txtSUM_GRAND_KEKOSU As DataDynamics.ActiveReports.TextBox
    Private txtSUM_GRAND_KOSU As DataDynamics.ActiveReports.TextBox
    Private Label2 As DataDynamics.ActiveReports.Label
    Private txtSUM_GRAND_SIKOSU As DataDynamics.ActiveReports.TextBox
    Private txtSUM_GRAND_UKEI As DataDynamics.ActiveReports.TextBox
    Private Line2 As DataDynamics.ActiveReports.Line

    'レポート デザイナで必要です
    'デザイナを使用して変更できます
    'コード エディタを使用して変更しないようにして下さい。
    Public Sub InitializeReport()
        ' Loads the section and control layout from the resource named by the string, resolved
        ' relative to this type. Everything below indexes into what this call produced.
        Me.LoadLayout(Me.GetType, "MT0213.RptMT0213_Out.rpx")
        ' Sections are fetched by name, so each string must match a section name in the loaded
        ' layout. The CType fails if a name resolves to a section of a different kind.
        Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GroupHeader1 = CType(Me.Sections("GroupHeader1"), DataDynamics.ActiveReports.GroupHeader)
        Me.GrpHGRAND = CType(Me.Sections("GrpHGRAND"), DataDynamics.ActiveReports.GroupHeader)
        Me.GrpHSIIRE = CType(Me.Sections("GrpHSIIRE"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GrpFSIIRE = CType(Me.Sections("GrpFSIIRE"), DataDynamics.ActiveReports.GroupFooter)
        Me.GrpFTENPO = CType(Me.Sections("GrpFTENPO"), DataDynamics.ActiveReports.GroupFooter)
        Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' Controls are taken by position, not by name. The order of controls inside each section
        ' of the layout must stay exactly as listed here. Reordering or inserting a control in the
        ' designer shifts every later index, giving a wrong control or an InvalidCastException.
        Me.txtHead = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblH15 = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblH16 = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblH17 = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblH19 = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblH20 = CType(Me.PageHeader.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lblH21 = CType(Me.PageHeader.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lblH22 = CType(Me.PageHeader.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lblH23 = CType(Me.PageHeader.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lblH24 = CType(Me.PageHeader.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lblH25 = CType(Me.PageHeader.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lblH26 = CType(Me.PageHeader.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lblH27 = CType(Me.PageHeader.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lblH28 = CType(Me.PageHeader.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lblH29 = CType(Me.PageHeader.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lblH30 = CType(Me.PageHeader.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lblH18 = CType(Me.PageHeader.Controls(27), DataDynamics.ActiveReports.Label)
        ' GroupHeader1 holds the column headings lblH1 to lblH14, the ten name/From/Kara/To label
        ' sets filled by sub検索設定, and lbl11 and lbl12 for the radio-button choices. Its indices
        ' run from 0 to 60.
        Me.Line1 = CType(Me.GroupHeader1.Controls(0), DataDynamics.ActiveReports.Line)
        Me.lblinfo = CType(Me.GroupHeader1.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblTENPO = CType(Me.GroupHeader1.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblTENPONM = CType(Me.GroupHeader1.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblH1 = CType(Me.GroupHeader1.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblH2 = CType(Me.GroupHeader1.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblH3 = CType(Me.GroupHeader1.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblH4 = CType(Me.GroupHeader1.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblH5 = CType(Me.GroupHeader1.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblH6 = CType(Me.GroupHeader1.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblH7 = CType(Me.GroupHeader1.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblH8 = CType(Me.GroupHeader1.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblH9 = CType(Me.GroupHeader1.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.GroupHeader1.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblH11 = CType(Me.GroupHeader1.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblH12 = CType(Me.GroupHeader1.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.GroupHeader1.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.GroupHeader1.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lbl1 = CType(Me.GroupHeader1.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lbl2 = CType(Me.GroupHeader1.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.GroupHeader1.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.GroupHeader1.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.GroupHeader1.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.GroupHeader1.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lbl1Kara = CType(Me.GroupHeader1.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lbl2Kara = CType(Me.GroupHeader1.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lbl4Kara = CType(Me.GroupHeader1.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lbl3Kara = CType(Me.GroupHeader1.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lbl1From = CType(Me.GroupHeader1.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lbl1To = CType(Me.GroupHeader1.Controls(29), DataDynamics.ActiveReports.Label)
        Me.lbl2From = CType(Me.GroupHeader1.Controls(30), DataDynamics.ActiveReports.Label)
        Me.lbl2To = CType(Me.GroupHeader1.Controls(31), DataDynamics.ActiveReports.Label)
        Me.lbl3From = CType(Me.GroupHeader1.Controls(32), DataDynamics.ActiveReports.Label)
        Me.lbl4From = CType(Me.GroupHeader1.Controls(33), DataDynamics.ActiveReports.Label)
        Me.lbl3To = CType(Me.GroupHeader1.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lbl4To = CType(Me.GroupHeader1.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lbl5Kara = CType(Me.GroupHeader1.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lbl6Kara = CType(Me.GroupHeader1.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lbl5From = CType(Me.GroupHeader1.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lbl6From = CType(Me.GroupHeader1.Controls(39), DataDynamics.ActiveReports.Label)
        Me.lbl5To = CType(Me.GroupHeader1.Controls(40), DataDynamics.ActiveReports.Label)
        Me.lbl6To = CType(Me.GroupHeader1.Controls(41), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.GroupHeader1.Controls(42), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.GroupHeader1.Controls(43), DataDynamics.ActiveReports.Label)
        Me.lbl7Kara = CType(Me.GroupHeader1.Controls(44), DataDynamics.ActiveReports.Label)
        Me.lbl8Kara = CType(Me.GroupHeader1.Controls(45), DataDynamics.ActiveReports.Label)
        Me.lbl7From = CType(Me.GroupHeader1.Controls(46), DataDynamics.ActiveReports.Label)
        Me.lbl8From = CType(Me.GroupHeader1.Controls(47), DataDynamics.ActiveReports.Label)
        Me.lbl7To = CType(Me.GroupHeader1.Controls(48), DataDynamics.ActiveReports.Label)
        Me.lbl8To = CType(Me.GroupHeader1.Controls(49), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.GroupHeader1.Controls(50), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.GroupHeader1.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lbl9Kara = CType(Me.GroupHeader1.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lbl9From = CType(Me.GroupHeader1.Controls(53), DataDynamics.ActiveReports.Label)
        Me.lbl10From = CType(Me.GroupHeader1.Controls(54), DataDynamics.ActiveReports.Label)
        Me.lbl9To = CType(Me.GroupHeader1.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lbl10To = CType(Me.GroupHeader1.Controls(56), DataDynamics.ActiveReports.Label)
        Me.lbl10Kara = CType(Me.GroupHeader1.Controls(57), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.GroupHeader1.Controls(58), DataDynamics.ActiveReports.Line)
        Me.lbl11 = CType(Me.GroupHeader1.Controls(59), DataDynamics.ActiveReports.Label)
        Me.lbl12 = CType(Me.GroupHeader1.Controls(60), DataDynamics.ActiveReports.Label)
        ' The supplier group header has three labels. GrpHSIIRE_Format uses this section's Format
        ' event to restart the shading counter.
        Me.lblSIIRE = CType(Me.GrpHSIIRE.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblSIIRENM = CType(Me.GrpHSIIRE.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblHAKUBN = CType(Me.GrpHSIIRE.Controls(2), DataDynamics.ActiveReports.Label)
        ' The detail section controls run from index 0 to 12. Detail_Format reads the text of
        ' lblDENP here together with lblTENPO and lblTENPONM from GroupHeader1 to build each
        ' bookmark.
        Me.lblJAN = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblDENP = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblJANNM = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblDKINS = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblUKINS = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblSIKOSU = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblKOSU = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblKEKOSU = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblMT0707_SEQ = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblS_DATE = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblNDATE = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblKEDKEI = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Label = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        ' The supplier group footer holds the subtotal text boxes. Their summary behaviour comes
        ' from the layout, not from code in this class.
        Me.txtSUM_SUB_KEKOSU = CType(Me.GrpFSIIRE.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtSUM_SUB_KOSU = CType(Me.GrpFSIIRE.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.label12L = CType(Me.GrpFSIIRE.Controls(2), DataDynamics.ActiveReports.Label)
        Me.txtSUM_SUB_SIKOSU = CType(Me.GrpFSIIRE.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtSUM_SUB_KEDKEI = CType(Me.GrpFSIIRE.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.Line = CType(Me.GrpFSIIRE.Controls(5), DataDynamics.ActiveReports.Line)
        ' The store group footer holds the grand-total text boxes, which are also configured only
        ' in the layout.
        Me.txtSUM_GRAND_KEKOSU = CType(Me.GrpFTENPO.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtSUM_GRAND_KOSU = CType(Me.GrpFTENPO.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.GrpFTENPO.Controls(2), DataDynamics.ActiveReports.Label)
        Me.txtSUM_GRAND_SIKOSU = CType(Me.GrpFTENPO.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtSUM_GRAND_UKEI = CType(Me.GrpFTENPO.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.Line2 = CType(Me.GrpFTENPO.Controls(5), DataDynamics.ActiveReports.Line)
    End Sub
#End Region

    ''' <summary>
    ''' The engine raises this once before the first FetchData. It adjusts the page-number display,
    ''' fills the condition and heading labels, registers every field name used later, and sets the
    ''' values that stay the same for the whole run.
    ''' </summary>
    Private Sub RptMt0213_Out_DataInitialize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.DataInitialize

        ' When gintIniTotalPage is 1, the separate page box and Label5 are hidden and Label6 is
        ' moved to a fixed left position of 9.66. txtTotalPage switches to a summary that runs
        ' over the whole report, so only one page figure is shown.
        If gintIniTotalPage = 1 Then     'Edit 2002.08.30
            Label6.Left = 9.66
            txtTotalPage.SummaryRunning = SummaryRunning.All
            txtPage.Visible = False
            Label5.Visible = False
        End If

        ' Both helpers write label text only. Running them here, after the layout is loaded but
        ' before any data is fetched, lets the headings print on the first page.
        sub検索設定()
        subヘッダー項目設定処理()

        ' Each field name must be added before it is read or written through Fields("…"). The
        ' assignments below and every FetchData and sub明細 call depend on this list. The names are
        ' presumably those the layout's DataField settings bind to.
        Fields.Add("PGMID")     'PGM-ID
        Fields.Add("VER")       'VER
        Fields.Add("DATE")      '作成日付
        Fields.Add("TITLE")     '見出し
        Fields.Add("SEQ")       'シーケンス
        Fields.Add("TENPO")     '店舗No
        Fields.Add("TENPONM")   '店舗名
        Fields.Add("SIIRE")     '仕入先コード
        Fields.Add("SIIREH")     '仕入先コード
        Fields.Add("SIIRENM")   '仕入先名
        Fields.Add("HAKUBN")    '配区
        Fields.Add("S_DATE")    '作成日
        Fields.Add("NDATE")     'ND-DATE
        Fields.Add("DENP")      '伝票
        Fields.Add("JAN")       'JANｺｰﾄﾞ
        Fields.Add("JANNM")     '商品名
        Fields.Add("DKINS")     '伝票金額
        Fields.Add("UKINS")     '売上金額
        Fields.Add("KOSU")      '個数
        Fields.Add("SIKOSU")    '仕入個数
        Fields.Add("KEKOSU")    '検収個数
        Fields.Add("KEDKEI")    '検収金額

        ' Sets the page and line counters and the one-line-print flag to their start state at the
        ' beginning of each run.
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True

        ' PGMID, VER and SEQ are fixed for the run, so they are set once here rather than per row.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The "#######0" pattern always prints at least one digit, with no separators or padding,
        ' so 0 prints as "0" and 42 prints as "42".
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")    '2002.01.10

        ' The timestamp is taken once, so every page shows the same print time.
        Fields("DATE").Value = Format(Now(), "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        ' Element 0 receives the total row count as the progress maximum. FetchData later writes
        ' the number of processed rows into element 1.
        gcntFP.mcntFPintPbar(0) = mintDitailMax

    End Sub

    ''' <summary>
    ''' Called repeatedly by the engine, once for each detail record. Each call either signals the
    ''' end through EOF or loads row mintI into the fields and moves the cursor forward by one.
    ''' </summary>
    Private Sub RptMt0213_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) _
        Handles MyBase.FetchData

        ' With 3 rows, calls with mintI equal to 0, 1 and 2 fetch data, and the fourth call (mintI
        ' = 3 > 2) ends the report. An empty table gives 0 > -1 on the first call, so no detail is
        ' printed.
        If mintI > mintDitailMax - 1 Then
            eArgs.EOF = True
            Exit Sub
        End If

        Dim mrowM_row As DataRow

        ' The local mrowM_row shadows nothing here; it only holds the current source row for this
        ' call.
        mrowM_row = gdtbMain.Rows(mintI)
        Fields("TITLE").Value = gstrTitle    '見出し

        ' TENPO is set before sub明細 so that the field is already current when the store grouping
        ' is evaluated for this record.
        Fields("TENPO").Value = mrowM_row.Item("TENPO") '店舗No

        ' Makes the detail line visible again for each record, because sub明細 may have hidden the
        ' section when gintRbnFlag2 is 2. In that mode it hides it again for every row.
        Detail.Visible = True

        ' The four quantity and amount fields are reset to 0 first. sub明細 then overwrites each of
        ' them from the row.
        Fields("KOSU").Value = 0     '個数
        Fields("SIKOSU").Value = 0     '仕入個数
        Fields("KEKOSU").Value = 0     '検収個数
        Fields("KEDKEI").Value = 0    '検収金額

        ' All other per-row fields, the name lookups and the computed quantities come from this
        ' call.
        sub明細(mrowM_row)

        ' The cursor is advanced only after the row has been loaded. The new count is pushed to
        ' the progress display, so progress reaches the total at the last row.
        mintI = mintI + 1
        gcntFP.mcntFPintPbar(1) = mintI
        gcntFP.cntsubFP_Disp(6)

        eArgs.EOF = False

    End Sub

    ''' <summary>
    ''' Copies one source row into the report fields. It formats codes, dates and amounts, computes
    ''' the quantity difference and its amount, and resolves the store, supplier and product names,
    ''' printing "未登録" when a lookup finds nothing. It writes only to Fields, to the gObjSYOHN
    ''' request slot, and to the visibility of Detail and lblH4 to lblH10.
    ''' </summary>
    Private Sub sub明細(ByVal Row_M As DataRow)
        Dim KEKOSU As Integer
        Dim KEDKEI As Integer
        Dim mlngKEY1(0) As Object
        Dim mlngKEY2(0) As Object
        Dim mblnRtn As Boolean
        Dim mrowM_row As DataRow

        Fields.Add("TENPO") '店舗No
        Fields.Add("TENPONM")

        'レコードセット -------------------------------------------

        Fields("SIIRE").Value = CStr(Row_M("SIIRE"))
        ' SIIRE and SIIREH both receive the same supplier code, so the same value is available
        ' under two field names.
        Fields("SIIREH").Value = CStr(Row_M("SIIRE"))
        Fields("HAKUBN").Value = CStr(Row_M("HAKUBN"))
        ' The "0000/00/00" pattern treats the value as an eight-digit number and inserts the
        ' separators, so 12345678 prints as "1234/56/78". Shorter values are zero-padded on the
        ' left.
        Fields("S_DATE").Value = Format(Row_M("S_DATE"), "0000/00/00")
        Fields("NDATE").Value = Format(Row_M("NDATE"), "0000/00/00")
        Fields("DENP").Value = Row_M("DENP")
        ' JAN codes print with no thousands separators, up to 14 digits.
        Fields("JAN").Value = Format(Row_M("JAN"), "#############0")

        ' TAXKUBN chooses which source columns feed the slip and sales amounts: 0 or 2 read DKIN
        ' and UKIN, and 1 reads DKINS and UKINS. Any other value sets neither field, so DKINS and
        ' UKINS keep whatever the previous row left in them.
        Select Case CInt(Row_M("TAXKUBN"))
            Case 0, 2 '外税計算
                Fields("DKINS").Value = Format(Row_M("DKIN"), "#,###,##0")    '伝票金額
                Fields("UKINS").Value = Format(Row_M("UKIN"), "#,###,##0")    '売上金額
            Case 1 '内税計算
                Fields("DKINS").Value = Format(Row_M("DKINS"), "#,###,##0")    '伝票金額
                Fields("UKINS").Value = Format(Row_M("UKINS"), "#,###,##0")    '売上金額
        End Select

        ' The quantities print with thousands separators, so 1234 prints as "1,234".
        Fields("KOSU").Value = Format(Row_M("KOSU"), "#,###,##0")     '個数
        Fields("SIKOSU").Value = Format(Row_M("SIKOSU"), "#,###,##0")     '仕入個数

        ' The difference is KOSU minus SIKOSU, computed in Decimal and then converted to Integer.
        ' For example, KOSU 10 and SIKOSU 3 give 7, and KOSU 2 and SIKOSU 5 give -3, which prints
        ' as "-3". CInt rounds fractional results and throws OverflowException outside the Integer
        ' range.
        KEKOSU = CInt(CDec(Row_M("KOSU")) - CDec(Row_M("SIKOSU")))
        Fields("KEKOSU").Value = Format(KEKOSU, "###,###,##0")     '検収個数

        ' The amount always uses the DKINS column, whatever TAXKUBN chose for display. For
        ' example, DKINS 120 times KEKOSU 7 gives 840. A product beyond the Integer range throws
        ' OverflowException.
        KEDKEI = CInt(CDec(Row_M("DKINS")) * KEKOSU)
        Fields("KEDKEI").Value = Format(KEDKEI, "###,###,##0")    '検収金額

        ' Rows.Find needs gdtbTenpo to have a primary key with one column of a type matching the
        ' Integer key. When no row matches, the store name prints as "未登録".
        mlngKEY1(0) = CInt(Row_M("TENPO"))
        mrowM_row = gdtbTenpo.Rows.Find(mlngKEY1)
        If Not mrowM_row Is Nothing Then
            Fields("TENPONM").Value = (mrowM_row.Item("NM").ToString)
        Else
            Fields("TENPONM").Value = "未登録"
        End If

        ' The supplier name is looked up the same way, with a one-element key array against
        ' gdtbSiire's primary key.
        mlngKEY2(0) = CInt(Row_M("SIIRE"))
        mrowM_row = gdtbSiire.Rows.Find(mlngKEY2)
        If Not mrowM_row Is Nothing Then
            Fields("SIIRENM").Value = (mrowM_row.Item("NM").ToString)
        Else
            Fields("SIIRENM").Value = "未登録"
        End If

        ' ReDim resets the shared request array to one empty element. The company, store and JAN
        ' code are then set in it before fnc商品_get is called, so no values carry over from the
        ' previous row.
        ReDim gObjSYOHN.mudtSYOHN(0)
        With gObjSYOHN.mudtSYOHN(0)
            .mintKAISYA = gintIni会社
            .mintTENPO = CInt(Row_M("TENPO"))
            .mlngCD = CLng(Row_M("JAN"))
        End With

        ' The product name comes from element 0 of the same array after the call. It is read only
        ' when the call returns True.
        mblnRtn = gObjSYOHN.fnc商品_get()

        If mblnRtn = True Then
            Fields("JANNM").Value = gObjSYOHN.mudtSYOHN(0).mstrNM
        Else
            Fields("JANNM").Value = "未登録"
        End If

        'ラジオボタン印字項目の印字（商品見本消えます。）
        If gintRbnFlag2 = 2 Then
            ' In this mode the detail section and headings lblH4 to lblH10 are hidden on every
            ' row, so detail lines do not print. Because FetchData sets Detail.Visible back to
            ' True first, the hiding is applied again for each record.
            Detail.Visible = False
            lblH4.Visible = False
            lblH5.Visible = False
            lblH6.Visible = False
            lblH7.Visible = False
            lblH8.Visible = False
            lblH9.Visible = False
            lblH10.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs as each detail line is laid out. It adds a bookmark entry and applies the
    ''' alternate-line background, using the shared counter i, which GrpHSIIRE_Format resets.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format
        'フォーマットイベントで行うとプレビュー時も処理されてしまう。
        Detail.AddBookmark("(" & lblTENPO.Text & ")" & lblTENPONM.Text & "\" & "(" & lblDENP.Text & ")")

        ' The counter is tested before it is incremented. After a supplier header sets i to 0, the
        ' first line is grey (0), the second plain (1) and the third grey (2). Nothing gives the
        ' colour Color.Empty, which leaves the section with no background colour.
        If i Mod 2 = 0 Then
            Detail.BackColor = Color.Gainsboro
        Else
            Detail.BackColor = Nothing
        End If

        ' The increment must come after the test, or the first line of each supplier group would
        ' print plain instead of grey.
        i = i + 1

    End Sub

    ''' <summary>
    ''' Copies the 30 heading captions from entry 1 of gudt帳票ヘッダー項目Data into lblH1 to lblH30. Only
    ''' that one entry is ever used.
    ''' </summary>
    Private Sub subヘッダー項目設定処理()

        'ヘッダーのタイトル項目を設定する
        Dim i As Integer = 1

        ' The local i declared above shadows the class field i, so this routine does not disturb
        ' the shading counter.
        lblH1.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm1
        lblH2.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm2
        lblH3.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm3
        lblH4.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm4
        lblH5.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm5
        lblH6.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm6
        lblH7.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm7
        lblH8.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm8
        lblH9.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm9
        lblH10.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm10
        lblH11.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm11
        lblH12.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm12
        lblH13.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm13
        lblH14.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm14
        lblH15.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm15
        lblH16.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm16
        lblH17.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm17
        lblH18.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm18
        lblH19.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm19
        lblH20.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm20
        lblH21.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm21
        lblH22.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm22
        lblH23.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm23
        lblH24.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm24
        lblH25.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm25
        lblH26.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm26
        lblH27.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm27
        lblH28.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm28
        lblH29.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm29
        lblH30.Text = gudt帳票ヘッダー項目Data(i).mstrHeaderNm30

    End Sub

    ''' <summary>
    ''' Fills up to ten name/From/Kara/To label sets in GroupHeader1 with the active search
    ''' conditions, and fills lbl11 and lbl12 with the chosen radio-button options. The locals i and
    ''' j shadow the class field i, so the shading counter is untouched.
    ''' </summary>
    Private Sub sub検索設定()

        Dim i As Integer
        Dim j As Integer

        ' Each entry j from 1 to 30 holds mintKey, which points at another entry. That target
        ' entry supplies the active flag, the To flag and the display name. Entry j's own
        ' mintIndex picks the label slot, and mintKey also selects the gPara基本 range and the value
        ' format.
        For i = 1 To 30
            j = i
            ' Only conditions whose target entry has mintFlag 1 are printed. The others leave
            ' their labels as the layout defines them.
            If gudt項目Data(gudt項目Data(j).mintKey).mintFlag = 1 Then
                ' Only the odd index values from 1 to 19 map to a slot: 1 goes to lbl1, 3 to lbl2,
                ' and so on, so index 2n-1 fills slot n. Any other mintIndex is ignored.
                Select Case gudt項目Data(j).mintIndex
                    Case 1
                        ' When the target entry's mintToTxtFlag is 1, the condition has an upper
                        ' bound, so the "Kara" connector and the To value are shown as well as the
                        ' From value.
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl1Kara.Visible = True
                            lbl1To.Visible = True

                            ' Keys 1, 26, 27 and 28 hold eight-digit values shown as "0000/00/00".
                            ' Key 2 holds a time shown as "00:00", so 930 prints as "09:30". Every
                            ' other key is assigned as is and converted to text implicitly.
                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl1To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl1To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                ' The raw lngTo value becomes the label text through implicit
                                ' conversion to String, with no padding or separators.
                                lbl1To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        ' The name and From labels are shown whenever the condition is active,
                        ' whether or not there is an upper bound.
                        lbl1.Visible = True
                        lbl1From.Visible = True

                        ' All asterisks are removed from the configured name before it is shown,
                        ' so "*ABC" prints as "ABC".
                        lbl1.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            ' The From value uses the same three-way format rule as the To value
                            ' above, but reads lngFrom.
                            lbl1From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl1From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl1From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    ' Slot 2 repeats the slot 1 logic exactly on the lbl2 set of labels.
                    Case 3
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl2Kara.Visible = True
                            lbl2To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl2To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl2To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl2To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl2.Visible = True
                        lbl2From.Visible = True

                        lbl2.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl2From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl2From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl2From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    ' Slots 3 to 10, for index values 5 to 19, each repeat the same logic on their
                    ' own lblN, lblNFrom, lblNKara and lblNTo labels. A change to the formatting
                    ' rule has to be made in all ten branches.
                    Case 5
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl3Kara.Visible = True
                            lbl3To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl3To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl3To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl3To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl3.Visible = True
                        lbl3From.Visible = True

                        lbl3.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl3From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl3From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl3From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    Case 7
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl4Kara.Visible = True
                            lbl4To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl4To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl4To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl4To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl4.Visible = True
                        lbl4From.Visible = True

                        lbl4.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl4From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl4From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl4From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    Case 9
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl5Kara.Visible = True
                            lbl5To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl5To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl5To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl5To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl5.Visible = True
                        lbl5From.Visible = True

                        lbl5.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl5From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl5From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl5From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If


                    Case 11
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl6Kara.Visible = True
                            lbl6To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl6To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl6To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl6To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl6.Visible = True
                        lbl6From.Visible = True

                        lbl6.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl6From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl6From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl6From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    Case 13
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl7Kara.Visible = True
                            lbl7To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl7To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl7To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl7To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl7.Visible = True
                        lbl7From.Visible = True

                        lbl7.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl7From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl7From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl7From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    Case 15
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl8Kara.Visible = True
                            lbl8To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl8To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl8To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl8To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl8.Visible = True
                        lbl8From.Visible = True

                        lbl8.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl8From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl8From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl8From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    Case 17
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl9Kara.Visible = True
                            lbl9To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl9To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl9To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl9To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl9.Visible = True
                        lbl9From.Visible = True

                        lbl9.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                        Or gudt項目Data(j).mintKey = 26 _
                        Or gudt項目Data(j).mintKey = 27 _
                        Or gudt項目Data(j).mintKey = 28 Then

                            lbl9From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl9From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl9From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                    Case 19
                        If gudt項目Data(gudt項目Data(j).mintKey).mintToTxtFlag = 1 Then

                            lbl10Kara.Visible = True
                            lbl10To.Visible = True

                            If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                                lbl10To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "0000/00/00")

                            ElseIf gudt項目Data(j).mintKey = 2 Then

                                lbl10To.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngTo, "00:00")

                            Else

                                lbl10To.Text = gPara基本(gudt項目Data(j).mintKey).lngTo

                            End If

                        End If

                        lbl10.Visible = True
                        lbl10From.Visible = True

                        lbl10.Text = Replace(gudt項目Data(gudt項目Data(j).mintKey).mstrName, "*", "")

                        If gudt項目Data(j).mintKey = 1 _
                            Or gudt項目Data(j).mintKey = 26 _
                            Or gudt項目Data(j).mintKey = 27 _
                            Or gudt項目Data(j).mintKey = 28 Then

                            lbl10From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "0000/00/00")

                        ElseIf gudt項目Data(j).mintKey = 2 Then

                            lbl10From.Text = Format(gPara基本(gudt項目Data(j).mintKey).lngFrom, "00:00")

                        Else

                            lbl10From.Text = gPara基本(gudt項目Data(j).mintKey).lngFrom

                        End If

                End Select
            End If

        Next

        'ラジオボタン

        For i = 1 To 2
            ' Entry 1 of gudtラジオボタン項目Data drives lbl11 and entry 2 drives lbl12. The loop with a
            ' Select on i simply handles the two entries in order.
            Select Case i
                Case 1
                    j = i
                    ' The label is shown only if this option group is active. Its text is the
                    ' group name, two spaces, and the option name picked by gintRbnFlag.
                    If gudtラジオボタン項目Data(j).mintFlag = 1 Then
                        lbl11.Visible = True
                        ' Both option groups use the same gintRbnFlag to choose among options 1 to
                        ' 4. Any other value leaves the label visible with its layout text
                        ' unchanged.
                        Select Case gintRbnFlag
                            Case 1
                                lbl11.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm1
                            Case 2
                                lbl11.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm2
                            Case 3
                                lbl11.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm3
                            Case 4
                                lbl11.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm4
                        End Select
                    End If
                Case 2
                    j = i
                    If gudtラジオボタン項目Data(j).mintFlag = 1 Then
                        lbl12.Visible = True
                        Select Case gintRbnFlag
                            Case 1
                                lbl12.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm1
                            Case 2
                                lbl12.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm2
                            Case 3
                                lbl12.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm3
                            Case 4
                                lbl12.Text = gudtラジオボタン項目Data(j).mstrGbxNm & Space(2) & gudtラジオボタン項目Data(j).mstrRbnNm4
                        End Select
                    End If
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Each supplier group header sets the shading counter to 0, so the first detail line under
    ''' every supplier starts grey no matter how many lines the previous group had.
    ''' </summary>
    Private Sub GrpHSIIRE_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GrpHSIIRE.Format
        i = 0
    End Sub

End Class
