Imports System.ComponentModel
Imports System.Windows.Forms
Imports BEMGARTI
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports SytaVan.CLColt
Imports SytaVan.CLDB_Array
Imports SytaVan.CLEG_Array
Imports SytaVan.CLScr_Array
Imports SytaVan.CommonNameSpace.CLCOMFunc
Imports SytaVan.CommonNameSpace.CLCOMVar
Imports SytaVan.CommonNameSpace.GlobalVar
Imports SytaVan.Constants
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTab
Imports DevExpress.XtraGrid

Partial Public Class FRM15ARTI
    Inherits SytaVan.FRM__CHIL

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tsArti = New SytaVan.NTSTabControl()
        Me.NtsTabPage3 = New SytaVan.NTSTabPage()
        Me.pnTabpag3 = New SytaVan.NTSPanel()
        Me.grPraticheEnologiche = New SytaVan.NTSGrid()
        Me.grvPraticheEnologiche = New SytaVan.NTSGridView()
        Me.pe_codart = New SytaVan.NTSGridColumn()
        Me.pe_codhhpe = New SytaVan.NTSGridColumn()
        Me.xx_deshhpe = New SytaVan.NTSGridColumn()
        Me.NtsTabPage1 = New SytaVan.NTSTabPage()
        Me.pnTabpag1 = New SytaVan.NTSPanel()
        Me.fmTipoArt = New SytaVan.NTSGroupBox()
        Me.cbAr_hhtipoart = New SytaVan.NTSComboBox()
        Me.fm15Gradi1 = New SytaVan.NTSGroupBox()
        Me.edAr_hhcodregione = New SytaVan.NTSTextBoxNum()
        Me.lbXx_hhcodregione = New SytaVan.NTSLabel()
        Me.lbAr_hhcodregione = New SytaVan.NTSLabel()
        Me.edAr_hhcodcols = New SytaVan.NTSTextBoxNum()
        Me.lbXx_hhcodcols = New SytaVan.NTSLabel()
        Me.lbAr_hhcodcols = New SytaVan.NTSLabel()
        Me.edAr_hhmetodospu = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhnaturaspu = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodconf = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodviti = New SytaVan.NTSTextBoxNum()
        Me.lbXx_hhcodviti = New SytaVan.NTSLabel()
        Me.edAr_hhcoddenom = New SytaVan.NTSTextBoxNum()
        Me.lbXx_hhcoddenom = New SytaVan.NTSLabel()
        Me.edAr_hhlitri = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhlitri = New SytaVan.NTSLabel()
        Me.lbAr_hhmetodospu = New SytaVan.NTSLabel()
        Me.lbAr_hhnaturaspu = New SytaVan.NTSLabel()
        Me.lbAr_hhcodconf = New SytaVan.NTSLabel()
        Me.lbAr_hhcodviti = New SytaVan.NTSLabel()
        Me.lbAr_hhcoddenom = New SytaVan.NTSLabel()
        Me.lbAr_hhtipovino = New SytaVan.NTSLabel()
        Me.cbAr_hhtipovino = New SytaVan.NTSComboBox()
        Me.lbAr_hhvalorizz = New SytaVan.NTSLabel()
        Me.cbAr_hhvalorizz = New SytaVan.NTSComboBox()
        Me.edAr_hhcodcont = New SytaVan.NTSTextBoxNum()
        Me.lbXx_hhcodcont = New SytaVan.NTSLabel()
        Me.lbAr_hhcodcont = New SytaVan.NTSLabel()
        Me.fmOpzioni = New SytaVan.NTSGroupBox()
        Me.ckAr_hhstampadaa = New SytaVan.NTSCheckBox()
        Me.ckAr_hhstarimb = New SytaVan.NTSCheckBox()
        Me.ckAr_hhstarmaf = New SytaVan.NTSCheckBox()
        Me.ckAr_hhstarmcr = New SytaVan.NTSCheckBox()
        Me.ckAr_hhvuoto = New SytaVan.NTSCheckBox()
        Me.fmAcciseDAA = New SytaVan.NTSGroupBox()
        Me.lbAr_hhcadd = New SytaVan.NTSLabel()
        Me.edAr_hhcadd = New SytaVan.NTSTextBoxStr()
        Me.lbAr_hhtaric = New SytaVan.NTSLabel()
        Me.edAr_hhtaric = New SytaVan.NTSTextBoxStr()
        Me.lbAr_hhcpa = New SytaVan.NTSLabel()
        Me.edAr_hhcpa = New SytaVan.NTSTextBoxStr()
        Me.lbNC = New SytaVan.NTSLabel()
        Me.lbXx_hhNC = New SytaVan.NTSLabel()
        Me.fm15Gradi3 = New SytaVan.NTSGroupBox()
        Me.edAr_hhseriedocgini = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhseriedocgfin = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhnumerodocgini = New SytaVan.NTSTextBoxNum()
        Me.edAr_hhnumerodocgfin = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhseriedocgini = New SytaVan.NTSLabel()
        Me.lbAr_hhseriedocgfin = New SytaVan.NTSLabel()
        Me.fm15Gradi2 = New SytaVan.NTSGroupBox()
        Me.cbAr_hhgruppouva = New SytaVan.NTSComboBox()
        Me.edAr_hhgradomin = New SytaVan.NTSTextBoxNum()
        Me.edAr_hhresa = New SytaVan.NTSTextBoxNum()
        Me.edAr_hhpercsupdoc = New SytaVan.NTSTextBoxNum()
        Me.edAr_hhartsupero = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhartsupero = New SytaVan.NTSLabel()
        Me.edAr_hhzonadoc = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhalboiscrizione = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhtipovinificazione = New SytaVan.NTSTextBoxStr()
        Me.lbAr_hhgradomin = New SytaVan.NTSLabel()
        Me.lbAr_hhresa = New SytaVan.NTSLabel()
        Me.lbAr_hhpercsupdoc = New SytaVan.NTSLabel()
        Me.lbAr_hhartsupero = New SytaVan.NTSLabel()
        Me.lbAr_hhzonadoc = New SytaVan.NTSLabel()
        Me.lbAr_hhalboiscrizione = New SytaVan.NTSLabel()
        Me.lbAr_hhtipovinificazione = New SytaVan.NTSLabel()
        Me.lbAr_hhgruppouva = New SytaVan.NTSLabel()
        Me.NtsTabPage2 = New SytaVan.NTSTabPage()
        Me.pnTabpag2 = New SytaVan.NTSPanel()
        Me.fm15GradiTelematico = New SytaVan.NTSGroupBox()
        Me.pnTelematicoSx = New SytaVan.NTSPanel()
        Me.edAr_hhtrattamento = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhtrattamento = New SytaVan.NTSLabel()
        Me.lbAr_hhtrattamento = New SytaVan.NTSLabel()
        Me.edAr_hhmetodoPE = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhmetodoPE = New SytaVan.NTSLabel()
        Me.lbAr_hhmetodoPE = New SytaVan.NTSLabel()
        Me.edAr_hhprovenienza = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodDOPIGP = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodclassificazione = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhattocert = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodcategoria = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhprovenienza = New SytaVan.NTSLabel()
        Me.lbAr_hhprovenienza = New SytaVan.NTSLabel()
        Me.lbXx_hhcodDOPIGP = New SytaVan.NTSLabel()
        Me.lbAr_hhcodDOPIGP = New SytaVan.NTSLabel()
        Me.lbXx_hhcodclassificazione = New SytaVan.NTSLabel()
        Me.lbAr_hhcodclassificazione = New SytaVan.NTSLabel()
        Me.lbXx_hhattocert = New SytaVan.NTSLabel()
        Me.lbAr_hhattocert = New SytaVan.NTSLabel()
        Me.lbXx_hhcodcategoria = New SytaVan.NTSLabel()
        Me.lbAr_hhcodcategoria = New SytaVan.NTSLabel()
        Me.edAr_hhcodcolore = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhcodcolore = New SytaVan.NTSLabel()
        Me.lbAr_hhcodcolore = New SytaVan.NTSLabel()
        Me.edAr_hhcodzonaviticola = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhcodzonaviticola = New SytaVan.NTSLabel()
        Me.lbAr_hhcodzonaviticola = New SytaVan.NTSLabel()
        Me.edAr_hhcodebacchus = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhcodebacchus = New SytaVan.NTSLabel()
        Me.lbAr_hhcodebacchus = New SytaVan.NTSLabel()
        Me.edAr_hhcodstatofisico = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodtenorezucchero = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodbiologico = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodvigna = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhcodsottozona = New SytaVan.NTSTextBoxStr()
        Me.lbXx_hhcodvigna = New SytaVan.NTSLabel()
        Me.lbAr_hhcodvigna = New SytaVan.NTSLabel()
        Me.lbXx_hhcodstatofisico = New SytaVan.NTSLabel()
        Me.lbAr_hhcodstatofisico = New SytaVan.NTSLabel()
        Me.lbXx_hhcodtenorezucchero = New SytaVan.NTSLabel()
        Me.lbAr_hhcodtenorezucchero = New SytaVan.NTSLabel()
        Me.lbXx_hhcodbiologico = New SytaVan.NTSLabel()
        Me.lbAr_hhcodbiologico = New SytaVan.NTSLabel()
        Me.lbXx_hhcodsottozona = New SytaVan.NTSLabel()
        Me.lbAr_hhcodsottozona = New SytaVan.NTSLabel()
        Me.pnTelematicoDx = New SytaVan.NTSPanel()
        Me.edAr_hhgginvecchiam = New SytaVan.NTSTextBoxNum()
        Me.NtsLabel2 = New SytaVan.NTSLabel()
        Me.edAr_hhgradacid = New SytaVan.NTSTextBoxNum()
        Me.lbVerificaUM = New SytaVan.NTSLabel()
        Me.edAr_hhgradalctot = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhgradalctot = New SytaVan.NTSLabel()
        Me.edAr_hhgradalc = New SytaVan.NTSTextBoxNum()
        Me.edAr_hhgradalcpot = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhgradalcpot = New SytaVan.NTSLabel()
        Me.edAr_hhannata = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhannata = New SytaVan.NTSLabel()
        Me.edAr_hhpercIGP = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhpercIGP = New SytaVan.NTSLabel()
        Me.edAr_hhaltrevarieta = New SytaVan.NTSTextBoxStr()
        Me.edAr_hhdatacertDOP = New SytaVan.NTSTextBoxData()
        Me.lbAr_hhdatacertDOP = New SytaVan.NTSLabel()
        Me.edAr_hhnumcertDOP = New SytaVan.NTSTextBoxStr()
        Me.lbAr_hhNumcertDOP = New SytaVan.NTSLabel()
        Me.edAr_hhorigineuve = New SytaVan.NTSTextBoxStr()
        Me.lbAr_hhorigineuve = New SytaVan.NTSLabel()
        Me.edAr_hhmassavolumica = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhmassavolumica = New SytaVan.NTSLabel()
        Me.edAr_hhpercannata = New SytaVan.NTSTextBoxNum()
        Me.lbAr_hhaltrevarieta = New SytaVan.NTSLabel()
        Me.NtsTabPage4 = New SytaVan.NTSTabPage()
        Me.pnTabpag4 = New SytaVan.NTSPanel()
        Me.grMenzioniTradizionali = New SytaVan.NTSGrid()
        Me.grvMenzioniTradizionali = New SytaVan.NTSGridView()
        Me.mt_codart = New SytaVan.NTSGridColumn()
        Me.mt_codhhmt = New SytaVan.NTSGridColumn()
        Me.xx_deshhmt = New SytaVan.NTSGridColumn()
        Me.NtsTabPage5 = New SytaVan.NTSTabPage()
        Me.pnTabpag5 = New SytaVan.NTSPanel()
        Me.grVarieta = New SytaVan.NTSGrid()
        Me.grvVarieta = New SytaVan.NTSGridView()
        Me.vr_codart = New SytaVan.NTSGridColumn()
        Me.vr_codhhvr = New SytaVan.NTSGridColumn()
        Me.xx_deshhvr = New SytaVan.NTSGridColumn()
        Me.vr_percentuale = New SytaVan.NTSGridColumn()
        Me.NtsTabPage6 = New SytaVan.NTSTabPage()
        Me.pnTabpag6 = New SytaVan.NTSPanel()
        Me.grPaesiProvenienza = New SytaVan.NTSGrid()
        Me.grvPaesiProvenienza = New SytaVan.NTSGridView()
        Me.pp_codart = New SytaVan.NTSGridColumn()
        Me.pp_codhhpp = New SytaVan.NTSGridColumn()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbRecordCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbRecordRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.pn15Gradi = New SytaVan.NTSPanel()
        Me.fmIdTelematico = New SytaVan.NTSGroupBox()
        Me.edAr_hhidtelematico = New SytaVan.NTSTextBoxStr()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tsArti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsArti.SuspendLayout()
        Me.NtsTabPage3.SuspendLayout()
        CType(Me.pnTabpag3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag3.SuspendLayout()
        CType(Me.grPraticheEnologiche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvPraticheEnologiche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage1.SuspendLayout()
        CType(Me.pnTabpag1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag1.SuspendLayout()
        CType(Me.fmTipoArt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmTipoArt.SuspendLayout()
        CType(Me.cbAr_hhtipoart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fm15Gradi1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fm15Gradi1.SuspendLayout()
        CType(Me.edAr_hhcodregione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodcols.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhmetodospu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhnaturaspu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodconf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodviti.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcoddenom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhlitri.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAr_hhtipovino.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAr_hhvalorizz.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodcont.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmOpzioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmOpzioni.SuspendLayout()
        CType(Me.ckAr_hhstampadaa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAr_hhstarimb.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAr_hhstarmaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAr_hhstarmcr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAr_hhvuoto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmAcciseDAA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmAcciseDAA.SuspendLayout()
        CType(Me.edAr_hhcadd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhtaric.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcpa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fm15Gradi3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fm15Gradi3.SuspendLayout()
        CType(Me.edAr_hhseriedocgini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhseriedocgfin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhnumerodocgini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhnumerodocgfin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fm15Gradi2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fm15Gradi2.SuspendLayout()
        CType(Me.cbAr_hhgruppouva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhgradomin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhresa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhpercsupdoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhartsupero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhzonadoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhalboiscrizione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhtipovinificazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage2.SuspendLayout()
        CType(Me.pnTabpag2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag2.SuspendLayout()
        CType(Me.fm15GradiTelematico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fm15GradiTelematico.SuspendLayout()
        CType(Me.pnTelematicoSx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTelematicoSx.SuspendLayout()
        CType(Me.edAr_hhtrattamento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhmetodoPE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhprovenienza.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodDOPIGP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodclassificazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhattocert.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodcategoria.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodcolore.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodzonaviticola.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodebacchus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodstatofisico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodtenorezucchero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodbiologico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodvigna.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhcodsottozona.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnTelematicoDx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTelematicoDx.SuspendLayout()
        CType(Me.edAr_hhgginvecchiam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhgradacid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhgradalctot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhgradalc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhgradalcpot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhannata.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhpercIGP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhaltrevarieta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhdatacertDOP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhnumcertDOP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhorigineuve.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhmassavolumica.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAr_hhpercannata.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage4.SuspendLayout()
        CType(Me.pnTabpag4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag4.SuspendLayout()
        CType(Me.grMenzioniTradizionali, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvMenzioniTradizionali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage5.SuspendLayout()
        CType(Me.pnTabpag5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag5.SuspendLayout()
        CType(Me.grVarieta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVarieta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage6.SuspendLayout()
        CType(Me.pnTabpag6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabpag6.SuspendLayout()
        CType(Me.grPaesiProvenienza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvPaesiProvenienza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pn15Gradi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pn15Gradi.SuspendLayout()
        CType(Me.fmIdTelematico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmIdTelematico.SuspendLayout()
        CType(Me.edAr_hhidtelematico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmPopup
        '
        Me.frmPopup.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.frmPopup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmPopup.Appearance.Options.UseBackColor = True
        Me.frmPopup.Appearance.Options.UseImage = True
        '
        'frmAuto
        '
        Me.frmAuto.Appearance.BackColor = System.Drawing.Color.Black
        Me.frmAuto.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmAuto.Appearance.Options.UseBackColor = True
        Me.frmAuto.Appearance.Options.UseImage = True
        '
        'tsArti
        '
        Me.tsArti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsArti.Location = New System.Drawing.Point(0, 0)
        Me.tsArti.Margin = New System.Windows.Forms.Padding(5)
        Me.tsArti.Name = "tsArti"
        Me.tsArti.SelectedTabPage = Me.NtsTabPage2
        Me.tsArti.Size = New System.Drawing.Size(853, 439)
        Me.tsArti.TabIndex = 582
        Me.tsArti.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.NtsTabPage1, Me.NtsTabPage2, Me.NtsTabPage3, Me.NtsTabPage4, Me.NtsTabPage5, Me.NtsTabPage6})
        Me.tsArti.Text = "NtsTabControl1"
        '
        'NtsTabPage3
        '
        Me.NtsTabPage3.AllowDrop = True
        Me.NtsTabPage3.Controls.Add(Me.pnTabpag3)
        Me.NtsTabPage3.Enable = True
        Me.NtsTabPage3.Margin = New System.Windows.Forms.Padding(5)
        Me.NtsTabPage3.Name = "NtsTabPage3"
        Me.NtsTabPage3.Size = New System.Drawing.Size(844, 409)
        Me.NtsTabPage3.Text = "Telem. Pratiche Enologiche"
        '
        'pnTabpag3
        '
        Me.pnTabpag3.AllowDrop = True
        Me.pnTabpag3.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag3.Appearance.Options.UseBackColor = True
        Me.pnTabpag3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag3.Controls.Add(Me.grPraticheEnologiche)
        Me.pnTabpag3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag3.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag3.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnTabpag3.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnTabpag3.Margin = New System.Windows.Forms.Padding(5)
        Me.pnTabpag3.Name = "pnTabpag3"
        Me.pnTabpag3.NTSActiveTrasparency = True
        Me.pnTabpag3.Size = New System.Drawing.Size(844, 409)
        Me.pnTabpag3.TabIndex = 0
        '
        'grPraticheEnologiche
        '
        Me.grPraticheEnologiche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grPraticheEnologiche.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grPraticheEnologiche.EmbeddedNavigator.Name = ""
        Me.grPraticheEnologiche.Location = New System.Drawing.Point(0, 0)
        Me.grPraticheEnologiche.MainView = Me.grvPraticheEnologiche
        Me.grPraticheEnologiche.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.grPraticheEnologiche.Name = "grPraticheEnologiche"
        Me.grPraticheEnologiche.Size = New System.Drawing.Size(844, 409)
        Me.grPraticheEnologiche.TabIndex = 641
        Me.grPraticheEnologiche.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvPraticheEnologiche})
        '
        'grvPraticheEnologiche
        '
        Me.grvPraticheEnologiche.ActiveFilterEnabled = False
        Me.grvPraticheEnologiche.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.pe_codart, Me.pe_codhhpe, Me.xx_deshhpe})
        Me.grvPraticheEnologiche.Enabled = True
        Me.grvPraticheEnologiche.GridControl = Me.grPraticheEnologiche
        Me.grvPraticheEnologiche.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvPraticheEnologiche.MinRowHeight = 14
        Me.grvPraticheEnologiche.Name = "grvPraticheEnologiche"
        Me.grvPraticheEnologiche.NTSAllowDelete = True
        Me.grvPraticheEnologiche.NTSAllowInsert = True
        Me.grvPraticheEnologiche.NTSAllowUpdate = True
        Me.grvPraticheEnologiche.NTSMenuContext = Nothing
        Me.grvPraticheEnologiche.OptionsCustomization.AllowRowSizing = True
        Me.grvPraticheEnologiche.OptionsFilter.AllowFilterEditor = False
        Me.grvPraticheEnologiche.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvPraticheEnologiche.OptionsNavigation.UseTabKey = False
        Me.grvPraticheEnologiche.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvPraticheEnologiche.OptionsView.ColumnAutoWidth = False
        Me.grvPraticheEnologiche.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvPraticheEnologiche.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvPraticheEnologiche.OptionsView.ShowGroupPanel = False
        Me.grvPraticheEnologiche.RowHeight = 14
        '
        'pe_codart
        '
        Me.pe_codart.AppearanceCell.Options.UseBackColor = True
        Me.pe_codart.AppearanceCell.Options.UseTextOptions = True
        Me.pe_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pe_codart.Caption = "Articolo"
        Me.pe_codart.Enabled = True
        Me.pe_codart.FieldName = "pe_codart"
        Me.pe_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pe_codart.Name = "pe_codart"
        Me.pe_codart.NTSRepositoryComboBox = Nothing
        Me.pe_codart.NTSRepositoryItemCheck = Nothing
        Me.pe_codart.NTSRepositoryItemMemo = Nothing
        Me.pe_codart.NTSRepositoryItemText = Nothing
        Me.pe_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pe_codart.OptionsFilter.AllowFilter = False
        Me.pe_codart.Visible = True
        Me.pe_codart.VisibleIndex = 0
        Me.pe_codart.Width = 92
        '
        'pe_codhhpe
        '
        Me.pe_codhhpe.AppearanceCell.Options.UseBackColor = True
        Me.pe_codhhpe.AppearanceCell.Options.UseTextOptions = True
        Me.pe_codhhpe.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.pe_codhhpe.Caption = "Cod.Pratica"
        Me.pe_codhhpe.Enabled = True
        Me.pe_codhhpe.FieldName = "pe_codhhpe"
        Me.pe_codhhpe.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.pe_codhhpe.Name = "pe_codhhpe"
        Me.pe_codhhpe.NTSRepositoryComboBox = Nothing
        Me.pe_codhhpe.NTSRepositoryItemCheck = Nothing
        Me.pe_codhhpe.NTSRepositoryItemMemo = Nothing
        Me.pe_codhhpe.NTSRepositoryItemText = Nothing
        Me.pe_codhhpe.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.pe_codhhpe.OptionsFilter.AllowFilter = False
        Me.pe_codhhpe.Visible = True
        Me.pe_codhhpe.VisibleIndex = 1
        Me.pe_codhhpe.Width = 125
        '
        'xx_deshhpe
        '
        Me.xx_deshhpe.AppearanceCell.Options.UseBackColor = True
        Me.xx_deshhpe.AppearanceCell.Options.UseTextOptions = True
        Me.xx_deshhpe.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_deshhpe.Caption = "Des.Pratica"
        Me.xx_deshhpe.Enabled = True
        Me.xx_deshhpe.FieldName = "xx_deshhpe"
        Me.xx_deshhpe.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_deshhpe.Name = "xx_deshhpe"
        Me.xx_deshhpe.NTSRepositoryComboBox = Nothing
        Me.xx_deshhpe.NTSRepositoryItemCheck = Nothing
        Me.xx_deshhpe.NTSRepositoryItemMemo = Nothing
        Me.xx_deshhpe.NTSRepositoryItemText = Nothing
        Me.xx_deshhpe.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.xx_deshhpe.OptionsFilter.AllowFilter = False
        Me.xx_deshhpe.Visible = True
        Me.xx_deshhpe.VisibleIndex = 2
        Me.xx_deshhpe.Width = 430
        '
        'NtsTabPage1
        '
        Me.NtsTabPage1.AllowDrop = True
        Me.NtsTabPage1.Controls.Add(Me.pnTabpag1)
        Me.NtsTabPage1.Enable = True
        Me.NtsTabPage1.Margin = New System.Windows.Forms.Padding(5)
        Me.NtsTabPage1.Name = "NtsTabPage1"
        Me.NtsTabPage1.Size = New System.Drawing.Size(844, 409)
        Me.NtsTabPage1.Text = "15 Gradi"
        '
        'pnTabpag1
        '
        Me.pnTabpag1.AllowDrop = True
        Me.pnTabpag1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabpag1.Appearance.Options.UseBackColor = True
        Me.pnTabpag1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabpag1.Controls.Add(Me.fmTipoArt)
        Me.pnTabpag1.Controls.Add(Me.fm15Gradi1)
        Me.pnTabpag1.Controls.Add(Me.fm15Gradi3)
        Me.pnTabpag1.Controls.Add(Me.fm15Gradi2)
        Me.pnTabpag1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTabpag1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabpag1.Location = New System.Drawing.Point(0, 0)
        Me.pnTabpag1.Margin = New System.Windows.Forms.Padding(5)
        Me.pnTabpag1.Name = "pnTabpag1"
        Me.pnTabpag1.NTSActiveTrasparency = True
        Me.pnTabpag1.Size = New System.Drawing.Size(844, 409)
        Me.pnTabpag1.TabIndex = 550
        Me.pnTabpag1.Text = "NtsPanel1"
        '
        'fmTipoArt
        '
        Me.fmTipoArt.AllowDrop = True
        Me.fmTipoArt.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmTipoArt.Appearance.Options.UseBackColor = True
        Me.fmTipoArt.Controls.Add(Me.cbAr_hhtipoart)
        Me.fmTipoArt.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmTipoArt.Location = New System.Drawing.Point(5, 5)
        Me.fmTipoArt.Margin = New System.Windows.Forms.Padding(5)
        Me.fmTipoArt.Name = "fmTipoArt"
        Me.fmTipoArt.Size = New System.Drawing.Size(151, 341)
        Me.fmTipoArt.TabIndex = 0
        Me.fmTipoArt.Text = "Tipo articolo"
        '
        'cbAr_hhtipoart
        '
        Me.cbAr_hhtipoart.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.cbAr_hhtipoart.DataSource = Nothing
        Me.cbAr_hhtipoart.DisplayMember = ""
        Me.cbAr_hhtipoart.Location = New System.Drawing.Point(6, 25)
        Me.cbAr_hhtipoart.Margin = New System.Windows.Forms.Padding(5)
        Me.cbAr_hhtipoart.Name = "cbAr_hhtipoart"
        Me.cbAr_hhtipoart.NTSDbField = ""
        Me.cbAr_hhtipoart.Properties.AutoHeight = False
        Me.cbAr_hhtipoart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAr_hhtipoart.Properties.DropDownRows = 30
        Me.cbAr_hhtipoart.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cbAr_hhtipoart.SelectedValue = ""
        Me.cbAr_hhtipoart.Size = New System.Drawing.Size(131, 20)
        Me.cbAr_hhtipoart.TabIndex = 605
        Me.cbAr_hhtipoart.ValueMember = ""
        '
        'fm15Gradi1
        '
        Me.fm15Gradi1.AllowDrop = True
        Me.fm15Gradi1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fm15Gradi1.Appearance.Options.UseBackColor = True
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhcodregione)
        Me.fm15Gradi1.Controls.Add(Me.lbXx_hhcodregione)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhcodregione)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhcodcols)
        Me.fm15Gradi1.Controls.Add(Me.lbXx_hhcodcols)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhcodcols)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhmetodospu)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhnaturaspu)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhcodconf)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhcodviti)
        Me.fm15Gradi1.Controls.Add(Me.lbXx_hhcodviti)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhcoddenom)
        Me.fm15Gradi1.Controls.Add(Me.lbXx_hhcoddenom)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhlitri)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhlitri)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhmetodospu)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhnaturaspu)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhcodconf)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhcodviti)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhcoddenom)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhtipovino)
        Me.fm15Gradi1.Controls.Add(Me.cbAr_hhtipovino)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhvalorizz)
        Me.fm15Gradi1.Controls.Add(Me.cbAr_hhvalorizz)
        Me.fm15Gradi1.Controls.Add(Me.edAr_hhcodcont)
        Me.fm15Gradi1.Controls.Add(Me.lbXx_hhcodcont)
        Me.fm15Gradi1.Controls.Add(Me.lbAr_hhcodcont)
        Me.fm15Gradi1.Controls.Add(Me.fmOpzioni)
        Me.fm15Gradi1.Controls.Add(Me.fmAcciseDAA)
        Me.fm15Gradi1.Cursor = System.Windows.Forms.Cursors.Default
        Me.fm15Gradi1.Location = New System.Drawing.Point(166, 5)
        Me.fm15Gradi1.Margin = New System.Windows.Forms.Padding(5)
        Me.fm15Gradi1.Name = "fm15Gradi1"
        Me.fm15Gradi1.Size = New System.Drawing.Size(669, 341)
        Me.fm15Gradi1.TabIndex = 0
        '
        'edAr_hhcodregione
        '
        Me.edAr_hhcodregione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodregione.EditValue = "0"
        Me.edAr_hhcodregione.Location = New System.Drawing.Point(100, 110)
        Me.edAr_hhcodregione.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodregione.Name = "edAr_hhcodregione"
        Me.edAr_hhcodregione.NTSDbField = ""
        Me.edAr_hhcodregione.NTSFormat = "0"
        Me.edAr_hhcodregione.NTSForzaVisZoom = False
        Me.edAr_hhcodregione.NTSOldValue = ""
        Me.edAr_hhcodregione.Properties.Appearance.Options.UseTextOptions = True
        Me.edAr_hhcodregione.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAr_hhcodregione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhcodregione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhcodregione.Properties.AutoHeight = False
        Me.edAr_hhcodregione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhcodregione.Properties.MaxLength = 65536
        Me.edAr_hhcodregione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhcodregione.Size = New System.Drawing.Size(113, 20)
        Me.edAr_hhcodregione.TabIndex = 678
        '
        'lbXx_hhcodregione
        '
        Me.lbXx_hhcodregione.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhcodregione.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhcodregione.Location = New System.Drawing.Point(221, 110)
        Me.lbXx_hhcodregione.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhcodregione.Name = "lbXx_hhcodregione"
        Me.lbXx_hhcodregione.NTSDbField = ""
        Me.lbXx_hhcodregione.Size = New System.Drawing.Size(259, 20)
        Me.lbXx_hhcodregione.TabIndex = 679
        Me.lbXx_hhcodregione.Tooltip = ""
        Me.lbXx_hhcodregione.UseMnemonic = False
        '
        'lbAr_hhcodregione
        '
        Me.lbAr_hhcodregione.AutoSize = True
        Me.lbAr_hhcodregione.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhcodregione.Location = New System.Drawing.Point(11, 115)
        Me.lbAr_hhcodregione.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhcodregione.Name = "lbAr_hhcodregione"
        Me.lbAr_hhcodregione.NTSDbField = ""
        Me.lbAr_hhcodregione.Size = New System.Drawing.Size(46, 13)
        Me.lbAr_hhcodregione.TabIndex = 677
        Me.lbAr_hhcodregione.Text = "Regione"
        Me.lbAr_hhcodregione.Tooltip = ""
        Me.lbAr_hhcodregione.UseMnemonic = False
        '
        'edAr_hhcodcols
        '
        Me.edAr_hhcodcols.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodcols.EditValue = "0"
        Me.edAr_hhcodcols.Location = New System.Drawing.Point(100, 138)
        Me.edAr_hhcodcols.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodcols.Name = "edAr_hhcodcols"
        Me.edAr_hhcodcols.NTSDbField = ""
        Me.edAr_hhcodcols.NTSFormat = "0"
        Me.edAr_hhcodcols.NTSForzaVisZoom = False
        Me.edAr_hhcodcols.NTSOldValue = ""
        Me.edAr_hhcodcols.Properties.Appearance.Options.UseTextOptions = True
        Me.edAr_hhcodcols.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAr_hhcodcols.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhcodcols.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhcodcols.Properties.AutoHeight = False
        Me.edAr_hhcodcols.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhcodcols.Properties.MaxLength = 65536
        Me.edAr_hhcodcols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhcodcols.Size = New System.Drawing.Size(113, 20)
        Me.edAr_hhcodcols.TabIndex = 675
        '
        'lbXx_hhcodcols
        '
        Me.lbXx_hhcodcols.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_hhcodcols.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_hhcodcols.Location = New System.Drawing.Point(221, 140)
        Me.lbXx_hhcodcols.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbXx_hhcodcols.Name = "lbXx_hhcodcols"
        Me.lbXx_hhcodcols.NTSDbField = ""
        Me.lbXx_hhcodcols.Size = New System.Drawing.Size(259, 18)
        Me.lbXx_hhcodcols.TabIndex = 676
        Me.lbXx_hhcodcols.Tooltip = ""
        Me.lbXx_hhcodcols.UseMnemonic = False
        '
        'lbAr_hhcodcols
        '
        Me.lbAr_hhcodcols.AutoSize = True
        Me.lbAr_hhcodcols.BackColor = System.Drawing.Color.Transparent
        Me.lbAr_hhcodcols.Location = New System.Drawing.Point(9, 144)
        Me.lbAr_hhcodcols.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lbAr_hhcodcols.Name = "lbAr_hhcodcols"
        Me.lbAr_hhcodcols.NTSDbField = ""
        Me.lbAr_hhcodcols.Size = New System.Drawing.Size(38, 13)
        Me.lbAr_hhcodcols.TabIndex = 674
        Me.lbAr_hhcodcols.Text = "Colore"
        Me.lbAr_hhcodcols.Tooltip = ""
        Me.lbAr_hhcodcols.UseMnemonic = False
        '
        'edAr_hhmetodospu
        '
        Me.edAr_hhmetodospu.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhmetodospu.Location = New System.Drawing.Point(495, 200)
        Me.edAr_hhmetodospu.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhmetodospu.Name = "edAr_hhmetodospu"
        Me.edAr_hhmetodospu.NTSDbField = ""
        Me.edAr_hhmetodospu.NTSForzaVisZoom = False
        Me.edAr_hhmetodospu.NTSOldValue = ""
        Me.edAr_hhmetodospu.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhmetodospu.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhmetodospu.Properties.AutoHeight = False
        Me.edAr_hhmetodospu.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhmetodospu.Properties.MaxLength = 65536
        Me.edAr_hhmetodospu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhmetodospu.Size = New System.Drawing.Size(162, 20)
        Me.edAr_hhmetodospu.TabIndex = 617
        '
        'edAr_hhnaturaspu
        '
        Me.edAr_hhnaturaspu.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhnaturaspu.Location = New System.Drawing.Point(495, 227)
        Me.edAr_hhnaturaspu.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhnaturaspu.Name = "edAr_hhnaturaspu"
        Me.edAr_hhnaturaspu.NTSDbField = ""
        Me.edAr_hhnaturaspu.NTSForzaVisZoom = False
        Me.edAr_hhnaturaspu.NTSOldValue = ""
        Me.edAr_hhnaturaspu.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhnaturaspu.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhnaturaspu.Properties.AutoHeight = False
        Me.edAr_hhnaturaspu.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhnaturaspu.Properties.MaxLength = 65536
        Me.edAr_hhnaturaspu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhnaturaspu.Size = New System.Drawing.Size(162, 20)
        Me.edAr_hhnaturaspu.TabIndex = 617
        '
        'edAr_hhcodconf
        '
        Me.edAr_hhcodconf.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodconf.Location = New System.Drawing.Point(100, 200)
        Me.edAr_hhcodconf.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodconf.Name = "edAr_hhcodconf"
        Me.edAr_hhcodconf.NTSDbField = ""
        Me.edAr_hhcodconf.NTSForzaVisZoom = False
        Me.edAr_hhcodconf.NTSOldValue = ""
        Me.edAr_hhcodconf.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAr_hhcodconf.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAr_hhcodconf.Properties.AutoHeight = False
        Me.edAr_hhcodconf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAr_hhcodconf.Properties.MaxLength = 65536
        Me.edAr_hhcodconf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAr_hhcodconf.Size = New System.Drawing.Size(213, 20)
        Me.edAr_hhcodconf.TabIndex = 617
        '
        'edAr_hhcodviti
        '
        Me.edAr_hhcodviti.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAr_hhcodviti.EditValue = "0"
        Me.edAr_hhcodviti.Location = New System.Drawing.Point(100, 28)
        Me.edAr_hhcodviti.Margin = New System.Windows.Forms.Padding(5)
        Me.edAr_hhcodviti.Name = "edAr_hhcodviti"
        Me.edAr_hhcodviti.NTSDbField = ""
        Me.edAr_hhcodviti.NTSFormat = "0"
        Me.edAr_hhcodviti.NTSForzaVisZoom = False
        Me.edAr_hhcodviti.NTSOldValue = ""
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class
