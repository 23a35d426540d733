Partial Class FRMVEHHED
   Inherits SytaVan.FRM__CHIL

   <System.Diagnostics.DebuggerNonUserCode()>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   Private components As System.ComponentModel.IContainer

   '--------------------------------------------------------------------------------
   Public Overridable Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMVEHHED))
      Dim BarShortcut1 As DevExpress.XtraBars.BarShortcut = New DevExpress.XtraBars.BarShortcut()
      Dim BarShortcut2 As DevExpress.XtraBars.BarShortcut = New DevExpress.XtraBars.BarShortcut()
      Dim BarShortcut3 As DevExpress.XtraBars.BarShortcut = New DevExpress.XtraBars.BarShortcut()
      Me.NtsBarManager1 = New NTSBarManager()
      Me.tlbMain = New NTSBar()
      Me.tlbElabora = New NTSBarButtonItem()
      Me.tlbStampa = New NTSBarButtonItem()
      Me.tlbStampaVideo = New NTSBarButtonItem()
      Me.tlbGuida = New NTSBarButtonItem()
      Me.tlbEsci = New NTSBarButtonItem()
      Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
      Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
      Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
      Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
      Me.fmFiltri = New NTSGroupBox()
      Me.cmdFile = New NTSButton()
      Me.edNomeFile = New NTSTextBoxStr()
      Me.NtsLabel1 = New NTSLabel()
      Me.lbAnnoSerie = New NTSLabel()
      Me.edAnno = New NTSTextBoxNum()
      Me.edSerie = New NTSTextBoxStr()
      Me.edPariva = New NTSTextBoxStr()
      Me.lbPariva = New NTSLabel()
      Me.lbDocumenti = New NTSLabel()
      Me.edTrasmessi = New NTSTextBoxNum()
      Me.lbDaNumdoc = New NTSLabel()
      Me.edDanumdoc = New NTSTextBoxNum()
      Me.edAnumdoc = New NTSTextBoxNum()
      Me.lbAmagaz = New NTSLabel()
      Me.edPercorso = New NTSTextBoxStr()
      Me.lbPercorso = New NTSLabel()
      Me.lbStatus = New NTSLabel()
      Me.edDatini = New NTSTextBoxData()
      Me.lbDatini = New NTSLabel()
      Me.edDatfin = New NTSTextBoxData()
      Me.lbDatfin = New NTSLabel()
      Me.fmTracciati = New NTSGroupBox()
      Me.cbCliente = New NTSComboBox()
      Me.NtsLabel2 = New NTSLabel()
      Me.opEsportaFatture = New NTSRadioButton()
      Me.opEsportaBolle = New NTSRadioButton()
      Me.opEsportaConferme = New NTSRadioButton()
      Me.opImportaOrdini = New NTSRadioButton()
      CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edNomeFile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edSerie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edPariva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edTrasmessi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edDanumdoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edAnumdoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edPercorso.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.fmTracciati, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.cbCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.opEsportaFatture.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.opEsportaBolle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.opEsportaConferme.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.opImportaOrdini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'NtsBarManager1
      '
      Me.NtsBarManager1.AllowCustomization = False
      Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
      Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
      Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
      Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
      Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
      Me.NtsBarManager1.Form = Me
      Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbElabora, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbGuida, Me.tlbEsci})
      Me.NtsBarManager1.MaxItemId = 5
      '
      'tlbMain
      '
      Me.tlbMain.BarName = "tlbMain"
      Me.tlbMain.DockCol = 0
      Me.tlbMain.DockRow = 0
      Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
      Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbElabora), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
      Me.tlbMain.OptionsBar.AllowQuickCustomization = False
      Me.tlbMain.OptionsBar.DisableClose = True
      Me.tlbMain.OptionsBar.DrawDragBorder = False
      Me.tlbMain.OptionsBar.UseWholeRow = True
      Me.tlbMain.Text = "tlbMain"
      '
      'tlbElabora
      '
      Me.tlbElabora.Caption = "Elabora"
      Me.tlbElabora.Glyph = CType(resources.GetObject("tlbElabora.Glyph"), System.Drawing.Image)
      Me.tlbElabora.GlyphPath = ""
      Me.tlbElabora.Id = 0
      Me.tlbElabora.ItemShortcut = BarShortcut1
      Me.tlbElabora.Name = "tlbElabora"
      Me.tlbElabora.Visible = True
      '
      'tlbStampa
      '
      Me.tlbStampa.Caption = "Stampa"
      Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
      Me.tlbStampa.GlyphPath = ""
      Me.tlbStampa.Id = 1
      Me.tlbStampa.ItemShortcut = BarShortcut2
      Me.tlbStampa.Name = "tlbStampa"
      Me.tlbStampa.Visible = True
      '
      'tlbStampaVideo
      '
      Me.tlbStampaVideo.Caption = "StampaVideo"
      Me.tlbStampaVideo.Glyph = CType(resources.GetObject("tlbStampaVideo.Glyph"), System.Drawing.Image)
      Me.tlbStampaVideo.GlyphPath = ""
      Me.tlbStampaVideo.Id = 2
      Me.tlbStampaVideo.ItemShortcut = BarShortcut3
      Me.tlbStampaVideo.Name = "tlbStampaVideo"
      Me.tlbStampaVideo.Visible = True
      '
      'tlbGuida
      '
      Me.tlbGuida.Caption = "Guida"
      Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
      Me.tlbGuida.GlyphPath = ""
      Me.tlbGuida.Id = 3
      Me.tlbGuida.Name = "tlbGuida"
      Me.tlbGuida.Visible = True
      '
      'tlbEsci
      '
      Me.tlbEsci.Caption = "Esci"
      Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
      Me.tlbEsci.GlyphPath = ""
      Me.tlbEsci.Id = 4
      Me.tlbEsci.Name = "tlbEsci"
      Me.tlbEsci.Visible = True
      '
      'barDockControlTop
      '
      Me.barDockControlTop.CausesValidation = False
      Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
      Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
      Me.barDockControlTop.Size = New System.Drawing.Size(665, 0)
      '
      'barDockControlBottom
      '
      Me.barDockControlBottom.CausesValidation = False
      Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.barDockControlBottom.Location = New System.Drawing.Point(0, 540)
      Me.barDockControlBottom.Size = New System.Drawing.Size(665, 0)
      '
      'barDockControlLeft
      '
      Me.barDockControlLeft.CausesValidation = False
      Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
      Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
      Me.barDockControlLeft.Size = New System.Drawing.Size(0, 540)
      '
      'barDockControlRight
      '
      Me.barDockControlRight.CausesValidation = False
      Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
      Me.barDockControlRight.Location = New System.Drawing.Point(665, 0)
      Me.barDockControlRight.Size = New System.Drawing.Size(0, 540)
      '
      'fmFiltri
      '
      Me.fmFiltri.AllowDrop = True
      Me.fmFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
      Me.fmFiltri.Appearance.Options.UseBackColor = True
      Me.fmFiltri.Controls.Add(Me.cmdFile)
      Me.fmFiltri.Controls.Add(Me.edNomeFile)
      Me.fmFiltri.Controls.Add(Me.NtsLabel1)
      Me.fmFiltri.Controls.Add(Me.lbAnnoSerie)
      Me.fmFiltri.Controls.Add(Me.edAnno)
      Me.fmFiltri.Controls.Add(Me.edSerie)
      Me.fmFiltri.Controls.Add(Me.edPariva)
      Me.fmFiltri.Controls.Add(Me.lbPariva)
      Me.fmFiltri.Controls.Add(Me.lbDocumenti)
      Me.fmFiltri.Controls.Add(Me.edTrasmessi)
      Me.fmFiltri.Controls.Add(Me.lbDaNumdoc)
      Me.fmFiltri.Controls.Add(Me.edDanumdoc)
      Me.fmFiltri.Controls.Add(Me.edAnumdoc)
      Me.fmFiltri.Controls.Add(Me.lbAmagaz)
      Me.fmFiltri.Controls.Add(Me.edPercorso)
      Me.fmFiltri.Controls.Add(Me.lbPercorso)
      Me.fmFiltri.Controls.Add(Me.lbStatus)
      Me.fmFiltri.Controls.Add(Me.edDatini)
      Me.fmFiltri.Controls.Add(Me.lbDatini)
      Me.fmFiltri.Controls.Add(Me.edDatfin)
      Me.fmFiltri.Controls.Add(Me.lbDatfin)
      Me.fmFiltri.Cursor = System.Windows.Forms.Cursors.Default
      Me.fmFiltri.Location = New System.Drawing.Point(228, 36)
      Me.fmFiltri.Name = "fmFiltri"
      Me.fmFiltri.Size = New System.Drawing.Size(425, 492)
      Me.fmFiltri.TabIndex = 11
      Me.fmFiltri.Text = "SELEZIONE FILTRI:"
      Me.fmFiltri.Tile = False
      Me.fmFiltri.TileIndex = -1
      Me.fmFiltri.Visible = True
      '
      'cmdFile
      '
      Me.cmdFile.ImageText = ""
      Me.cmdFile.Location = New System.Drawing.Point(327, 183)
      Me.cmdFile.Name = "cmdFile"
      Me.cmdFile.Size = New System.Drawing.Size(75, 23)
      Me.cmdFile.TabIndex = 668
      Me.cmdFile.Text = "Seleziona"
      '
      'edNomeFile
      '
      Me.edNomeFile.Cursor = System.Windows.Forms.Cursors.Default
      Me.edNomeFile.Location = New System.Drawing.Point(147, 184)
      Me.edNomeFile.Name = "edNomeFile"
      Me.edNomeFile.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edNomeFile.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edNomeFile.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edNomeFile.Properties.MaxLength = 65536
      Me.edNomeFile.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edNomeFile.Size = New System.Drawing.Size(164, 20)
      Me.edNomeFile.TabIndex = 667
      '
      'NtsLabel1
      '
      Me.NtsLabel1.BackColor = System.Drawing.Color.Transparent
      Me.NtsLabel1.Location = New System.Drawing.Point(17, 188)
      Me.NtsLabel1.Name = "NtsLabel1"
      Me.NtsLabel1.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.NtsLabel1.Size = New System.Drawing.Size(80, 13)
      Me.NtsLabel1.TabIndex = 666
      Me.NtsLabel1.Text = "Nome file ordini"
      Me.NtsLabel1.Tooltip = ""
      Me.NtsLabel1.UseMnemonic = False
      '
      'lbAnnoSerie
      '
      Me.lbAnnoSerie.BackColor = System.Drawing.Color.Transparent
      Me.lbAnnoSerie.Location = New System.Drawing.Point(17, 103)
      Me.lbAnnoSerie.Name = "lbAnnoSerie"
      Me.lbAnnoSerie.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbAnnoSerie.Size = New System.Drawing.Size(108, 13)
      Me.lbAnnoSerie.TabIndex = 665
      Me.lbAnnoSerie.Text = "Anno/serie FATTURA"
      Me.lbAnnoSerie.Tooltip = ""
      Me.lbAnnoSerie.UseMnemonic = False
      '
      'edAnno
      '
      Me.edAnno.Cursor = System.Windows.Forms.Cursors.Default
      Me.edAnno.EditValue = ""
      Me.edAnno.Location = New System.Drawing.Point(147, 100)
      Me.edAnno.Name = "edAnno"
      Me.edAnno.Properties.Appearance.BackColor = System.Drawing.Color.White
      Me.edAnno.Properties.Appearance.Options.UseBackColor = True
      Me.edAnno.Properties.Appearance.Options.UseTextOptions = True
      Me.edAnno.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
      Me.edAnno.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edAnno.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edAnno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edAnno.Properties.MaxLength = 65536
      Me.edAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edAnno.Size = New System.Drawing.Size(54, 20)
      Me.edAnno.TabIndex = 664
      '
      'edSerie
      '
      Me.edSerie.Cursor = System.Windows.Forms.Cursors.Default
      Me.edSerie.EditValue = " "
      Me.edSerie.Location = New System.Drawing.Point(210, 100)
      Me.edSerie.Name = "edSerie"
      Me.edSerie.Properties.Appearance.BackColor = System.Drawing.Color.White
      Me.edSerie.Properties.Appearance.Options.UseBackColor = True
      Me.edSerie.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edSerie.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edSerie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edSerie.Properties.MaxLength = 65536
      Me.edSerie.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edSerie.Size = New System.Drawing.Size(40, 20)
      Me.edSerie.TabIndex = 663
      '
      'edPariva
      '
      Me.edPariva.Cursor = System.Windows.Forms.Cursors.Default
      Me.edPariva.EditValue = "0"
      Me.edPariva.Location = New System.Drawing.Point(147, 67)
      Me.edPariva.Name = "edPariva"
      Me.edPariva.Properties.Appearance.Options.UseTextOptions = True
      Me.edPariva.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
      Me.edPariva.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edPariva.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edPariva.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edPariva.Properties.MaxLength = 65536
      Me.edPariva.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edPariva.Size = New System.Drawing.Size(120, 20)
      Me.edPariva.TabIndex = 657
      '
      'lbPariva
      '
      Me.lbPariva.BackColor = System.Drawing.Color.Transparent
      Me.lbPariva.Location = New System.Drawing.Point(17, 70)
      Me.lbPariva.Name = "lbPariva"
      Me.lbPariva.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbPariva.Size = New System.Drawing.Size(96, 20)
      Me.lbPariva.TabIndex = 656
      Me.lbPariva.Text = "Partita IVA"
      Me.lbPariva.Tooltip = ""
      Me.lbPariva.UseMnemonic = False
      '
      'lbDocumenti
      '
      Me.lbDocumenti.BackColor = System.Drawing.Color.Transparent
      Me.lbDocumenti.Location = New System.Drawing.Point(17, 385)
      Me.lbDocumenti.Name = "lbDocumenti"
      Me.lbDocumenti.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbDocumenti.Size = New System.Drawing.Size(96, 20)
      Me.lbDocumenti.TabIndex = 653
      Me.lbDocumenti.Text = "Documenti trasmessi"
      Me.lbDocumenti.Tooltip = ""
      Me.lbDocumenti.UseMnemonic = False
      '
      'edTrasmessi
      '
      Me.edTrasmessi.Cursor = System.Windows.Forms.Cursors.Default
      Me.edTrasmessi.EditValue = "0"
      Me.edTrasmessi.Location = New System.Drawing.Point(147, 380)
      Me.edTrasmessi.Name = "edTrasmessi"
      Me.edTrasmessi.Properties.Appearance.Options.UseTextOptions = True
      Me.edTrasmessi.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
      Me.edTrasmessi.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edTrasmessi.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edTrasmessi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edTrasmessi.Properties.MaxLength = 65536
      Me.edTrasmessi.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edTrasmessi.Size = New System.Drawing.Size(124, 20)
      Me.edTrasmessi.TabIndex = 652
      '
      'lbDaNumdoc
      '
      Me.lbDaNumdoc.BackColor = System.Drawing.Color.Transparent
      Me.lbDaNumdoc.Location = New System.Drawing.Point(17, 131)
      Me.lbDaNumdoc.Name = "lbDaNumdoc"
      Me.lbDaNumdoc.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbDaNumdoc.Size = New System.Drawing.Size(118, 13)
      Me.lbDaNumdoc.TabIndex = 567
      Me.lbDaNumdoc.Text = "Da/a numero FATTURA"
      Me.lbDaNumdoc.Tooltip = ""
      Me.lbDaNumdoc.UseMnemonic = False
      '
      'edDanumdoc
      '
      Me.edDanumdoc.Cursor = System.Windows.Forms.Cursors.Default
      Me.edDanumdoc.EditValue = "0"
      Me.edDanumdoc.Location = New System.Drawing.Point(147, 128)
      Me.edDanumdoc.Name = "edDanumdoc"
      Me.edDanumdoc.Properties.Appearance.Options.UseTextOptions = True
      Me.edDanumdoc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
      Me.edDanumdoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edDanumdoc.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edDanumdoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edDanumdoc.Properties.MaxLength = 65536
      Me.edDanumdoc.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edDanumdoc.Size = New System.Drawing.Size(84, 20)
      Me.edDanumdoc.TabIndex = 568
      '
      'edAnumdoc
      '
      Me.edAnumdoc.Cursor = System.Windows.Forms.Cursors.Default
      Me.edAnumdoc.EditValue = "0"
      Me.edAnumdoc.Location = New System.Drawing.Point(251, 128)
      Me.edAnumdoc.Name = "edAnumdoc"
      Me.edAnumdoc.Properties.Appearance.Options.UseTextOptions = True
      Me.edAnumdoc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
      Me.edAnumdoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edAnumdoc.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edAnumdoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edAnumdoc.Properties.MaxLength = 65536
      Me.edAnumdoc.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edAnumdoc.Size = New System.Drawing.Size(84, 20)
      Me.edAnumdoc.TabIndex = 569
      '
      'lbAmagaz
      '
      Me.lbAmagaz.BackColor = System.Drawing.Color.Transparent
      Me.lbAmagaz.Location = New System.Drawing.Point(235, 131)
      Me.lbAmagaz.Name = "lbAmagaz"
      Me.lbAmagaz.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbAmagaz.Size = New System.Drawing.Size(11, 13)
      Me.lbAmagaz.TabIndex = 570
      Me.lbAmagaz.Text = "/"
      Me.lbAmagaz.Tooltip = ""
      Me.lbAmagaz.UseMnemonic = False
      '
      'edPercorso
      '
      Me.edPercorso.Cursor = System.Windows.Forms.Cursors.Default
      Me.edPercorso.Location = New System.Drawing.Point(147, 156)
      Me.edPercorso.Name = "edPercorso"
      Me.edPercorso.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edPercorso.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edPercorso.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edPercorso.Properties.MaxLength = 65536
      Me.edPercorso.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edPercorso.Size = New System.Drawing.Size(251, 20)
      Me.edPercorso.TabIndex = 566
      '
      'lbPercorso
      '
      Me.lbPercorso.BackColor = System.Drawing.Color.Transparent
      Me.lbPercorso.Location = New System.Drawing.Point(17, 159)
      Me.lbPercorso.Name = "lbPercorso"
      Me.lbPercorso.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbPercorso.Size = New System.Drawing.Size(66, 13)
      Me.lbPercorso.TabIndex = 565
      Me.lbPercorso.Text = "Percorso file"
      Me.lbPercorso.Tooltip = ""
      Me.lbPercorso.UseMnemonic = False
      '
      'lbStatus
      '
      Me.lbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.lbStatus.BackColor = System.Drawing.Color.Transparent
      Me.lbStatus.Location = New System.Drawing.Point(4, 456)
      Me.lbStatus.Name = "lbStatus"
      Me.lbStatus.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbStatus.Size = New System.Drawing.Size(180, 20)
      Me.lbStatus.TabIndex = 163
      Me.lbStatus.Text = "Pronto."
      Me.lbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.lbStatus.Tooltip = ""
      Me.lbStatus.UseMnemonic = False
      '
      'edDatini
      '
      Me.edDatini.Cursor = System.Windows.Forms.Cursors.Default
      Me.edDatini.EditValue = ""
      Me.edDatini.Location = New System.Drawing.Point(147, 41)
      Me.edDatini.Name = "edDatini"
      Me.edDatini.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edDatini.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edDatini.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edDatini.Properties.MaxLength = 65536
      Me.edDatini.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edDatini.Size = New System.Drawing.Size(84, 20)
      Me.edDatini.TabIndex = 135
      '
      'lbDatini
      '
      Me.lbDatini.BackColor = System.Drawing.Color.Transparent
      Me.lbDatini.Location = New System.Drawing.Point(17, 44)
      Me.lbDatini.Name = "lbDatini"
      Me.lbDatini.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbDatini.Size = New System.Drawing.Size(78, 13)
      Me.lbDatini.TabIndex = 136
      Me.lbDatini.Text = "Da/a data doc."
      Me.lbDatini.Tooltip = ""
      Me.lbDatini.UseMnemonic = False
      '
      'edDatfin
      '
      Me.edDatfin.Cursor = System.Windows.Forms.Cursors.Default
      Me.edDatfin.Location = New System.Drawing.Point(251, 41)
      Me.edDatfin.Name = "edDatfin"
      Me.edDatfin.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
      Me.edDatfin.Properties.AppearanceDisabled.Options.UseForeColor = True
      Me.edDatfin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
      Me.edDatfin.Properties.MaxLength = 65536
      Me.edDatfin.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.edDatfin.Size = New System.Drawing.Size(84, 20)
      Me.edDatfin.TabIndex = 137
      '
      'lbDatfin
      '
      Me.lbDatfin.BackColor = System.Drawing.Color.Transparent
      Me.lbDatfin.Location = New System.Drawing.Point(234, 44)
      Me.lbDatfin.Name = "lbDatfin"
      Me.lbDatfin.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.lbDatfin.Size = New System.Drawing.Size(11, 13)
      Me.lbDatfin.TabIndex = 138
      Me.lbDatfin.Text = "/"
      Me.lbDatfin.Tooltip = ""
      Me.lbDatfin.UseMnemonic = False
      '
      'fmTracciati
      '
      Me.fmTracciati.AllowDrop = True
      Me.fmTracciati.Appearance.BackColor = System.Drawing.Color.Transparent
      Me.fmTracciati.Appearance.Options.UseBackColor = True
      Me.fmTracciati.Controls.Add(Me.cbCliente)
      Me.fmTracciati.Controls.Add(Me.NtsLabel2)
      Me.fmTracciati.Controls.Add(Me.opEsportaFatture)
      Me.fmTracciati.Controls.Add(Me.opEsportaBolle)
      Me.fmTracciati.Controls.Add(Me.opEsportaConferme)
      Me.fmTracciati.Controls.Add(Me.opImportaOrdini)
      Me.fmTracciati.Cursor = System.Windows.Forms.Cursors.Default
      Me.fmTracciati.Location = New System.Drawing.Point(12, 36)
      Me.fmTracciati.Name = "fmTracciati"
      Me.fmTracciati.Size = New System.Drawing.Size(210, 492)
      Me.fmTracciati.TabIndex = 12
      Me.fmTracciati.Text = "TRACCIATI:"
      Me.fmTracciati.Tile = False
      Me.fmTracciati.TileIndex = -1
      Me.fmTracciati.Visible = True
      '
      'cbCliente
      '
      Me.cbCliente.Cursor = System.Windows.Forms.Cursors.Default
      Me.cbCliente.DataSource = Nothing
      Me.cbCliente.DisplayMember = ""
      Me.cbCliente.Location = New System.Drawing.Point(53, 43)
      Me.cbCliente.Name = "cbCliente"
      Me.cbCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis)})
      Me.cbCliente.Properties.DropDownRows = 30
      Me.cbCliente.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
      Me.cbCliente.SelectedValue = ""
      Me.cbCliente.Size = New System.Drawing.Size(152, 20)
      Me.cbCliente.TabIndex = 567
      Me.cbCliente.ValueMember = ""
      '
      'NtsLabel2
      '
      Me.NtsLabel2.BackColor = System.Drawing.Color.Transparent
      Me.NtsLabel2.Location = New System.Drawing.Point(3, 46)
      Me.NtsLabel2.Name = "NtsLabel2"
      Me.NtsLabel2.NTSBordeStyle = NTSLabel.NTSBorderStyle.none
      Me.NtsLabel2.Size = New System.Drawing.Size(44, 13)
      Me.NtsLabel2.TabIndex = 566
      Me.NtsLabel2.Text = "Cliente:"
      Me.NtsLabel2.Tooltip = ""
      Me.NtsLabel2.UseMnemonic = False
      '
      'opEsportaFatture
      '
      Me.opEsportaFatture.Cursor = System.Windows.Forms.Cursors.Default
      Me.opEsportaFatture.EditValue = True
      Me.opEsportaFatture.Location = New System.Drawing.Point(5, 208)
      Me.opEsportaFatture.Name = "opEsportaFatture"
      Me.opEsportaFatture.NTSBordeStyle = NTSRadioButton.NTSBorderStyle.none
      Me.opEsportaFatture.NTSPictureChecked = ""
      Me.opEsportaFatture.NTSPictureUnchecked = ""
      Me.opEsportaFatture.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
      Me.opEsportaFatture.Properties.Appearance.Options.UseBackColor = True
      Me.opEsportaFatture.Properties.Caption = "ESPORTA FATTURE"
      Me.opEsportaFatture.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
      Me.opEsportaFatture.Properties.PictureChecked = CType(resources.GetObject("opEsportaFatture.Properties.PictureChecked"), System.Drawing.Image)
      Me.opEsportaFatture.Properties.PictureUnchecked = CType(resources.GetObject("opEsportaFatture.Properties.PictureUnchecked"), System.Drawing.Image)
      Me.opEsportaFatture.Size = New System.Drawing.Size(200, 24)
      Me.opEsportaFatture.TabIndex = 3
      '
      'opEsportaBolle
      '
      Me.opEsportaBolle.Cursor = System.Windows.Forms.Cursors.Default
      Me.opEsportaBolle.Enabled = True
      Me.opEsportaBolle.Location = New System.Drawing.Point(5, 172)
      Me.opEsportaBolle.Name = "opEsportaBolle"
      Me.opEsportaBolle.NTSBordeStyle = NTSRadioButton.NTSBorderStyle.none
      Me.opEsportaBolle.NTSPictureChecked = ""
      Me.opEsportaBolle.NTSPictureUnchecked = ""
      Me.opEsportaBolle.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
      Me.opEsportaBolle.Properties.Appearance.Options.UseBackColor = True
      Me.opEsportaBolle.Properties.Caption = "ESPORTA BOLLE"
      Me.opEsportaBolle.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
      Me.opEsportaBolle.Properties.PictureChecked = CType(resources.GetObject("opEsportaBolle.Properties.PictureChecked"), System.Drawing.Image)
      Me.opEsportaBolle.Properties.PictureUnchecked = CType(resources.GetObject("opEsportaBolle.Properties.PictureUnchecked"), System.Drawing.Image)
      Me.opEsportaBolle.Size = New System.Drawing.Size(153, 24)
      Me.opEsportaBolle.TabIndex = 2
      '
      'opEsportaConferme
      '
      Me.opEsportaConferme.Cursor = System.Windows.Forms.Cursors.Default
      Me.opEsportaConferme.Enabled = False
      Me.opEsportaConferme.Location = New System.Drawing.Point(5, 136)
      Me.opEsportaConferme.Name = "opEsportaConferme"
      Me.opEsportaConferme.NTSBordeStyle = NTSRadioButton.NTSBorderStyle.none
      Me.opEsportaConferme.NTSPictureChecked = ""
      Me.opEsportaConferme.NTSPictureUnchecked = ""
      Me.opEsportaConferme.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
      Me.opEsportaConferme.Properties.Appearance.Options.UseBackColor = True
      Me.opEsportaConferme.Properties.Caption = "ESPORTA CONFERME D'ORDINE"
      Me.opEsportaConferme.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
      Me.opEsportaConferme.Properties.PictureChecked = CType(resources.GetObject("opEsportaConferme.Properties.PictureChecked"), System.Drawing.Image)
      Me.opEsportaConferme.Properties.PictureUnchecked = CType(resources.GetObject("opEsportaConferme.Properties.PictureUnchecked"), System.Drawing.Image)
      Me.opEsportaConferme.Size = New System.Drawing.Size(186, 24)
      Me.opEsportaConferme.TabIndex = 1
      '
      'opImportaOrdini
      '
      Me.opImportaOrdini.Cursor = System.Windows.Forms.Cursors.Default
      Me.opImportaOrdini.Enabled = False
      Me.opImportaOrdini.Location = New System.Drawing.Point(5, 101)
      Me.opImportaOrdini.Name = "opImportaOrdini"
      Me.opImportaOrdini.NTSBordeStyle = NTSRadioButton.NTSBorderStyle.none
      Me.opImportaOrdini.NTSPictureChecked = ""
      Me.opImportaOrdini.NTSPictureUnchecked = ""
      Me.opImportaOrdini.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
      Me.opImportaOrdini.Properties.Appearance.Options.UseBackColor = True
      Me.opImportaOrdini.Properties.Caption = "IMPORTA ORDINI"
      Me.opImportaOrdini.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
      Me.opImportaOrdini.Properties.PictureChecked = CType(resources.GetObject("opImportaOrdini.Properties.PictureChecked"), System.Drawing.Image)
      Me.opImportaOrdini.Properties.PictureUnchecked = CType(resources.GetObject("opImportaOrdini.Properties.PictureUnchecked"), System.Drawing.Image)
      Me.opImportaOrdini.Size = New System.Drawing.Size(153, 24)
      Me.opImportaOrdini.TabIndex = 0
      '
      'FRMVEHHED
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.ClientSize = New System.Drawing.Size(665, 540)
      Me.Controls.Add(Me.fmTracciati)
      Me.Controls.Add(Me.fmFiltri)
      Me.Controls.Add(Me.barDockControlLeft)
      Me.Controls.Add(Me.barDockControlRight)
      Me.Controls.Add(Me.barDockControlBottom)
      Me.Controls.Add(Me.barDockControlTop)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Name = "FRMVEHHED"
      Me.Text = "ELABORAZIONE DATI EDI - EURITMO"
      CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edNomeFile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edSerie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edPariva.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edTrasmessi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edDanumdoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edAnumdoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edPercorso.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.fmTracciati, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.cbCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.opEsportaFatture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.opEsportaBolle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.opEsportaConferme.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.opImportaOrdini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub

   Private WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
   Private WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
   Private WithEvents tlbMain As SytaVan.NTSBar
   Private WithEvents tlbElabora As SytaVan.NTSBarButtonItem
   Private WithEvents tlbStampa As SytaVan.NTSBarButtonItem
   Private WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
   Private WithEvents tlbGuida As SytaVan.NTSBarButtonItem
   Private WithEvents tlbEsci As SytaVan.NTSBarButtonItem
   Private WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
   Private WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Private WithEvents fmFiltri As SytaVan.NTSGroupBox
    Private WithEvents fmTracciati As SytaVan.NTSGroupBox
   Public WithEvents opEsportaConferme As SytaVan.NTSRadioButton
   Public WithEvents opImportaOrdini As SytaVan.NTSRadioButton

   Public WithEvents edDatini As SytaVan.NTSTextBoxData
   Public WithEvents lbDatini As SytaVan.NTSLabel
   Public WithEvents edDatfin As SytaVan.NTSTextBoxData
   Public WithEvents lbDatfin As SytaVan.NTSLabel
   Public WithEvents lbStatus As SytaVan.NTSLabel
   Public WithEvents opEsportaFatture As SytaVan.NTSRadioButton
   Public WithEvents opEsportaBolle As SytaVan.NTSRadioButton

   Public WithEvents edPercorso As SytaVan.NTSTextBoxStr
   Public WithEvents lbPercorso As SytaVan.NTSLabel
   Public WithEvents lbDaNumdoc As SytaVan.NTSLabel
   Public WithEvents edDanumdoc As SytaVan.NTSTextBoxNum
   Public WithEvents edAnumdoc As SytaVan.NTSTextBoxNum
   Public WithEvents lbAmagaz As SytaVan.NTSLabel
   Public WithEvents lbDocumenti As SytaVan.NTSLabel
   Public WithEvents edTrasmessi As SytaVan.NTSTextBoxNum
   Public WithEvents edPariva As SytaVan.NTSTextBoxStr
   Public WithEvents lbPariva As SytaVan.NTSLabel
   Public WithEvents lbAnnoSerie As SytaVan.NTSLabel
    Public WithEvents edAnno As SytaVan.NTSTextBoxNum
    Public WithEvents edSerie As SytaVan.NTSTextBoxStr
   Public WithEvents cbCliente As SytaVan.NTSComboBox
    Public WithEvents NtsLabel2 As SytaVan.NTSLabel
    Public WithEvents edNomeFile As SytaVan.NTSTextBoxStr
    Public WithEvents NtsLabel1 As SytaVan.NTSLabel
    Friend WithEvents cmdFile As SytaVan.NTSButton
    Private WithEvents NtsBarManager1 As SytaVan.NTSBarManager
End Class
