Imports SytaVan.CLN__STD
Imports SytaVan.CLN__STR
Partial Class FRM15ABPG
#Region " Codice generato da Progettazione Windows Form "

    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents cbAcconto As SytaVan.NTSComboBox
    Friend WithEvents cbQualitaUva As SytaVan.NTSComboBox

    Public WithEvents lbAcconto As SytaVan.NTSLabel
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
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
    Public WithEvents pnFiltri As SytaVan.NTSPanel
    Public WithEvents pnGriglia As SytaVan.NTSPanel
    Public WithEvents grTabe As SytaVan.NTSGrid
    Public WithEvents grvTabe As SytaVan.NTSGridView
    Public WithEvents lbAnno As SytaVan.NTSLabel
    Public WithEvents edAnno As SytaVan.NTSTextBoxNum
    Public WithEvents lbCodart As SytaVan.NTSLabel
    Public WithEvents edCodart As SytaVan.NTSTextBoxStr
    Public WithEvents xxCodart As SytaVan.NTSLabel
    Public WithEvents lbQualità As SytaVan.NTSLabel
    Public WithEvents gp_anno As SytaVan.NTSGridColumn
    Public WithEvents gp_codart As SytaVan.NTSGridColumn
    Public WithEvents gp_descr As SytaVan.NTSGridColumn
    Public WithEvents gp_acconto As SytaVan.NTSGridColumn
    Public WithEvents gp_qualita As SytaVan.NTSGridColumn
    Public WithEvents gp_da As SytaVan.NTSGridColumn
    Public WithEvents gp_a As SytaVan.NTSGridColumn
    Public WithEvents gp_prezzo As SytaVan.NTSGridColumn
    Public WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Public WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.NtsBarManager1 = New SytaVan.NTSBarManager
        Me.tlbMain = New SytaVan.NTSBar
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem
        Me.tlbSalva = New SytaVan.NTSBarButtonItem
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem
        Me.tlbCancella = New SytaVan.NTSBarButtonItem
        Me.tlbZoom = New SytaVan.NTSBarButtonItem
        Me.tlbGuida = New SytaVan.NTSBarButtonItem
        Me.tlbEsci = New SytaVan.NTSBarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.tlbStampa = New SytaVan.NTSBarButtonItem
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem
        Me.tlbCaricaAgentiMancanti = New SytaVan.NTSBarButtonItem
        Me.tlbRicalcoloPrenotato = New SytaVan.NTSBarButtonItem
        Me.pnFiltri = New SytaVan.NTSPanel
        Me.cbAcconto = New SytaVan.NTSComboBox
        Me.cbQualitaUva = New SytaVan.NTSComboBox
        Me.lbAcconto = New SytaVan.NTSLabel
        Me.lbAnno = New SytaVan.NTSLabel
        Me.lbCodart = New SytaVan.NTSLabel
        Me.lbQualità = New SytaVan.NTSLabel
        Me.edAnno = New SytaVan.NTSTextBoxNum
        Me.edCodart = New SytaVan.NTSTextBoxStr
        Me.xxCodart = New SytaVan.NTSLabel
        Me.pnGriglia = New SytaVan.NTSPanel
        Me.grTabe = New SytaVan.NTSGrid
        Me.grvTabe = New SytaVan.NTSGridView
        Me.gp_anno = New SytaVan.NTSGridColumn
        Me.gp_acconto = New SytaVan.NTSGridColumn
        Me.gp_codart = New SytaVan.NTSGridColumn
        Me.gp_descr = New SytaVan.NTSGridColumn
        Me.gp_qualita = New SytaVan.NTSGridColumn
        Me.gp_da = New SytaVan.NTSGridColumn
        Me.gp_a = New SytaVan.NTSGridColumn
        Me.gp_prezzo = New SytaVan.NTSGridColumn
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnFiltri.SuspendLayout()
        CType(Me.cbAcconto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbQualitaUva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edCodart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbStampa, Me.tlbStampaVideo, Me.tlbGuida, Me.tlbEsci, Me.tlbZoom, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbCaricaAgentiMancanti, Me.tlbRicalcoloPrenotato})
        Me.NtsBarManager1.MaxItemId = 17
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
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
        Me.barDockControlTop.Size = New System.Drawing.Size(944, 20)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 680)
        Me.barDockControlBottom.Manager = Me.NtsBarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(944, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 20)
        Me.barDockControlLeft.Manager = Me.NtsBarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 660)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(944, 20)
        Me.barDockControlRight.Manager = Me.NtsBarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 660)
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
        Me.pnFiltri.Controls.Add(Me.cbAcconto)
        Me.pnFiltri.Controls.Add(Me.cbQualitaUva)
        Me.pnFiltri.Controls.Add(Me.lbAcconto)
        Me.pnFiltri.Controls.Add(Me.lbAnno)
        Me.pnFiltri.Controls.Add(Me.lbCodart)
        Me.pnFiltri.Controls.Add(Me.lbQualità)
        Me.pnFiltri.Controls.Add(Me.edAnno)
        Me.pnFiltri.Controls.Add(Me.edCodart)
        Me.pnFiltri.Controls.Add(Me.xxCodart)
        Me.pnFiltri.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnFiltri.Location = New System.Drawing.Point(0, 20)
        Me.pnFiltri.Margin = New System.Windows.Forms.Padding(4)
        Me.pnFiltri.Name = "pnFiltri"
        Me.pnFiltri.Size = New System.Drawing.Size(944, 108)
        '
        'cbAcconto
        '
        Me.cbAcconto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbAcconto.Location = New System.Drawing.Point(108, 28)
        Me.cbAcconto.Name = "cbAcconto"
        Me.cbAcconto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAcconto.Properties.DropDownRows = 30
        Me.cbAcconto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbAcconto.Size = New System.Drawing.Size(128, 20)
        '
        'cbQualitaUva
        '
        Me.cbQualitaUva.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbQualitaUva.Location = New System.Drawing.Point(108, 52)
        Me.cbQualitaUva.Name = "cbQualitaUva"
        Me.cbQualitaUva.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbQualitaUva.Properties.DropDownRows = 30
        Me.cbQualitaUva.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbQualitaUva.Size = New System.Drawing.Size(208, 20)
        '
        'lbAcconto
        '
        Me.lbAcconto.BackColor = System.Drawing.Color.Transparent
        Me.lbAcconto.Location = New System.Drawing.Point(4, 28)
        Me.lbAcconto.Name = "lbAcconto"
        Me.lbAcconto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Incassato
        Me.lbAcconto.Size = New System.Drawing.Size(100, 20)
        Me.lbAcconto.Text = "Acconto"
        Me.lbAcconto.UseMnemonic = False
        '
        'lbAnno
        '
        Me.lbAnno.BackColor = System.Drawing.Color.Transparent
        Me.lbAnno.Location = New System.Drawing.Point(4, 4)
        Me.lbAnno.Name = "lbAnno"
        Me.lbAnno.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Incassato
        Me.lbAnno.Size = New System.Drawing.Size(100, 20)
        Me.lbAnno.Text = "Anno"
        Me.lbAnno.UseMnemonic = False
        '
        'lbCodart
        '
        Me.lbCodart.BackColor = System.Drawing.Color.Transparent
        Me.lbCodart.Location = New System.Drawing.Point(4, 76)
        Me.lbCodart.Name = "lbCodart"
        Me.lbCodart.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Incassato
        Me.lbCodart.Size = New System.Drawing.Size(100, 20)
        Me.lbCodart.Text = "Articolo"
        Me.lbCodart.UseMnemonic = False
        '
        'lbQualità
        '
        Me.lbQualità.BackColor = System.Drawing.Color.Transparent
        Me.lbQualità.Location = New System.Drawing.Point(4, 52)
        Me.lbQualità.Name = "lbQualità"
        Me.lbQualità.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Incassato
        Me.lbQualità.Size = New System.Drawing.Size(100, 20)
        Me.lbQualità.Text = "Qualità uva"
        Me.lbQualità.UseMnemonic = False
        '
        'edAnno
        '
        Me.edAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAnno.EditValue = "0"
        Me.edAnno.Location = New System.Drawing.Point(108, 4)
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
        'edCodart
        '
        Me.edCodart.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCodart.EditValue = " "
        Me.edCodart.Location = New System.Drawing.Point(108, 76)
        Me.edCodart.Name = "edCodart"
        Me.edCodart.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edCodart.Properties.Appearance.Options.UseBackColor = True
        Me.edCodart.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edCodart.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edCodart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCodart.Properties.MaxLength = 65536
        Me.edCodart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCodart.Size = New System.Drawing.Size(152, 20)
        '
        'xxCodart
        '
        Me.xxCodart.BackColor = System.Drawing.Color.Transparent
        Me.xxCodart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.xxCodart.Location = New System.Drawing.Point(268, 76)
        Me.xxCodart.Name = "xxCodart"
        Me.xxCodart.Size = New System.Drawing.Size(524, 20)
        Me.xxCodart.UseMnemonic = False
        '
        'pnGriglia
        '
        Me.pnGriglia.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnGriglia.Appearance.Options.UseBackColor = True
        Me.pnGriglia.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnGriglia.Controls.Add(Me.grTabe)
        Me.pnGriglia.Location = New System.Drawing.Point(0, 142)
        Me.pnGriglia.Margin = New System.Windows.Forms.Padding(4)
        Me.pnGriglia.Name = "pnGriglia"
        Me.pnGriglia.Size = New System.Drawing.Size(926, 532)
        '
        'grTabe
        '
        Me.grTabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grTabe.Location = New System.Drawing.Point(0, 0)
        Me.grTabe.MainView = Me.grvTabe
        Me.grTabe.Name = "grTabe"
        Me.grTabe.NTSNoRidimensionamentoUltimaColonna = False
        Me.grTabe.Size = New System.Drawing.Size(926, 532)
        Me.grTabe.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTabe})
        '
        'grvTabe
        '
        Me.grvTabe.ActiveFilterEnabled = False
        Me.grvTabe.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gp_anno, Me.gp_acconto, Me.gp_codart, Me.gp_descr, Me.gp_qualita, Me.gp_da, Me.gp_a, Me.gp_prezzo})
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
        Me.grvTabe.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        Me.grvTabe.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvTabe.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTabe.OptionsView.ShowGroupPanel = False
        '
        'gp_anno
        '
        Me.gp_anno.AppearanceCell.Options.UseBackColor = True
        Me.gp_anno.AppearanceCell.Options.UseTextOptions = True
        Me.gp_anno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_anno.Caption = "Anno"
        Me.gp_anno.Enabled = True
        Me.gp_anno.FieldName = "gp_anno"
        Me.gp_anno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_anno.Name = "gp_anno"
        Me.gp_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_anno.OptionsFilter.AllowFilter = False
        Me.gp_anno.Visible = True
        Me.gp_anno.VisibleIndex = 0
        Me.gp_anno.Width = 49
        '
        'gp_acconto
        '
        Me.gp_acconto.AppearanceCell.Options.UseBackColor = True
        Me.gp_acconto.AppearanceCell.Options.UseTextOptions = True
        Me.gp_acconto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_acconto.Caption = "Acconto"
        Me.gp_acconto.Enabled = True
        Me.gp_acconto.FieldName = "gp_acconto"
        Me.gp_acconto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_acconto.Name = "gp_acconto"
        Me.gp_acconto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_acconto.OptionsFilter.AllowFilter = False
        Me.gp_acconto.Visible = True
        Me.gp_acconto.VisibleIndex = 1
        Me.gp_acconto.Width = 111
        '
        'gp_codart
        '
        Me.gp_codart.AppearanceCell.Options.UseBackColor = True
        Me.gp_codart.AppearanceCell.Options.UseTextOptions = True
        Me.gp_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_codart.Caption = "Articolo"
        Me.gp_codart.Enabled = True
        Me.gp_codart.FieldName = "gp_codart"
        Me.gp_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_codart.Name = "gp_codart"
        Me.gp_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_codart.OptionsFilter.AllowFilter = False
        Me.gp_codart.Visible = True
        Me.gp_codart.VisibleIndex = 2
        Me.gp_codart.Width = 70
        '
        'gp_descr
        '
        Me.gp_descr.AppearanceCell.Options.UseBackColor = True
        Me.gp_descr.AppearanceCell.Options.UseTextOptions = True
        Me.gp_descr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_descr.Caption = "Descr. articolo"
        Me.gp_descr.Enabled = True
        Me.gp_descr.FieldName = "gp_descr"
        Me.gp_descr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_descr.Name = "gp_descr"
        Me.gp_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_descr.OptionsFilter.AllowFilter = False
        Me.gp_descr.Visible = True
        Me.gp_descr.VisibleIndex = 3
        Me.gp_descr.Width = 200
        '
        'gp_qualita
        '
        Me.gp_qualita.AppearanceCell.Options.UseBackColor = True
        Me.gp_qualita.AppearanceCell.Options.UseTextOptions = True
        Me.gp_qualita.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_qualita.Caption = "Qualita"
        Me.gp_qualita.Enabled = True
        Me.gp_qualita.FieldName = "gp_qualita"
        Me.gp_qualita.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_qualita.Name = "gp_qualita"
        Me.gp_qualita.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_qualita.OptionsFilter.AllowFilter = False
        Me.gp_qualita.Visible = True
        Me.gp_qualita.VisibleIndex = 4
        Me.gp_qualita.Width = 200
        '
        'gp_da
        '
        Me.gp_da.AppearanceCell.Options.UseBackColor = True
        Me.gp_da.AppearanceCell.Options.UseTextOptions = True
        Me.gp_da.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_da.Caption = "Dal °"
        Me.gp_da.Enabled = True
        Me.gp_da.FieldName = "gp_da"
        Me.gp_da.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_da.Name = "gp_da"
        Me.gp_da.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_da.OptionsFilter.AllowFilter = False
        Me.gp_da.Visible = True
        Me.gp_da.VisibleIndex = 5
        Me.gp_da.Width = 70
        '
        'gp_a
        '
        Me.gp_a.AppearanceCell.Options.UseBackColor = True
        Me.gp_a.AppearanceCell.Options.UseTextOptions = True
        Me.gp_a.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_a.Caption = "Al °"
        Me.gp_a.Enabled = True
        Me.gp_a.FieldName = "gp_a"
        Me.gp_a.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_a.Name = "gp_a"
        Me.gp_a.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_a.OptionsFilter.AllowFilter = False
        Me.gp_a.Visible = True
        Me.gp_a.VisibleIndex = 6
        Me.gp_a.Width = 70
        '
        'gp_prezzo
        '
        Me.gp_prezzo.AppearanceCell.Options.UseBackColor = True
        Me.gp_prezzo.AppearanceCell.Options.UseTextOptions = True
        Me.gp_prezzo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gp_prezzo.Caption = "Prezzo"
        Me.gp_prezzo.Enabled = True
        Me.gp_prezzo.FieldName = "gp_prezzo"
        Me.gp_prezzo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gp_prezzo.Name = "gp_prezzo"
        Me.gp_prezzo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.gp_prezzo.OptionsFilter.AllowFilter = False
        Me.gp_prezzo.Visible = True
        Me.gp_prezzo.VisibleIndex = 7
        Me.gp_prezzo.Width = 70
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
        'FRM15ABPG
        '
        Me.ClientSize = New System.Drawing.Size(944, 680)
        Me.Controls.Add(Me.pnFiltri)
        Me.Controls.Add(Me.pnGriglia)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15ABPG"
        Me.Text = "ABBINAMENTO PREZZI/GRADI"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltri.ResumeLayout(False)
        CType(Me.cbAcconto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbQualitaUva.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edCodart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnGriglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnGriglia.ResumeLayout(False)
        CType(Me.grTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
