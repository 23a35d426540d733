Partial Class FRM15RVUO

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15RVUO))
        Me.NtsBarManager1 = New NTSBarManager()
        Me.tlbMain = New NTSBar()
        Me.tlbStampa = New NTSBarButtonItem()
        Me.tlbStampaVideo = New NTSBarButtonItem()
        Me.tlbStrumenti = New NTSBarSubItem()
        Me.tlbImpostaStampante = New NTSBarButtonItem()
        Me.tlbSbloccaMovimenti = New NTSBarButtonItem()
        Me.tlbGuida = New NTSBarButtonItem()
        Me.tlbEsci = New NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.tlbElabora = New NTSBarButtonItem()
        Me.fmFiltri = New NTSGroupBox()
        Me.edDatini = New NTSTextBoxData()
        Me.lbDatini = New NTSLabel()
        Me.edDatfin = New NTSTextBoxData()
        Me.lbDatfin = New NTSLabel()
        Me.edACodart = New NTSTextBoxStr()
        Me.edDaCodart = New NTSTextBoxStr()
        Me.xxACodart = New NTSLabel()
        Me.xxDaCodart = New NTSLabel()
        Me.lbACodart = New NTSLabel()
        Me.lbDaCodart = New NTSLabel()
        Me.xxAConto = New NTSLabel()
        Me.xxDaConto = New NTSLabel()
        Me.edAConto = New NTSTextBoxNum()
        Me.edDaConto = New NTSTextBoxNum()
        Me.lbAConto = New NTSLabel()
        Me.lbDaConto = New NTSLabel()
        Me.lbStatus = New NTSLabel()
        Me.fmStampe = New NTSGroupBox()
        Me.opStampa1 = New NTSRadioButton()
        Me.opStampa0 = New NTSRadioButton()
        Me.cbTipoStampa = New NTSComboBox()
        Me.lbTipoStampa = New NTSLabel()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmFiltri.SuspendLayout()
        CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edACodart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDaCodart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAConto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDaConto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmStampe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmStampe.SuspendLayout()
        CType(Me.opStampa1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opStampa0.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTipoStampa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbStampa, Me.tlbStampaVideo, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbSbloccaMovimenti})
        Me.NtsBarManager1.MaxItemId = 5
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa"
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.Id = 1
        Me.tlbStampa.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F6)
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbStampaVideo
        '
        Me.tlbStampaVideo.Caption = "StampaVideo"
        Me.tlbStampaVideo.Glyph = CType(resources.GetObject("tlbStampaVideo.Glyph"), System.Drawing.Image)
        Me.tlbStampaVideo.Id = 2
        Me.tlbStampaVideo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.tlbStampaVideo.Name = "tlbStampaVideo"
        Me.tlbStampaVideo.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Id = 15
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSbloccaMovimenti)})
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
        'tlbSbloccaMovimenti
        '
        Me.tlbSbloccaMovimenti.Caption = "Sblocca movimenti"
        Me.tlbSbloccaMovimenti.Id = 16
        Me.tlbSbloccaMovimenti.Name = "tlbSbloccaMovimenti"
        Me.tlbSbloccaMovimenti.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.Id = 3
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.Id = 4
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(665, 35)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 348)
        Me.barDockControlBottom.Size = New System.Drawing.Size(665, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 35)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 313)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(665, 35)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 313)
        '
        'tlbElabora
        '
        Me.tlbElabora.Caption = "Elabora"
        Me.tlbElabora.Glyph = CType(resources.GetObject("tlbElabora.Glyph"), System.Drawing.Image)
        Me.tlbElabora.Id = 0
        Me.tlbElabora.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F11)
        Me.tlbElabora.Name = "tlbElabora"
        Me.tlbElabora.Visible = True
        '
        'fmFiltri
        '
        Me.fmFiltri.AllowDrop = True
        Me.fmFiltri.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fmFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmFiltri.Appearance.Options.UseBackColor = True
        Me.fmFiltri.Controls.Add(Me.edDatini)
        Me.fmFiltri.Controls.Add(Me.lbDatini)
        Me.fmFiltri.Controls.Add(Me.edDatfin)
        Me.fmFiltri.Controls.Add(Me.lbDatfin)
        Me.fmFiltri.Controls.Add(Me.edACodart)
        Me.fmFiltri.Controls.Add(Me.edDaCodart)
        Me.fmFiltri.Controls.Add(Me.xxACodart)
        Me.fmFiltri.Controls.Add(Me.xxDaCodart)
        Me.fmFiltri.Controls.Add(Me.lbACodart)
        Me.fmFiltri.Controls.Add(Me.lbDaCodart)
        Me.fmFiltri.Controls.Add(Me.xxAConto)
        Me.fmFiltri.Controls.Add(Me.xxDaConto)
        Me.fmFiltri.Controls.Add(Me.edAConto)
        Me.fmFiltri.Controls.Add(Me.edDaConto)
        Me.fmFiltri.Controls.Add(Me.lbAConto)
        Me.fmFiltri.Controls.Add(Me.lbDaConto)
        Me.fmFiltri.Controls.Add(Me.lbStatus)
        Me.fmFiltri.Location = New System.Drawing.Point(204, 36)
        Me.fmFiltri.Name = "fmFiltri"
        Me.fmFiltri.Size = New System.Drawing.Size(449, 300)
        Me.fmFiltri.Text = "SELEZIONE FILTRI:"
        '
        'edDatini
        '
        Me.edDatini.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatini.EditValue = ""
        Me.edDatini.Location = New System.Drawing.Point(128, 23)
        Me.edDatini.Name = "edDatini"
        Me.edDatini.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDatini.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDatini.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatini.Properties.MaxLength = 65536
        Me.edDatini.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatini.Size = New System.Drawing.Size(80, 20)
        '
        'lbDatini
        '
        Me.lbDatini.BackColor = System.Drawing.Color.Transparent
        Me.lbDatini.Location = New System.Drawing.Point(5, 27)
        Me.lbDatini.Name = "lbDatini"
        Me.lbDatini.Size = New System.Drawing.Size(120, 13)
        Me.lbDatini.Text = "Da/a data registrazione"
        Me.lbDatini.UseMnemonic = False
        '
        'edDatfin
        '
        Me.edDatfin.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatfin.Location = New System.Drawing.Point(231, 23)
        Me.edDatfin.Name = "edDatfin"
        Me.edDatfin.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDatfin.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDatfin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatfin.Properties.MaxLength = 65536
        Me.edDatfin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatfin.Size = New System.Drawing.Size(84, 20)
        '
        'lbDatfin
        '
        Me.lbDatfin.BackColor = System.Drawing.Color.Transparent
        Me.lbDatfin.Location = New System.Drawing.Point(214, 27)
        Me.lbDatfin.Name = "lbDatfin"
        Me.lbDatfin.Size = New System.Drawing.Size(11, 13)
        Me.lbDatfin.Text = "/"
        Me.lbDatfin.UseMnemonic = False
        '
        'edACodart
        '
        Me.edACodart.Cursor = System.Windows.Forms.Cursors.Default
        Me.edACodart.Location = New System.Drawing.Point(8, 107)
        Me.edACodart.Name = "edACodart"
        Me.edACodart.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edACodart.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edACodart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edACodart.Properties.MaxLength = 65536
        Me.edACodart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edACodart.Size = New System.Drawing.Size(114, 20)
        '
        'edDaCodart
        '
        Me.edDaCodart.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDaCodart.Location = New System.Drawing.Point(8, 68)
        Me.edDaCodart.Name = "edDaCodart"
        Me.edDaCodart.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDaCodart.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDaCodart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDaCodart.Properties.MaxLength = 65536
        Me.edDaCodart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDaCodart.Size = New System.Drawing.Size(114, 20)
        '
        'xxACodart
        '
        Me.xxACodart.BackColor = System.Drawing.Color.Transparent
        Me.xxACodart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.xxACodart.Location = New System.Drawing.Point(128, 107)
        Me.xxACodart.Name = "xxACodart"
        Me.xxACodart.Size = New System.Drawing.Size(250, 20)
        Me.xxACodart.Text = "A articolo"
        Me.xxACodart.UseMnemonic = False
        '
        'xxDaCodart
        '
        Me.xxDaCodart.BackColor = System.Drawing.Color.Transparent
        Me.xxDaCodart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.xxDaCodart.Location = New System.Drawing.Point(128, 68)
        Me.xxDaCodart.Name = "xxDaCodart"
        Me.xxDaCodart.Size = New System.Drawing.Size(250, 20)
        Me.xxDaCodart.Text = "Da articolo"
        Me.xxDaCodart.UseMnemonic = False
        '
        'lbACodart
        '
        Me.lbACodart.BackColor = System.Drawing.Color.Transparent
        Me.lbACodart.Location = New System.Drawing.Point(5, 91)
        Me.lbACodart.Name = "lbACodart"
        Me.lbACodart.Size = New System.Drawing.Size(52, 13)
        Me.lbACodart.Text = "A articolo"
        Me.lbACodart.UseMnemonic = False
        '
        'lbDaCodart
        '
        Me.lbDaCodart.BackColor = System.Drawing.Color.Transparent
        Me.lbDaCodart.Location = New System.Drawing.Point(5, 52)
        Me.lbDaCodart.Name = "lbDaCodart"
        Me.lbDaCodart.Size = New System.Drawing.Size(58, 13)
        Me.lbDaCodart.Text = "Da articolo"
        Me.lbDaCodart.UseMnemonic = False
        '
        'xxAConto
        '
        Me.xxAConto.BackColor = System.Drawing.Color.Transparent
        Me.xxAConto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.xxAConto.Location = New System.Drawing.Point(128, 195)
        Me.xxAConto.Name = "xxAConto"
        Me.xxAConto.Size = New System.Drawing.Size(250, 20)
        Me.xxAConto.Text = "A socio"
        Me.xxAConto.UseMnemonic = False
        '
        'xxDaConto
        '
        Me.xxDaConto.BackColor = System.Drawing.Color.Transparent
        Me.xxDaConto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.xxDaConto.Location = New System.Drawing.Point(128, 156)
        Me.xxDaConto.Name = "xxDaConto"
        Me.xxDaConto.Size = New System.Drawing.Size(250, 20)
        Me.xxDaConto.Text = "Da socio"
        Me.xxDaConto.UseMnemonic = False
        '
        'edAConto
        '
        Me.edAConto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAConto.Location = New System.Drawing.Point(8, 195)
        Me.edAConto.Name = "edAConto"
        Me.edAConto.Properties.Appearance.Options.UseTextOptions = True
        Me.edAConto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAConto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAConto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAConto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAConto.Properties.MaxLength = 65536
        Me.edAConto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAConto.Size = New System.Drawing.Size(100, 20)
        '
        'edDaConto
        '
        Me.edDaConto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDaConto.Location = New System.Drawing.Point(8, 156)
        Me.edDaConto.Name = "edDaConto"
        Me.edDaConto.Properties.Appearance.Options.UseTextOptions = True
        Me.edDaConto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edDaConto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDaConto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDaConto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDaConto.Properties.MaxLength = 65536
        Me.edDaConto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDaConto.Size = New System.Drawing.Size(100, 20)
        '
        'lbAConto
        '
        Me.lbAConto.BackColor = System.Drawing.Color.Transparent
        Me.lbAConto.Location = New System.Drawing.Point(5, 179)
        Me.lbAConto.Name = "lbAConto"
        Me.lbAConto.Size = New System.Drawing.Size(44, 13)
        Me.lbAConto.Text = "A conto"
        Me.lbAConto.UseMnemonic = False
        '
        'lbDaConto
        '
        Me.lbDaConto.BackColor = System.Drawing.Color.Transparent
        Me.lbDaConto.Location = New System.Drawing.Point(5, 140)
        Me.lbDaConto.Name = "lbDaConto"
        Me.lbDaConto.Size = New System.Drawing.Size(50, 13)
        Me.lbDaConto.Text = "Da conto"
        Me.lbDaConto.UseMnemonic = False
        '
        'lbStatus
        '
        Me.lbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbStatus.BackColor = System.Drawing.Color.Transparent
        Me.lbStatus.Location = New System.Drawing.Point(15, 275)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(43, 13)
        Me.lbStatus.Text = "Pronto."
        Me.lbStatus.UseMnemonic = False
        '
        'fmStampe
        '
        Me.fmStampe.AllowDrop = True
        Me.fmStampe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fmStampe.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmStampe.Appearance.Options.UseBackColor = True
        Me.fmStampe.Controls.Add(Me.opStampa1)
        Me.fmStampe.Controls.Add(Me.opStampa0)
        Me.fmStampe.Controls.Add(Me.cbTipoStampa)
        Me.fmStampe.Controls.Add(Me.lbTipoStampa)
        Me.fmStampe.Location = New System.Drawing.Point(12, 36)
        Me.fmStampe.Name = "fmStampe"
        Me.fmStampe.Size = New System.Drawing.Size(186, 300)
        Me.fmStampe.Text = "TIPO STAMPA:"
        '
        'opStampa1
        '
        Me.opStampa1.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStampa1.Location = New System.Drawing.Point(5, 110)
        Me.opStampa1.Name = "opStampa1"
        Me.opStampa1.NTSPictureChecked = ""
        Me.opStampa1.NTSPictureUnchecked = ""
        Me.opStampa1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStampa1.Properties.Appearance.Options.UseBackColor = True
        Me.opStampa1.Properties.Caption = "DEFINITIVA"
        Me.opStampa1.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.opStampa1.Properties.PictureChecked = CType(resources.GetObject("opStampa1.Properties.PictureChecked"), System.Drawing.Image)
        Me.opStampa1.Properties.PictureUnchecked = CType(resources.GetObject("opStampa1.Properties.PictureUnchecked"), System.Drawing.Image)
        Me.opStampa1.Size = New System.Drawing.Size(153, 24)
        '
        'opStampa0
        '
        Me.opStampa0.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStampa0.EditValue = True
        Me.opStampa0.Location = New System.Drawing.Point(5, 80)
        Me.opStampa0.Name = "opStampa0"
        Me.opStampa0.NTSPictureChecked = ""
        Me.opStampa0.NTSPictureUnchecked = ""
        Me.opStampa0.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStampa0.Properties.Appearance.Options.UseBackColor = True
        Me.opStampa0.Properties.Caption = "PROVA"
        Me.opStampa0.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16
        Me.opStampa0.Properties.PictureChecked = CType(resources.GetObject("opStampa0.Properties.PictureChecked"), System.Drawing.Image)
        Me.opStampa0.Properties.PictureUnchecked = CType(resources.GetObject("opStampa0.Properties.PictureUnchecked"), System.Drawing.Image)
        Me.opStampa0.Size = New System.Drawing.Size(153, 24)
        '
        'cbTipoStampa
        '
        Me.cbTipoStampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTipoStampa.Location = New System.Drawing.Point(30, 30)
        Me.cbTipoStampa.Name = "cbTipoStampa"
        Me.cbTipoStampa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipoStampa.Properties.DropDownRows = 30
        Me.cbTipoStampa.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipoStampa.Size = New System.Drawing.Size(150, 20)
        '
        'lbTipoStampa
        '
        Me.lbTipoStampa.BackColor = System.Drawing.Color.Transparent
        Me.lbTipoStampa.Location = New System.Drawing.Point(5, 33)
        Me.lbTipoStampa.Name = "lbTipoStampa"
        Me.lbTipoStampa.Size = New System.Drawing.Size(27, 13)
        Me.lbTipoStampa.Text = "Tipo"
        Me.lbTipoStampa.UseMnemonic = False
        '
        'FRM15RVUO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(665, 348)
        Me.Controls.Add(Me.fmStampe)
        Me.Controls.Add(Me.fmFiltri)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15RVUO"
        Me.Text = "STAMPE REGISTRO CAUZIONI"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFiltri.ResumeLayout(False)
        CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edACodart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDaCodart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAConto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDaConto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmStampe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmStampe.ResumeLayout(False)
        CType(Me.opStampa1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opStampa0.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipoStampa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbElabora As NTSBarButtonItem
    Public WithEvents tlbStampa As NTSBarButtonItem
    Public WithEvents tlbStampaVideo As NTSBarButtonItem
    Public WithEvents tlbStrumenti As NTSBarSubItem
    Public WithEvents tlbImpostaStampante As NTSBarButtonItem
    Public WithEvents tlbSbloccaMovimenti As NTSBarButtonItem
    Public WithEvents tlbGuida As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents fmFiltri As NTSGroupBox
    Public WithEvents fmStampe As NTSGroupBox
    Public WithEvents opStampa0 As NTSRadioButton
    Public WithEvents lbStatus As NTSLabel
    Public WithEvents opStampa1 As NTSRadioButton
    Public WithEvents edDatini As NTSTextBoxData
    Public WithEvents lbDatini As NTSLabel
    Public WithEvents edDatfin As NTSTextBoxData
    Public WithEvents lbDatfin As NTSLabel
    Public WithEvents NtsBarManager1 As NTSBarManager
    Public WithEvents edACodart As NTSTextBoxStr
    Public WithEvents edDaCodart As NTSTextBoxStr
    Public WithEvents xxACodart As NTSLabel
    Public WithEvents xxDaCodart As NTSLabel
    Public WithEvents lbACodart As NTSLabel
    Public WithEvents lbDaCodart As NTSLabel
    Public WithEvents xxAConto As NTSLabel
    Public WithEvents xxDaConto As NTSLabel
    Public WithEvents edAConto As NTSTextBoxNum
    Public WithEvents edDaConto As NTSTextBoxNum
    Public WithEvents lbAConto As NTSLabel
    Public WithEvents lbDaConto As NTSLabel
    Public WithEvents cbTipoStampa As NTSComboBox
    Public WithEvents lbTipoStampa As NTSLabel
End Class
