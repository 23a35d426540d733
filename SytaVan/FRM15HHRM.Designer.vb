Partial Class FRM15HHRM
    Inherits SytaVan.FRM__CHIL

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents pn15Gradi As NTSPanel
    Public WithEvents lbTb_codhhrm As NTSLabel
    Public WithEvents edTb_codhhrm As NTSTextBoxNum
    Public WithEvents lbTb_deshhrm As NTSLabel
    Public WithEvents edTb_deshhrm As NTSTextBoxStr
    Public WithEvents lbTb_codmaga As NTSLabel
    Public WithEvents lbTb_progreg As NTSLabel
    Public WithEvents lbTb_progdata As NTSLabel
    Public WithEvents lbXx_codmaga As NTSLabel
    Public WithEvents edTb_codmaga As NTSTextBoxNum
    Public WithEvents edTb_progreg As NTSTextBoxNum
    Public WithEvents edTb_progdata As NTSTextBoxData
    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbNuovo As NTSBarButtonItem
    Public WithEvents tlbSalva As NTSBarButtonItem
    Public WithEvents tlbCancella As NTSBarButtonItem
    Public WithEvents tlbRipristina As NTSBarButtonItem
    Public WithEvents tlbZoom As NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbPrimo As NTSBarButtonItem
    Public WithEvents tlbPrecedente As NTSBarButtonItem
    Public WithEvents tlbSuccessivo As NTSBarButtonItem
    Public WithEvents tlbUltimo As NTSBarButtonItem
    Public WithEvents tlbStampa As NTSBarButtonItem
    Public WithEvents tlbStampavideo As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents tlbGuida As NTSBarButtonItem

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form, utilizzando l'editor di codice.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15HHRM))
        Me.lbTb_codhhrm = New SytaVan.NTSLabel()
        Me.edTb_codhhrm = New SytaVan.NTSTextBoxNum()
        Me.edTb_progdata = New SytaVan.NTSTextBoxData()
        Me.lbTb_deshhrm = New SytaVan.NTSLabel()
        Me.edTb_deshhrm = New SytaVan.NTSTextBoxStr()
        Me.lbTb_codmaga = New SytaVan.NTSLabel()
        Me.lbTb_progreg = New SytaVan.NTSLabel()
        Me.lbTb_progdata = New SytaVan.NTSLabel()
        Me.lbXx_codmaga = New SytaVan.NTSLabel()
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
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampavideo = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.pn15Gradi = New SytaVan.NTSPanel()
        Me.edTb_progreg = New SytaVan.NTSTextBoxNum()
        Me.edTb_codmaga = New SytaVan.NTSTextBoxNum()
        CType(Me.edTb_codhhrm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTb_deshhrm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pn15Gradi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pn15Gradi.SuspendLayout()
        CType(Me.edTb_progreg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTb_progdata.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTb_codmaga.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbTb_codhhrm
        '
        Me.lbTb_codhhrm.AutoSize = True
        Me.lbTb_codhhrm.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_codhhrm.Location = New System.Drawing.Point(8, 23)
        Me.lbTb_codhhrm.Name = "lbTb_codhhrm"
        Me.lbTb_codhhrm.NTSDbField = ""
        Me.lbTb_codhhrm.Size = New System.Drawing.Size(78, 13)
        Me.lbTb_codhhrm.TabIndex = 0
        Me.lbTb_codhhrm.Text = "Codice registro"
        Me.lbTb_codhhrm.UseMnemonic = False
        '
        'edTb_codhhrm
        '
        Me.edTb_codhhrm.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_codhhrm.Location = New System.Drawing.Point(131, 20)
        Me.edTb_codhhrm.Name = "edTb_codhhrm"
        Me.edTb_codhhrm.NTSDbField = ""
        Me.edTb_codhhrm.NTSFormat = "0"
        Me.edTb_codhhrm.NTSForzaVisZoom = False
        Me.edTb_codhhrm.NTSOldValue = ""
        Me.edTb_codhhrm.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_codhhrm.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_codhhrm.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_codhhrm.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_codhhrm.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_codhhrm.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_codhhrm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_codhhrm.Properties.MaxLength = 65536
        Me.edTb_codhhrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_codhhrm.Size = New System.Drawing.Size(65, 20)
        Me.edTb_codhhrm.TabIndex = 1
        '
        'lbTb_deshhrm
        '
        Me.lbTb_deshhrm.AutoSize = True
        Me.lbTb_deshhrm.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_deshhrm.Location = New System.Drawing.Point(8, 48)
        Me.lbTb_deshhrm.Name = "lbTb_deshhrm"
        Me.lbTb_deshhrm.NTSDbField = ""
        Me.lbTb_deshhrm.Size = New System.Drawing.Size(61, 13)
        Me.lbTb_deshhrm.TabIndex = 2
        Me.lbTb_deshhrm.Text = "Descrizione"
        Me.lbTb_deshhrm.UseMnemonic = False
        '
        'edTb_deshhrm
        '
        Me.edTb_deshhrm.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_deshhrm.Location = New System.Drawing.Point(131, 45)
        Me.edTb_deshhrm.Name = "edTb_deshhrm"
        Me.edTb_deshhrm.NTSDbField = ""
        Me.edTb_deshhrm.NTSForzaVisZoom = False
        Me.edTb_deshhrm.NTSOldValue = ""
        Me.edTb_deshhrm.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_deshhrm.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_deshhrm.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_deshhrm.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_deshhrm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_deshhrm.Properties.MaxLength = 65536
        Me.edTb_deshhrm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_deshhrm.Size = New System.Drawing.Size(250, 20)
        Me.edTb_deshhrm.TabIndex = 3
        '
        'lbTb_codmaga
        '
        Me.lbTb_codmaga.AutoSize = True
        Me.lbTb_codmaga.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_codmaga.Location = New System.Drawing.Point(8, 73)
        Me.lbTb_codmaga.Name = "lbTb_codmaga"
        Me.lbTb_codmaga.NTSDbField = ""
        Me.lbTb_codmaga.Size = New System.Drawing.Size(99, 13)
        Me.lbTb_codmaga.TabIndex = 7
        Me.lbTb_codmaga.Text = "Magazzino"
        Me.lbTb_codmaga.UseMnemonic = False
        '
        'edTb_codmaga
        '
        Me.edTb_codmaga.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_codmaga.Location = New System.Drawing.Point(131, 70)
        Me.edTb_codmaga.Name = "edTb_codmaga"
        Me.edTb_codmaga.NTSDbField = ""
        Me.edTb_codmaga.NTSFormat = "0"
        Me.edTb_codmaga.NTSForzaVisZoom = False
        Me.edTb_codmaga.NTSOldValue = ""
        Me.edTb_codmaga.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_codmaga.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_codmaga.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_codmaga.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_codmaga.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_codmaga.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_codmaga.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_codmaga.Properties.MaxLength = 65536
        Me.edTb_codmaga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_codmaga.Size = New System.Drawing.Size(75, 20)
        Me.edTb_codmaga.TabIndex = 1
        '
        'lbXx_codmaga
        '
        Me.lbXx_codmaga.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_codmaga.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_codmaga.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_codmaga.Location = New System.Drawing.Point(230, 70)
        Me.lbXx_codmaga.Name = "lbXx_codmaga"
        Me.lbXx_codmaga.NTSDbField = ""
        Me.lbXx_codmaga.Size = New System.Drawing.Size(240, 20)
        Me.lbXx_codmaga.TabIndex = 46
        Me.lbXx_codmaga.UseMnemonic = False
        '
        'lbTb_progreg
        '
        Me.lbTb_progreg.AutoSize = True
        Me.lbTb_progreg.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_progreg.Location = New System.Drawing.Point(8, 98)
        Me.lbTb_progreg.Name = "lbTb_progreg"
        Me.lbTb_progreg.NTSDbField = ""
        Me.lbTb_progreg.Size = New System.Drawing.Size(110, 13)
        Me.lbTb_progreg.TabIndex = 8
        Me.lbTb_progreg.Text = "Progressivo"
        Me.lbTb_progreg.UseMnemonic = False
        '
        'edTb_progreg
        '
        Me.edTb_progreg.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_progreg.Location = New System.Drawing.Point(131, 95)
        Me.edTb_progreg.Name = "edTb_progreg"
        Me.edTb_progreg.NTSDbField = ""
        Me.edTb_progreg.NTSFormat = "0"
        Me.edTb_progreg.NTSForzaVisZoom = False
        Me.edTb_progreg.NTSOldValue = ""
        Me.edTb_progreg.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edTb_progreg.Properties.Appearance.Options.UseBackColor = True
        Me.edTb_progreg.Properties.Appearance.Options.UseTextOptions = True
        Me.edTb_progreg.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edTb_progreg.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_progreg.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_progreg.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_progreg.Properties.MaxLength = 65536
        Me.edTb_progreg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_progreg.Size = New System.Drawing.Size(75, 20)
        Me.edTb_progreg.TabIndex = 1
        '
        'lbTb_progdata
        '
        Me.lbTb_progdata.AutoSize = True
        Me.lbTb_progdata.BackColor = System.Drawing.Color.Transparent
        Me.lbTb_progdata.Location = New System.Drawing.Point(8, 123)
        Me.lbTb_progdata.Name = "lbTb_progdata"
        Me.lbTb_progdata.NTSDbField = ""
        Me.lbTb_progdata.Size = New System.Drawing.Size(59, 13)
        Me.lbTb_progdata.TabIndex = 9
        Me.lbTb_progdata.Text = "Ultima stampa definitiva"
        Me.lbTb_progdata.UseMnemonic = False
        '
        'edTb_progdata
        '
        Me.edTb_progdata.Cursor = System.Windows.Forms.Cursors.Default
        Me.edTb_progdata.EditValue = "01/01/1900"
        Me.edTb_progdata.Location = New System.Drawing.Point(131, 120)
        Me.edTb_progdata.Name = "edTb_progdata"
        Me.edTb_progdata.NTSDbField = ""
        Me.edTb_progdata.NTSForzaVisZoom = False
        Me.edTb_progdata.NTSOldValue = "01/01/1900"
        Me.edTb_progdata.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTb_progdata.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTb_progdata.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTb_progdata.Properties.MaxLength = 65536
        Me.edTb_progdata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTb_progdata.Size = New System.Drawing.Size(83, 20)
        Me.edTb_progdata.TabIndex = 637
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbZoom, Me.tlbPrimo, Me.tlbPrecedente, Me.tlbSuccessivo, Me.tlbUltimo, Me.tlbStampa, Me.tlbStampavideo, Me.tlbEsci, Me.tlbGuida})
        Me.NtsBarManager1.MaxItemId = 14
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrimo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrecedente), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSuccessivo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbUltimo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampavideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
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
        Me.tlbSalva.Caption = "Aggiorna"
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
        'tlbPrimo
        '
        Me.tlbPrimo.Caption = "Primo"
        Me.tlbPrimo.Glyph = CType(resources.GetObject("tlbPrimo.Glyph"), System.Drawing.Image)
        Me.tlbPrimo.Id = 5
        Me.tlbPrimo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys))
        Me.tlbPrimo.Name = "tlbPrimo"
        Me.tlbPrimo.Visible = True
        '
        'tlbPrecedente
        '
        Me.tlbPrecedente.Caption = "Precedente"
        Me.tlbPrecedente.Glyph = CType(resources.GetObject("tlbPrecedente.Glyph"), System.Drawing.Image)
        Me.tlbPrecedente.Id = 6
        Me.tlbPrecedente.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys))
        Me.tlbPrecedente.Name = "tlbPrecedente"
        Me.tlbPrecedente.Visible = True
        '
        'tlbSuccessivo
        '
        Me.tlbSuccessivo.Caption = "Successivo"
        Me.tlbSuccessivo.Glyph = CType(resources.GetObject("tlbSuccessivo.Glyph"), System.Drawing.Image)
        Me.tlbSuccessivo.Id = 7
        Me.tlbSuccessivo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys))
        Me.tlbSuccessivo.Name = "tlbSuccessivo"
        Me.tlbSuccessivo.Visible = True
        '
        'tlbUltimo
        '
        Me.tlbUltimo.Caption = "Ultimo"
        Me.tlbUltimo.Glyph = CType(resources.GetObject("tlbUltimo.Glyph"), System.Drawing.Image)
        Me.tlbUltimo.Id = 8
        Me.tlbUltimo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys))
        Me.tlbUltimo.Name = "tlbUltimo"
        Me.tlbUltimo.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.Id = 9
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampavideo
        '
        Me.tlbStampavideo.Caption = "StampaVideo"
        Me.tlbStampavideo.Glyph = CType(resources.GetObject("tlbStampavideo.Glyph"), System.Drawing.Image)
        Me.tlbStampavideo.Id = 10
        Me.tlbStampavideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampavideo.Name = "tlbStampavideo"
        Me.tlbStampavideo.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.Id = 13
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
        'pn15Gradi
        '
        Me.pn15Gradi.AllowDrop = True
        Me.pn15Gradi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pn15Gradi.Appearance.Options.UseBackColor = True
        Me.pn15Gradi.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pn15Gradi.Controls.Add(Me.lbTb_progdata)
        Me.pn15Gradi.Controls.Add(Me.lbTb_progreg)
        Me.pn15Gradi.Controls.Add(Me.lbTb_codmaga)
        Me.pn15Gradi.Controls.Add(Me.lbTb_deshhrm)
        Me.pn15Gradi.Controls.Add(Me.lbTb_codhhrm)
        Me.pn15Gradi.Controls.Add(Me.edTb_deshhrm)
        Me.pn15Gradi.Controls.Add(Me.edTb_codhhrm)
        Me.pn15Gradi.Controls.Add(Me.edTb_codmaga)
        Me.pn15Gradi.Controls.Add(Me.edTb_progdata)
        Me.pn15Gradi.Controls.Add(Me.edTb_progreg)
        Me.pn15Gradi.Controls.Add(Me.lbXx_codmaga)
        Me.pn15Gradi.Cursor = System.Windows.Forms.Cursors.Default
        Me.pn15Gradi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pn15Gradi.Location = New System.Drawing.Point(0, 26)
        Me.pn15Gradi.Name = "pn15Gradi"
        Me.pn15Gradi.Size = New System.Drawing.Size(727, 365)
        Me.pn15Gradi.TabIndex = 50
        Me.pn15Gradi.Text = "NtsPanel1"
        '
        'FRM15HHRM
        '
        Me.ClientSize = New System.Drawing.Size(500, 250)
        Me.Controls.Add(Me.pn15Gradi)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FRM15HHRM"
        Me.Text = "REGISTRI MAF"
        CType(Me.edTb_codhhrm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_deshhrm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pn15Gradi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pn15Gradi.ResumeLayout(False)
        Me.pn15Gradi.PerformLayout()
        CType(Me.edTb_progreg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_progdata.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTb_codmaga.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
