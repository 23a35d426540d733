Partial Class FRM15MOCA
    Inherits FRM__CHIL

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbElabora = New SytaVan.NTSBarButtonItem()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampavideo = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.pnTestata = New SytaVan.NTSPanel()
        Me.fmDocumentiGenerati = New SytaVan.NTSGroupBox()
        Me.edNumdocProduzione = New SytaVan.NTSTextBoxNum()
        Me.edSerieDocProduzione = New SytaVan.NTSTextBoxStr()
        Me.NtsLabel2 = New SytaVan.NTSLabel()
        Me.NtsLabel1 = New SytaVan.NTSLabel()
        Me.edNumdoc = New SytaVan.NTSTextBoxNum()
        Me.lbNumdoc = New SytaVan.NTSLabel()
        Me.edSeriedoc = New SytaVan.NTSTextBoxStr()
        Me.edDatareg = New SytaVan.NTSTextBoxData()
        Me.lbSerieDoc = New SytaVan.NTSLabel()
        Me.edAnnodoc = New SytaVan.NTSTextBoxNum()
        Me.lbDatareg = New SytaVan.NTSLabel()
        Me.lbAnnoDoc = New SytaVan.NTSLabel()
        Me.cmdSeleziona = New SytaVan.NTSButton()
        Me.fmSelezioneConf = New SytaVan.NTSGroupBox()
        Me.xxCodart = New SytaVan.NTSLabel()
        Me.xxCentro = New SytaVan.NTSLabel()
        Me.edCodart = New SytaVan.NTSTextBoxStr()
        Me.edCentro = New SytaVan.NTSTextBoxNum()
        Me.edAnnoconf = New SytaVan.NTSTextBoxNum()
        Me.lbCodart = New SytaVan.NTSLabel()
        Me.lbCentro = New SytaVan.NTSLabel()
        Me.lbAnnoConf = New SytaVan.NTSLabel()
        Me.pnMovimenti = New SytaVan.NTSPanel()
        Me.grConferimenti = New SytaVan.NTSGrid()
        Me.grvConferimenti = New SytaVan.NTSGridView()
        Me.tt_codart = New SytaVan.NTSGridColumn()
        Me.xx_codart = New SytaVan.NTSGridColumn()
        Me.tt_lotto = New SytaVan.NTSGridColumn()
        Me.xx_ubicaz = New SytaVan.NTSGridColumn()
        Me.xx_codhhva = New SytaVan.NTSGridColumn()
        Me.xx_deshhva = New SytaVan.NTSGridColumn()
        Me.xx_massavol = New SytaVan.NTSGridColumn()
        Me.tt_conferito = New SytaVan.NTSGridColumn()
        Me.tt_selezionato = New SytaVan.NTSGridColumn()
        Me.tt_numdoc = New SytaVan.NTSGridColumn()
        Me.tt_datdoc = New SytaVan.NTSGridColumn()
        Me.tt_conto = New SytaVan.NTSGridColumn()
        Me.xx_conto = New SytaVan.NTSGridColumn()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnTestata, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTestata.SuspendLayout()
        CType(Me.fmDocumentiGenerati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmDocumentiGenerati.SuspendLayout()
        CType(Me.edNumdocProduzione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edSerieDocProduzione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edNumdoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edSeriedoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatareg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAnnodoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmSelezioneConf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmSelezioneConf.SuspendLayout()
        CType(Me.edCodart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edCentro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAnnoconf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnMovimenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnMovimenti.SuspendLayout()
        CType(Me.grConferimenti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvConferimenti, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbElabora, Me.tlbStampa, Me.tlbStampavideo, Me.tlbGuida, Me.tlbEsci})
        Me.NtsBarManager1.MaxItemId = 6
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbElabora), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampavideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbElabora
        '
        Me.tlbElabora.Caption = "Elabora"
        Me.tlbElabora.Id = 1
        Me.tlbElabora.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7)
        Me.tlbElabora.Name = "tlbElabora"
        Me.tlbElabora.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Id = 2
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampavideo
        '
        Me.tlbStampavideo.Caption = "StampaVideo"
        Me.tlbStampavideo.Id = 3
        Me.tlbStampavideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampavideo.Name = "tlbStampavideo"
        Me.tlbStampavideo.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Id = 4
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Id = 5
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.NtsBarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(808, 20)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 559)
        Me.barDockControlBottom.Manager = Me.NtsBarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(808, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 20)
        Me.barDockControlLeft.Manager = Me.NtsBarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 539)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(808, 20)
        Me.barDockControlRight.Manager = Me.NtsBarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 539)
        '
        'pnTestata
        '
        Me.pnTestata.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTestata.Appearance.Options.UseBackColor = True
        Me.pnTestata.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTestata.Controls.Add(Me.fmSelezioneConf)
        Me.pnTestata.Controls.Add(Me.fmDocumentiGenerati)
        Me.pnTestata.Controls.Add(Me.cmdSeleziona)
        Me.pnTestata.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTestata.Location = New System.Drawing.Point(0, 20)
        Me.pnTestata.Margin = New System.Windows.Forms.Padding(4)
        Me.pnTestata.Name = "pnTestata"
        Me.pnTestata.Size = New System.Drawing.Size(808, 240)
        '
        'fmDocumentiGenerati
        '
        Me.fmDocumentiGenerati.AllowDrop = True
        Me.fmDocumentiGenerati.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmDocumentiGenerati.Appearance.Options.UseBackColor = True
        Me.fmDocumentiGenerati.Controls.Add(Me.edNumdocProduzione)
        Me.fmDocumentiGenerati.Controls.Add(Me.edSerieDocProduzione)
        Me.fmDocumentiGenerati.Controls.Add(Me.NtsLabel2)
        Me.fmDocumentiGenerati.Controls.Add(Me.NtsLabel1)
        Me.fmDocumentiGenerati.Controls.Add(Me.edNumdoc)
        Me.fmDocumentiGenerati.Controls.Add(Me.lbNumdoc)
        Me.fmDocumentiGenerati.Controls.Add(Me.edSeriedoc)
        Me.fmDocumentiGenerati.Controls.Add(Me.edDatareg)
        Me.fmDocumentiGenerati.Controls.Add(Me.lbSerieDoc)
        Me.fmDocumentiGenerati.Controls.Add(Me.edAnnodoc)
        Me.fmDocumentiGenerati.Controls.Add(Me.lbDatareg)
        Me.fmDocumentiGenerati.Controls.Add(Me.lbAnnoDoc)
        Me.fmDocumentiGenerati.Location = New System.Drawing.Point(4, 132)
        Me.fmDocumentiGenerati.Name = "fmDocumentiGenerati"
        Me.fmDocumentiGenerati.Size = New System.Drawing.Size(640, 100)
        Me.fmDocumentiGenerati.Text = "PARAMETRI DOCUMENTI GENERATI"
        '
        'edNumdocProduzione
        '
        Me.edNumdocProduzione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edNumdocProduzione.Location = New System.Drawing.Point(272, 72)
        Me.edNumdocProduzione.Name = "edNumdocProduzione"
        Me.edNumdocProduzione.Properties.Appearance.Options.UseTextOptions = True
        Me.edNumdocProduzione.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edNumdocProduzione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edNumdocProduzione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edNumdocProduzione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edNumdocProduzione.Properties.MaxLength = 65536
        Me.edNumdocProduzione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edNumdocProduzione.Size = New System.Drawing.Size(100, 20)
        '
        'edSerieDocProduzione
        '
        Me.edSerieDocProduzione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edSerieDocProduzione.Location = New System.Drawing.Point(212, 72)
        Me.edSerieDocProduzione.Name = "edSerieDocProduzione"
        Me.edSerieDocProduzione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edSerieDocProduzione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edSerieDocProduzione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edSerieDocProduzione.Properties.MaxLength = 65536
        Me.edSerieDocProduzione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edSerieDocProduzione.Size = New System.Drawing.Size(40, 20)
        '
        'NtsLabel2
        '
        Me.NtsLabel2.BackColor = System.Drawing.Color.Transparent
        Me.NtsLabel2.Location = New System.Drawing.Point(4, 72)
        Me.NtsLabel2.Name = "NtsLabel2"
        Me.NtsLabel2.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.NtsLabel2.Size = New System.Drawing.Size(96, 20)
        Me.NtsLabel2.Text = "Vinificazione"
        Me.NtsLabel2.UseMnemonic = False
        '
        'NtsLabel1
        '
        Me.NtsLabel1.BackColor = System.Drawing.Color.Transparent
        Me.NtsLabel1.Location = New System.Drawing.Point(4, 48)
        Me.NtsLabel1.Name = "NtsLabel1"
        Me.NtsLabel1.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.NtsLabel1.Size = New System.Drawing.Size(96, 20)
        Me.NtsLabel1.Text = "Carico Uva"
        Me.NtsLabel1.UseMnemonic = False
        '
        'edNumdoc
        '
        Me.edNumdoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edNumdoc.Location = New System.Drawing.Point(272, 48)
        Me.edNumdoc.Name = "edNumdoc"
        Me.edNumdoc.Properties.Appearance.Options.UseTextOptions = True
        Me.edNumdoc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edNumdoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edNumdoc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edNumdoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edNumdoc.Properties.MaxLength = 65536
        Me.edNumdoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edNumdoc.Size = New System.Drawing.Size(100, 20)
        '
        'lbNumdoc
        '
        Me.lbNumdoc.BackColor = System.Drawing.Color.Transparent
        Me.lbNumdoc.Location = New System.Drawing.Point(272, 24)
        Me.lbNumdoc.Name = "lbNumdoc"
        Me.lbNumdoc.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.lbNumdoc.Size = New System.Drawing.Size(100, 20)
        Me.lbNumdoc.Text = "Numero"
        Me.lbNumdoc.UseMnemonic = False
        '
        'edSeriedoc
        '
        Me.edSeriedoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edSeriedoc.Location = New System.Drawing.Point(212, 48)
        Me.edSeriedoc.Name = "edSeriedoc"
        Me.edSeriedoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edSeriedoc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edSeriedoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edSeriedoc.Properties.MaxLength = 65536
        Me.edSeriedoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edSeriedoc.Size = New System.Drawing.Size(40, 20)
        '
        'edDatareg
        '
        Me.edDatareg.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatareg.Location = New System.Drawing.Point(388, 48)
        Me.edDatareg.Name = "edDatareg"
        Me.edDatareg.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDatareg.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDatareg.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatareg.Properties.MaxLength = 65536
        Me.edDatareg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatareg.Size = New System.Drawing.Size(112, 20)
        '
        'lbSerieDoc
        '
        Me.lbSerieDoc.BackColor = System.Drawing.Color.Transparent
        Me.lbSerieDoc.Location = New System.Drawing.Point(212, 24)
        Me.lbSerieDoc.Name = "lbSerieDoc"
        Me.lbSerieDoc.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.lbSerieDoc.Size = New System.Drawing.Size(36, 20)
        Me.lbSerieDoc.Text = "Serie"
        Me.lbSerieDoc.UseMnemonic = False
        '
        'edAnnodoc
        '
        Me.edAnnodoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAnnodoc.Location = New System.Drawing.Point(108, 48)
        Me.edAnnodoc.Name = "edAnnodoc"
        Me.edAnnodoc.Properties.Appearance.Options.UseTextOptions = True
        Me.edAnnodoc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAnnodoc.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAnnodoc.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAnnodoc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAnnodoc.Properties.MaxLength = 65536
        Me.edAnnodoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAnnodoc.Size = New System.Drawing.Size(84, 20)
        '
        'lbDatareg
        '
        Me.lbDatareg.BackColor = System.Drawing.Color.Transparent
        Me.lbDatareg.Location = New System.Drawing.Point(388, 24)
        Me.lbDatareg.Name = "lbDatareg"
        Me.lbDatareg.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.lbDatareg.Size = New System.Drawing.Size(112, 20)
        Me.lbDatareg.Text = "Data"
        Me.lbDatareg.UseMnemonic = False
        '
        'lbAnnoDoc
        '
        Me.lbAnnoDoc.BackColor = System.Drawing.Color.Transparent
        Me.lbAnnoDoc.Location = New System.Drawing.Point(108, 24)
        Me.lbAnnoDoc.Name = "lbAnnoDoc"
        Me.lbAnnoDoc.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.lbAnnoDoc.Size = New System.Drawing.Size(40, 20)
        Me.lbAnnoDoc.Text = "Anno"
        Me.lbAnnoDoc.UseMnemonic = False
        '
        'cmdSeleziona
        '
        Me.cmdSeleziona.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSeleziona.Location = New System.Drawing.Point(708, 4)
        Me.cmdSeleziona.Name = "cmdSeleziona"
        Me.cmdSeleziona.Size = New System.Drawing.Size(92, 40)
        Me.cmdSeleziona.Text = "Seleziona"
        '
        'fmSelezioneConf
        '
        Me.fmSelezioneConf.AllowDrop = True
        Me.fmSelezioneConf.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmSelezioneConf.Appearance.Options.UseBackColor = True
        Me.fmSelezioneConf.Controls.Add(Me.xxCodart)
        Me.fmSelezioneConf.Controls.Add(Me.xxCentro)
        Me.fmSelezioneConf.Controls.Add(Me.edCodart)
        Me.fmSelezioneConf.Controls.Add(Me.edCentro)
        Me.fmSelezioneConf.Controls.Add(Me.edAnnoconf)
        Me.fmSelezioneConf.Controls.Add(Me.lbCodart)
        Me.fmSelezioneConf.Controls.Add(Me.lbCentro)
        Me.fmSelezioneConf.Controls.Add(Me.lbAnnoConf)
        Me.fmSelezioneConf.Location = New System.Drawing.Point(4, 4)
        Me.fmSelezioneConf.Name = "fmSelezioneConf"
        Me.fmSelezioneConf.Size = New System.Drawing.Size(640, 120)
        Me.fmSelezioneConf.Text = "PARAMETRI SELEZIONE CONFERIMENTI"
        '
        'xxCodart
        '
        Me.xxCodart.AutoEllipsis = True
        Me.xxCodart.BackColor = System.Drawing.Color.Transparent
        Me.xxCodart.Location = New System.Drawing.Point(268, 72)
        Me.xxCodart.Name = "xxCodart"
        Me.xxCodart.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.[Single]
        Me.xxCodart.Size = New System.Drawing.Size(316, 20)
        Me.xxCodart.UseMnemonic = False
        '
        'xxCentro
        '
        Me.xxCentro.AutoEllipsis = True
        Me.xxCentro.BackColor = System.Drawing.Color.Transparent
        Me.xxCentro.Location = New System.Drawing.Point(268, 48)
        Me.xxCentro.Name = "xxCentro"
        Me.xxCentro.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.[Single]
        Me.xxCentro.Size = New System.Drawing.Size(316, 20)
        Me.xxCentro.UseMnemonic = False
        '
        'edCodart
        '
        Me.edCodart.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCodart.Location = New System.Drawing.Point(108, 72)
        Me.edCodart.Name = "edCodart"
        Me.edCodart.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edCodart.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edCodart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCodart.Properties.MaxLength = 65536
        Me.edCodart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCodart.Size = New System.Drawing.Size(148, 20)
        '
        'edCentro
        '
        Me.edCentro.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCentro.Location = New System.Drawing.Point(108, 48)
        Me.edCentro.Name = "edCentro"
        Me.edCentro.Properties.Appearance.Options.UseTextOptions = True
        Me.edCentro.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edCentro.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edCentro.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edCentro.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCentro.Properties.MaxLength = 65536
        Me.edCentro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCentro.Size = New System.Drawing.Size(148, 20)
        '
        'edAnnoconf
        '
        Me.edAnnoconf.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAnnoconf.Location = New System.Drawing.Point(108, 24)
        Me.edAnnoconf.Name = "edAnnoconf"
        Me.edAnnoconf.Properties.Appearance.Options.UseTextOptions = True
        Me.edAnnoconf.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAnnoconf.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAnnoconf.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAnnoconf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAnnoconf.Properties.MaxLength = 65536
        Me.edAnnoconf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAnnoconf.Size = New System.Drawing.Size(84, 20)
        '
        'lbCodart
        '
        Me.lbCodart.BackColor = System.Drawing.Color.Transparent
        Me.lbCodart.Location = New System.Drawing.Point(4, 72)
        Me.lbCodart.Name = "lbCodart"
        Me.lbCodart.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.lbCodart.Size = New System.Drawing.Size(96, 20)
        Me.lbCodart.Text = "Codice uva"
        Me.lbCodart.UseMnemonic = False
        '
        'lbCentro
        '
        Me.lbCentro.BackColor = System.Drawing.Color.Transparent
        Me.lbCentro.Location = New System.Drawing.Point(4, 48)
        Me.lbCentro.Name = "lbCentro"
        Me.lbCentro.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.lbCentro.Size = New System.Drawing.Size(96, 20)
        Me.lbCentro.Text = "Centro"
        Me.lbCentro.UseMnemonic = False
        '
        'lbAnnoConf
        '
        Me.lbAnnoConf.BackColor = System.Drawing.Color.Transparent
        Me.lbAnnoConf.Location = New System.Drawing.Point(4, 24)
        Me.lbAnnoConf.Name = "lbAnnoConf"
        Me.lbAnnoConf.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Flat
        Me.lbAnnoConf.Size = New System.Drawing.Size(96, 20)
        Me.lbAnnoConf.Text = "Anno"
        Me.lbAnnoConf.UseMnemonic = False
        '
        'pnMovimenti
        '
        Me.pnMovimenti.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnMovimenti.Appearance.Options.UseBackColor = True
        Me.pnMovimenti.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnMovimenti.Controls.Add(Me.grConferimenti)
        Me.pnMovimenti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMovimenti.Location = New System.Drawing.Point(0, 260)
        Me.pnMovimenti.Name = "pnMovimenti"
        Me.pnMovimenti.Size = New System.Drawing.Size(808, 299)
        '
        'grConferimenti
        '
        Me.grConferimenti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grConferimenti.Location = New System.Drawing.Point(0, 0)
        Me.grConferimenti.MainView = Me.grvConferimenti
        Me.grConferimenti.Name = "grConferimenti"
        Me.grConferimenti.NTSNoRidimensionamentoUltimaColonna = False
        Me.grConferimenti.Size = New System.Drawing.Size(808, 299)
        Me.grConferimenti.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvConferimenti})
        '
        'grvConferimenti
        '
        Me.grvConferimenti.ActiveFilterEnabled = False
        Me.grvConferimenti.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.tt_codart, Me.xx_codart, Me.tt_lotto, Me.xx_ubicaz, Me.xx_codhhva, Me.xx_deshhva, Me.xx_massavol, Me.tt_conferito, Me.tt_selezionato, Me.tt_numdoc, Me.tt_datdoc, Me.tt_conto, Me.xx_conto})
        Me.grvConferimenti.Enabled = True
        Me.grvConferimenti.GridControl = Me.grConferimenti
        Me.grvConferimenti.Name = "grvConferimenti"
        Me.grvConferimenti.OptionsCustomization.AllowRowSizing = True
        Me.grvConferimenti.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvConferimenti.OptionsNavigation.UseTabKey = False
        Me.grvConferimenti.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvConferimenti.OptionsView.ColumnAutoWidth = False
        Me.grvConferimenti.OptionsView.EnableAppearanceEvenRow = True
        Me.grvConferimenti.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvConferimenti.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvConferimenti.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvConferimenti.OptionsView.ShowGroupPanel = False
        '
        'tt_codart
        '
        Me.tt_codart.AppearanceCell.Options.UseBackColor = True
        Me.tt_codart.AppearanceCell.Options.UseTextOptions = True
        Me.tt_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tt_codart.Caption = "Codice"
        Me.tt_codart.Enabled = True
        Me.tt_codart.FieldName = "tt_codart"
        Me.tt_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tt_codart.Name = "tt_codart"
        Me.tt_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tt_codart.OptionsFilter.AllowFilter = False
        Me.tt_codart.Visible = True
        Me.tt_codart.VisibleIndex = 0
        Me.tt_codart.Width = 100
        '
        'xx_codart
        '
        Me.xx_codart.AppearanceCell.Options.UseBackColor = True
        Me.xx_codart.AppearanceCell.Options.UseTextOptions = True
        Me.xx_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_codart.Caption = "Descrizione"
        Me.xx_codart.Enabled = True
        Me.xx_codart.FieldName = "xx_codart"
        Me.xx_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_codart.Name = "xx_codart"
        Me.xx_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_codart.OptionsFilter.AllowFilter = False
        Me.xx_codart.Visible = True
        Me.xx_codart.VisibleIndex = 1
        Me.xx_codart.Width = 132
        '
        'tt_lotto
        '
        Me.tt_lotto.AppearanceCell.Options.UseBackColor = True
        Me.tt_lotto.AppearanceCell.Options.UseTextOptions = True
        Me.tt_lotto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tt_lotto.Caption = "Lotto"
        Me.tt_lotto.Enabled = True
        Me.tt_lotto.FieldName = "tt_lotto"
        Me.tt_lotto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tt_lotto.Name = "tt_lotto"
        Me.tt_lotto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tt_lotto.OptionsFilter.AllowFilter = False
        Me.tt_lotto.Visible = True
        Me.tt_lotto.VisibleIndex = 2
        Me.tt_lotto.Width = 132
        '
        'xx_ubicaz
        '
        Me.xx_ubicaz.AppearanceCell.Options.UseBackColor = True
        Me.xx_ubicaz.AppearanceCell.Options.UseTextOptions = True
        Me.xx_ubicaz.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_ubicaz.Caption = "Ubicazione"
        Me.xx_ubicaz.Enabled = True
        Me.xx_ubicaz.FieldName = "xx_ubicaz"
        Me.xx_ubicaz.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_ubicaz.Name = "xx_ubicaz"
        Me.xx_ubicaz.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_ubicaz.OptionsFilter.AllowFilter = False
        Me.xx_ubicaz.Visible = True
        Me.xx_ubicaz.VisibleIndex = 3
        Me.xx_ubicaz.Width = 132
        '
        'xx_codhhva
        '
        Me.xx_codhhva.AppearanceCell.Options.UseBackColor = True
        Me.xx_codhhva.AppearanceCell.Options.UseTextOptions = True
        Me.xx_codhhva.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_codhhva.Caption = "Vasca"
        Me.xx_codhhva.Enabled = True
        Me.xx_codhhva.FieldName = "xx_codhhva"
        Me.xx_codhhva.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_codhhva.Name = "xx_codhhva"
        Me.xx_codhhva.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_codhhva.OptionsFilter.AllowFilter = False
        Me.xx_codhhva.Visible = True
        Me.xx_codhhva.VisibleIndex = 4
        Me.xx_codhhva.Width = 132
        '
        'xx_deshhva
        '
        Me.xx_deshhva.AppearanceCell.Options.UseBackColor = True
        Me.xx_deshhva.AppearanceCell.Options.UseTextOptions = True
        Me.xx_deshhva.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_deshhva.Caption = "Des. Vasca"
        Me.xx_deshhva.Enabled = True
        Me.xx_deshhva.FieldName = "xx_deshhva"
        Me.xx_deshhva.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_deshhva.Name = "xx_deshhva"
        Me.xx_deshhva.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_deshhva.OptionsFilter.AllowFilter = False
        Me.xx_deshhva.Visible = True
        Me.xx_deshhva.VisibleIndex = 5
        Me.xx_deshhva.Width = 132
        '
        'xx_massavol
        '
        Me.xx_massavol.AppearanceCell.Options.UseBackColor = True
        Me.xx_massavol.AppearanceCell.Options.UseTextOptions = True
        Me.xx_massavol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_massavol.Caption = "Massa vol."
        Me.xx_massavol.Enabled = True
        Me.xx_massavol.FieldName = "xx_massavol"
        Me.xx_massavol.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_massavol.Name = "xx_massavol"
        Me.xx_massavol.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_massavol.OptionsFilter.AllowFilter = False
        Me.xx_massavol.Visible = True
        Me.xx_massavol.VisibleIndex = 6
        Me.xx_massavol.Width = 132
        '
        'tt_conferito
        '
        Me.tt_conferito.AppearanceCell.Options.UseBackColor = True
        Me.tt_conferito.AppearanceCell.Options.UseTextOptions = True
        Me.tt_conferito.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tt_conferito.Caption = "Conferito"
        Me.tt_conferito.Enabled = True
        Me.tt_conferito.FieldName = "tt_conferito"
        Me.tt_conferito.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tt_conferito.Name = "tt_conferito"
        Me.tt_conferito.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tt_conferito.OptionsFilter.AllowFilter = False
        Me.tt_conferito.Visible = True
        Me.tt_conferito.VisibleIndex = 7
        Me.tt_conferito.Width = 132
        '
        'tt_selezionato
        '
        Me.tt_selezionato.AppearanceCell.Options.UseBackColor = True
        Me.tt_selezionato.AppearanceCell.Options.UseTextOptions = True
        Me.tt_selezionato.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tt_selezionato.Caption = "Selezionato"
        Me.tt_selezionato.Enabled = True
        Me.tt_selezionato.FieldName = "tt_selezionato"
        Me.tt_selezionato.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tt_selezionato.Name = "tt_selezionato"
        Me.tt_selezionato.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tt_selezionato.OptionsFilter.AllowFilter = False
        Me.tt_selezionato.Visible = True
        Me.tt_selezionato.VisibleIndex = 8
        Me.tt_selezionato.Width = 132
        '
        'tt_numdoc
        '
        Me.tt_numdoc.AppearanceCell.Options.UseBackColor = True
        Me.tt_numdoc.AppearanceCell.Options.UseTextOptions = True
        Me.tt_numdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tt_numdoc.Caption = "Num. doc."
        Me.tt_numdoc.Enabled = True
        Me.tt_numdoc.FieldName = "tt_numdoc"
        Me.tt_numdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tt_numdoc.Name = "tt_numdoc"
        Me.tt_numdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tt_numdoc.OptionsFilter.AllowFilter = False
        Me.tt_numdoc.Visible = True
        Me.tt_numdoc.VisibleIndex = 9
        Me.tt_numdoc.Width = 132
        '
        'tt_datdoc
        '
        Me.tt_datdoc.AppearanceCell.Options.UseBackColor = True
        Me.tt_datdoc.AppearanceCell.Options.UseTextOptions = True
        Me.tt_datdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tt_datdoc.Caption = "Data doc."
        Me.tt_datdoc.Enabled = True
        Me.tt_datdoc.FieldName = "tt_datdoc"
        Me.tt_datdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tt_datdoc.Name = "tt_datdoc"
        Me.tt_datdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tt_datdoc.OptionsFilter.AllowFilter = False
        Me.tt_datdoc.Visible = True
        Me.tt_datdoc.VisibleIndex = 10
        Me.tt_datdoc.Width = 132
        '
        'tt_conto
        '
        Me.tt_conto.AppearanceCell.Options.UseBackColor = True
        Me.tt_conto.AppearanceCell.Options.UseTextOptions = True
        Me.tt_conto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tt_conto.Caption = "Conferente"
        Me.tt_conto.Enabled = True
        Me.tt_conto.FieldName = "tt_conto"
        Me.tt_conto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tt_conto.Name = "tt_conto"
        Me.tt_conto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tt_conto.OptionsFilter.AllowFilter = False
        Me.tt_conto.Visible = True
        Me.tt_conto.VisibleIndex = 11
        Me.tt_conto.Width = 132
        '
        'xx_conto
        '
        Me.xx_conto.AppearanceCell.Options.UseBackColor = True
        Me.xx_conto.AppearanceCell.Options.UseTextOptions = True
        Me.xx_conto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_conto.Caption = "Nominativo"
        Me.xx_conto.Enabled = True
        Me.xx_conto.FieldName = "xx_conto"
        Me.xx_conto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_conto.Name = "xx_conto"
        Me.xx_conto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_conto.OptionsFilter.AllowFilter = False
        Me.xx_conto.Visible = True
        Me.xx_conto.VisibleIndex = 12
        Me.xx_conto.Width = 132
        '
        'FRM15MOCA
        '
        Me.ClientSize = New System.Drawing.Size(808, 559)
        Me.Controls.Add(Me.pnMovimenti)
        Me.Controls.Add(Me.pnTestata)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15MOCA"
        Me.Text = "GENERAZIONE MOVIMENTI DI CANTINA"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnTestata, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTestata.ResumeLayout(False)
        CType(Me.fmDocumentiGenerati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDocumentiGenerati.ResumeLayout(False)
        CType(Me.edNumdocProduzione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edSerieDocProduzione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edNumdoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edSeriedoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatareg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAnnodoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmSelezioneConf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmSelezioneConf.ResumeLayout(False)
        CType(Me.edCodart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edCentro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAnnoconf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnMovimenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnMovimenti.ResumeLayout(False)
        CType(Me.grConferimenti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvConferimenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbElabora As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampavideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents pnTestata As SytaVan.NTSPanel
    Public WithEvents pnMovimenti As SytaVan.NTSPanel
    Public WithEvents grConferimenti As SytaVan.NTSGrid
    Public WithEvents grvConferimenti As SytaVan.NTSGridView
    Public WithEvents tt_codart As SytaVan.NTSGridColumn
    Public WithEvents xx_codart As SytaVan.NTSGridColumn
    Public WithEvents tt_lotto As SytaVan.NTSGridColumn
    Public WithEvents tt_conferito As SytaVan.NTSGridColumn
    Public WithEvents tt_selezionato As SytaVan.NTSGridColumn
    Public WithEvents tt_numdoc As SytaVan.NTSGridColumn
    Public WithEvents tt_datdoc As SytaVan.NTSGridColumn
    Public WithEvents tt_conto As SytaVan.NTSGridColumn
    Public WithEvents fmSelezioneConf As SytaVan.NTSGroupBox
    Public WithEvents xxCodart As SytaVan.NTSLabel
    Public WithEvents xxCentro As SytaVan.NTSLabel
    Public WithEvents edCodart As SytaVan.NTSTextBoxStr
    Public WithEvents edDatareg As SytaVan.NTSTextBoxData
    Public WithEvents edCentro As SytaVan.NTSTextBoxNum
    Public WithEvents edAnnoconf As SytaVan.NTSTextBoxNum
    Public WithEvents lbDatareg As SytaVan.NTSLabel
    Public WithEvents lbCodart As SytaVan.NTSLabel
    Public WithEvents lbCentro As SytaVan.NTSLabel
    Public WithEvents lbAnnoConf As SytaVan.NTSLabel
    Public WithEvents cmdSeleziona As SytaVan.NTSButton
    Public WithEvents fmDocumentiGenerati As SytaVan.NTSGroupBox
    Public WithEvents edNumdoc As SytaVan.NTSTextBoxNum
    Public WithEvents lbNumdoc As SytaVan.NTSLabel
    Public WithEvents edSeriedoc As SytaVan.NTSTextBoxStr
    Public WithEvents lbSerieDoc As SytaVan.NTSLabel
    Public WithEvents edAnnodoc As SytaVan.NTSTextBoxNum
    Public WithEvents lbAnnoDoc As SytaVan.NTSLabel
    Public WithEvents edNumdocProduzione As SytaVan.NTSTextBoxNum
    Public WithEvents edSerieDocProduzione As SytaVan.NTSTextBoxStr
    Public WithEvents NtsLabel2 As SytaVan.NTSLabel
    Public WithEvents NtsLabel1 As SytaVan.NTSLabel
    Public WithEvents xx_conto As SytaVan.NTSGridColumn
    Public WithEvents xx_ubicaz As SytaVan.NTSGridColumn
    Public WithEvents xx_codhhva As SytaVan.NTSGridColumn
    Public WithEvents xx_deshhva As SytaVan.NTSGridColumn
    Public WithEvents xx_massavol As SytaVan.NTSGridColumn
End Class
