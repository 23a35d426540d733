Partial Public Class FRM15DUAR

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region " Controlli "

    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbNuovo As NTSBarButtonItem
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
    Public WithEvents pnGriglia As NTSPanel
    Public WithEvents grTabe As NTSGrid
    Public WithEvents grvTabe As NTSGridView
    Public WithEvents lbCodart As NTSLabel
    Public WithEvents ar_codart As NTSGridColumn
    Public WithEvents ar_desint As NTSGridColumn
    Public WithEvents new_codart As NTSGridColumn
    Public WithEvents ar_descr As NTSGridColumn
    Public WithEvents new_descr As NTSGridColumn
    Public WithEvents new_desint As NTSGridColumn
    Public WithEvents ar_coddb As NTSGridColumn
    Public WithEvents new_coddb As NTSGridColumn
    Public WithEvents ar_hhcodviti As NTSGridColumn
    Public WithEvents tb_descr2 As NTSGridColumn
    Public WithEvents new_hhcodviti As NTSGridColumn
    Public WithEvents new_deshhvi As NTSGridColumn
    Public WithEvents new_descr2 As NTSGridColumn
    Public WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Public WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Public WithEvents tlbZoom As NTSBarButtonItem
    Public WithEvents pnParametri As NTSPanel
    Public WithEvents gbParametri As NTSGroupBox
    Public WithEvents xxCodart As NTSLabel
    Public WithEvents edCodart As NTSTextBoxStr
    Public WithEvents ckFasi As NTSCheckBox
    Public WithEvents ckConai As NTSCheckBox
    Public WithEvents ckKit As NTSCheckBox
    Public WithEvents ckArtval As NTSCheckBox
    Public WithEvents ckProvvigioni As NTSCheckBox
    Public WithEvents ckSconti As NTSCheckBox
    Public WithEvents ckListini As NTSCheckBox
    Public WithEvents tb_deshhvi As NTSGridColumn
