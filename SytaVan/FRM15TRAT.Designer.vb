Partial Class FRM15TRAT
    Inherits FRM__CHIL

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbImpostaStampante As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents pnTabe As SytaVan.NTSPanel
    Public WithEvents grTabe As SytaVan.NTSGrid
    Public WithEvents grvTabe As SytaVan.NTSGridView
    Public WithEvents tr_conto As SytaVan.NTSGridColumn
    Public WithEvents tr_anno As SytaVan.NTSGridColumn
    Public WithEvents tr_descrizione As SytaVan.NTSGridColumn
    Public WithEvents fmFiltristampa As SytaVan.NTSGroupBox
    Public WithEvents edConto As SytaVan.NTSTextBoxNum
    Public WithEvents lbConto As SytaVan.NTSLabel
    Public WithEvents lbAnno As SytaVan.NTSLabel
    Public WithEvents xxConto As SytaVan.NTSLabel
    Friend WithEvents edAnno As SytaVan.NTSTextBoxNum
    Friend WithEvents tr_contotrattenute As SytaVan.NTSGridColumn
    Friend WithEvents tr_descrtrattenute As SytaVan.NTSGridColumn
    Public WithEvents tr_importo As SytaVan.NTSGridColumn

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15TRAT))
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbZoom = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.pnTabe = New SytaVan.NTSPanel()
        Me.grTabe = New SytaVan.NTSGrid()
        Me.grvTabe = New SytaVan.NTSGridView()
        Me.tr_conto = New SytaVan.NTSGridColumn()
        Me.tr_anno = New SytaVan.NTSGridColumn()
        Me.tr_descrizione = New SytaVan.NTSGridColumn()
        Me.tr_importo = New SytaVan.NTSGridColumn()
        Me.tr_contotrattenute = New SytaVan.NTSGridColumn()
        Me.tr_descrtrattenute = New SytaVan.NTSGridColumn()
        Me.fmFiltristampa = New SytaVan.NTSGroupBox()
        Me.edAnno = New SytaVan.NTSTextBoxNum()
        Me.lbAnno = New SytaVan.NTSLabel()
        Me.xxConto = New SytaVan.NTSLabel()
        Me.edConto = New SytaVan.NTSTextBoxNum()
        Me.lbConto = New SytaVan.NTSLabel()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTabe.SuspendLayout()
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmFiltristampa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmFiltristampa.SuspendLayout()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edConto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbZoom, Me.tlbImpostaStampante, Me.tlbGuida, Me.tlbStrumenti, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbEsci})
        Me.NtsBarManager1.MaxItemId = 13
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbNuovo
        '
        Me.tlbNuovo.Caption = "Nuovo"
        Me.tlbNuovo.Glyph = CType(resources.GetObject("tlbNuovo.Glyph"), System.Drawing.Image)
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRipristina.Id = 3
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.Id = 2
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Glyph = CType(resources.GetObject("tlbZoom.Glyph"), System.Drawing.Image)
        Me.tlbZoom.Id = 4
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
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
        Me.tlbImpostaStampante.Caption = "Imposta stampante"
        Me.tlbImpostaStampante.Id = 9
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.Id = 10
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "Stampa a video"
        Me.tlbStampaVideo.Glyph = CType(resources.GetObject("tlbStampaVideo.Glyph"), System.Drawing.Image)
        Me.tlbStampaVideo.Id = 11
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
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
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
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
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 564)
        Me.barDockControlBottom.Manager = Me.NtsBarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(945, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 24)
        Me.barDockControlLeft.Manager = Me.NtsBarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 540)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(945, 24)
        Me.barDockControlRight.Manager = Me.NtsBarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 540)
        '
        'pnTabe
        '
        Me.pnTabe.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTabe.Appearance.Options.UseBackColor = True
        Me.pnTabe.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTabe.Controls.Add(Me.grTabe)
        Me.pnTabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTabe.Location = New System.Drawing.Point(0, 130)
        Me.pnTabe.Margin = New System.Windows.Forms.Padding(4)
        Me.pnTabe.Name = "pnTabe"
        Me.pnTabe.Size = New System.Drawing.Size(945, 434)
        '
        'grTabe
        '
        Me.grTabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grTabe.Location = New System.Drawing.Point(0, 0)
        Me.grTabe.MainView = Me.grvTabe
        Me.grTabe.Name = "grTabe"
        Me.grTabe.NTSNoRidimensionamentoUltimaColonna = False
        Me.grTabe.Size = New System.Drawing.Size(945, 434)
        Me.grTabe.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTabe})
        '
        'grvTabe
        '
        Me.grvTabe.ActiveFilterEnabled = False
        Me.grvTabe.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.tr_conto, Me.tr_anno, Me.tr_descrizione, Me.tr_importo, Me.tr_contotrattenute, Me.tr_descrtrattenute})
        Me.grvTabe.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvTabe.Enabled = True
        Me.grvTabe.GridControl = Me.grTabe
        Me.grvTabe.Name = "grvTabe"
        Me.grvTabe.OptionsCustomization.AllowRowSizing = True
        Me.grvTabe.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvTabe.OptionsNavigation.UseTabKey = False
        Me.grvTabe.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvTabe.OptionsView.ColumnAutoWidth = False
        Me.grvTabe.OptionsView.EnableAppearanceEvenRow = True
        Me.grvTabe.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvTabe.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvTabe.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTabe.OptionsView.ShowGroupPanel = False
        '
        'tr_conto
        '
        Me.tr_conto.AppearanceCell.Options.UseBackColor = True
        Me.tr_conto.AppearanceCell.Options.UseTextOptions = True
        Me.tr_conto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tr_conto.AppearanceHeader.Options.UseTextOptions = True
        Me.tr_conto.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tr_conto.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tr_conto.Caption = "Socio"
        Me.tr_conto.Enabled = True
        Me.tr_conto.FieldName = "tr_conto"
        Me.tr_conto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tr_conto.Name = "tr_conto"
        Me.tr_conto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tr_conto.OptionsFilter.AllowFilter = False
        Me.tr_conto.Visible = True
        Me.tr_conto.VisibleIndex = 0
        Me.tr_conto.Width = 97
        '
        'tr_anno
        '
        Me.tr_anno.AppearanceCell.Options.UseBackColor = True
        Me.tr_anno.AppearanceCell.Options.UseTextOptions = True
        Me.tr_anno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tr_anno.AppearanceHeader.Options.UseTextOptions = True
        Me.tr_anno.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tr_anno.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tr_anno.Caption = "Anno"
        Me.tr_anno.Enabled = False
        Me.tr_anno.FieldName = "tr_anno"
        Me.tr_anno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tr_anno.Name = "tr_anno"
        Me.tr_anno.OptionsColumn.AllowEdit = False
        Me.tr_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tr_anno.OptionsColumn.ReadOnly = True
        Me.tr_anno.OptionsFilter.AllowFilter = False
        Me.tr_anno.Visible = True
        Me.tr_anno.VisibleIndex = 1
        Me.tr_anno.Width = 104
        '
        'tr_descrizione
        '
        Me.tr_descrizione.AppearanceCell.Options.UseBackColor = True
        Me.tr_descrizione.AppearanceCell.Options.UseTextOptions = True
        Me.tr_descrizione.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tr_descrizione.AppearanceHeader.Options.UseTextOptions = True
        Me.tr_descrizione.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tr_descrizione.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tr_descrizione.Caption = "Trattenuta/Rimborso (importo negativo)"
        Me.tr_descrizione.Enabled = True
        Me.tr_descrizione.FieldName = "tr_descrizione"
        Me.tr_descrizione.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tr_descrizione.Name = "tr_descrizione"
        Me.tr_descrizione.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tr_descrizione.OptionsFilter.AllowFilter = False
        Me.tr_descrizione.Visible = True
        Me.tr_descrizione.VisibleIndex = 2
        Me.tr_descrizione.Width = 120
        '
        'tr_importo
        '
        Me.tr_importo.AppearanceCell.Options.UseBackColor = True
        Me.tr_importo.AppearanceCell.Options.UseTextOptions = True
        Me.tr_importo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tr_importo.AppearanceHeader.Options.UseTextOptions = True
        Me.tr_importo.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tr_importo.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tr_importo.Caption = "Importo"
        Me.tr_importo.Enabled = True
        Me.tr_importo.FieldName = "tr_importo"
        Me.tr_importo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tr_importo.Name = "tr_importo"
        Me.tr_importo.OptionsColumn.AllowEdit = False
        Me.tr_importo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tr_importo.OptionsFilter.AllowFilter = False
        Me.tr_importo.Visible = True
        Me.tr_importo.VisibleIndex = 3
        Me.tr_importo.Width = 173
        '
        'tr_contotrattenute
        '
        Me.tr_contotrattenute.AppearanceCell.Options.UseBackColor = True
        Me.tr_contotrattenute.AppearanceCell.Options.UseTextOptions = True
        Me.tr_contotrattenute.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tr_contotrattenute.Caption = "Conto"
        Me.tr_contotrattenute.Enabled = True
        Me.tr_contotrattenute.FieldName = "tr_contotrattenute"
        Me.tr_contotrattenute.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tr_contotrattenute.Name = "tr_contotrattenute"
        Me.tr_contotrattenute.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tr_contotrattenute.OptionsFilter.AllowFilter = False
        Me.tr_contotrattenute.Visible = True
        Me.tr_contotrattenute.VisibleIndex = 4
        Me.tr_contotrattenute.Width = 97
        '
        'tr_descrtrattenute
        '
        Me.tr_descrtrattenute.AppearanceCell.Options.UseBackColor = True
        Me.tr_descrtrattenute.AppearanceCell.Options.UseTextOptions = True
        Me.tr_descrtrattenute.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.tr_descrtrattenute.Caption = "Descrizione"
        Me.tr_descrtrattenute.Enabled = True
        Me.tr_descrtrattenute.FieldName = "tr_descrtrattenute"
        Me.tr_descrtrattenute.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tr_descrtrattenute.Name = "tr_descrtrattenute"
        Me.tr_descrtrattenute.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.tr_descrtrattenute.OptionsFilter.AllowFilter = False
        Me.tr_descrtrattenute.Visible = True
        Me.tr_descrtrattenute.VisibleIndex = 5
        Me.tr_descrtrattenute.Width = 278
        '
        'fmFiltristampa
        '
        Me.fmFiltristampa.AllowDrop = True
        Me.fmFiltristampa.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmFiltristampa.Appearance.Options.UseBackColor = True
        Me.fmFiltristampa.Controls.Add(Me.edAnno)
        Me.fmFiltristampa.Controls.Add(Me.lbAnno)
        Me.fmFiltristampa.Controls.Add(Me.xxConto)
        Me.fmFiltristampa.Controls.Add(Me.edConto)
        Me.fmFiltristampa.Controls.Add(Me.lbConto)
        Me.fmFiltristampa.Dock = System.Windows.Forms.DockStyle.Top
        Me.fmFiltristampa.Location = New System.Drawing.Point(0, 24)
        Me.fmFiltristampa.Margin = New System.Windows.Forms.Padding(4)
        Me.fmFiltristampa.Name = "fmFiltristampa"
        Me.fmFiltristampa.Size = New System.Drawing.Size(945, 106)
        Me.fmFiltristampa.Text = "FILTRI"
        '
        'edAnno
        '
        Me.edAnno.Location = New System.Drawing.Point(96, 24)
        Me.edAnno.Name = "edAnno"
        Me.edAnno.Properties.Appearance.Options.UseTextOptions = True
        Me.edAnno.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAnno.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAnno.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAnno.Properties.AutoHeight = False
        Me.edAnno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAnno.Properties.MaxLength = 65536
        Me.edAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAnno.Size = New System.Drawing.Size(92, 20)
        '
        'lbAnno
        '
        Me.lbAnno.BackColor = System.Drawing.Color.Transparent
        Me.lbAnno.Location = New System.Drawing.Point(4, 24)
        Me.lbAnno.Name = "lbAnno"
        Me.lbAnno.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.[Default]
        Me.lbAnno.Size = New System.Drawing.Size(88, 20)
        Me.lbAnno.Text = "Anno"
        Me.lbAnno.UseMnemonic = False
        '
        'xxConto
        '
        Me.xxConto.AutoEllipsis = True
        Me.xxConto.BackColor = System.Drawing.Color.Transparent
        Me.xxConto.Location = New System.Drawing.Point(196, 48)
        Me.xxConto.Name = "xxConto"
        Me.xxConto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Fixed3D
        Me.xxConto.Size = New System.Drawing.Size(500, 20)
        Me.xxConto.UseMnemonic = False
        '
        'edConto
        '
        Me.edConto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edConto.EditValue = "0"
        Me.edConto.Location = New System.Drawing.Point(96, 48)
        Me.edConto.Name = "edConto"
        Me.edConto.Properties.Appearance.Options.UseTextOptions = True
        Me.edConto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edConto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edConto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edConto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edConto.Properties.MaxLength = 65536
        Me.edConto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edConto.Size = New System.Drawing.Size(92, 20)
        '
        'lbConto
        '
        Me.lbConto.BackColor = System.Drawing.Color.Transparent
        Me.lbConto.Location = New System.Drawing.Point(4, 48)
        Me.lbConto.Name = "lbConto"
        Me.lbConto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.[Default]
        Me.lbConto.Size = New System.Drawing.Size(88, 20)
        Me.lbConto.Text = "Socio"
        Me.lbConto.UseMnemonic = False
        '
        'FRM15TRAT
        '
        Me.ClientSize = New System.Drawing.Size(945, 564)
        Me.Controls.Add(Me.pnTabe)
        Me.Controls.Add(Me.fmFiltristampa)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.HelpButton = True
        Me.Name = "FRM15TRAT"
        Me.Text = "TRATTENUTE/RIMBORSI SOCI"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnTabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTabe.ResumeLayout(False)
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmFiltristampa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFiltristampa.ResumeLayout(False)
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edConto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
