Partial Public Class FRMMGANLO

#Region " Codice generato da Progettazione Windows Form "

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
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
    Public WithEvents tlbApri As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents pnDescrizioneArticolo As SytaVan.NTSPanel
    Public WithEvents lbDescrizioneArticolo As SytaVan.NTSLabel
    Public WithEvents pnGriglia As SytaVan.NTSPanel
    Public WithEvents grAnlo As SytaVan.NTSGrid
    Public WithEvents grvAnlo As SytaVan.NTSGridView
    Public WithEvents alo_lotto As SytaVan.NTSGridColumn
    Public WithEvents alo_descr As SytaVan.NTSGridColumn
    Public WithEvents alo_codalf As SytaVan.NTSGridColumn
    Public WithEvents alo_dtprep As SytaVan.NTSGridColumn
    Public WithEvents alo_dtscad As SytaVan.NTSGridColumn
    Public WithEvents alo_note As SytaVan.NTSGridColumn
    Public WithEvents tlbOle As SytaVan.NTSBarButtonItem
    Public WithEvents alo_codpqua As SytaVan.NTSGridColumn
    Public WithEvents xx_codpqua As SytaVan.NTSGridColumn
    Public WithEvents tlbParametri As SytaVan.NTSBarButtonItem
    Public WithEvents alo_lottox As SytaVan.NTSGridColumn
    Public WithEvents alo_nazorig As SytaVan.NTSGridColumn
    Public WithEvents alo_nazprov As SytaVan.NTSGridColumn
    Public WithEvents alo_descr2 As SytaVan.NTSGridColumn
    Public WithEvents alo_note2 As SytaVan.NTSGridColumn
    Public WithEvents alo_ultagg As SytaVan.NTSGridColumn
    Public WithEvents alo_dtlibera As SytaVan.NTSGridColumn
    Public WithEvents alo_codlotx As SytaVan.NTSGridColumn
    Public WithEvents xx_codlotx As SytaVan.NTSGridColumn
    Public WithEvents tlbDeleteEx As SytaVan.NTSBarButtonItem
    Public WithEvents alo_dtcarbus As SytaVan.NTSGridColumn
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbImpostaStampante As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMMGANLO))
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem()
        Me.tlbApri = New SytaVan.NTSBarButtonItem()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbDeleteEx = New SytaVan.NTSBarButtonItem()
        Me.tlbParametri = New SytaVan.NTSBarButtonItem()
        Me.tlbOle = New SytaVan.NTSBarButtonItem()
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
        Me.pnDescrizioneArticolo = New SytaVan.NTSPanel()
        Me.lbDescrizioneArticolo = New SytaVan.NTSLabel()
        Me.pnGriglia = New SytaVan.NTSPanel()
        Me.grAnlo = New SytaVan.NTSGrid()
        Me.grvAnlo = New SytaVan.NTSGridView()
        Me.alo_lottox = New SytaVan.NTSGridColumn()
        Me.alo_lotto = New SytaVan.NTSGridColumn()
        Me.alo_descr = New SytaVan.NTSGridColumn()
        Me.alo_codalf = New SytaVan.NTSGridColumn()
        Me.alo_dtcarbus = New SytaVan.NTSGridColumn()
        Me.alo_dtprep = New SytaVan.NTSGridColumn()
        Me.alo_dtscad = New SytaVan.NTSGridColumn()
        Me.alo_note = New SytaVan.NTSGridColumn()
        Me.alo_codpqua = New SytaVan.NTSGridColumn()
        Me.xx_codpqua = New SytaVan.NTSGridColumn()
        Me.alo_nazorig = New SytaVan.NTSGridColumn()
        Me.alo_nazprov = New SytaVan.NTSGridColumn()
        Me.alo_descr2 = New SytaVan.NTSGridColumn()
        Me.alo_note2 = New SytaVan.NTSGridColumn()
        Me.alo_ultagg = New SytaVan.NTSGridColumn()
        Me.alo_dtlibera = New SytaVan.NTSGridColumn()
        Me.alo_codlotx = New SytaVan.NTSGridColumn()
        Me.xx_codlotx = New SytaVan.NTSGridColumn()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnDescrizioneArticolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDescrizioneArticolo.SuspendLayout()
        CType(Me.pnGriglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnGriglia.SuspendLayout()
        CType(Me.grAnlo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvAnlo, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbApri, Me.tlbSalva, Me.tlbRipristina, Me.tlbCancella, Me.tlbEsci, Me.tlbGuida, Me.tlbOle, Me.tlbParametri, Me.tlbDeleteEx, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbStampa, Me.tlbStampaVideo})
        Me.NtsBarManager1.MaxItemId = 19
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApri), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbParametri, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOle), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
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
        Me.tlbNuovo.GlyphPath = ""
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbApri
        '
        Me.tlbApri.Caption = "Apri"
        Me.tlbApri.Glyph = CType(resources.GetObject("tlbApri.Glyph"), System.Drawing.Image)
        Me.tlbApri.GlyphPath = ""
        Me.tlbApri.Id = 1
        Me.tlbApri.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F3)
        Me.tlbApri.Name = "tlbApri"
        Me.tlbApri.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.GlyphPath = ""
        Me.tlbSalva.Id = 3
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRipristina.GlyphPath = ""
        Me.tlbRipristina.Id = 4
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.GlyphPath = ""
        Me.tlbCancella.Id = 5
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbDeleteEx
        '
        Me.tlbDeleteEx.Caption = "Cancella tutte le anagrafiche inutilizzate e/o create per errore"
        Me.tlbDeleteEx.GlyphPath = ""
        Me.tlbDeleteEx.Id = 14
        Me.tlbDeleteEx.Name = "tlbDeleteEx"
        Me.tlbDeleteEx.Visible = True
        '
        'tlbParametri
        '
        Me.tlbParametri.Caption = "Parametri Qualità Lotto"
        Me.tlbParametri.Glyph = CType(resources.GetObject("tlbParametri.Glyph"), System.Drawing.Image)
        Me.tlbParametri.GlyphPath = ""
        Me.tlbParametri.Id = 13
        Me.tlbParametri.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys))
        Me.tlbParametri.Name = "tlbParametri"
        Me.tlbParametri.Visible = True
        '
        'tlbOle
        '
        Me.tlbOle.Caption = "Ole"
        Me.tlbOle.Glyph = CType(resources.GetObject("tlbOle.Glyph"), System.Drawing.Image)
        Me.tlbOle.GlyphPath = ""
        Me.tlbOle.Id = 12
        Me.tlbOle.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys))
        Me.tlbOle.Name = "tlbOle"
        Me.tlbOle.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Glyph = CType(resources.GetObject("tlbStrumenti.Glyph"), System.Drawing.Image)
        Me.tlbStrumenti.GlyphPath = ""
        Me.tlbStrumenti.Id = 15
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDeleteEx)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta Stampante"
        Me.tlbImpostaStampante.GlyphPath = ""
        Me.tlbImpostaStampante.Id = 16
        Me.tlbImpostaStampante.Name = "tlbImpostaStampante"
        Me.tlbImpostaStampante.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.GlyphPath = ""
        Me.tlbStampa.Id = 17
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "Stampa Video"
        Me.tlbStampaVideo.Glyph = CType(resources.GetObject("tlbStampaVideo.Glyph"), System.Drawing.Image)
        Me.tlbStampaVideo.GlyphPath = ""
        Me.tlbStampaVideo.Id = 18
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.GlyphPath = ""
        Me.tlbGuida.Id = 11
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.GlyphPath = ""
        Me.tlbEsci.Id = 10
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'pnDescrizioneArticolo
        '
        Me.pnDescrizioneArticolo.AllowDrop = True
        Me.pnDescrizioneArticolo.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDescrizioneArticolo.Appearance.ForeColor = System.Drawing.Color.Black
        Me.pnDescrizioneArticolo.Appearance.Options.UseBackColor = True
        Me.pnDescrizioneArticolo.Appearance.Options.UseForeColor = True
        Me.pnDescrizioneArticolo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDescrizioneArticolo.Controls.Add(Me.lbDescrizioneArticolo)
        Me.pnDescrizioneArticolo.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDescrizioneArticolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnDescrizioneArticolo.Location = New System.Drawing.Point(0, 30)
        Me.pnDescrizioneArticolo.Name = "pnDescrizioneArticolo"
        Me.pnDescrizioneArticolo.NTSActiveTrasparency = True
        Me.pnDescrizioneArticolo.Size = New System.Drawing.Size(719, 40)
        Me.pnDescrizioneArticolo.TabIndex = 6
        '
        'lbDescrizioneArticolo
        '
        Me.lbDescrizioneArticolo.AutoSize = True
        Me.lbDescrizioneArticolo.BackColor = System.Drawing.Color.Transparent
        Me.lbDescrizioneArticolo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDescrizioneArticolo.ForeColor = System.Drawing.Color.Black
        Me.lbDescrizioneArticolo.Location = New System.Drawing.Point(12, 12)
        Me.lbDescrizioneArticolo.Name = "lbDescrizioneArticolo"
        Me.lbDescrizioneArticolo.NTSDbField = ""
        Me.lbDescrizioneArticolo.Size = New System.Drawing.Size(122, 13)
        Me.lbDescrizioneArticolo.TabIndex = 0
        Me.lbDescrizioneArticolo.Text = "Articolo/Descrizione"
        Me.lbDescrizioneArticolo.Tooltip = ""
        Me.lbDescrizioneArticolo.UseMnemonic = False
        '
        'pnGriglia
        '
        Me.pnGriglia.AllowDrop = True
        Me.pnGriglia.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnGriglia.Appearance.Options.UseBackColor = True
        Me.pnGriglia.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnGriglia.Controls.Add(Me.grAnlo)
        Me.pnGriglia.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnGriglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnGriglia.Location = New System.Drawing.Point(0, 70)
        Me.pnGriglia.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnGriglia.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnGriglia.Name = "pnGriglia"
        Me.pnGriglia.NTSActiveTrasparency = True
        Me.pnGriglia.Size = New System.Drawing.Size(719, 230)
        Me.pnGriglia.TabIndex = 7
        '
        'grAnlo
        '
        Me.grAnlo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grAnlo.EmbeddedNavigator.Name = ""
        Me.grAnlo.Location = New System.Drawing.Point(0, 0)
        Me.grAnlo.MainView = Me.grvAnlo
        Me.grAnlo.Name = "grAnlo"
        Me.grAnlo.Size = New System.Drawing.Size(719, 230)
        Me.grAnlo.TabIndex = 4
        Me.grAnlo.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvAnlo})
        '
        'grvAnlo
        '
        Me.grvAnlo.ActiveFilterEnabled = False
        Me.grvAnlo.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.alo_lottox, Me.alo_lotto, Me.alo_descr, Me.alo_codalf, Me.alo_dtcarbus, Me.alo_dtprep, Me.alo_dtscad, Me.alo_note, Me.alo_codpqua, Me.xx_codpqua, Me.alo_nazorig, Me.alo_nazprov, Me.alo_descr2, Me.alo_note2, Me.alo_ultagg, Me.alo_dtlibera, Me.alo_codlotx, Me.xx_codlotx})
        Me.grvAnlo.CustomizationFormBounds = New System.Drawing.Rectangle(592, 326, 208, 170)
        Me.grvAnlo.Enabled = True
        Me.grvAnlo.GridControl = Me.grAnlo
        Me.grvAnlo.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvAnlo.MinRowHeight = 14
        Me.grvAnlo.Name = "grvAnlo"
        Me.grvAnlo.NTSAllowDelete = True
        Me.grvAnlo.NTSAllowInsert = True
        Me.grvAnlo.NTSAllowUpdate = True
        Me.grvAnlo.NTSMenuContext = Nothing
        Me.grvAnlo.OptionsCustomization.AllowRowSizing = True
        Me.grvAnlo.OptionsFilter.AllowFilterEditor = False
        Me.grvAnlo.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvAnlo.OptionsNavigation.UseTabKey = False
        Me.grvAnlo.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvAnlo.OptionsView.ColumnAutoWidth = False
        Me.grvAnlo.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvAnlo.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvAnlo.OptionsView.ShowGroupPanel = False
        Me.grvAnlo.RowHeight = 14
        '
        'alo_lottox
        '
        Me.alo_lottox.AppearanceCell.Options.UseBackColor = True
        Me.alo_lottox.AppearanceCell.Options.UseTextOptions = True
        Me.alo_lottox.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_lottox.Caption = "Lotto"
        Me.alo_lottox.Enabled = False
        Me.alo_lottox.FieldName = "alo_lottox"
        Me.alo_lottox.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_lottox.Name = "alo_lottox"
        Me.alo_lottox.NTSRepositoryComboBox = Nothing
        Me.alo_lottox.NTSRepositoryItemCheck = Nothing
        Me.alo_lottox.NTSRepositoryItemMemo = Nothing
        Me.alo_lottox.NTSRepositoryItemText = Nothing
        Me.alo_lottox.OptionsColumn.AllowEdit = False
        Me.alo_lottox.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_lottox.OptionsColumn.ReadOnly = True
        Me.alo_lottox.OptionsFilter.AllowFilter = False
        Me.alo_lottox.Visible = True
        Me.alo_lottox.VisibleIndex = 0
        '
        'alo_lotto
        '
        Me.alo_lotto.AppearanceCell.Options.UseBackColor = True
        Me.alo_lotto.AppearanceCell.Options.UseTextOptions = True
        Me.alo_lotto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_lotto.Caption = "Lotto (num)"
        Me.alo_lotto.Enabled = False
        Me.alo_lotto.FieldName = "alo_lotto"
        Me.alo_lotto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_lotto.Name = "alo_lotto"
        Me.alo_lotto.NTSRepositoryComboBox = Nothing
        Me.alo_lotto.NTSRepositoryItemCheck = Nothing
        Me.alo_lotto.NTSRepositoryItemMemo = Nothing
        Me.alo_lotto.NTSRepositoryItemText = Nothing
        Me.alo_lotto.OptionsColumn.AllowEdit = False
        Me.alo_lotto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_lotto.OptionsColumn.ReadOnly = True
        Me.alo_lotto.OptionsFilter.AllowFilter = False
        Me.alo_lotto.Width = 63
        '
        'alo_descr
        '
        Me.alo_descr.AppearanceCell.Options.UseBackColor = True
        Me.alo_descr.AppearanceCell.Options.UseTextOptions = True
        Me.alo_descr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_descr.Caption = "Descrizione"
        Me.alo_descr.Enabled = True
        Me.alo_descr.FieldName = "alo_descr"
        Me.alo_descr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_descr.Name = "alo_descr"
        Me.alo_descr.NTSRepositoryComboBox = Nothing
        Me.alo_descr.NTSRepositoryItemCheck = Nothing
        Me.alo_descr.NTSRepositoryItemMemo = Nothing
        Me.alo_descr.NTSRepositoryItemText = Nothing
        Me.alo_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_descr.OptionsFilter.AllowFilter = False
        Me.alo_descr.Visible = True
        Me.alo_descr.VisibleIndex = 1
        Me.alo_descr.Width = 125
        '
        'alo_codalf
        '
        Me.alo_codalf.AppearanceCell.Options.UseBackColor = True
        Me.alo_codalf.AppearanceCell.Options.UseTextOptions = True
        Me.alo_codalf.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_codalf.Caption = "ID lotto alfanum."
        Me.alo_codalf.Enabled = True
        Me.alo_codalf.FieldName = "alo_codalf"
        Me.alo_codalf.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_codalf.Name = "alo_codalf"
        Me.alo_codalf.NTSRepositoryComboBox = Nothing
        Me.alo_codalf.NTSRepositoryItemCheck = Nothing
        Me.alo_codalf.NTSRepositoryItemMemo = Nothing
        Me.alo_codalf.NTSRepositoryItemText = Nothing
        Me.alo_codalf.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_codalf.OptionsFilter.AllowFilter = False
        Me.alo_codalf.Visible = True
        Me.alo_codalf.VisibleIndex = 2
        Me.alo_codalf.Width = 125
        '
        'alo_dtcarbus
        '
        Me.alo_dtcarbus.AppearanceCell.Options.UseBackColor = True
        Me.alo_dtcarbus.AppearanceCell.Options.UseTextOptions = True
        Me.alo_dtcarbus.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_dtcarbus.Caption = "Data carico in Bus"
        Me.alo_dtcarbus.Enabled = True
        Me.alo_dtcarbus.FieldName = "alo_dtcarbus"
        Me.alo_dtcarbus.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_dtcarbus.Name = "alo_dtcarbus"
        Me.alo_dtcarbus.NTSRepositoryComboBox = Nothing
        Me.alo_dtcarbus.NTSRepositoryItemCheck = Nothing
        Me.alo_dtcarbus.NTSRepositoryItemMemo = Nothing
        Me.alo_dtcarbus.NTSRepositoryItemText = Nothing
        Me.alo_dtcarbus.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_dtcarbus.OptionsFilter.AllowFilter = False
        Me.alo_dtcarbus.Visible = True
        Me.alo_dtcarbus.VisibleIndex = 3
        '
        'alo_dtprep
        '
        Me.alo_dtprep.AppearanceCell.Options.UseBackColor = True
        Me.alo_dtprep.AppearanceCell.Options.UseTextOptions = True
        Me.alo_dtprep.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_dtprep.Caption = "Dt. prep./prod."
        Me.alo_dtprep.Enabled = True
        Me.alo_dtprep.FieldName = "alo_dtprep"
        Me.alo_dtprep.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_dtprep.Name = "alo_dtprep"
        Me.alo_dtprep.NTSRepositoryComboBox = Nothing
        Me.alo_dtprep.NTSRepositoryItemCheck = Nothing
        Me.alo_dtprep.NTSRepositoryItemMemo = Nothing
        Me.alo_dtprep.NTSRepositoryItemText = Nothing
        Me.alo_dtprep.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_dtprep.OptionsFilter.AllowFilter = False
        Me.alo_dtprep.Visible = True
        Me.alo_dtprep.VisibleIndex = 4
        Me.alo_dtprep.Width = 90
        '
        'alo_dtscad
        '
        Me.alo_dtscad.AppearanceCell.Options.UseBackColor = True
        Me.alo_dtscad.AppearanceCell.Options.UseTextOptions = True
        Me.alo_dtscad.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_dtscad.Caption = "Dt. scadenza"
        Me.alo_dtscad.Enabled = True
        Me.alo_dtscad.FieldName = "alo_dtscad"
        Me.alo_dtscad.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_dtscad.Name = "alo_dtscad"
        Me.alo_dtscad.NTSRepositoryComboBox = Nothing
        Me.alo_dtscad.NTSRepositoryItemCheck = Nothing
        Me.alo_dtscad.NTSRepositoryItemMemo = Nothing
        Me.alo_dtscad.NTSRepositoryItemText = Nothing
        Me.alo_dtscad.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_dtscad.OptionsFilter.AllowFilter = False
        Me.alo_dtscad.Visible = True
        Me.alo_dtscad.VisibleIndex = 5
        Me.alo_dtscad.Width = 76
        '
        'alo_note
        '
        Me.alo_note.AppearanceCell.Options.UseBackColor = True
        Me.alo_note.AppearanceCell.Options.UseTextOptions = True
        Me.alo_note.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_note.Caption = "Note"
        Me.alo_note.Enabled = True
        Me.alo_note.FieldName = "alo_note"
        Me.alo_note.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_note.Name = "alo_note"
        Me.alo_note.NTSRepositoryComboBox = Nothing
        Me.alo_note.NTSRepositoryItemCheck = Nothing
        Me.alo_note.NTSRepositoryItemMemo = Nothing
        Me.alo_note.NTSRepositoryItemText = Nothing
        Me.alo_note.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_note.OptionsFilter.AllowFilter = False
        Me.alo_note.Visible = True
        Me.alo_note.VisibleIndex = 6
        Me.alo_note.Width = 211
        '
        'alo_codpqua
        '
        Me.alo_codpqua.AppearanceCell.Options.UseBackColor = True
        Me.alo_codpqua.AppearanceCell.Options.UseTextOptions = True
        Me.alo_codpqua.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_codpqua.Caption = "C. parametro qualità lotto"
        Me.alo_codpqua.Enabled = True
        Me.alo_codpqua.FieldName = "alo_codpqua"
        Me.alo_codpqua.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_codpqua.Name = "alo_codpqua"
        Me.alo_codpqua.NTSRepositoryComboBox = Nothing
        Me.alo_codpqua.NTSRepositoryItemCheck = Nothing
        Me.alo_codpqua.NTSRepositoryItemMemo = Nothing
        Me.alo_codpqua.NTSRepositoryItemText = Nothing
        Me.alo_codpqua.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_codpqua.OptionsFilter.AllowFilter = False
        Me.alo_codpqua.Visible = True
        Me.alo_codpqua.VisibleIndex = 7
        '
        'xx_codpqua
        '
        Me.xx_codpqua.AppearanceCell.Options.UseBackColor = True
        Me.xx_codpqua.AppearanceCell.Options.UseTextOptions = True
        Me.xx_codpqua.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_codpqua.Caption = "Descr. par. qualità lotto"
        Me.xx_codpqua.Enabled = False
        Me.xx_codpqua.FieldName = "xx_codpqua"
        Me.xx_codpqua.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_codpqua.Name = "xx_codpqua"
        Me.xx_codpqua.NTSRepositoryComboBox = Nothing
        Me.xx_codpqua.NTSRepositoryItemCheck = Nothing
        Me.xx_codpqua.NTSRepositoryItemMemo = Nothing
        Me.xx_codpqua.NTSRepositoryItemText = Nothing
        Me.xx_codpqua.OptionsColumn.AllowEdit = False
        Me.xx_codpqua.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_codpqua.OptionsColumn.ReadOnly = True
        Me.xx_codpqua.OptionsFilter.AllowFilter = False
        Me.xx_codpqua.Visible = True
        Me.xx_codpqua.VisibleIndex = 8
        '
        'alo_nazorig
        '
        Me.alo_nazorig.AppearanceCell.Options.UseBackColor = True
        Me.alo_nazorig.AppearanceCell.Options.UseTextOptions = True
        Me.alo_nazorig.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_nazorig.Caption = "Naz. origine"
        Me.alo_nazorig.Enabled = True
        Me.alo_nazorig.FieldName = "alo_nazorig"
        Me.alo_nazorig.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_nazorig.Name = "alo_nazorig"
        Me.alo_nazorig.NTSRepositoryComboBox = Nothing
        Me.alo_nazorig.NTSRepositoryItemCheck = Nothing
        Me.alo_nazorig.NTSRepositoryItemMemo = Nothing
        Me.alo_nazorig.NTSRepositoryItemText = Nothing
        Me.alo_nazorig.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_nazorig.OptionsFilter.AllowFilter = False
        Me.alo_nazorig.Visible = True
        Me.alo_nazorig.VisibleIndex = 9
        '
        'alo_nazprov
        '
        Me.alo_nazprov.AppearanceCell.Options.UseBackColor = True
        Me.alo_nazprov.AppearanceCell.Options.UseTextOptions = True
        Me.alo_nazprov.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_nazprov.Caption = "Naz. proven."
        Me.alo_nazprov.Enabled = True
        Me.alo_nazprov.FieldName = "alo_nazprov"
        Me.alo_nazprov.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_nazprov.Name = "alo_nazprov"
        Me.alo_nazprov.NTSRepositoryComboBox = Nothing
        Me.alo_nazprov.NTSRepositoryItemCheck = Nothing
        Me.alo_nazprov.NTSRepositoryItemMemo = Nothing
        Me.alo_nazprov.NTSRepositoryItemText = Nothing
        Me.alo_nazprov.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_nazprov.OptionsFilter.AllowFilter = False
        Me.alo_nazprov.Visible = True
        Me.alo_nazprov.VisibleIndex = 10
        '
        'alo_descr2
        '
        Me.alo_descr2.AppearanceCell.Options.UseBackColor = True
        Me.alo_descr2.AppearanceCell.Options.UseTextOptions = True
        Me.alo_descr2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_descr2.Caption = "Descriz. interna"
        Me.alo_descr2.Enabled = True
        Me.alo_descr2.FieldName = "alo_descr2"
        Me.alo_descr2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_descr2.Name = "alo_descr2"
        Me.alo_descr2.NTSRepositoryComboBox = Nothing
        Me.alo_descr2.NTSRepositoryItemCheck = Nothing
        Me.alo_descr2.NTSRepositoryItemMemo = Nothing
        Me.alo_descr2.NTSRepositoryItemText = Nothing
        Me.alo_descr2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_descr2.OptionsFilter.AllowFilter = False
        Me.alo_descr2.Visible = True
        Me.alo_descr2.VisibleIndex = 11
        '
        'alo_note2
        '
        Me.alo_note2.AppearanceCell.Options.UseBackColor = True
        Me.alo_note2.AppearanceCell.Options.UseTextOptions = True
        Me.alo_note2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_note2.Caption = "Note 2"
        Me.alo_note2.Enabled = True
        Me.alo_note2.FieldName = "alo_note2"
        Me.alo_note2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_note2.Name = "alo_note2"
        Me.alo_note2.NTSRepositoryComboBox = Nothing
        Me.alo_note2.NTSRepositoryItemCheck = Nothing
        Me.alo_note2.NTSRepositoryItemMemo = Nothing
        Me.alo_note2.NTSRepositoryItemText = Nothing
        Me.alo_note2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_note2.OptionsFilter.AllowFilter = False
        Me.alo_note2.Visible = True
        Me.alo_note2.VisibleIndex = 12
        '
        'alo_ultagg
        '
        Me.alo_ultagg.AppearanceCell.Options.UseBackColor = True
        Me.alo_ultagg.AppearanceCell.Options.UseTextOptions = True
        Me.alo_ultagg.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_ultagg.Caption = "Dt. ult. agg."
        Me.alo_ultagg.Enabled = True
        Me.alo_ultagg.FieldName = "alo_ultagg"
        Me.alo_ultagg.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_ultagg.Name = "alo_ultagg"
        Me.alo_ultagg.NTSRepositoryComboBox = Nothing
        Me.alo_ultagg.NTSRepositoryItemCheck = Nothing
        Me.alo_ultagg.NTSRepositoryItemMemo = Nothing
        Me.alo_ultagg.NTSRepositoryItemText = Nothing
        Me.alo_ultagg.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_ultagg.OptionsFilter.AllowFilter = False
        Me.alo_ultagg.Visible = True
        Me.alo_ultagg.VisibleIndex = 13
        '
        'alo_dtlibera
        '
        Me.alo_dtlibera.AppearanceCell.Options.UseBackColor = True
        Me.alo_dtlibera.AppearanceCell.Options.UseTextOptions = True
        Me.alo_dtlibera.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_dtlibera.Caption = "Dt. libera"
        Me.alo_dtlibera.Enabled = True
        Me.alo_dtlibera.FieldName = "alo_dtlibera"
        Me.alo_dtlibera.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_dtlibera.Name = "alo_dtlibera"
        Me.alo_dtlibera.NTSRepositoryComboBox = Nothing
        Me.alo_dtlibera.NTSRepositoryItemCheck = Nothing
        Me.alo_dtlibera.NTSRepositoryItemMemo = Nothing
        Me.alo_dtlibera.NTSRepositoryItemText = Nothing
        Me.alo_dtlibera.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_dtlibera.OptionsFilter.AllowFilter = False
        Me.alo_dtlibera.Visible = True
        Me.alo_dtlibera.VisibleIndex = 14
        '
        'alo_codlotx
        '
        Me.alo_codlotx.AppearanceCell.Options.UseBackColor = True
        Me.alo_codlotx.AppearanceCell.Options.UseTextOptions = True
        Me.alo_codlotx.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alo_codlotx.Caption = "cod. mod. creaz. lotto"
        Me.alo_codlotx.Enabled = False
        Me.alo_codlotx.FieldName = "alo_codlotx"
        Me.alo_codlotx.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alo_codlotx.Name = "alo_codlotx"
        Me.alo_codlotx.NTSRepositoryComboBox = Nothing
        Me.alo_codlotx.NTSRepositoryItemCheck = Nothing
        Me.alo_codlotx.NTSRepositoryItemMemo = Nothing
        Me.alo_codlotx.NTSRepositoryItemText = Nothing
        Me.alo_codlotx.OptionsColumn.AllowEdit = False
        Me.alo_codlotx.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alo_codlotx.OptionsColumn.ReadOnly = True
        Me.alo_codlotx.OptionsFilter.AllowFilter = False
        Me.alo_codlotx.Visible = True
        Me.alo_codlotx.VisibleIndex = 15
        '
        'xx_codlotx
        '
        Me.xx_codlotx.AppearanceCell.Options.UseBackColor = True
        Me.xx_codlotx.AppearanceCell.Options.UseTextOptions = True
        Me.xx_codlotx.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_codlotx.Caption = "Des. mod. creaz. lotto"
        Me.xx_codlotx.Enabled = False
        Me.xx_codlotx.FieldName = "xx_codlotx"
        Me.xx_codlotx.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_codlotx.Name = "xx_codlotx"
        Me.xx_codlotx.NTSRepositoryComboBox = Nothing
        Me.xx_codlotx.NTSRepositoryItemCheck = Nothing
        Me.xx_codlotx.NTSRepositoryItemMemo = Nothing
        Me.xx_codlotx.NTSRepositoryItemText = Nothing
        Me.xx_codlotx.OptionsColumn.AllowEdit = False
        Me.xx_codlotx.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_codlotx.OptionsColumn.ReadOnly = True
        Me.xx_codlotx.OptionsFilter.AllowFilter = False
        Me.xx_codlotx.Visible = True
        Me.xx_codlotx.VisibleIndex = 16
        '
        'FRMMGANLO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(719, 300)
        Me.Controls.Add(Me.pnGriglia)
        Me.Controls.Add(Me.pnDescrizioneArticolo)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "FRMMGANLO"
        Me.Text = "ANAGRAFICA LOTTI"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnDescrizioneArticolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDescrizioneArticolo.ResumeLayout(False)
        Me.pnDescrizioneArticolo.PerformLayout()
        CType(Me.pnGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnGriglia.ResumeLayout(False)
        CType(Me.grAnlo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvAnlo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
