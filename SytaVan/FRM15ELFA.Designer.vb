Partial Class FRM15ELFA
    Inherits FRM__CHIL

    Friend WithEvents cbAcconto As SytaVan.NTSComboBox
    Friend WithEvents ckAccontiAnnoPrecedente As SytaVan.NTSCheckBox
    Friend WithEvents edDataFattura As SytaVan.NTSTextBoxData
    Friend WithEvents ckAttestatoIVA As SytaVan.NTSCheckBox
    Friend WithEvents xxASocio As SytaVan.NTSLabel
    Friend WithEvents xxDaSocio As SytaVan.NTSLabel
    Friend WithEvents edASocio As SytaVan.NTSTextBoxNum
    Friend WithEvents edDaSocio As SytaVan.NTSTextBoxNum
    Friend WithEvents lbASocio As SytaVan.NTSLabel
    Friend WithEvents lbDaSocio As SytaVan.NTSLabel
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents edNumeroFatture As NTSLabel

    Public WithEvents lbAcconto As NTSLabel
    Public WithEvents NtsLabel2 As NTSLabel
    Public WithEvents edPrimaAutofattura As NTSTextBoxNum
    Public WithEvents lbPrimaFattura As NTSLabel
    Public WithEvents edPrimaFattura As NTSTextBoxNum
    Public WithEvents lbDataFattura As NTSLabel
    Public WithEvents NtsLabel1 As NTSLabel
    Public WithEvents edAnnoVendemmia As NTSTextBoxNum
    Public WithEvents lbNumeroFatture As NTSLabel
    Public WithEvents edCopie As NTSTextBoxNum
    Public WithEvents lbCopie As NTSLabel
    Private components As System.ComponentModel.IContainer
    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbElabora As NTSBarButtonItem
    Public WithEvents tlbSalva As NTSBarButtonItem
    Public WithEvents tlbCancella As NTSBarButtonItem
    Public WithEvents tlbRipristina As NTSBarButtonItem
    Public WithEvents tlbStampa As NTSBarButtonItem
    Public WithEvents tlbStampaVideo As NTSBarButtonItem
    Public WithEvents tlbStampa2 As NTSBarButtonItem
    Public WithEvents tlbStampaVideo2 As NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbGuida As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents tlbStrumenti As NTSBarSubItem
    Public WithEvents tlbImpostaStampante As NTSBarButtonItem
    Public WithEvents tlbCaricaAgentiMancanti As NTSBarButtonItem
    Public WithEvents tlbRicalcoloPrenotato As NTSBarButtonItem
    Public WithEvents pnFiltri As NTSPanel
    Public WithEvents lbAnno As NTSLabel
    Public WithEvents edAnno As NTSTextBoxNum
    Public WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Public WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Public WithEvents tlbZoom As NTSBarButtonItem

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Overridable Sub InitializeComponent()
    components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15ELFA))
    Me.NtsBarManager1 = New SytaVan.NTSBarManager()
    Me.tlbMain = New SytaVan.NTSBar()
    Me.tlbElabora = New SytaVan.NTSBarButtonItem()
    Me.tlbSalva = New SytaVan.NTSBarButtonItem()
    Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
    Me.tlbCancella = New SytaVan.NTSBarButtonItem()
    Me.tlbZoom = New SytaVan.NTSBarButtonItem()
    Me.tlbStampa = New SytaVan.NTSBarButtonItem()
    Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem()
    Me.tlbStampa2 = New SytaVan.NTSBarButtonItem()
    Me.tlbStampaVideo2 = New SytaVan.NTSBarButtonItem()
    Me.tlbGuida = New SytaVan.NTSBarButtonItem()
    Me.tlbEsci = New SytaVan.NTSBarButtonItem()
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
    Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
    Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
    Me.tlbCaricaAgentiMancanti = New SytaVan.NTSBarButtonItem()
    Me.tlbRicalcoloPrenotato = New SytaVan.NTSBarButtonItem()
    Me.pnFiltri = New SytaVan.NTSPanel()
    Me.edNumeroFatture = New SytaVan.NTSLabel()
    Me.lbNumeroFatture = New SytaVan.NTSLabel()
    Me.edCopie = New SytaVan.NTSTextBoxNum()
    Me.lbCopie = New SytaVan.NTSLabel()
    Me.xxASocio = New SytaVan.NTSLabel()
    Me.xxDaSocio = New SytaVan.NTSLabel()
    Me.edASocio = New SytaVan.NTSTextBoxNum()
    Me.edDaSocio = New SytaVan.NTSTextBoxNum()
    Me.lbASocio = New SytaVan.NTSLabel()
    Me.lbDaSocio = New SytaVan.NTSLabel()
    Me.NtsLabel2 = New SytaVan.NTSLabel()
    Me.edPrimaAutofattura = New SytaVan.NTSTextBoxNum()
    Me.lbPrimaFattura = New SytaVan.NTSLabel()
    Me.edPrimaFattura = New SytaVan.NTSTextBoxNum()
    Me.lbDataFattura = New SytaVan.NTSLabel()
    Me.edDataFattura = New SytaVan.NTSTextBoxData()
    Me.NtsLabel1 = New SytaVan.NTSLabel()
    Me.edAnnoVendemmia = New SytaVan.NTSTextBoxNum()
    Me.ckAttestatoIVA = New SytaVan.NTSCheckBox()
    Me.ckAccontiAnnoPrecedente = New SytaVan.NTSCheckBox()
    Me.cbAcconto = New SytaVan.NTSComboBox()
    Me.lbAcconto = New SytaVan.NTSLabel()
    Me.lbAnno = New SytaVan.NTSLabel()
    Me.edAnno = New SytaVan.NTSTextBoxNum()
    Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
    Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
    Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
    Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
    CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnFiltri.SuspendLayout()
    CType(Me.edCopie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.edASocio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.edDaSocio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.edPrimaAutofattura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.edPrimaFattura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.edDataFattura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.edAnnoVendemmia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ckAttestatoIVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ckAccontiAnnoPrecedente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cbAcconto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbElabora, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbGuida, Me.tlbEsci, Me.tlbZoom, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbCaricaAgentiMancanti, Me.tlbRicalcoloPrenotato, Me.tlbStampa2, Me.tlbStampaVideo2})
    Me.NtsBarManager1.MaxItemId = 19
    '
    'tlbMain
    '
    Me.tlbMain.BarName = "tlbMain"
    Me.tlbMain.DockCol = 0
    Me.tlbMain.DockRow = 0
    Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
    Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbElabora), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbSalva, False), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbRipristina, False), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbCancella, False), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbZoom, False), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
    Me.tlbMain.OptionsBar.AllowQuickCustomization = False
    Me.tlbMain.OptionsBar.DisableClose = True
    Me.tlbMain.OptionsBar.DrawDragBorder = False
    Me.tlbMain.OptionsBar.UseWholeRow = True
    Me.tlbMain.Text = "tlbMain"
    '
    'tlbElabora
    '
    Me.tlbElabora.Caption = "Genera"
    Me.tlbElabora.Id = 0
    Me.tlbElabora.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7)
    Me.tlbElabora.Name = "tlbElabora"
    Me.tlbElabora.Visible = True
    '
    'tlbSalva
    '
    Me.tlbSalva.Caption = "Salva"
    Me.tlbSalva.Id = 1
    Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
    Me.tlbSalva.Name = "tlbSalva"
    Me.tlbSalva.Visible = False
    '
    'tlbRipristina
    '
    Me.tlbRipristina.Caption = "Ripristina"
    Me.tlbRipristina.Id = 3
    Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
    Me.tlbRipristina.Name = "tlbRipristina"
    Me.tlbRipristina.Visible = False
    '
    'tlbCancella
    '
    Me.tlbCancella.Caption = "Cancella"
    Me.tlbCancella.Id = 2
    Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
    Me.tlbCancella.Name = "tlbCancella"
    Me.tlbCancella.Visible = False
    '
    'tlbZoom
    '
    Me.tlbZoom.Caption = "Zoom"
    Me.tlbZoom.Id = 13
    Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
    Me.tlbZoom.Name = "tlbZoom"
    Me.tlbZoom.Visible = False
    '
    'tlbStampa
    '
    Me.tlbStampa.Caption = "Stampa"
    Me.tlbStampa.Id = 4
    Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
    Me.tlbStampa.Name = "tlbStampa"
    Me.tlbStampa.Visible = True
    '
    'tlbStampaVideo
    '
    Me.tlbStampaVideo.Caption = "Stampa video"
    Me.tlbStampaVideo.Id = 5
    Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
    Me.tlbStampaVideo.Name = "tlbStampaVideo"
    Me.tlbStampaVideo.Visible = True
    '
    'tlbStampa2
    '
    Me.tlbStampa2.Caption = "Stampa"
    Me.tlbStampa2.Id = 4
    Me.tlbStampa2.Name = "tlbStampa2"
    Me.tlbStampa2.Visible = True
    '
    'tlbStampaVideo2
    '
    Me.tlbStampaVideo2.Caption = "Stampa video"
    Me.tlbStampaVideo2.Id = 5
    Me.tlbStampaVideo2.Name = "tlbStampaVideo2"
    Me.tlbStampaVideo2.Visible = True
    '
    'tlbGuida
    '
    Me.tlbGuida.Caption = "Guida"
    Me.tlbGuida.Id = 11
    Me.tlbGuida.Name = "tlbGuida"
    Me.tlbGuida.Visible = True
    '
    'tlbEsci
    '
    Me.tlbEsci.Caption = "Esci"
    Me.tlbEsci.Id = 12
    Me.tlbEsci.Name = "tlbEsci"
    Me.tlbEsci.Visible = True
    '
    'barDockControlTop
    '
    Me.barDockControlTop.CausesValidation = False
    Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
    Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
    Me.barDockControlTop.Size = New System.Drawing.Size(684, 29)
    '
    'barDockControlBottom
    '
    Me.barDockControlBottom.CausesValidation = False
    Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.barDockControlBottom.Location = New System.Drawing.Point(0, 395)
    Me.barDockControlBottom.Size = New System.Drawing.Size(684, 0)
    '
    'barDockControlLeft
    '
    Me.barDockControlLeft.CausesValidation = False
    Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
    Me.barDockControlLeft.Location = New System.Drawing.Point(0, 29)
    Me.barDockControlLeft.Size = New System.Drawing.Size(0, 366)
    '
    'barDockControlRight
    '
    Me.barDockControlRight.CausesValidation = False
    Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
    Me.barDockControlRight.Location = New System.Drawing.Point(684, 29)
    Me.barDockControlRight.Size = New System.Drawing.Size(0, 366)
    '
    'tlbStrumenti
    '
    Me.tlbStrumenti.Caption = "Strumenti"
    Me.tlbStrumenti.Id = 15
    Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante)})
    Me.tlbStrumenti.Name = "tlbStrumenti"
    Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
    Me.tlbStrumenti.Visible = True
    '
    'tlbImpostaStampante
    '
    Me.tlbImpostaStampante.Caption = "Imposta Stampante"
    Me.tlbImpostaStampante.Id = 16
    Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
    Me.tlbImpostaStampante.Visible = True
    '
    'tlbCaricaAgentiMancanti
    '
    Me.tlbCaricaAgentiMancanti.Caption = "Carica Agenti Mancanti"
    Me.tlbCaricaAgentiMancanti.Id = 16
    Me.tlbCaricaAgentiMancanti.Name = "tlbCaricaAgentiMancanti"
    Me.tlbCaricaAgentiMancanti.Visible = True
    '
    'tlbRicalcoloPrenotato
    '
    Me.tlbRicalcoloPrenotato.Caption = "Ricalcolo Prenotato"
    Me.tlbRicalcoloPrenotato.Id = 16
    Me.tlbRicalcoloPrenotato.Name = "tlbRicalcoloPrenotato"
    Me.tlbRicalcoloPrenotato.Visible = True
    '
    'pnFiltri
    '
    Me.pnFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnFiltri.Appearance.Options.UseBackColor = True
    Me.pnFiltri.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnFiltri.Controls.Add(Me.edNumeroFatture)
    Me.pnFiltri.Controls.Add(Me.lbNumeroFatture)
    Me.pnFiltri.Controls.Add(Me.edCopie)
    Me.pnFiltri.Controls.Add(Me.lbCopie)
    Me.pnFiltri.Controls.Add(Me.xxASocio)
    Me.pnFiltri.Controls.Add(Me.xxDaSocio)
    Me.pnFiltri.Controls.Add(Me.edASocio)
    Me.pnFiltri.Controls.Add(Me.edDaSocio)
    Me.pnFiltri.Controls.Add(Me.lbASocio)
    Me.pnFiltri.Controls.Add(Me.lbDaSocio)
    Me.pnFiltri.Controls.Add(Me.NtsLabel2)
    Me.pnFiltri.Controls.Add(Me.edPrimaAutofattura)
    Me.pnFiltri.Controls.Add(Me.lbPrimaFattura)
    Me.pnFiltri.Controls.Add(Me.edPrimaFattura)
    Me.pnFiltri.Controls.Add(Me.lbDataFattura)
    Me.pnFiltri.Controls.Add(Me.edDataFattura)
    Me.pnFiltri.Controls.Add(Me.NtsLabel1)
    Me.pnFiltri.Controls.Add(Me.edAnnoVendemmia)
    Me.pnFiltri.Controls.Add(Me.ckAttestatoIVA)
    Me.pnFiltri.Controls.Add(Me.ckAccontiAnnoPrecedente)
    Me.pnFiltri.Controls.Add(Me.cbAcconto)
    Me.pnFiltri.Controls.Add(Me.lbAcconto)
    Me.pnFiltri.Controls.Add(Me.lbAnno)
    Me.pnFiltri.Controls.Add(Me.edAnno)
    Me.pnFiltri.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnFiltri.Location = New System.Drawing.Point(0, 29)
    Me.pnFiltri.Margin = New System.Windows.Forms.Padding(4)
    Me.pnFiltri.Name = "pnFiltri"
    Me.pnFiltri.Size = New System.Drawing.Size(684, 366)
    '
    'edNumeroFatture
    '
    Me.edNumeroFatture.AutoEllipsis = True
    Me.edNumeroFatture.BackColor = System.Drawing.Color.Transparent
    Me.edNumeroFatture.Location = New System.Drawing.Point(532, 196)
    Me.edNumeroFatture.Name = "edNumeroFatture"
    Me.edNumeroFatture.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Bordato
    Me.edNumeroFatture.Size = New System.Drawing.Size(88, 20)
    Me.edNumeroFatture.Text = "A socio"
    Me.edNumeroFatture.UseMnemonic = False
    '
    'lbNumeroFatture
    '
    Me.lbNumeroFatture.BackColor = System.Drawing.Color.Transparent
    Me.lbNumeroFatture.Location = New System.Drawing.Point(356, 196)
    Me.lbNumeroFatture.Name = "lbNumeroFatture"
    Me.lbNumeroFatture.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbNumeroFatture.Size = New System.Drawing.Size(172, 20)
    Me.lbNumeroFatture.Text = "Numero fatture da stampare"
    Me.lbNumeroFatture.UseMnemonic = False
    '
    'edCopie
    '
    Me.edCopie.Cursor = System.Windows.Forms.Cursors.Default
    Me.edCopie.EditValue = "0"
    Me.edCopie.Location = New System.Drawing.Point(532, 148)
    Me.edCopie.Name = "edCopie"
    Me.edCopie.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edCopie.Properties.Appearance.Options.UseBackColor = True
    Me.edCopie.Properties.Appearance.Options.UseTextOptions = True
    Me.edCopie.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edCopie.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edCopie.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edCopie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edCopie.Properties.MaxLength = 65536
    Me.edCopie.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edCopie.Size = New System.Drawing.Size(88, 20)
    '
    'lbCopie
    '
    Me.lbCopie.BackColor = System.Drawing.Color.Transparent
    Me.lbCopie.Location = New System.Drawing.Point(356, 148)
    Me.lbCopie.Name = "lbCopie"
    Me.lbCopie.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbCopie.Size = New System.Drawing.Size(172, 20)
    Me.lbCopie.Text = "Numero copie"
    Me.lbCopie.UseMnemonic = False
    '
    'xxASocio
    '
    Me.xxASocio.AutoEllipsis = True
    Me.xxASocio.BackColor = System.Drawing.Color.Transparent
    Me.xxASocio.Location = New System.Drawing.Point(244, 268)
    Me.xxASocio.Name = "xxASocio"
    Me.xxASocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Bordato
    Me.xxASocio.Size = New System.Drawing.Size(432, 20)
    Me.xxASocio.Text = "A socio"
    Me.xxASocio.UseMnemonic = False
    '
    'xxDaSocio
    '
    Me.xxDaSocio.AutoEllipsis = True
    Me.xxDaSocio.BackColor = System.Drawing.Color.Transparent
    Me.xxDaSocio.Location = New System.Drawing.Point(244, 244)
    Me.xxDaSocio.Name = "xxDaSocio"
    Me.xxDaSocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Bordato
    Me.xxDaSocio.Size = New System.Drawing.Size(432, 20)
    Me.xxDaSocio.Text = "Da socio"
    Me.xxDaSocio.UseMnemonic = False
    '
    'edASocio
    '
    Me.edASocio.Cursor = System.Windows.Forms.Cursors.Default
    Me.edASocio.Location = New System.Drawing.Point(128, 268)
    Me.edASocio.Name = "edASocio"
    Me.edASocio.Properties.Appearance.Options.UseTextOptions = True
    Me.edASocio.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edASocio.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edASocio.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edASocio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edASocio.Properties.MaxLength = 65536
    Me.edASocio.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edASocio.Size = New System.Drawing.Size(112, 20)
    '
    'edDaSocio
    '
    Me.edDaSocio.Cursor = System.Windows.Forms.Cursors.Default
    Me.edDaSocio.Location = New System.Drawing.Point(128, 244)
    Me.edDaSocio.Name = "edDaSocio"
    Me.edDaSocio.Properties.Appearance.Options.UseTextOptions = True
    Me.edDaSocio.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edDaSocio.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edDaSocio.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edDaSocio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edDaSocio.Properties.MaxLength = 65536
    Me.edDaSocio.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edDaSocio.Size = New System.Drawing.Size(112, 20)
    '
    'lbASocio
    '
    Me.lbASocio.BackColor = System.Drawing.Color.Transparent
    Me.lbASocio.Location = New System.Drawing.Point(4, 268)
    Me.lbASocio.Name = "lbASocio"
    Me.lbASocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbASocio.Size = New System.Drawing.Size(116, 20)
    Me.lbASocio.Text = "A conferente"
    Me.lbASocio.UseMnemonic = False
    '
    'lbDaSocio
    '
    Me.lbDaSocio.BackColor = System.Drawing.Color.Transparent
    Me.lbDaSocio.Location = New System.Drawing.Point(4, 244)
    Me.lbDaSocio.Name = "lbDaSocio"
    Me.lbDaSocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbDaSocio.Size = New System.Drawing.Size(116, 20)
    Me.lbDaSocio.Text = "Da conferente"
    Me.lbDaSocio.UseMnemonic = False
    '
    'NtsLabel2
    '
    Me.NtsLabel2.BackColor = System.Drawing.Color.Transparent
    Me.NtsLabel2.Location = New System.Drawing.Point(356, 124)
    Me.NtsLabel2.Name = "NtsLabel2"
    Me.NtsLabel2.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.NtsLabel2.Size = New System.Drawing.Size(172, 20)
    Me.NtsLabel2.Text = "Numero prima autofattura"
    Me.NtsLabel2.UseMnemonic = False
    '
    'edPrimaAutofattura
    '
    Me.edPrimaAutofattura.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPrimaAutofattura.EditValue = "0"
    Me.edPrimaAutofattura.Location = New System.Drawing.Point(532, 124)
    Me.edPrimaAutofattura.Name = "edPrimaAutofattura"
    Me.edPrimaAutofattura.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPrimaAutofattura.Properties.Appearance.Options.UseBackColor = True
    Me.edPrimaAutofattura.Properties.Appearance.Options.UseTextOptions = True
    Me.edPrimaAutofattura.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPrimaAutofattura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPrimaAutofattura.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPrimaAutofattura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPrimaAutofattura.Properties.MaxLength = 65536
    Me.edPrimaAutofattura.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPrimaAutofattura.Size = New System.Drawing.Size(116, 20)
    '
    'lbPrimaFattura
    '
    Me.lbPrimaFattura.BackColor = System.Drawing.Color.Transparent
    Me.lbPrimaFattura.Location = New System.Drawing.Point(356, 52)
    Me.lbPrimaFattura.Name = "lbPrimaFattura"
    Me.lbPrimaFattura.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbPrimaFattura.Size = New System.Drawing.Size(172, 20)
    Me.lbPrimaFattura.Text = "Numero prima fattura/assegno"
    Me.lbPrimaFattura.UseMnemonic = False
    '
    'edPrimaFattura
    '
    Me.edPrimaFattura.Cursor = System.Windows.Forms.Cursors.Default
    Me.edPrimaFattura.EditValue = "0"
    Me.edPrimaFattura.Location = New System.Drawing.Point(532, 52)
    Me.edPrimaFattura.Name = "edPrimaFattura"
    Me.edPrimaFattura.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edPrimaFattura.Properties.Appearance.Options.UseBackColor = True
    Me.edPrimaFattura.Properties.Appearance.Options.UseTextOptions = True
    Me.edPrimaFattura.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edPrimaFattura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edPrimaFattura.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edPrimaFattura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edPrimaFattura.Properties.MaxLength = 65536
    Me.edPrimaFattura.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edPrimaFattura.Size = New System.Drawing.Size(116, 20)
    '
    'lbDataFattura
    '
    Me.lbDataFattura.BackColor = System.Drawing.Color.Transparent
    Me.lbDataFattura.Location = New System.Drawing.Point(356, 28)
    Me.lbDataFattura.Name = "lbDataFattura"
    Me.lbDataFattura.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbDataFattura.Size = New System.Drawing.Size(172, 20)
    Me.lbDataFattura.Text = "Data fattura/assegno"
    Me.lbDataFattura.UseMnemonic = False
    '
    'edDataFattura
    '
    Me.edDataFattura.Location = New System.Drawing.Point(532, 28)
    Me.edDataFattura.Name = "edDataFattura"
    Me.edDataFattura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edDataFattura.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edDataFattura.Properties.AutoHeight = False
    Me.edDataFattura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edDataFattura.Properties.MaxLength = 65536
    Me.edDataFattura.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edDataFattura.Size = New System.Drawing.Size(116, 20)
    '
    'NtsLabel1
    '
    Me.NtsLabel1.BackColor = System.Drawing.Color.Transparent
    Me.NtsLabel1.Location = New System.Drawing.Point(4, 52)
    Me.NtsLabel1.Name = "NtsLabel1"
    Me.NtsLabel1.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.NtsLabel1.Size = New System.Drawing.Size(116, 20)
    Me.NtsLabel1.Text = "Anno vendemmia"
    Me.NtsLabel1.UseMnemonic = False
    '
    'edAnnoVendemmia
    '
    Me.edAnnoVendemmia.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAnnoVendemmia.EditValue = "0"
    Me.edAnnoVendemmia.Location = New System.Drawing.Point(128, 52)
    Me.edAnnoVendemmia.Name = "edAnnoVendemmia"
    Me.edAnnoVendemmia.Properties.Appearance.BackColor = System.Drawing.Color.White
    Me.edAnnoVendemmia.Properties.Appearance.Options.UseBackColor = True
    Me.edAnnoVendemmia.Properties.Appearance.Options.UseTextOptions = True
    Me.edAnnoVendemmia.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
    Me.edAnnoVendemmia.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edAnnoVendemmia.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edAnnoVendemmia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.edAnnoVendemmia.Properties.MaxLength = 65536
    Me.edAnnoVendemmia.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edAnnoVendemmia.Size = New System.Drawing.Size(88, 20)
    '
    'ckAttestatoIVA
    '
    Me.ckAttestatoIVA.Location = New System.Drawing.Point(4, 148)
    Me.ckAttestatoIVA.Name = "ckAttestatoIVA"
    Me.ckAttestatoIVA.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.ckAttestatoIVA.Properties.Appearance.Options.UseBackColor = True
    Me.ckAttestatoIVA.Properties.AutoHeight = False
    Me.ckAttestatoIVA.Properties.Caption = "Stampa attestazione regime IVA"
    Me.ckAttestatoIVA.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
    Me.ckAttestatoIVA.Properties.PictureChecked = CType(resources.GetObject("ckAttestatoIVA.Properties.PictureChecked"), System.Drawing.Image)
    Me.ckAttestatoIVA.Properties.PictureUnchecked = CType(resources.GetObject("ckAttestatoIVA.Properties.PictureUnchecked"), System.Drawing.Image)
    Me.ckAttestatoIVA.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ckAttestatoIVA.Size = New System.Drawing.Size(244, 20)
    '
    'ckAccontiAnnoPrecedente
    '
    Me.ckAccontiAnnoPrecedente.Location = New System.Drawing.Point(4, 124)
    Me.ckAccontiAnnoPrecedente.Name = "ckAccontiAnnoPrecedente"
    Me.ckAccontiAnnoPrecedente.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.ckAccontiAnnoPrecedente.Properties.Appearance.Options.UseBackColor = True
    Me.ckAccontiAnnoPrecedente.Properties.AutoHeight = False
    Me.ckAccontiAnnoPrecedente.Properties.Caption = "Acconti su anno precedente"
    Me.ckAccontiAnnoPrecedente.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
    Me.ckAccontiAnnoPrecedente.Properties.PictureChecked = CType(resources.GetObject("ckAccontiAnnoPrecedente.Properties.PictureChecked"), System.Drawing.Image)
    Me.ckAccontiAnnoPrecedente.Properties.PictureUnchecked = CType(resources.GetObject("ckAccontiAnnoPrecedente.Properties.PictureUnchecked"), System.Drawing.Image)
    Me.ckAccontiAnnoPrecedente.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ckAccontiAnnoPrecedente.Size = New System.Drawing.Size(244, 20)
    '
    'cbAcconto
    '
    Me.cbAcconto.Cursor = System.Windows.Forms.Cursors.Default
    Me.cbAcconto.Location = New System.Drawing.Point(128, 76)
    Me.cbAcconto.Name = "cbAcconto"
    Me.cbAcconto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.cbAcconto.Properties.DropDownRows = 30
    Me.cbAcconto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
    Me.cbAcconto.Size = New System.Drawing.Size(112, 20)
    '
    'lbAcconto
    '
    Me.lbAcconto.BackColor = System.Drawing.Color.Transparent
    Me.lbAcconto.Location = New System.Drawing.Point(4, 76)
    Me.lbAcconto.Name = "lbAcconto"
    Me.lbAcconto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbAcconto.Size = New System.Drawing.Size(116, 20)
    Me.lbAcconto.Text = "Acconto"
    Me.lbAcconto.UseMnemonic = False
    '
    'lbAnno
    '
    Me.lbAnno.BackColor = System.Drawing.Color.Transparent
    Me.lbAnno.Location = New System.Drawing.Point(4, 28)
    Me.lbAnno.Name = "lbAnno"
    Me.lbAnno.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Sunken
    Me.lbAnno.Size = New System.Drawing.Size(116, 20)
    Me.lbAnno.Text = "Anno"
    Me.lbAnno.UseMnemonic = False
    '
    'edAnno
    '
    Me.edAnno.Cursor = System.Windows.Forms.Cursors.Default
    Me.edAnno.EditValue = "0"
    Me.edAnno.Location = New System.Drawing.Point(128, 28)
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
    Me.edAnno.Size = New System.Drawing.Size(88, 20)
    '
    'RepositoryItemComboBox1
    '
    Me.RepositoryItemComboBox1.AutoHeight = False
    Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
    '
    'RepositoryItemButtonEdit1
    '
    Me.RepositoryItemButtonEdit1.AutoHeight = False
    Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
    '
    'BarButtonItem1
    '
    Me.BarButtonItem1.Id = -1
    Me.BarButtonItem1.Name = "BarButtonItem1"
    '
    'BarButtonItem2
    '
    Me.BarButtonItem2.Id = -1
    Me.BarButtonItem2.Name = "BarButtonItem2"
    '
    'FRM15ELFA
    '
    Me.ClientSize = New System.Drawing.Size(684, 395)
    Me.Controls.Add(Me.pnFiltri)
    Me.Controls.Add(Me.barDockControlLeft)
    Me.Controls.Add(Me.barDockControlRight)
    Me.Controls.Add(Me.barDockControlBottom)
    Me.Controls.Add(Me.barDockControlTop)
    Me.MinimumSize = New System.Drawing.Size(700, 434)
    Me.Name = "FRM15ELFA"
    Me.Text = "ELABORAZIONE FATTURE CONFERENTI"
    CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnFiltri.ResumeLayout(False)
    CType(Me.edCopie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.edASocio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.edDaSocio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.edPrimaAutofattura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.edPrimaFattura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.edDataFattura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.edAnnoVendemmia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ckAttestatoIVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ckAccontiAnnoPrecedente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cbAcconto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

    End Sub

End Class
