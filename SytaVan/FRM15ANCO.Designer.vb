Partial Class FRM15ANCO
    Inherits SytaVan.FRM__CHIL

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pn15Gradi = New SytaVan.NTSPanel()
        Me.pnBottom = New SytaVan.NTSPanel()
        Me.tsSoci = New SytaVan.NTSTabControl()
        Me.NtsTabPage8 = New SytaVan.NTSTabPage()
        Me.NtsPanel4 = New SytaVan.NTSPanel()
        Me.grVigneti = New SytaVan.NTSGrid()
        Me.grvVigneti = New SytaVan.NTSGridView()
        Me.vs_conto = New SytaVan.NTSGridColumn()
        Me.vs_progr = New SytaVan.NTSGridColumn()
        Me.vs_comune = New SytaVan.NTSGridColumn()
        Me.vs_istat = New SytaVan.NTSGridColumn()
        Me.vs_foglio = New SytaVan.NTSGridColumn()
        Me.vs_mappale = New SytaVan.NTSGridColumn()
        Me.vs_suptotale = New SytaVan.NTSGridColumn()
        Me.vs_supvitata = New SytaVan.NTSGridColumn()
        Me.vs_proprio = New SytaVan.NTSGridColumn()
        Me.vs_produttivo = New SytaVan.NTSGridColumn()
        Me.vs_vigneto = New SytaVan.NTSGridColumn()
        Me.vs_annoimpianto = New SytaVan.NTSGridColumn()
        Me.vs_codiceuva = New SytaVan.NTSGridColumn()
        Me.xx_desuva = New SytaVan.NTSGridColumn()
        Me.vs_matricoladoc = New SytaVan.NTSGridColumn()
        Me.vs_supdoc = New SytaVan.NTSGridColumn()
        Me.vs_qlidoc = New SytaVan.NTSGridColumn()
        Me.vs_codiceuva1 = New SytaVan.NTSGridColumn()
        Me.xx_desuva1 = New SytaVan.NTSGridColumn()
        Me.vs_qlidoc1 = New SytaVan.NTSGridColumn()
        Me.vs_codiceuva2 = New SytaVan.NTSGridColumn()
        Me.xx_desuva2 = New SytaVan.NTSGridColumn()
        Me.vs_qlidoc2 = New SytaVan.NTSGridColumn()
        Me.vs_codiceuva3 = New SytaVan.NTSGridColumn()
        Me.xx_desuva3 = New SytaVan.NTSGridColumn()
        Me.vs_qlidoc3 = New SytaVan.NTSGridColumn()
        Me.vs_codiceuva4 = New SytaVan.NTSGridColumn()
        Me.xx_desuva4 = New SytaVan.NTSGridColumn()
        Me.vs_qlidoc4 = New SytaVan.NTSGridColumn()
        Me.vs_codiceuva5 = New SytaVan.NTSGridColumn()
        Me.xx_desuva5 = New SytaVan.NTSGridColumn()
        Me.vs_qlidoc5 = New SytaVan.NTSGridColumn()
        Me.vs_clone = New SytaVan.NTSGridColumn()
        Me.vs_pclone = New SytaVan.NTSGridColumn()
        Me.vs_clone2 = New SytaVan.NTSGridColumn()
        Me.vs_pclone2 = New SytaVan.NTSGridColumn()
        Me.vs_clone3 = New SytaVan.NTSGridColumn()
        Me.vs_pclone3 = New SytaVan.NTSGridColumn()
        Me.vs_clone4 = New SytaVan.NTSGridColumn()
        Me.vs_pclone4 = New SytaVan.NTSGridColumn()
        Me.vs_clone5 = New SytaVan.NTSGridColumn()
        Me.vs_pclone5 = New SytaVan.NTSGridColumn()
        Me.vs_innesto = New SytaVan.NTSGridColumn()
        Me.vs_tessitura = New SytaVan.NTSGridColumn()
        Me.vs_ph = New SytaVan.NTSGridColumn()
        Me.vs_carbonati = New SytaVan.NTSGridColumn()
        Me.vs_sesto = New SytaVan.NTSGridColumn()
        Me.vs_ceppi = New SytaVan.NTSGridColumn()
        Me.vs_allevamento = New SytaVan.NTSGridColumn()
        Me.vs_esposizione = New SytaVan.NTSGridColumn()
        Me.vs_qualita = New SytaVan.NTSGridColumn()
        Me.NtsTabPage1 = New SytaVan.NTSTabPage()
        Me.NtsPanel1 = New SytaVan.NTSPanel()
        Me.lbXx_telef = New SytaVan.NTSLabel()
        Me.fmPrecedenti = New SytaVan.NTSGroupBox()
        Me.edAn_parivatitolare2 = New SytaVan.NTSTextBoxStr()
        Me.edAn_parivatitolare1 = New SytaVan.NTSTextBoxStr()
        Me.edAn_codfistitolare2 = New SytaVan.NTSTextBoxStr()
        Me.ckAn_pivaver = New SytaVan.NTSCheckBox()
        Me.edAn_codfistitolare1 = New SytaVan.NTSTextBoxStr()
        Me.lbAn_codfistitolare1 = New SytaVan.NTSLabel()
        Me.lbAn_parivatitolare1 = New SytaVan.NTSLabel()
        Me.edXx_telef = New SytaVan.NTSLabel()
        Me.lbAn_codselez = New SytaVan.NTSLabel()
        Me.lbXx_cell = New SytaVan.NTSLabel()
        Me.cbAn_codselez = New SytaVan.NTSComboBox()
        Me.edAn_cciaa = New SytaVan.NTSTextBoxStr()
        Me.lbAn_cciaa = New SytaVan.NTSLabel()
        Me.edXx_email = New SytaVan.NTSLabel()
        Me.lbXx_email = New SytaVan.NTSLabel()
        Me.edXx_faxtlx = New SytaVan.NTSLabel()
        Me.lbXx_faxtlx = New SytaVan.NTSLabel()
        Me.edXx_cell = New SytaVan.NTSLabel()
        Me.NtsTabPage2 = New SytaVan.NTSTabPage()
        Me.pnPag2DX = New SytaVan.NTSPanel()
        Me.edXx_rappresentante = New SytaVan.NTSLabel()
        Me.lbAn_rappresentante = New SytaVan.NTSLabel()
        Me.edAn_rappresentante = New SytaVan.NTSTextBoxNum()
        Me.pnPag2SX = New SytaVan.NTSPanel()
        Me.lbAn_datnasc = New SytaVan.NTSLabel()
        Me.edAn_datnasc = New SytaVan.NTSTextBoxData()
        Me.lbAn_provnasc = New SytaVan.NTSLabel()
        Me.lbAn_cittanasc = New SytaVan.NTSLabel()
        Me.edAn_provnasc = New SytaVan.NTSTextBoxStr()
        Me.edAn_cittanasc = New SytaVan.NTSTextBoxStr()
        Me.lbAn_sesso = New SytaVan.NTSLabel()
        Me.cbAn_sesso = New SytaVan.NTSComboBox()
        Me.NtsTabPage3 = New SytaVan.NTSTabPage()
        Me.pnPag3SX = New SytaVan.NTSPanel()
        Me.edAn_scadreimpianto = New SytaVan.NTSTextBoxData()
        Me.edAn_prsez = New SytaVan.NTSTextBoxStr()
        Me.edAn_supreimpianto = New SytaVan.NTSTextBoxNum()
        Me.edAn_suppar = New SytaVan.NTSTextBoxNum()
        Me.edAn_suptot = New SytaVan.NTSTextBoxNum()
        Me.lnAn_scadreimpianto = New SytaVan.NTSLabel()
        Me.lbAn_supreimpianto = New SytaVan.NTSLabel()
        Me.lbAn_prsez = New SytaVan.NTSLabel()
        Me.lbAn_suppar = New SytaVan.NTSLabel()
        Me.lbAn_suptot = New SytaVan.NTSLabel()
        Me.NtsTabPage4 = New SytaVan.NTSTabPage()
        Me.pnPag4DX = New SytaVan.NTSPanel()
        Me.cbAn_penali = New SytaVan.NTSComboBox()
        Me.cbAn_premi = New SytaVan.NTSComboBox()
        Me.cbAn_conftot = New SytaVan.NTSComboBox()
        Me.cbAn_assegno = New SytaVan.NTSComboBox()
        Me.lbAn_penali = New SytaVan.NTSLabel()
        Me.lbAn_premi = New SytaVan.NTSLabel()
        Me.lbAn_conftot = New SytaVan.NTSLabel()
        Me.lbAn_assegno = New SytaVan.NTSLabel()
        Me.pnPag4SX = New SytaVan.NTSPanel()
        Me.cbAn_fattauto = New SytaVan.NTSComboBox()
        Me.lbXx_codiva = New SytaVan.NTSLabel()
        Me.edAn_codiva = New SytaVan.NTSTextBoxNum()
        Me.edAn_capsoc = New SytaVan.NTSTextBoxNum()
        Me.edAn_quotaanno = New SytaVan.NTSTextBoxNum()
        Me.lbAn_capsoc = New SytaVan.NTSLabel()
        Me.lbAn_quotaanno = New SytaVan.NTSLabel()
        Me.lbAn_codiva = New SytaVan.NTSLabel()
        Me.lbAn_fattauto = New SytaVan.NTSLabel()
        Me.NtsTabPage5 = New SytaVan.NTSTabPage()
        Me.pnPag5DX = New SytaVan.NTSPanel()
        Me.pnPag5SX = New SytaVan.NTSPanel()
        Me.cbAn_tipcon = New SytaVan.NTSComboBox()
        Me.cbAn_tipsup = New SytaVan.NTSComboBox()
        Me.edAn_perc1 = New SytaVan.NTSTextBoxNum()
        Me.edAn_datammissione = New SytaVan.NTSTextBoxData()
        Me.edAn_Perc2 = New SytaVan.NTSTextBoxNum()
        Me.edAn_maxsottoscr = New SytaVan.NTSTextBoxNum()
        Me.edAn_sottoscr = New SytaVan.NTSTextBoxNum()
        Me.lbAn_perc2 = New SytaVan.NTSLabel()
        Me.lbAn_perc1 = New SytaVan.NTSLabel()
        Me.lbAn_tipsup = New SytaVan.NTSLabel()
        Me.lbAn_tipcon = New SytaVan.NTSLabel()
        Me.lbAn_datammissione = New SytaVan.NTSLabel()
        Me.lbAn_maxsottoscr = New SytaVan.NTSLabel()
        Me.lbAn_sottoscr = New SytaVan.NTSLabel()
        Me.NtsTabPage6 = New SytaVan.NTSTabPage()
        Me.NtsPanel3 = New SytaVan.NTSPanel()
        Me.lbAn_datvar = New SytaVan.NTSLabel()
        Me.edAn_datvar = New SytaVan.NTSTextBoxData()
        Me.NtsTabPage7 = New SytaVan.NTSTabPage()
        Me.NtsPanel2 = New SytaVan.NTSPanel()
        Me.edAn_note1 = New SytaVan.NTSTextBoxStr()
        Me.edAn_note2 = New SytaVan.NTSTextBoxStr()
        Me.edAn_note5 = New SytaVan.NTSTextBoxStr()
        Me.edAn_note3 = New SytaVan.NTSTextBoxStr()
        Me.edAn_note4 = New SytaVan.NTSTextBoxStr()
        Me.pnTop = New SytaVan.NTSPanel()
        Me.lbAn_conto = New SytaVan.NTSLabel()
        Me.grTerreni = New SytaVan.NTSGrid()
        Me.grvTerreni = New SytaVan.NTSGridView()
        Me.tb_coduva = New SytaVan.NTSGridColumn()
        Me.xx_descrizione = New SytaVan.NTSGridColumn()
        Me.tb_suptotale = New SytaVan.NTSGridColumn()
        Me.tb_supvitata = New SytaVan.NTSGridColumn()
        Me.tb_supdoc = New SytaVan.NTSGridColumn()
        Me.lbXx_cap = New SytaVan.NTSLabel()
        Me.edXx_prov = New SytaVan.NTSLabel()
        Me.lbXx_citta = New SytaVan.NTSLabel()
        Me.NtsLabel2 = New SytaVan.NTSLabel()
        Me.edXx_descr2 = New SytaVan.NTSLabel()
        Me.edXx_citta = New SytaVan.NTSLabel()
        Me.lbXx_indir = New SytaVan.NTSLabel()
        Me.edXx_cap = New SytaVan.NTSLabel()
        Me.edXx_descr1 = New SytaVan.NTSLabel()
        Me.edXx_indir = New SytaVan.NTSLabel()
        Me.lbXx_descr2 = New SytaVan.NTSLabel()
        Me.lbXx_descr1 = New SytaVan.NTSLabel()
        Me.edAn_conto = New SytaVan.NTSTextBoxNum()
        Me.tlbStampa2 = New SytaVan.NTSBarButtonItem()
        Me.tlbStampavideo2 = New SytaVan.NTSBarButtonItem()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbZoom = New SytaVan.NTSBarButtonItem()
        Me.tlbPrimo = New SytaVan.NTSBarButtonItem()
        Me.tlbPrecedente = New SytaVan.NTSBarButtonItem()
        Me.tlbSuccessivo = New SytaVan.NTSBarButtonItem()
        Me.tlbUltimo = New SytaVan.NTSBarButtonItem()
        Me.tlbRicalcoloRese = New SytaVan.NTSBarButtonItem()
        Me.tlbRecordCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbRecordRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbStampavideo = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pn15Gradi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pn15Gradi.SuspendLayout()
        CType(Me.pnBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnBottom.SuspendLayout()
        CType(Me.tsSoci, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsSoci.SuspendLayout()
        Me.NtsTabPage8.SuspendLayout()
        CType(Me.NtsPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel4.SuspendLayout()
        CType(Me.grVigneti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVigneti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage1.SuspendLayout()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel1.SuspendLayout()
        CType(Me.fmPrecedenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmPrecedenti.SuspendLayout()
        CType(Me.edAn_parivatitolare2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_parivatitolare1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_codfistitolare2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAn_pivaver.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_codfistitolare1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAn_codselez.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_cciaa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage2.SuspendLayout()
        CType(Me.pnPag2DX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPag2DX.SuspendLayout()
        CType(Me.edAn_rappresentante.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnPag2SX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPag2SX.SuspendLayout()
        CType(Me.edAn_datnasc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_provnasc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_cittanasc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAn_sesso.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage3.SuspendLayout()
        CType(Me.pnPag3SX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPag3SX.SuspendLayout()
        CType(Me.edAn_scadreimpianto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_prsez.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_supreimpianto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_suppar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_suptot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage4.SuspendLayout()
        CType(Me.pnPag4DX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPag4DX.SuspendLayout()
        CType(Me.cbAn_penali.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAn_premi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAn_conftot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAn_assegno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnPag4SX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPag4SX.SuspendLayout()
        CType(Me.cbAn_fattauto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_codiva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_capsoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_quotaanno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage5.SuspendLayout()
        CType(Me.pnPag5DX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnPag5SX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPag5SX.SuspendLayout()
        CType(Me.cbAn_tipcon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAn_tipsup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_perc1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_datammissione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_Perc2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_maxsottoscr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_sottoscr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage6.SuspendLayout()
        CType(Me.NtsPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel3.SuspendLayout()
        CType(Me.edAn_datvar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsTabPage7.SuspendLayout()
        CType(Me.NtsPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel2.SuspendLayout()
        CType(Me.edAn_note1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_note2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_note5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_note3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_note4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        CType(Me.grTerreni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTerreni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAn_conto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pn15Gradi
        '
        Me.pn15Gradi.AllowDrop = True
        Me.pn15Gradi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pn15Gradi.Appearance.Options.UseBackColor = True
        Me.pn15Gradi.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.[Default]
        Me.pn15Gradi.Controls.Add(Me.pnBottom)
        Me.pn15Gradi.Controls.Add(Me.pnTop)
        Me.pn15Gradi.Cursor = System.Windows.Forms.Cursors.Default
        Me.pn15Gradi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pn15Gradi.FreeLayout = False
        Me.pn15Gradi.Location = New System.Drawing.Point(0, 29)
        Me.pn15Gradi.Manager = Nothing
        Me.pn15Gradi.Margin = New System.Windows.Forms.Padding(116, 48, 116, 48)
        Me.pn15Gradi.Name = "pn15Gradi"
        Me.pn15Gradi.NTSAutoScroll = False
        Me.pn15Gradi.Size = New System.Drawing.Size(1039, 520)
        Me.pn15Gradi.TabIndex = 50
        '
        'pnBottom
        '
        Me.pnBottom.AllowDrop = True
        Me.pnBottom.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnBottom.Appearance.Options.UseBackColor = True
        Me.pnBottom.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.[Default]
        Me.pnBottom.Controls.Add(Me.tsSoci)
        Me.pnBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnBottom.FreeLayout = False
        Me.pnBottom.Location = New System.Drawing.Point(0, 189)
        Me.pnBottom.Manager = Nothing
        Me.pnBottom.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.NTSAutoScroll = False
        Me.pnBottom.Size = New System.Drawing.Size(1039, 331)
        Me.pnBottom.TabIndex = 641
        '
        'tsSoci
        '
        Me.tsSoci.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsSoci.Location = New System.Drawing.Point(0, 0)
        Me.tsSoci.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.tsSoci.Name = "tsSoci"
        Me.tsSoci.SelectedTabPage = Me.NtsTabPage8
        Me.tsSoci.Size = New System.Drawing.Size(1039, 331)
        Me.tsSoci.TabIndex = 0
        Me.tsSoci.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.NtsTabPage1, Me.NtsTabPage2, Me.NtsTabPage3, Me.NtsTabPage4, Me.NtsTabPage5, Me.NtsTabPage6, Me.NtsTabPage7, Me.NtsTabPage8})
        '
        'NtsTabPage8
        '
        Me.NtsTabPage8.AllowDrop = True
        Me.NtsTabPage8.Appearance.Header.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.NtsTabPage8.Appearance.Header.Options.UseFont = True
        Me.NtsTabPage8.Controls.Add(Me.NtsPanel4)
        Me.NtsTabPage8.Enable = True
        Me.NtsTabPage8.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.NtsTabPage8.Name = "NtsTabPage8"
        Me.NtsTabPage8.Size = New System.Drawing.Size(1033, 300)
        Me.NtsTabPage8.Text = "&8 - Vigneti"
        '
        'NtsPanel4
        '
        Me.NtsPanel4.AllowDrop = True
        Me.NtsPanel4.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel4.Appearance.Options.UseBackColor = True
        Me.NtsPanel4.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.[Default]
        Me.NtsPanel4.Controls.Add(Me.grVigneti)
        Me.NtsPanel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.NtsPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NtsPanel4.FreeLayout = False
        Me.NtsPanel4.Location = New System.Drawing.Point(0, 0)
        Me.NtsPanel4.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.NtsPanel4.LookAndFeel.UseDefaultLookAndFeel = False
        Me.NtsPanel4.Manager = Nothing
        Me.NtsPanel4.Margin = New System.Windows.Forms.Padding(21, 14, 21, 14)
        Me.NtsPanel4.Name = "NtsPanel4"
        Me.NtsPanel4.NTSAutoScroll = False
        Me.NtsPanel4.Size = New System.Drawing.Size(1033, 300)
        Me.NtsPanel4.TabIndex = 641
        '
        'grVigneti
        '
        Me.grVigneti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grVigneti.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.grVigneti.Location = New System.Drawing.Point(0, 0)
        Me.grVigneti.MainView = Me.grvVigneti
        Me.grVigneti.Margin = New System.Windows.Forms.Padding(65, 32, 65, 32)
        Me.grVigneti.Name = "grVigneti"
        Me.grVigneti.Size = New System.Drawing.Size(1033, 300)
        Me.grVigneti.TabIndex = 640
        Me.grVigneti.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVigneti})
        '
        'grvVigneti
        '
        Me.grvVigneti.ActiveFilterEnabled = False
        Me.grvVigneti.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.vs_conto, Me.vs_progr, Me.vs_comune, Me.vs_istat, Me.vs_foglio, Me.vs_mappale, Me.vs_suptotale, Me.vs_supvitata, Me.vs_proprio, Me.vs_produttivo, Me.vs_vigneto, Me.vs_annoimpianto, Me.vs_codiceuva, Me.xx_desuva, Me.vs_matricoladoc, Me.vs_supdoc, Me.vs_qlidoc, Me.vs_codiceuva1, Me.xx_desuva1, Me.vs_qlidoc1, Me.vs_codiceuva2, Me.xx_desuva2, Me.vs_qlidoc2, Me.vs_codiceuva3, Me.xx_desuva3, Me.vs_qlidoc3, Me.vs_codiceuva4, Me.xx_desuva4, Me.vs_qlidoc4, Me.vs_codiceuva5, Me.xx_desuva5, Me.vs_qlidoc5, Me.vs_clone, Me.vs_pclone, Me.vs_clone2, Me.vs_pclone2, Me.vs_clone3, Me.vs_pclone3, Me.vs_clone4, Me.vs_pclone4, Me.vs_clone5, Me.vs_pclone5, Me.vs_innesto, Me.vs_tessitura, Me.vs_ph, Me.vs_carbonati, Me.vs_sesto, Me.vs_ceppi, Me.vs_allevamento, Me.vs_esposizione, Me.vs_qualita})
        Me.grvVigneti.Enabled = True
        Me.grvVigneti.GridControl = Me.grVigneti
        Me.grvVigneti.MinRowHeight = 14
        Me.grvVigneti.Name = "grvVigneti"
        Me.grvVigneti.NTSPictureChecked = ""
        Me.grvVigneti.NTSPictureUnchecked = ""
        Me.grvVigneti.OptionsCustomization.AllowRowSizing = True
        Me.grvVigneti.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvVigneti.OptionsNavigation.UseTabKey = False
        Me.grvVigneti.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvVigneti.OptionsView.ColumnAutoWidth = False
        Me.grvVigneti.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvVigneti.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvVigneti.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVigneti.OptionsView.ShowGroupPanel = False
        Me.grvVigneti.RowHeight = 14
        '
        'vs_conto
        '
        Me.vs_conto.AppearanceCell.Options.UseBackColor = True
        Me.vs_conto.AppearanceCell.Options.UseTextOptions = True
        Me.vs_conto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_conto.Caption = "Socio"
        Me.vs_conto.Enabled = True
        Me.vs_conto.FieldName = "vs_conto"
        Me.vs_conto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_conto.Name = "vs_conto"
        Me.vs_conto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_conto.OptionsFilter.AllowFilter = False
        Me.vs_conto.Visible = True
        Me.vs_conto.VisibleIndex = 0
        Me.vs_conto.Width = 78
        '
        'vs_progr
        '
        Me.vs_progr.AppearanceCell.Options.UseBackColor = True
        Me.vs_progr.AppearanceCell.Options.UseTextOptions = True
        Me.vs_progr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_progr.Caption = "Progr."
        Me.vs_progr.Enabled = True
        Me.vs_progr.FieldName = "vs_progr"
        Me.vs_progr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_progr.Name = "vs_progr"
        Me.vs_progr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_progr.OptionsFilter.AllowFilter = False
        Me.vs_progr.Visible = True
        Me.vs_progr.VisibleIndex = 1
        '
        'vs_comune
        '
        Me.vs_comune.AppearanceCell.Options.UseBackColor = True
        Me.vs_comune.AppearanceCell.Options.UseTextOptions = True
        Me.vs_comune.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_comune.Caption = "Comune"
        Me.vs_comune.Enabled = True
        Me.vs_comune.FieldName = "vs_comune"
        Me.vs_comune.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_comune.Name = "vs_comune"
        Me.vs_comune.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_comune.OptionsFilter.AllowFilter = False
        Me.vs_comune.Visible = True
        Me.vs_comune.VisibleIndex = 2
        '
        'vs_istat
        '
        Me.vs_istat.AppearanceCell.Options.UseBackColor = True
        Me.vs_istat.AppearanceCell.Options.UseTextOptions = True
        Me.vs_istat.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_istat.Caption = "Cod.Istat"
        Me.vs_istat.Enabled = True
        Me.vs_istat.FieldName = "vs_istat"
        Me.vs_istat.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_istat.Name = "vs_istat"
        Me.vs_istat.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_istat.OptionsFilter.AllowFilter = False
        Me.vs_istat.Visible = True
        Me.vs_istat.VisibleIndex = 3
        '
        'vs_foglio
        '
        Me.vs_foglio.AppearanceCell.Options.UseBackColor = True
        Me.vs_foglio.AppearanceCell.Options.UseTextOptions = True
        Me.vs_foglio.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_foglio.Caption = "Foglio"
        Me.vs_foglio.Enabled = True
        Me.vs_foglio.FieldName = "vs_foglio"
        Me.vs_foglio.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_foglio.Name = "vs_foglio"
        Me.vs_foglio.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_foglio.OptionsFilter.AllowFilter = False
        Me.vs_foglio.Visible = True
        Me.vs_foglio.VisibleIndex = 4
        '
        'vs_mappale
        '
        Me.vs_mappale.AppearanceCell.Options.UseBackColor = True
        Me.vs_mappale.AppearanceCell.Options.UseTextOptions = True
        Me.vs_mappale.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_mappale.Caption = "Mappale"
        Me.vs_mappale.Enabled = True
        Me.vs_mappale.FieldName = "vs_mappale"
        Me.vs_mappale.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_mappale.Name = "vs_mappale"
        Me.vs_mappale.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_mappale.OptionsFilter.AllowFilter = False
        Me.vs_mappale.Visible = True
        Me.vs_mappale.VisibleIndex = 5
        '
        'vs_suptotale
        '
        Me.vs_suptotale.AppearanceCell.Options.UseBackColor = True
        Me.vs_suptotale.AppearanceCell.Options.UseTextOptions = True
        Me.vs_suptotale.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_suptotale.Caption = "Sup. Totale"
        Me.vs_suptotale.Enabled = True
        Me.vs_suptotale.FieldName = "vs_suptotale"
        Me.vs_suptotale.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_suptotale.Name = "vs_suptotale"
        Me.vs_suptotale.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_suptotale.OptionsFilter.AllowFilter = False
        Me.vs_suptotale.Visible = True
        Me.vs_suptotale.VisibleIndex = 6
        '
        'vs_supvitata
        '
        Me.vs_supvitata.AppearanceCell.Options.UseBackColor = True
        Me.vs_supvitata.AppearanceCell.Options.UseTextOptions = True
        Me.vs_supvitata.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_supvitata.Caption = "Sup. Vitata"
        Me.vs_supvitata.Enabled = True
        Me.vs_supvitata.FieldName = "vs_supvitata"
        Me.vs_supvitata.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_supvitata.Name = "vs_supvitata"
        Me.vs_supvitata.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_supvitata.OptionsFilter.AllowFilter = False
        Me.vs_supvitata.Visible = True
        Me.vs_supvitata.VisibleIndex = 7
        '
        'vs_proprio
        '
        Me.vs_proprio.AppearanceCell.Options.UseBackColor = True
        Me.vs_proprio.AppearanceCell.Options.UseTextOptions = True
        Me.vs_proprio.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_proprio.Caption = "Proprietà"
        Me.vs_proprio.Enabled = True
        Me.vs_proprio.FieldName = "vs_proprio"
        Me.vs_proprio.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_proprio.Name = "vs_proprio"
        Me.vs_proprio.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_proprio.OptionsFilter.AllowFilter = False
        Me.vs_proprio.Visible = True
        Me.vs_proprio.VisibleIndex = 8
        '
        'vs_produttivo
        '
        Me.vs_produttivo.AppearanceCell.Options.UseBackColor = True
        Me.vs_produttivo.AppearanceCell.Options.UseTextOptions = True
        Me.vs_produttivo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_produttivo.Caption = "Produttivo"
        Me.vs_produttivo.Enabled = True
        Me.vs_produttivo.FieldName = "vs_produttivo"
        Me.vs_produttivo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_produttivo.Name = "vs_produttivo"
        Me.vs_produttivo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_produttivo.OptionsFilter.AllowFilter = False
        Me.vs_produttivo.Visible = True
        Me.vs_produttivo.VisibleIndex = 9
        '
        'vs_vigneto
        '
        Me.vs_vigneto.AppearanceCell.Options.UseBackColor = True
        Me.vs_vigneto.AppearanceCell.Options.UseTextOptions = True
        Me.vs_vigneto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_vigneto.Caption = "Vigneto"
        Me.vs_vigneto.Enabled = True
        Me.vs_vigneto.FieldName = "vs_vigneto"
        Me.vs_vigneto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_vigneto.Name = "vs_vigneto"
        Me.vs_vigneto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_vigneto.OptionsFilter.AllowFilter = False
        Me.vs_vigneto.Visible = True
        Me.vs_vigneto.VisibleIndex = 10
        '
        'vs_annoimpianto
        '
        Me.vs_annoimpianto.AppearanceCell.Options.UseBackColor = True
        Me.vs_annoimpianto.AppearanceCell.Options.UseTextOptions = True
        Me.vs_annoimpianto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_annoimpianto.Caption = "Anno imp."
        Me.vs_annoimpianto.Enabled = True
        Me.vs_annoimpianto.FieldName = "vs_annoimpianto"
        Me.vs_annoimpianto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_annoimpianto.Name = "vs_annoimpianto"
        Me.vs_annoimpianto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_annoimpianto.OptionsFilter.AllowFilter = False
        Me.vs_annoimpianto.Visible = True
        Me.vs_annoimpianto.VisibleIndex = 11
        '
        'vs_codiceuva
        '
        Me.vs_codiceuva.AppearanceCell.Options.UseBackColor = True
        Me.vs_codiceuva.AppearanceCell.Options.UseTextOptions = True
        Me.vs_codiceuva.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_codiceuva.Caption = "Codice uva"
        Me.vs_codiceuva.Enabled = True
        Me.vs_codiceuva.FieldName = "vs_codiceuva"
        Me.vs_codiceuva.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_codiceuva.Name = "vs_codiceuva"
        Me.vs_codiceuva.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_codiceuva.OptionsFilter.AllowFilter = False
        Me.vs_codiceuva.Visible = True
        Me.vs_codiceuva.VisibleIndex = 12
        '
        'xx_desuva
        '
        Me.xx_desuva.AppearanceCell.Options.UseBackColor = True
        Me.xx_desuva.AppearanceCell.Options.UseTextOptions = True
        Me.xx_desuva.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_desuva.Caption = "Descr. uva"
        Me.xx_desuva.Enabled = True
        Me.xx_desuva.FieldName = "xx_desuva"
        Me.xx_desuva.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_desuva.Name = "xx_desuva"
        Me.xx_desuva.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_desuva.OptionsFilter.AllowFilter = False
        Me.xx_desuva.Visible = True
        Me.xx_desuva.VisibleIndex = 13
        '
        'vs_matricoladoc
        '
        Me.vs_matricoladoc.AppearanceCell.Options.UseBackColor = True
        Me.vs_matricoladoc.AppearanceCell.Options.UseTextOptions = True
        Me.vs_matricoladoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_matricoladoc.Caption = "Matr. DOC"
        Me.vs_matricoladoc.Enabled = True
        Me.vs_matricoladoc.FieldName = "vs_matricoladoc"
        Me.vs_matricoladoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_matricoladoc.Name = "vs_matricoladoc"
        Me.vs_matricoladoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_matricoladoc.OptionsFilter.AllowFilter = False
        Me.vs_matricoladoc.Visible = True
        Me.vs_matricoladoc.VisibleIndex = 14
        '
        'vs_supdoc
        '
        Me.vs_supdoc.AppearanceCell.Options.UseBackColor = True
        Me.vs_supdoc.AppearanceCell.Options.UseTextOptions = True
        Me.vs_supdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_supdoc.Caption = "Sup. DOC"
        Me.vs_supdoc.Enabled = True
        Me.vs_supdoc.FieldName = "vs_supdoc"
        Me.vs_supdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_supdoc.Name = "vs_supdoc"
        Me.vs_supdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_supdoc.OptionsFilter.AllowFilter = False
        Me.vs_supdoc.Visible = True
        Me.vs_supdoc.VisibleIndex = 15
        '
        'vs_qlidoc
        '
        Me.vs_qlidoc.AppearanceCell.Options.UseBackColor = True
        Me.vs_qlidoc.AppearanceCell.Options.UseTextOptions = True
        Me.vs_qlidoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_qlidoc.Caption = "Kg. Disp."
        Me.vs_qlidoc.Enabled = True
        Me.vs_qlidoc.FieldName = "vs_qlidoc"
        Me.vs_qlidoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_qlidoc.Name = "vs_qlidoc"
        Me.vs_qlidoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_qlidoc.OptionsFilter.AllowFilter = False
        Me.vs_qlidoc.Visible = True
        Me.vs_qlidoc.VisibleIndex = 16
        '
        'vs_codiceuva1
        '
        Me.vs_codiceuva1.AppearanceCell.Options.UseBackColor = True
        Me.vs_codiceuva1.AppearanceCell.Options.UseTextOptions = True
        Me.vs_codiceuva1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_codiceuva1.Caption = "Uva derivabile 1"
        Me.vs_codiceuva1.Enabled = True
        Me.vs_codiceuva1.FieldName = "vs_codiceuva1"
        Me.vs_codiceuva1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_codiceuva1.Name = "vs_codiceuva1"
        Me.vs_codiceuva1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_codiceuva1.OptionsFilter.AllowFilter = False
        Me.vs_codiceuva1.Visible = True
        Me.vs_codiceuva1.VisibleIndex = 17
        '
        'xx_desuva1
        '
        Me.xx_desuva1.AppearanceCell.Options.UseBackColor = True
        Me.xx_desuva1.AppearanceCell.Options.UseTextOptions = True
        Me.xx_desuva1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_desuva1.Caption = "Descrizione 1"
        Me.xx_desuva1.Enabled = True
        Me.xx_desuva1.FieldName = "xx_desuva1"
        Me.xx_desuva1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_desuva1.Name = "xx_desuva1"
        Me.xx_desuva1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_desuva1.OptionsFilter.AllowFilter = False
        Me.xx_desuva1.Visible = True
        Me.xx_desuva1.VisibleIndex = 18
        '
        'vs_qlidoc1
        '
        Me.vs_qlidoc1.AppearanceCell.Options.UseBackColor = True
        Me.vs_qlidoc1.AppearanceCell.Options.UseTextOptions = True
        Me.vs_qlidoc1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_qlidoc1.Caption = "Kg. Disp. 1"
        Me.vs_qlidoc1.Enabled = True
        Me.vs_qlidoc1.FieldName = "vs_qlidoc1"
        Me.vs_qlidoc1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_qlidoc1.Name = "vs_qlidoc1"
        Me.vs_qlidoc1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_qlidoc1.OptionsFilter.AllowFilter = False
        Me.vs_qlidoc1.Visible = True
        Me.vs_qlidoc1.VisibleIndex = 19
        '
        'vs_codiceuva2
        '
        Me.vs_codiceuva2.AppearanceCell.Options.UseBackColor = True
        Me.vs_codiceuva2.AppearanceCell.Options.UseTextOptions = True
        Me.vs_codiceuva2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_codiceuva2.Caption = "Uva derivabile 2"
        Me.vs_codiceuva2.Enabled = True
        Me.vs_codiceuva2.FieldName = "vs_codiceuva2"
        Me.vs_codiceuva2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_codiceuva2.Name = "vs_codiceuva2"
        Me.vs_codiceuva2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_codiceuva2.OptionsFilter.AllowFilter = False
        Me.vs_codiceuva2.Visible = True
        Me.vs_codiceuva2.VisibleIndex = 20
        '
        'xx_desuva2
        '
        Me.xx_desuva2.AppearanceCell.Options.UseBackColor = True
        Me.xx_desuva2.AppearanceCell.Options.UseTextOptions = True
        Me.xx_desuva2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_desuva2.Caption = "Descrizione 2"
        Me.xx_desuva2.Enabled = True
        Me.xx_desuva2.FieldName = "xx_desuva2"
        Me.xx_desuva2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_desuva2.Name = "xx_desuva2"
        Me.xx_desuva2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_desuva2.OptionsFilter.AllowFilter = False
        Me.xx_desuva2.Visible = True
        Me.xx_desuva2.VisibleIndex = 21
        '
        'vs_qlidoc2
        '
        Me.vs_qlidoc2.AppearanceCell.Options.UseBackColor = True
        Me.vs_qlidoc2.AppearanceCell.Options.UseTextOptions = True
        Me.vs_qlidoc2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_qlidoc2.Caption = "Kg. Disp. 2"
        Me.vs_qlidoc2.Enabled = True
        Me.vs_qlidoc2.FieldName = "vs_qlidoc2"
        Me.vs_qlidoc2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_qlidoc2.Name = "vs_qlidoc2"
        Me.vs_qlidoc2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_qlidoc2.OptionsFilter.AllowFilter = False
        Me.vs_qlidoc2.Visible = True
        Me.vs_qlidoc2.VisibleIndex = 22
        '
        'vs_codiceuva3
        '
        Me.vs_codiceuva3.AppearanceCell.Options.UseBackColor = True
        Me.vs_codiceuva3.AppearanceCell.Options.UseTextOptions = True
        Me.vs_codiceuva3.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.vs_codiceuva3.Caption = "Uva derivabile 3"
        Me.vs_codiceuva3.Enabled = True
        Me.vs_codiceuva3.FieldName = "vs_codiceuva3"
        Me.vs_codiceuva3.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.vs_codiceuva3.Name = "vs_codiceuva3"
        Me.vs_codiceuva3.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.vs_codiceuva3.OptionsFilter.AllowFilter = False
        Me.vs_codiceuva3.Visible = True
        Me.vs_codiceuva3.VisibleIndex = 23
        '
        'xx_desuva3
        '
        Me.xx_desuva3.AppearanceCell.Options.UseBackColor = True
        Me.xx_desuva3.AppearanceCell.Options.UseTextOptions = True
        Me.xx_desuva3.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_desuva3.Caption = "Descrizione 3"
        Me.xx_desuva3.Enabled = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()

    End Sub

End Class
