Partial Class FRM15CASO
    Inherits FRM__CHIL

    Private components As System.ComponentModel.IContainer
    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbStrumenti As NTSBarSubItem
    Public WithEvents tlbImpostaStampante As NTSBarButtonItem
    Public WithEvents tlbElabora As NTSBarButtonItem
    Public WithEvents tlbElabora2 As NTSBarButtonItem
    Public WithEvents tlbStampa As NTSBarButtonItem
    Public WithEvents tlbStampaVideo As NTSBarButtonItem
    Public WithEvents tlbStampa2 As NTSBarButtonItem
    Public WithEvents tlbStampaVideo2 As NTSBarButtonItem
    Public WithEvents tlbGuida As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Public WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Public WithEvents tlbZoom As NTSBarButtonItem
    Public WithEvents NtsPanel1 As NTSPanel
    Public WithEvents fm15Gradi As NTSGroupBox
    Public WithEvents edEuroKg As NTSTextBoxNum
    Public WithEvents edAnno As NTSTextBoxNum
    Public WithEvents lbEuroKg As NTSLabel
    Public WithEvents lbAnno As NTSLabel
    Public WithEvents xxSottoconto As NTSLabel
    Public WithEvents lbSottoconto As NTSLabel
    Public WithEvents xxASocio As NTSLabel
    Public WithEvents xxDaSocio As NTSLabel
    Public WithEvents edASocio As NTSTextBoxNum
    Public WithEvents edDaSocio As NTSTextBoxNum
    Public WithEvents lbASocio As NTSLabel
    Public WithEvents lbDaSocio As NTSLabel
    Public WithEvents edSottoconto As NTSTextBoxNum
    Public WithEvents NtsPanel2 As NTSPanel
    Public WithEvents cmbErrori As NTSListBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbElabora = New SytaVan.NTSBarButtonItem()
        Me.tlbElabora2 = New SytaVan.NTSBarButtonItem()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem()
        Me.tlbStampa2 = New SytaVan.NTSBarButtonItem()
        Me.tlbStampaVideo2 = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.NtsPanel1 = New SytaVan.NTSPanel()
        Me.NtsPanel2 = New SytaVan.NTSPanel()
        Me.cmbErrori = New SytaVan.NTSListBox()
        Me.fm15Gradi = New SytaVan.NTSGroupBox()
        Me.edSottoconto = New SytaVan.NTSTextBoxNum()
        Me.xxSottoconto = New SytaVan.NTSLabel()
        Me.lbSottoconto = New SytaVan.NTSLabel()
        Me.xxASocio = New SytaVan.NTSLabel()
        Me.xxDaSocio = New SytaVan.NTSLabel()
        Me.edASocio = New SytaVan.NTSTextBoxNum()
        Me.edDaSocio = New SytaVan.NTSTextBoxNum()
        Me.lbASocio = New SytaVan.NTSLabel()
        Me.lbDaSocio = New SytaVan.NTSLabel()
        Me.edEuroKg = New SytaVan.NTSTextBoxNum()
        Me.edAnno = New SytaVan.NTSTextBoxNum()
        Me.lbEuroKg = New SytaVan.NTSLabel()
        Me.lbAnno = New SytaVan.NTSLabel()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel1.SuspendLayout()
        CType(Me.NtsPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel2.SuspendLayout()
        CType(Me.cmbErrori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fm15Gradi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fm15Gradi.SuspendLayout()
        CType(Me.edSottoconto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edASocio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDaSocio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edEuroKg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbElabora, Me.tlbElabora2, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbStampa2, Me.tlbStampaVideo2, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbImpostaStampante})
        Me.NtsBarManager1.MaxItemId = 17
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbElabora), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbElabora2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbElabora
        '
        Me.tlbElabora.Caption = "Elabora quote"
        Me.tlbElabora.Id = 1
        Me.tlbElabora.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7)
        Me.tlbElabora.Name = "tlbElabora"
        Me.tlbElabora.Visible = True
        '
        'tlbElabora2
        '
        Me.tlbElabora2.Caption = "Aggiorna storico"
        Me.tlbElabora2.Id = 2
        Me.tlbElabora2.Name = "tlbElabora2"
        Me.tlbElabora2.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa quote anno"
        Me.tlbStampa.Id = 4
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "Stampa video quote anno"
        Me.tlbStampaVideo.Id = 5
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
        '
        'tlbStampa2
        '
        Me.tlbStampa2.Caption = "Stampa capitale sociale"
        Me.tlbStampa2.Id = 17
        Me.tlbStampa2.Name = "tlbStampa2"
        Me.tlbStampa2.Visible = True
        '
        'tlbStampaVideo2
        '
        Me.tlbStampaVideo2.Caption = "Stampa video capitale sociale"
        Me.tlbStampaVideo2.Id = 18
        Me.tlbStampaVideo2.Name = "tlbStampaVideo2"
        Me.tlbStampaVideo2.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Id = 15
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.tlbStrumenti.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta Stampante"
        Me.tlbImpostaStampante.Id = 16
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.Visible = True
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
        Me.barDockControlTop.Manager = Me.NtsBarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(653, 20)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 529)
        Me.barDockControlBottom.Manager = Me.NtsBarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(653, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 20)
        Me.barDockControlLeft.Manager = Me.NtsBarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 509)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(653, 20)
        Me.barDockControlRight.Manager = Me.NtsBarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 509)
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
        'NtsPanel1
        '
        Me.NtsPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel1.Appearance.Options.UseBackColor = True
        Me.NtsPanel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel1.Controls.Add(Me.NtsPanel2)
        Me.NtsPanel1.Controls.Add(Me.fm15Gradi)
        Me.NtsPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NtsPanel1.Location = New System.Drawing.Point(0, 20)
        Me.NtsPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.NtsPanel1.Name = "NtsPanel1"
        Me.NtsPanel1.Size = New System.Drawing.Size(653, 509)
        '
        'NtsPanel2
        '
        Me.NtsPanel2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel2.Appearance.Options.UseBackColor = True
        Me.NtsPanel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel2.Controls.Add(Me.cmbErrori)
        Me.NtsPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NtsPanel2.Location = New System.Drawing.Point(0, 288)
        Me.NtsPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.NtsPanel2.Name = "NtsPanel2"
        Me.NtsPanel2.Size = New System.Drawing.Size(653, 221)
        '
        'cmbErrori
        '
        Me.cmbErrori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbErrori.ItemHeight = 16
        Me.cmbErrori.Location = New System.Drawing.Point(0, 0)
        Me.cmbErrori.Name = "cmbErrori"
        Me.cmbErrori.Size = New System.Drawing.Size(653, 221)
        Me.cmbErrori.TabIndex = 0
        Me.cmbErrori.Visible = False
        '
        'fm15Gradi
        '
        Me.fm15Gradi.AllowDrop = True
        Me.fm15Gradi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fm15Gradi.Appearance.Options.UseBackColor = True
        Me.fm15Gradi.Controls.Add(Me.edSottoconto)
        Me.fm15Gradi.Controls.Add(Me.xxSottoconto)
        Me.fm15Gradi.Controls.Add(Me.lbSottoconto)
        Me.fm15Gradi.Controls.Add(Me.xxASocio)
        Me.fm15Gradi.Controls.Add(Me.xxDaSocio)
        Me.fm15Gradi.Controls.Add(Me.edASocio)
        Me.fm15Gradi.Controls.Add(Me.edDaSocio)
        Me.fm15Gradi.Controls.Add(Me.lbASocio)
        Me.fm15Gradi.Controls.Add(Me.lbDaSocio)
        Me.fm15Gradi.Controls.Add(Me.edEuroKg)
        Me.fm15Gradi.Controls.Add(Me.edAnno)
        Me.fm15Gradi.Controls.Add(Me.lbEuroKg)
        Me.fm15Gradi.Controls.Add(Me.lbAnno)
        Me.fm15Gradi.Dock = System.Windows.Forms.DockStyle.Top
        Me.fm15Gradi.Location = New System.Drawing.Point(0, 0)
        Me.fm15Gradi.Margin = New System.Windows.Forms.Padding(4)
        Me.fm15Gradi.Name = "fm15Gradi"
        Me.fm15Gradi.Size = New System.Drawing.Size(653, 288)
        Me.fm15Gradi.Text = "SELEZIONE DATI"
        '
        'edSottoconto
        '
        Me.edSottoconto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edSottoconto.Location = New System.Drawing.Point(132, 96)
        Me.edSottoconto.Name = "edSottoconto"
        Me.edSottoconto.Properties.Appearance.Options.UseTextOptions = True
        Me.edSottoconto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edSottoconto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edSottoconto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edSottoconto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edSottoconto.Properties.MaxLength = 65536
        Me.edSottoconto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edSottoconto.Size = New System.Drawing.Size(112, 20)
        '
        'xxSottoconto
        '
        Me.xxSottoconto.AutoEllipsis = True
        Me.xxSottoconto.BackColor = System.Drawing.Color.Transparent
        Me.xxSottoconto.Location = New System.Drawing.Point(248, 96)
        Me.xxSottoconto.Name = "xxSottoconto"
        Me.xxSottoconto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.[Single]
        Me.xxSottoconto.Size = New System.Drawing.Size(372, 20)
        Me.xxSottoconto.Text = "Da uva"
        Me.xxSottoconto.UseMnemonic = False
        '
        'lbSottoconto
        '
        Me.lbSottoconto.BackColor = System.Drawing.Color.Transparent
        Me.lbSottoconto.Location = New System.Drawing.Point(4, 96)
        Me.lbSottoconto.Name = "lbSottoconto"
        Me.lbSottoconto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Recessed
        Me.lbSottoconto.Size = New System.Drawing.Size(124, 20)
        Me.lbSottoconto.Text = "Sottoconto"
        Me.lbSottoconto.UseMnemonic = False
        '
        'xxASocio
        '
        Me.xxASocio.AutoEllipsis = True
        Me.xxASocio.BackColor = System.Drawing.Color.Transparent
        Me.xxASocio.Location = New System.Drawing.Point(248, 168)
        Me.xxASocio.Name = "xxASocio"
        Me.xxASocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.[Single]
        Me.xxASocio.Size = New System.Drawing.Size(372, 20)
        Me.xxASocio.Text = "A socio"
        Me.xxASocio.UseMnemonic = False
        '
        'xxDaSocio
        '
        Me.xxDaSocio.AutoEllipsis = True
        Me.xxDaSocio.BackColor = System.Drawing.Color.Transparent
        Me.xxDaSocio.Location = New System.Drawing.Point(248, 144)
        Me.xxDaSocio.Name = "xxDaSocio"
        Me.xxDaSocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.[Single]
        Me.xxDaSocio.Size = New System.Drawing.Size(372, 20)
        Me.xxDaSocio.Text = "Da socio"
        Me.xxDaSocio.UseMnemonic = False
        '
        'edASocio
        '
        Me.edASocio.Cursor = System.Windows.Forms.Cursors.Default
        Me.edASocio.Location = New System.Drawing.Point(132, 168)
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
        Me.edDaSocio.Location = New System.Drawing.Point(132, 144)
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
        Me.lbASocio.Location = New System.Drawing.Point(4, 168)
        Me.lbASocio.Name = "lbASocio"
        Me.lbASocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Recessed
        Me.lbASocio.Size = New System.Drawing.Size(124, 20)
        Me.lbASocio.Text = "A socio"
        Me.lbASocio.UseMnemonic = False
        '
        'lbDaSocio
        '
        Me.lbDaSocio.BackColor = System.Drawing.Color.Transparent
        Me.lbDaSocio.Location = New System.Drawing.Point(4, 144)
        Me.lbDaSocio.Name = "lbDaSocio"
        Me.lbDaSocio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Recessed
        Me.lbDaSocio.Size = New System.Drawing.Size(124, 20)
        Me.lbDaSocio.Text = "Da socio"
        Me.lbDaSocio.UseMnemonic = False
        '
        'edEuroKg
        '
        Me.edEuroKg.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEuroKg.Location = New System.Drawing.Point(132, 48)
        Me.edEuroKg.Name = "edEuroKg"
        Me.edEuroKg.Properties.Appearance.Options.UseTextOptions = True
        Me.edEuroKg.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEuroKg.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEuroKg.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEuroKg.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edEuroKg.Properties.MaxLength = 65536
        Me.edEuroKg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEuroKg.Size = New System.Drawing.Size(112, 20)
        '
        'edAnno
        '
        Me.edAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAnno.Location = New System.Drawing.Point(132, 24)
        Me.edAnno.Name = "edAnno"
        Me.edAnno.Properties.Appearance.Options.UseTextOptions = True
        Me.edAnno.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAnno.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAnno.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAnno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAnno.Properties.MaxLength = 65536
        Me.edAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAnno.Size = New System.Drawing.Size(112, 20)
        '
        'lbEuroKg
        '
        Me.lbEuroKg.BackColor = System.Drawing.Color.Transparent
        Me.lbEuroKg.Location = New System.Drawing.Point(4, 48)
        Me.lbEuroKg.Name = "lbEuroKg"
        Me.lbEuroKg.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Recessed
        Me.lbEuroKg.Size = New System.Drawing.Size(124, 20)
        Me.lbEuroKg.Text = "Euro/Kg"
        Me.lbEuroKg.UseMnemonic = False
        '
        'lbAnno
        '
        Me.lbAnno.BackColor = System.Drawing.Color.Transparent
        Me.lbAnno.Location = New System.Drawing.Point(4, 24)
        Me.lbAnno.Name = "lbAnno"
        Me.lbAnno.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Recessed
        Me.lbAnno.Size = New System.Drawing.Size(124, 20)
        Me.lbAnno.Text = "Anno contabile"
        Me.lbAnno.UseMnemonic = False
        '
        'FRM15CASO
        '
        Me.ClientSize = New System.Drawing.Size(653, 529)
        Me.Controls.Add(Me.NtsPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15CASO"
        Me.Text = "ELABORAZIONE CAPITALE SOCIALE"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel1.ResumeLayout(False)
        CType(Me.NtsPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NtsPanel2.ResumeLayout(False)
        CType(Me.cmbErrori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fm15Gradi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fm15Gradi.ResumeLayout(False)
        CType(Me.edSottoconto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edASocio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDaSocio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edEuroKg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
