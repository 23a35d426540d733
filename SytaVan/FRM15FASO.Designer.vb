Partial Class FRM15FASO

    ' Distruttore
    '
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)

    End Sub

    ' Required by the Windows Form Designer
    '
    Private components As System.ComponentModel.IContainer

    ' TOOLBAR
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa2 As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo2 As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbImpostaStampante As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCaricaAgentiMancanti As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRicalcoloPrenotato As SytaVan.NTSBarButtonItem
    '
    ' CONTROLLI
    Public WithEvents pnFiltri As SytaVan.NTSPanel
    Public WithEvents pnGriglia As SytaVan.NTSPanel
    Public WithEvents grTabe As SytaVan.NTSGrid
    Public WithEvents grvTabe As SytaVan.NTSGridView
    Public WithEvents lbAnno As SytaVan.NTSLabel
    Public WithEvents edAnno As SytaVan.NTSTextBoxNum
    Public WithEvents ft_codana As SytaVan.NTSGridColumn
    Public WithEvents ft_anno As SytaVan.NTSGridColumn
    Public WithEvents ft_acconto As SytaVan.NTSGridColumn
    Public WithEvents ft_descr1 As SytaVan.NTSGridColumn
    Public WithEvents ft_numdoc As SytaVan.NTSGridColumn
    Public WithEvents ft_serie As SytaVan.NTSGridColumn
    Public WithEvents ft_datdoc As SytaVan.NTSGridColumn
    Public WithEvents ft_tipo As SytaVan.NTSGridColumn
    Public WithEvents cbAcconto As SytaVan.NTSComboBox
    Public WithEvents lbAcconto As SytaVan.NTSLabel
    Public WithEvents ft_imponibile As SytaVan.NTSGridColumn
    Public WithEvents ft_iva As SytaVan.NTSGridColumn
    Public WithEvents ft_totale As SytaVan.NTSGridColumn
    Public WithEvents ft_codiva As SytaVan.NTSGridColumn
    Public WithEvents ft_aliquota As SytaVan.NTSGridColumn
    Public WithEvents ft_acconto1 As SytaVan.NTSGridColumn
    Public WithEvents ft_acconto2 As SytaVan.NTSGridColumn
    Public WithEvents ft_acconto3 As SytaVan.NTSGridColumn
    Public WithEvents ft_acconto4 As SytaVan.NTSGridColumn
    Public WithEvents ft_imponibile_totale As SytaVan.NTSGridColumn
    Public WithEvents ft_assegno As SytaVan.NTSGridColumn
    Public WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Public WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    '
    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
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
        Me.cbAcconto = New SytaVan.NTSComboBox()
        Me.lbAcconto = New SytaVan.NTSLabel()
        Me.lbAnno = New SytaVan.NTSLabel()
        Me.edAnno = New SytaVan.NTSTextBoxNum()
        Me.pnGriglia = New SytaVan.NTSPanel()
        Me.grTabe = New SytaVan.NTSGrid()
        Me.grvTabe = New SytaVan.NTSGridView()
        Me.ft_codana = New SytaVan.NTSGridColumn()
        Me.ft_descr1 = New SytaVan.NTSGridColumn()
        Me.ft_anno = New SytaVan.NTSGridColumn()
        Me.ft_acconto = New SytaVan.NTSGridColumn()
        Me.ft_numdoc = New SytaVan.NTSGridColumn()
        Me.ft_serie = New SytaVan.NTSGridColumn()
        Me.ft_datdoc = New SytaVan.NTSGridColumn()
        Me.ft_tipo = New SytaVan.NTSGridColumn()
        Me.ft_imponibile = New SytaVan.NTSGridColumn()
        Me.ft_iva = New SytaVan.NTSGridColumn()
        Me.ft_totale = New SytaVan.NTSGridColumn()
        Me.ft_codiva = New SytaVan.NTSGridColumn()
        Me.ft_aliquota = New SytaVan.NTSGridColumn()
        Me.ft_acconto1 = New SytaVan.NTSGridColumn()
        Me.ft_acconto2 = New SytaVan.NTSGridColumn()
        Me.ft_acconto3 = New SytaVan.NTSGridColumn()
        Me.ft_acconto4 = New SytaVan.NTSGridColumn()
        Me.ft_imponibile_totale = New SytaVan.NTSGridColumn()
        Me.ft_assegno = New SytaVan.NTSGridColumn()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnFiltri.SuspendLayout()
        CType(Me.cbAcconto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnGriglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnGriglia.SuspendLayout()
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbStampa2, Me.tlbStampaVideo2, Me.tlbGuida, Me.tlbEsci, Me.tlbZoom, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbCaricaAgentiMancanti, Me.tlbRicalcoloPrenotato})
        Me.NtsBarManager1.MaxItemId = 19
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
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
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.NtsBarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1000, 20)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 550)
        Me.barDockControlBottom.Manager = Me.NtsBarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1000, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 20)
        Me.barDockControlLeft.Manager = Me.NtsBarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 530)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1000, 20)
        Me.barDockControlRight.Manager = Me.NtsBarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 530)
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
        Me.pnFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltri.Appearance.Options.UseBackColor = True
        Me.pnFiltri.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltri.Controls.Add(Me.cbAcconto)
        Me.pnFiltri.Controls.Add(Me.lbAcconto)
        Me.pnFiltri.Controls.Add(Me.lbAnno)
        Me.pnFiltri.Controls.Add(Me.edAnno)
        Me.pnFiltri.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnFiltri.Location = New System.Drawing.Point(0, 20)
        Me.pnFiltri.Margin = New System.Windows.Forms.Padding(4)
        Me.pnFiltri.Name = "pnFiltri"
        Me.pnFiltri.Size = New System.Drawing.Size(1000, 65)
        '
        'cbAcconto
        '
        Me.cbAcconto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbAcconto.Location = New System.Drawing.Point(76, 28)
        Me.cbAcconto.Name = "cbAcconto"
        Me.cbAcconto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAcconto.Properties.DropDownRows = 30
        Me.cbAcconto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cbAcconto.Size = New System.Drawing.Size(132, 20)
        '
        'lbAcconto
        '
        Me.lbAcconto.BackColor = System.Drawing.Color.Transparent
        Me.lbAcconto.Location = New System.Drawing.Point(4, 28)
        Me.lbAcconto.Name = "lbAcconto"
        Me.lbAcconto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.GroupStyle
        Me.lbAcconto.Size = New System.Drawing.Size(68, 20)
        Me.lbAcconto.Text = "Acconto"
        Me.lbAcconto.UseMnemonic = False
        '
        'lbAnno
        '
        Me.lbAnno.BackColor = System.Drawing.Color.Transparent
        Me.lbAnno.Location = New System.Drawing.Point(4, 4)
        Me.lbAnno.Name = "lbAnno"
        Me.lbAnno.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.GroupStyle
        Me.lbAnno.Size = New System.Drawing.Size(68, 20)
        Me.lbAnno.Text = "Anno"
        Me.lbAnno.UseMnemonic = False
        '
        'edAnno
        '
        Me.edAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAnno.EditValue = "0"
        Me.edAnno.Location = New System.Drawing.Point(76, 4)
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
        Me.edAnno.Size = New System.Drawing.Size(84, 20)
        '
        'pnGriglia
        '
        Me.pnGriglia.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnGriglia.Appearance.Options.UseBackColor = True
        Me.pnGriglia.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnGriglia.Controls.Add(Me.grTabe)
        Me.pnGriglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnGriglia.Location = New System.Drawing.Point(0, 85)
        Me.pnGriglia.Margin = New System.Windows.Forms.Padding(4)
        Me.pnGriglia.Name = "pnGriglia"
        Me.pnGriglia.Size = New System.Drawing.Size(1000, 465)
        '
        'grTabe
        '
        Me.grTabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grTabe.Location = New System.Drawing.Point(0, 0)
        Me.grTabe.MainView = Me.grvTabe
        Me.grTabe.Name = "grTabe"
        Me.grTabe.NTSNoRidimensionamentoUltimaColonna = False
        Me.grTabe.Size = New System.Drawing.Size(1000, 465)
        Me.grTabe.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTabe})
        '
        'grvTabe
        '
        Me.grvTabe.ActiveFilterEnabled = False
        Me.grvTabe.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ft_codana, Me.ft_descr1, Me.ft_anno, Me.ft_acconto, Me.ft_numdoc, Me.ft_serie, Me.ft_datdoc, Me.ft_tipo, Me.ft_imponibile, Me.ft_iva, Me.ft_totale, Me.ft_codiva, Me.ft_aliquota, Me.ft_acconto1, Me.ft_acconto2, Me.ft_acconto3, Me.ft_acconto4, Me.ft_imponibile_totale, Me.ft_assegno})
        Me.grvTabe.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvTabe.Enabled = True
        Me.grvTabe.GridControl = Me.grTabe
        Me.grvTabe.GroupPanelText = "Per raggruppare: Tasto DX sulla colonna -> Group by this column *** Per totali par" &
            "ziali/generali: sul piede di gruppo della colonna tasto DX -> SUM "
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
        'ft_codana
        '
        Me.ft_codana.AppearanceCell.Options.UseBackColor = True
        Me.ft_codana.AppearanceCell.Options.UseTextOptions = True
        Me.ft_codana.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_codana.Caption = "Conto"
        Me.ft_codana.Enabled = True
        Me.ft_codana.FieldName = "ft_codana"
        Me.ft_codana.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_codana.Name = "ft_codana"
        Me.ft_codana.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_codana.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_codana.Visible = True
        Me.ft_codana.VisibleIndex = 0
        Me.ft_codana.Width = 78
        '
        'ft_descr1
        '
        Me.ft_descr1.AppearanceCell.Options.UseBackColor = True
        Me.ft_descr1.AppearanceCell.Options.UseTextOptions = True
        Me.ft_descr1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_descr1.Caption = "Socio"
        Me.ft_descr1.Enabled = True
        Me.ft_descr1.FieldName = "ft_descr1"
        Me.ft_descr1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_descr1.Name = "ft_descr1"
        Me.ft_descr1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_descr1.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_descr1.Visible = True
        Me.ft_descr1.VisibleIndex = 1
        Me.ft_descr1.Width = 136
        '
        'ft_anno
        '
        Me.ft_anno.AppearanceCell.Options.UseBackColor = True
        Me.ft_anno.AppearanceCell.Options.UseTextOptions = True
        Me.ft_anno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_anno.Caption = "Anno"
        Me.ft_anno.Enabled = True
        Me.ft_anno.FieldName = "ft_anno"
        Me.ft_anno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_anno.Name = "ft_anno"
        Me.ft_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_anno.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_anno.Visible = True
        Me.ft_anno.VisibleIndex = 2
        Me.ft_anno.Width = 70
        '
        'ft_acconto
        '
        Me.ft_acconto.AppearanceCell.Options.UseBackColor = True
        Me.ft_acconto.AppearanceCell.Options.UseTextOptions = True
        Me.ft_acconto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_acconto.Caption = "Acconto"
        Me.ft_acconto.Enabled = True
        Me.ft_acconto.FieldName = "ft_acconto"
        Me.ft_acconto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_acconto.Name = "ft_acconto"
        Me.ft_acconto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_acconto.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_acconto.Visible = True
        Me.ft_acconto.VisibleIndex = 3
        Me.ft_acconto.Width = 82
        '
        'ft_numdoc
        '
        Me.ft_numdoc.AppearanceCell.Options.UseBackColor = True
        Me.ft_numdoc.AppearanceCell.Options.UseTextOptions = True
        Me.ft_numdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_numdoc.Caption = "Numero"
        Me.ft_numdoc.Enabled = True
        Me.ft_numdoc.FieldName = "ft_numdoc"
        Me.ft_numdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_numdoc.Name = "ft_numdoc"
        Me.ft_numdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_numdoc.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_numdoc.Visible = True
        Me.ft_numdoc.VisibleIndex = 4
        Me.ft_numdoc.Width = 69
        '
        'ft_serie
        '
        Me.ft_serie.AppearanceCell.Options.UseBackColor = True
        Me.ft_serie.AppearanceCell.Options.UseTextOptions = True
        Me.ft_serie.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_serie.Caption = "Serie"
        Me.ft_serie.Enabled = True
        Me.ft_serie.FieldName = "ft_serie"
        Me.ft_serie.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_serie.Name = "ft_serie"
        Me.ft_serie.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_serie.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_serie.Visible = True
        Me.ft_serie.VisibleIndex = 5
        Me.ft_serie.Width = 70
        '
        'ft_datdoc
        '
        Me.ft_datdoc.AppearanceCell.Options.UseBackColor = True
        Me.ft_datdoc.AppearanceCell.Options.UseTextOptions = True
        Me.ft_datdoc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_datdoc.Caption = "Data"
        Me.ft_datdoc.Enabled = True
        Me.ft_datdoc.FieldName = "ft_datdoc"
        Me.ft_datdoc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_datdoc.Name = "ft_datdoc"
        Me.ft_datdoc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_datdoc.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_datdoc.Visible = True
        Me.ft_datdoc.VisibleIndex = 6
        Me.ft_datdoc.Width = 70
        '
        'ft_tipo
        '
        Me.ft_tipo.AppearanceCell.Options.UseBackColor = True
        Me.ft_tipo.AppearanceCell.Options.UseTextOptions = True
        Me.ft_tipo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_tipo.Caption = "Tipo"
        Me.ft_tipo.Enabled = True
        Me.ft_tipo.FieldName = "ft_tipo"
        Me.ft_tipo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_tipo.Name = "ft_tipo"
        Me.ft_tipo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_tipo.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_tipo.Visible = True
        Me.ft_tipo.VisibleIndex = 7
        Me.ft_tipo.Width = 70
        '
        'ft_imponibile
        '
        Me.ft_imponibile.AppearanceCell.Options.UseBackColor = True
        Me.ft_imponibile.AppearanceCell.Options.UseTextOptions = True
        Me.ft_imponibile.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_imponibile.Caption = "Imponibile"
        Me.ft_imponibile.Enabled = True
        Me.ft_imponibile.FieldName = "ft_imponibile"
        Me.ft_imponibile.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_imponibile.Name = "ft_imponibile"
        Me.ft_imponibile.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_imponibile.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_imponibile.Visible = True
        Me.ft_imponibile.VisibleIndex = 8
        Me.ft_imponibile.Width = 94
        '
        'ft_iva
        '
        Me.ft_iva.AppearanceCell.Options.UseBackColor = True
        Me.ft_iva.AppearanceCell.Options.UseTextOptions = True
        Me.ft_iva.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_iva.Caption = "Imposta"
        Me.ft_iva.Enabled = True
        Me.ft_iva.FieldName = "ft_iva"
        Me.ft_iva.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_iva.Name = "ft_iva"
        Me.ft_iva.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_iva.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_iva.Visible = True
        Me.ft_iva.VisibleIndex = 9
        '
        'ft_totale
        '
        Me.ft_totale.AppearanceCell.Options.UseBackColor = True
        Me.ft_totale.AppearanceCell.Options.UseTextOptions = True
        Me.ft_totale.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_totale.Caption = "Totale"
        Me.ft_totale.Enabled = True
        Me.ft_totale.FieldName = "ft_totale"
        Me.ft_totale.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_totale.Name = "ft_totale"
        Me.ft_totale.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_totale.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_totale.Visible = True
        Me.ft_totale.VisibleIndex = 10
        Me.ft_totale.Width = 90
        '
        'ft_codiva
        '
        Me.ft_codiva.AppearanceCell.Options.UseBackColor = True
        Me.ft_codiva.AppearanceCell.Options.UseTextOptions = True
        Me.ft_codiva.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_codiva.Caption = "Cod.Iva"
        Me.ft_codiva.Enabled = True
        Me.ft_codiva.FieldName = "ft_codiva"
        Me.ft_codiva.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_codiva.Name = "ft_codiva"
        Me.ft_codiva.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_codiva.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_codiva.Visible = True
        Me.ft_codiva.VisibleIndex = 11
        Me.ft_codiva.Width = 55
        '
        'ft_aliquota
        '
        Me.ft_aliquota.AppearanceCell.Options.UseBackColor = True
        Me.ft_aliquota.AppearanceCell.Options.UseTextOptions = True
        Me.ft_aliquota.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_aliquota.Caption = "Al.Iva"
        Me.ft_aliquota.Enabled = True
        Me.ft_aliquota.FieldName = "ft_aliquota"
        Me.ft_aliquota.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_aliquota.Name = "ft_aliquota"
        Me.ft_aliquota.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_aliquota.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_aliquota.Visible = True
        Me.ft_aliquota.VisibleIndex = 12
        Me.ft_aliquota.Width = 56
        '
        'ft_acconto1
        '
        Me.ft_acconto1.AppearanceCell.Options.UseBackColor = True
        Me.ft_acconto1.AppearanceCell.Options.UseTextOptions = True
        Me.ft_acconto1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_acconto1.Caption = "Imp. Acconto 1"
        Me.ft_acconto1.Enabled = True
        Me.ft_acconto1.FieldName = "ft_acconto1"
        Me.ft_acconto1.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_acconto1.Name = "ft_acconto1"
        Me.ft_acconto1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_acconto1.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_acconto1.Visible = True
        Me.ft_acconto1.VisibleIndex = 13
        Me.ft_acconto1.Width = 98
        '
        'ft_acconto2
        '
        Me.ft_acconto2.AppearanceCell.Options.UseBackColor = True
        Me.ft_acconto2.AppearanceCell.Options.UseTextOptions = True
        Me.ft_acconto2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_acconto2.Caption = "Imp. Acconto 2"
        Me.ft_acconto2.Enabled = True
        Me.ft_acconto2.FieldName = "ft_acconto2"
        Me.ft_acconto2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_acconto2.Name = "ft_acconto2"
        Me.ft_acconto2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_acconto2.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_acconto2.Visible = True
        Me.ft_acconto2.VisibleIndex = 14
        Me.ft_acconto2.Width = 106
        '
        'ft_acconto3
        '
        Me.ft_acconto3.AppearanceCell.Options.UseBackColor = True
        Me.ft_acconto3.AppearanceCell.Options.UseTextOptions = True
        Me.ft_acconto3.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_acconto3.Caption = "Imp. Acconto 3"
        Me.ft_acconto3.Enabled = True
        Me.ft_acconto3.FieldName = "ft_acconto3"
        Me.ft_acconto3.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_acconto3.Name = "ft_acconto3"
        Me.ft_acconto3.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_acconto3.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_acconto3.Visible = True
        Me.ft_acconto3.VisibleIndex = 15
        Me.ft_acconto3.Width = 101
        '
        'ft_acconto4
        '
        Me.ft_acconto4.AppearanceCell.Options.UseBackColor = True
        Me.ft_acconto4.AppearanceCell.Options.UseTextOptions = True
        Me.ft_acconto4.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_acconto4.Caption = "Imp. Acconto 4"
        Me.ft_acconto4.Enabled = True
        Me.ft_acconto4.FieldName = "ft_acconto4"
        Me.ft_acconto4.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_acconto4.Name = "ft_acconto4"
        Me.ft_acconto4.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_acconto4.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_acconto4.Visible = True
        Me.ft_acconto4.VisibleIndex = 16
        Me.ft_acconto4.Width = 97
        '
        'ft_imponibile_totale
        '
        Me.ft_imponibile_totale.AppearanceCell.Options.UseBackColor = True
        Me.ft_imponibile_totale.AppearanceCell.Options.UseTextOptions = True
        Me.ft_imponibile_totale.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_imponibile_totale.Caption = "Imponibile saldo"
        Me.ft_imponibile_totale.Enabled = True
        Me.ft_imponibile_totale.FieldName = "ft_imponibile_totale"
        Me.ft_imponibile_totale.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_imponibile_totale.Name = "ft_imponibile_totale"
        Me.ft_imponibile_totale.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_imponibile_totale.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_imponibile_totale.Visible = True
        Me.ft_imponibile_totale.VisibleIndex = 17
        Me.ft_imponibile_totale.Width = 119
        '
        'ft_assegno
        '
        Me.ft_assegno.AppearanceCell.Options.UseBackColor = True
        Me.ft_assegno.AppearanceCell.Options.UseTextOptions = True
        Me.ft_assegno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ft_assegno.Caption = "Assegno"
        Me.ft_assegno.Enabled = True
        Me.ft_assegno.FieldName = "ft_assegno"
        Me.ft_assegno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.ft_assegno.Name = "ft_assegno"
        Me.ft_assegno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ft_assegno.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
        Me.ft_assegno.Visible = True
        Me.ft_assegno.VisibleIndex = 18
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
        'FRM15FASO
        '
        Me.ClientSize = New System.Drawing.Size(1000, 550)
        Me.Controls.Add(Me.pnGriglia)
        Me.Controls.Add(Me.pnFiltri)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15FASO"
        Me.Text = "MODIFICA FATTURE SOCI"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltri.ResumeLayout(False)
        CType(Me.cbAcconto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnGriglia.ResumeLayout(False)
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