#End Region

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbElabora = New SytaVan.NTSBarButtonItem()
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem()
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
        Me.lbCodart = New SytaVan.NTSLabel()
        Me.pnGriglia = New SytaVan.NTSPanel()
        Me.grTabe = New SytaVan.NTSGrid()
        Me.grvTabe = New SytaVan.NTSGridView()
        Me.ar_codart = New SytaVan.NTSGridColumn()
        Me.ar_descr = New SytaVan.NTSGridColumn()
        Me.ar_desint = New SytaVan.NTSGridColumn()
        Me.new_codart = New SytaVan.NTSGridColumn()
        Me.new_descr = New SytaVan.NTSGridColumn()
        Me.new_desint = New SytaVan.NTSGridColumn()
        Me.ar_coddb = New SytaVan.NTSGridColumn()
        Me.new_coddb = New SytaVan.NTSGridColumn()
        Me.ar_hhcodviti = New SytaVan.NTSGridColumn()
        Me.tb_deshhvi = New SytaVan.NTSGridColumn()
        Me.tb_descr2 = New SytaVan.NTSGridColumn()
        Me.new_hhcodviti = New SytaVan.NTSGridColumn()
        Me.new_deshhvi = New SytaVan.NTSGridColumn()
        Me.new_descr2 = New SytaVan.NTSGridColumn()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.edCodart = New SytaVan.NTSTextBoxStr()
        Me.xxCodart = New SytaVan.NTSLabel()
        Me.pnParametri = New SytaVan.NTSPanel()
        Me.gbParametri = New SytaVan.NTSGroupBox()
        Me.ckListini = New SytaVan.NTSCheckBox()
        Me.ckSconti = New SytaVan.NTSCheckBox()
        Me.ckProvvigioni = New SytaVan.NTSCheckBox()
        Me.ckArtval = New SytaVan.NTSCheckBox()
        Me.ckKit = New SytaVan.NTSCheckBox()
        Me.ckConai = New SytaVan.NTSCheckBox()
        Me.ckFasi = New SytaVan.NTSCheckBox()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnFiltri.SuspendLayout()
        CType(Me.pnGriglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnGriglia.SuspendLayout()
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edCodart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnParametri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnParametri.SuspendLayout()
        CType(Me.gbParametri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbParametri.SuspendLayout()
        CType(Me.ckListini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckSconti.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckProvvigioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckArtval.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckKit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckConai.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckFasi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbElabora, Me.tlbGuida, Me.tlbEsci, Me.tlbZoom})
        Me.NtsBarManager1.MaxItemId = 19
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbElabora), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbElabora
        '
        Me.tlbElabora.Caption = "Elabora"
        Me.tlbElabora.Id = 14
        Me.tlbElabora.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F7)
        Me.tlbElabora.Name = "tlbElabora"
        Me.tlbElabora.Visible = True
        '
        'tlbNuovo
        '
        Me.tlbNuovo.Caption = "Nuovo"
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Id = 3
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Id = 2
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Id = 13
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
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
        Me.tlbStampa2.Caption = "Stampa riepilogo fatture"
        Me.tlbStampa2.Id = 4
        Me.tlbStampa2.Name = "tlbStampa2"
        Me.tlbStampa2.Visible = True
        '
        'tlbStampaVideo2
        '
        Me.tlbStampaVideo2.Caption = "Stampa video riepilogo fatture"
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
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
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
        Me.tlbCaricaAgentiMancanti.Id = 17
        Me.tlbCaricaAgentiMancanti.Name = "tlbCaricaAgentiMancanti"
        Me.tlbCaricaAgentiMancanti.Visible = True
        '
        'tlbRicalcoloPrenotato
        '
        Me.tlbRicalcoloPrenotato.Id = 18
        Me.tlbRicalcoloPrenotato.Name = "tlbRicalcoloPrenotato"
        Me.tlbRicalcoloPrenotato.Visible = True
        '
        'pnFiltri
        '
        Me.pnFiltri.AllowDrop = True
        Me.pnFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltri.Appearance.Options.UseBackColor = True
        Me.pnFiltri.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltri.Controls.Add(Me.xxCodart)
        Me.pnFiltri.Controls.Add(Me.edCodart)
        Me.pnFiltri.Controls.Add(Me.lbCodart)
        Me.pnFiltri.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFiltri.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnFiltri.Location = New System.Drawing.Point(0, 29)
        Me.pnFiltri.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        Me.pnFiltri.Name = "pnFiltri"
        Me.pnFiltri.NTSActiveTrasparency = True
        Me.pnFiltri.Size = New System.Drawing.Size(1000, 64)
        Me.pnFiltri.TabIndex = 41
        '
        'lbCodart
        '
        Me.lbCodart.AutoSize = True
        Me.lbCodart.BackColor = System.Drawing.Color.Transparent
        Me.lbCodart.Location = New System.Drawing.Point(26, 26)
        Me.lbCodart.Margin = New System.Windows.Forms.Padding(49, 0, 49, 0)
        Me.lbCodart.Name = "lbCodart"
        Me.lbCodart.NTSDbField = ""
        Me.lbCodart.Size = New System.Drawing.Size(97, 17)
        Me.lbCodart.TabIndex = 43
        Me.lbCodart.Text = "Codice articolo"
        Me.lbCodart.Tooltip = ""
        Me.lbCodart.UseMnemonic = False
        '
        'pnGriglia
        '
        Me.pnGriglia.AllowDrop = True
        Me.pnGriglia.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnGriglia.Appearance.Options.UseBackColor = True
        Me.pnGriglia.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnGriglia.Controls.Add(Me.grTabe)
        Me.pnGriglia.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnGriglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnGriglia.Location = New System.Drawing.Point(0, 93)
        Me.pnGriglia.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        Me.pnGriglia.Name = "pnGriglia"
        Me.pnGriglia.NTSActiveTrasparency = True
        Me.pnGriglia.Size = New System.Drawing.Size(1000, 505)
        Me.pnGriglia.TabIndex = 41
        '
        'grTabe
        '
        Me.grTabe.Dock = System.Windows.Forms.DockStyle.Fill
        '
        '
        '
        Me.grTabe.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        Me.grTabe.EmbeddedNavigator.Name = ""
        Me.grTabe.Location = New System.Drawing.Point(0, 0)
        Me.grTabe.MainView = Me.grvTabe
        Me.grTabe.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        Me.grTabe.Name = "grTabe"
        Me.grTabe.Size = New System.Drawing.Size(1000, 505)
        Me.grTabe.TabIndex = 5
        Me.grTabe.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTabe})
        '
        'grvTabe
        '
        Me.grvTabe.ActiveFilterEnabled = False
        Me.grvTabe.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ar_codart, Me.ar_descr, Me.ar_desint, Me.new_codart, Me.new_descr, Me.new_desint, Me.ar_coddb, Me.new_coddb, Me.ar_hhcodviti, Me.tb_deshhvi, Me.tb_descr2, Me.new_hhcodviti, Me.new_deshhvi, Me.new_descr2})
        Me.grvTabe.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvTabe.Enabled = True
        Me.grvTabe.GridControl = Me.grTabe
        Me.grvTabe.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvTabe.GroupPanelText = "Per raggruppare: Tasto DX sulla colonna -> Group by this column *** Per totali pa" & _
            "rziali/generali: sul piede di gruppo della colonna tasto DX -> SUM "
        Me.grvTabe.MinRowHeight = 14
        Me.grvTabe.Name = "grvTabe"
        Me.grvTabe.NTSAllowDelete = False
        Me.grvTabe.NTSAllowInsert = False
        Me.grvTabe.NTSAllowUpdate = True
        Me.grvTabe.NTSMenuContext = Nothing
        Me.grvTabe.OptionsCustomization.AllowRowSizing = True
        Me.grvTabe.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvTabe.OptionsNavigation.UseTabKey = False
        Me.grvTabe.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvTabe.OptionsView.ColumnAutoWidth = False
        Me.grvTabe.OptionsView.EnableAppearanceEvenRow = True
        Me.grvTabe.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvTabe.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTabe.OptionsView.ShowGroupPanel = False
        Me.grvTabe.RowHeight = 16
        '
        'ar_codart
        '
        Me.ar_codart.AppearanceCell.Options.UseBackColor = True
        Me.ar_codart.AppearanceCell.Options.UseTextOptions = True
        Me.ar_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ar_codart.Caption = "Cod. articolo"
        Me.ar_codart.Enabled = True
        Me.ar_codart.FieldName = "ar_codart"
        Me.ar_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ar_codart.Name = "ar_codart"
        Me.ar_codart.NTSRepositoryComboBox = Nothing
        Me.ar_codart.NTSRepositoryItemCheck = Nothing
        Me.ar_codart.NTSRepositoryItemMemo = Nothing
        Me.ar_codart.NTSRepositoryItemText = Nothing
        Me.ar_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ar_codart.Visible = True
        Me.ar_codart.VisibleIndex = 0
        Me.ar_codart.Width = 121
        '
        'ar_descr
        '
        Me.ar_descr.AppearanceCell.Options.UseBackColor = True
        Me.ar_descr.AppearanceCell.Options.UseTextOptions = True
        Me.ar_descr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ar_descr.Caption = "Descrizione"
        Me.ar_descr.Enabled = True
        Me.ar_descr.FieldName = "ar_descr"
        Me.ar_descr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ar_descr.Name = "ar_descr"
        Me.ar_descr.NTSRepositoryComboBox = Nothing
        Me.ar_descr.NTSRepositoryItemCheck = Nothing
        Me.ar_descr.NTSRepositoryItemMemo = Nothing
        Me.ar_descr.NTSRepositoryItemText = Nothing
        Me.ar_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ar_descr.Visible = True
        Me.ar_descr.VisibleIndex = 1
        Me.ar_descr.Width = 136
        '
        'ar_desint
        '
        Me.ar_desint.AppearanceCell.Options.UseBackColor = True
        Me.ar_desint.AppearanceCell.Options.UseTextOptions = True
        Me.ar_desint.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ar_desint.Caption = "Descr.2"
        Me.ar_desint.Enabled = True
        Me.ar_desint.FieldName = "ar_desint"
        Me.ar_desint.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ar_desint.Name = "ar_desint"
        Me.ar_desint.NTSRepositoryComboBox = Nothing
        Me.ar_desint.NTSRepositoryItemCheck = Nothing
        Me.ar_desint.NTSRepositoryItemMemo = Nothing
        Me.ar_desint.NTSRepositoryItemText = Nothing
        Me.ar_desint.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ar_desint.Visible = True
        Me.ar_desint.VisibleIndex = 2
        Me.ar_desint.Width = 108
        '
        'new_codart
        '
        Me.new_codart.AppearanceCell.Options.UseBackColor = True
        Me.new_codart.AppearanceCell.Options.UseTextOptions = True
        Me.new_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.new_codart.Caption = "Nuovo articolo"
        Me.new_codart.Enabled = True
        Me.new_codart.FieldName = "new_codart"
        Me.new_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.new_codart.Name = "new_codart"
        Me.new_codart.NTSRepositoryComboBox = Nothing
        Me.new_codart.NTSRepositoryItemCheck = Nothing
        Me.new_codart.NTSRepositoryItemMemo = Nothing
        Me.new_codart.NTSRepositoryItemText = Nothing
        Me.new_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.new_codart.Visible = True
        Me.new_codart.VisibleIndex = 3
        Me.new_codart.Width = 121
        '
        'new_descr
        '
        Me.new_descr.AppearanceCell.Options.UseBackColor = True
        Me.new_descr.AppearanceCell.Options.UseTextOptions = True
        Me.new_descr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.new_descr.Caption = "Nuova descrizione"
        Me.new_descr.Enabled = True
        Me.new_descr.FieldName = "new_descr"
        Me.new_descr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.new_descr.Name = "new_descr"
        Me.new_descr.NTSRepositoryComboBox = Nothing
        Me.new_descr.NTSRepositoryItemCheck = Nothing
        Me.new_descr.NTSRepositoryItemMemo = Nothing
        Me.new_descr.NTSRepositoryItemText = Nothing
        Me.new_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.new_descr.Visible = True
        Me.new_descr.VisibleIndex = 4
        Me.new_descr.Width = 141
        '
        'new_desint
        '
        Me.new_desint.AppearanceCell.Options.UseBackColor = True
        Me.new_desint.AppearanceCell.Options.UseTextOptions = True
        Me.new_desint.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.new_desint.Caption = "Nuova descr.2"
        Me.new_desint.Enabled = True
        Me.new_desint.FieldName = "new_desint"
        Me.new_desint.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.new_desint.Name = "new_desint"
        Me.new_desint.NTSRepositoryComboBox = Nothing
        Me.new_desint.NTSRepositoryItemCheck = Nothing
        Me.new_desint.NTSRepositoryItemMemo = Nothing
        Me.new_desint.NTSRepositoryItemText = Nothing
        Me.new_desint.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.new_desint.Visible = True
        Me.new_desint.VisibleIndex = 5
        Me.new_desint.Width = 137
        '
        'ar_coddb
        '
        Me.ar_coddb.AppearanceCell.Options.UseBackColor = True
        Me.ar_coddb.AppearanceCell.Options.UseTextOptions = True
        Me.ar_coddb.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ar_coddb.Caption = "Distinta base"
        Me.ar_coddb.Enabled = True
        Me.ar_coddb.FieldName = "ar_coddb"
        Me.ar_coddb.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ar_coddb.Name = "ar_coddb"
        Me.ar_coddb.NTSRepositoryComboBox = Nothing
        Me.ar_coddb.NTSRepositoryItemCheck = Nothing
        Me.ar_coddb.NTSRepositoryItemMemo = Nothing
        Me.ar_coddb.NTSRepositoryItemText = Nothing
        Me.ar_coddb.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ar_coddb.Visible = True
        Me.ar_coddb.VisibleIndex = 6
        Me.ar_coddb.Width = 94
        '
        'new_coddb
        '
        Me.new_coddb.AppearanceCell.Options.UseBackColor = True
        Me.new_coddb.AppearanceCell.Options.UseTextOptions = True
        Me.new_coddb.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.new_coddb.Caption = "Nuova distinta base"
        Me.new_coddb.Enabled = True
        Me.new_coddb.FieldName = "new_coddb"
        Me.new_coddb.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.new_coddb.Name = "new_coddb"
        Me.new_coddb.NTSRepositoryComboBox = Nothing
        Me.new_coddb.NTSRepositoryItemCheck = Nothing
        Me.new_coddb.NTSRepositoryItemMemo = Nothing
        Me.new_coddb.NTSRepositoryItemText = Nothing
        Me.new_coddb.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.new_coddb.Visible = True
        Me.new_coddb.VisibleIndex = 7
        Me.new_coddb.Width = 127
        '
        'ar_hhcodviti
        '
        Me.ar_hhcodviti.AppearanceCell.Options.UseBackColor = True
        Me.ar_hhcodviti.AppearanceCell.Options.UseTextOptions = True
        Me.ar_hhcodviti.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ar_hhcodviti.Caption = "Codice vitigno"
        Me.ar_hhcodviti.Enabled = True
        Me.ar_hhcodviti.FieldName = "ar_hhcodviti"
        Me.ar_hhcodviti.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ar_hhcodviti.Name = "ar_hhcodviti"
        Me.ar_hhcodviti.NTSRepositoryComboBox = Nothing
        Me.ar_hhcodviti.NTSRepositoryItemCheck = Nothing
        Me.ar_hhcodviti.NTSRepositoryItemMemo = Nothing
        Me.ar_hhcodviti.NTSRepositoryItemText = Nothing
        Me.ar_hhcodviti.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ar_hhcodviti.Visible = True
        Me.ar_hhcodviti.VisibleIndex = 8
        Me.ar_hhcodviti.Width = 94
        '
        'tb_deshhvi
        '
        Me.tb_deshhvi.AppearanceCell.Options.UseBackColor = True
        Me.tb_deshhvi.AppearanceCell.Options.UseTextOptions = True
        Me.tb_deshhvi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_deshhvi.Caption = "Descr. vitigno"
        Me.tb_deshhvi.Enabled = True
        Me.tb_deshhvi.FieldName = "tb_deshhvi"
        Me.tb_deshhvi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_deshhvi.Name = "tb_deshhvi"
        Me.tb_deshhvi.NTSRepositoryComboBox = Nothing
        Me.tb_deshhvi.NTSRepositoryItemCheck = Nothing
        Me.tb_deshhvi.NTSRepositoryItemMemo = Nothing
        Me.tb_deshhvi.NTSRepositoryItemText = Nothing
        Me.tb_deshhvi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.tb_deshhvi.Visible = True
        Me.tb_deshhvi.VisibleIndex = 9
        Me.tb_deshhvi.Width = 94
        '
        'tb_descr2
        '
        Me.tb_descr2.AppearanceCell.Options.UseBackColor = True
        Me.tb_descr2.AppearanceCell.Options.UseTextOptions = True
        Me.tb_descr2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.tb_descr2.Caption = "Descr. 2 vitigno"
        Me.tb_descr2.Enabled = True
        Me.tb_descr2.FieldName = "tb_descr2"
        Me.tb_descr2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.tb_descr2.Name = "tb_descr2"
        Me.tb_descr2.NTSRepositoryComboBox = Nothing
        Me.tb_descr2.NTSRepositoryItemCheck = Nothing
        Me.tb_descr2.NTSRepositoryItemMemo = Nothing
        Me.tb_descr2.NTSRepositoryItemText = Nothing
        Me.tb_descr2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.tb_descr2.Visible = True
        Me.tb_descr2.VisibleIndex = 10
        Me.tb_descr2.Width = 107
        '
        'new_hhcodviti
        '
        Me.new_hhcodviti.AppearanceCell.Options.UseBackColor = True
        Me.new_hhcodviti.AppearanceCell.Options.UseTextOptions = True
        Me.new_hhcodviti.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.new_hhcodviti.Caption = "Nuovo vitigno"
        Me.new_hhcodviti.Enabled = True
        Me.new_hhcodviti.FieldName = "new_hhcodviti"
        Me.new_hhcodviti.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.new_hhcodviti.Name = "new_hhcodviti"
        Me.new_hhcodviti.NTSRepositoryComboBox = Nothing
        Me.new_hhcodviti.NTSRepositoryItemCheck = Nothing
        Me.new_hhcodviti.NTSRepositoryItemMemo = Nothing
        Me.new_hhcodviti.NTSRepositoryItemText = Nothing
        Me.new_hhcodviti.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.new_hhcodviti.Visible = True
        Me.new_hhcodviti.VisibleIndex = 11
        Me.new_hhcodviti.Width = 99
        '
        'new_deshhvi
        '
        Me.new_deshhvi.AppearanceCell.Options.UseBackColor = True
        Me.new_deshhvi.AppearanceCell.Options.UseTextOptions = True
        Me.new_deshhvi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.new_deshhvi.Caption = "Nuova descr. vitigno"
        Me.new_deshhvi.Enabled = True
        Me.new_deshhvi.FieldName = "new_deshhvi"
        Me.new_deshhvi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.new_deshhvi.Name = "new_deshhvi"
        Me.new_deshhvi.NTSRepositoryComboBox = Nothing
        Me.new_deshhvi.NTSRepositoryItemCheck = Nothing
        Me.new_deshhvi.NTSRepositoryItemMemo = Nothing
        Me.new_deshhvi.NTSRepositoryItemText = Nothing
        Me.new_deshhvi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.new_deshhvi.Visible = True
        Me.new_deshhvi.VisibleIndex = 12
        Me.new_deshhvi.Width = 134
        '
        'new_descr2
        '
        Me.new_descr2.AppearanceCell.Options.UseBackColor = True
        Me.new_descr2.AppearanceCell.Options.UseTextOptions = True
        Me.new_descr2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.new_descr2.Caption = "Nuova descr.2 vitigno"
        Me.new_descr2.Enabled = True
        Me.new_descr2.FieldName = "new_descr2"
        Me.new_descr2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.new_descr2.Name = "new_descr2"
        Me.new_descr2.NTSRepositoryComboBox = Nothing
        Me.new_descr2.NTSRepositoryItemCheck = Nothing
        Me.new_descr2.NTSRepositoryItemMemo = Nothing
        Me.new_descr2.NTSRepositoryItemText = Nothing
        Me.new_descr2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.new_descr2.Visible = True
        Me.new_descr2.VisibleIndex = 13
        Me.new_descr2.Width = 134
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
        'edCodart
        '
        Me.edCodart.Location = New System.Drawing.Point(164, 23)
        Me.edCodart.Name = "edCodart"
        Me.edCodart.NTSDbField = ""
        Me.edCodart.NTSForzaVisZoom = False
        Me.edCodart.NTSOldValue = ""
        Me.edCodart.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edCodart.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edCodart.Properties.AutoHeight = False
        Me.edCodart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCodart.Properties.MaxLength = 65536
        Me.edCodart.Size = New System.Drawing.Size(166, 22)
        Me.edCodart.TabIndex = 44
        '
        'xxCodart
        '
        Me.xxCodart.BackColor = System.Drawing.Color.Transparent
        Me.xxCodart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.xxCodart.Location = New System.Drawing.Point(360, 23)
        Me.xxCodart.Margin = New System.Windows.Forms.Padding(49, 0, 49, 0)
        Me.xxCodart.Name = "xx_codart"
        Me.xxCodart.NTSDbField = ""
        Me.xxCodart.Size = New System.Drawing.Size(369, 25)
        Me.xxCodart.TabIndex = 45
        Me.xxCodart.Text = "Descrizione"
        Me.xxCodart.Tooltip = ""
        Me.xxCodart.UseMnemonic = False
        '
        'pnParametri
        '
        Me.pnParametri.AllowDrop = True
        Me.pnParametri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnParametri.Appearance.Options.UseBackColor = True
        Me.pnParametri.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnParametri.Controls.Add(Me.gbParametri)
        Me.pnParametri.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnParametri.Location = New System.Drawing.Point(0, 598)
        Me.pnParametri.Name = "pnParametri"
        Me.pnParametri.NTSActiveTrasparency = True
        Me.pnParametri.Size = New System.Drawing.Size(1000, 84)
        Me.pnParametri.TabIndex = 42
        Me.pnParametri.Text = "NtsPanel1"
        '
        'gbParametri
        '
        Me.gbParametri.AllowDrop = True
        Me.gbParametri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.gbParametri.Appearance.Options.UseBackColor = True
        Me.gbParametri.Controls.Add(Me.ckFasi)
        Me.gbParametri.Controls.Add(Me.ckConai)
        Me.gbParametri.Controls.Add(Me.ckKit)
        Me.gbParametri.Controls.Add(Me.ckArtval)
        Me.gbParametri.Controls.Add(Me.ckProvvigioni)
        Me.gbParametri.Controls.Add(Me.ckSconti)
        Me.gbParametri.Controls.Add(Me.ckListini)
        Me.gbParametri.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbParametri.Location = New System.Drawing.Point(0, 0)
        Me.gbParametri.Name = "gbParametri"
        Me.gbParametri.Size = New System.Drawing.Size(1000, 84)
        Me.gbParametri.TabIndex = 0
        Me.gbParametri.Text = "Parametri duplicazione"
        '
        'ckListini
        '
        Me.ckListini.Location = New System.Drawing.Point(12, 25)
        Me.ckListini.Name = "ckListini"
        Me.ckListini.NTSCheckValue = "S"
        Me.ckListini.NTSUnCheckValue = "N"
        Me.ckListini.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckListini.Properties.Appearance.Options.UseBackColor = True
        Me.ckListini.Properties.AutoHeight = False
        Me.ckListini.Properties.Caption = "Duplica &listini"
        Me.ckListini.Size = New System.Drawing.Size(130, 23)
        Me.ckListini.TabIndex = 0
        '
        'ckSconti
        '
        Me.ckSconti.Location = New System.Drawing.Point(12, 54)
        Me.ckSconti.Name = "ckSconti"
        Me.ckSconti.NTSCheckValue = "S"
        Me.ckSconti.NTSUnCheckValue = "N"
        Me.ckSconti.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckSconti.Properties.Appearance.Options.UseBackColor = True
        Me.ckSconti.Properties.AutoHeight = False
        Me.ckSconti.Properties.Caption = "Duplica &sconti"
        Me.ckSconti.Size = New System.Drawing.Size(130, 23)
        Me.ckSconti.TabIndex = 1
        '
        'ckProvvigioni
        '
        Me.ckProvvigioni.Location = New System.Drawing.Point(150, 25)
        Me.ckProvvigioni.Name = "ckProvvigioni"
        Me.ckProvvigioni.NTSCheckValue = "S"
        Me.ckProvvigioni.NTSUnCheckValue = "N"
        Me.ckProvvigioni.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckProvvigioni.Properties.Appearance.Options.UseBackColor = True
        Me.ckProvvigioni.Properties.AutoHeight = False
        Me.ckProvvigioni.Properties.Caption = "Duplica &provvigioni"
        Me.ckProvvigioni.Size = New System.Drawing.Size(145, 23)
        Me.ckProvvigioni.TabIndex = 2
        '
        'ckArtval
        '
        Me.ckArtval.Location = New System.Drawing.Point(150, 54)
        Me.ckArtval.Name = "ckArtval"
        Me.ckArtval.NTSCheckValue = "S"
        Me.ckArtval.NTSUnCheckValue = "N"
        Me.ckArtval.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckArtval.Properties.Appearance.Options.UseBackColor = True
        Me.ckArtval.Properties.AutoHeight = False
        Me.ckArtval.Properties.Caption = "Duplica descrizioni in &lingua"
        Me.ckArtval.Size = New System.Drawing.Size(145, 23)
        Me.ckArtval.TabIndex = 3
        '
        'ckKit
        '
        Me.ckKit.Location = New System.Drawing.Point(300, 25)
        Me.ckKit.Name = "ckKit"
        Me.ckKit.NTSCheckValue = "S"
        Me.ckKit.NTSUnCheckValue = "N"
        Me.ckKit.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckKit.Properties.Appearance.Options.UseBackColor = True
        Me.ckKit.Properties.AutoHeight = False
        Me.ckKit.Properties.Caption = "Duplica figli del &kit"
        Me.ckKit.Size = New System.Drawing.Size(145, 23)
        Me.ckKit.TabIndex = 4
        '
        'ckConai
        '
        Me.ckConai.Location = New System.Drawing.Point(300, 54)
        Me.ckConai.Name = "ckConai"
        Me.ckConai.NTSCheckValue = "S"
        Me.ckConai.NTSUnCheckValue = "N"
        Me.ckConai.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckConai.Properties.Appearance.Options.UseBackColor = True
        Me.ckConai.Properties.AutoHeight = False
        Me.ckConai.Properties.Caption = "Duplica figli del &Conai"
        Me.ckConai.Size = New System.Drawing.Size(145, 23)
        Me.ckConai.TabIndex = 5
        '
        'ckFasi
        '
        Me.ckFasi.Location = New System.Drawing.Point(450, 25)
        Me.ckFasi.Name = "ckFasi"
        Me.ckFasi.NTSCheckValue = "S"
        Me.ckFasi.NTSUnCheckValue = "N"
        Me.ckFasi.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckFasi.Properties.Appearance.Options.UseBackColor = True
        Me.ckFasi.Properties.AutoHeight = False
        Me.ckFasi.Properties.Caption = "Duplica &fasi articolo"
        Me.ckFasi.Size = New System.Drawing.Size(145, 23)
        Me.ckFasi.TabIndex = 6
        '
        'FRM15DUAR
        '
        Me.ClientSize = New System.Drawing.Size(1000, 682)
        Me.Controls.Add(Me.pnGriglia)
        Me.Controls.Add(Me.pnParametri)
        Me.Controls.Add(Me.pnFiltri)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(49, 26, 49, 26)
        Me.Name = "FRM15DUAR"
        Me.NTSLastControlFocussed = Me.grTabe
        Me.Text = "DUPLICAZIONE ARTICOLI"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltri.ResumeLayout(False)
        Me.pnFiltri.PerformLayout()
        CType(Me.pnGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnGriglia.ResumeLayout(False)
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edCodart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnParametri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnParametri.ResumeLayout(False)
        CType(Me.gbParametri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbParametri.ResumeLayout(False)
        Me.gbParametri.PerformLayout()
        CType(Me.ckListini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckSconti.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckProvvigioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckArtval.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckKit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckConai.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckFasi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
