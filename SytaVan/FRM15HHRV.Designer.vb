Partial Public Class FRM15HHRV

    Private components As ComponentModel.IContainer
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampaVideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbImpostaStampante As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSbloccaMovimenti As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents fmFiltri As SytaVan.NTSGroupBox
    Public WithEvents fmStampe As SytaVan.NTSGroupBox
    Public WithEvents opStampa0 As SytaVan.NTSRadioButton
    Public WithEvents lbStatus As SytaVan.NTSLabel
    Public WithEvents opStampa1 As SytaVan.NTSRadioButton
    Public WithEvents edDatini As SytaVan.NTSTextBoxData
    Public WithEvents lbDatini As SytaVan.NTSLabel
    Public WithEvents edDatfin As SytaVan.NTSTextBoxData
    Public WithEvents lbDatfin As SytaVan.NTSLabel
    Public WithEvents lbControllo As SytaVan.NTSLabel
    Public WithEvents edControllo As SytaVan.NTSTextBoxStr
    Public WithEvents ckMovimenti As SytaVan.NTSCheckBox
    Public WithEvents ckRiepilogo As SytaVan.NTSCheckBox
    Public WithEvents lbAnno As SytaVan.NTSLabel
    Public WithEvents edAnno As SytaVan.NTSTextBoxNum
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents fmDatiBollato As SytaVan.NTSGroupBox
    Public WithEvents edDtultreg As SytaVan.NTSTextBoxData
    Public WithEvents edNmultreg As SytaVan.NTSTextBoxNum
    Public WithEvents lbNumreg As SytaVan.NTSLabel
    Public WithEvents lbDatreg As SytaVan.NTSLabel

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Overridable Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15HHRV))
        NtsBarManager1 = New SytaVan.NTSBarManager()
        tlbMain = New SytaVan.NTSBar()
        tlbStampa = New SytaVan.NTSBarButtonItem()
        tlbStampaVideo = New SytaVan.NTSBarButtonItem()
        tlbStrumenti = New SytaVan.NTSBarSubItem()
        tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
        tlbSbloccaMovimenti = New SytaVan.NTSBarButtonItem()
        tlbGuida = New SytaVan.NTSBarButtonItem()
        tlbEsci = New SytaVan.NTSBarButtonItem()
        barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        fmFiltri = New SytaVan.NTSGroupBox()
        edAnno = New SytaVan.NTSTextBoxNum()
        lbControllo = New SytaVan.NTSLabel()
        edControllo = New SytaVan.NTSTextBoxStr()
        ckMovimenti = New SytaVan.NTSCheckBox()
        ckRiepilogo = New SytaVan.NTSCheckBox()
        lbAnno = New SytaVan.NTSLabel()
        edDatini = New SytaVan.NTSTextBoxData()
        lbDatini = New SytaVan.NTSLabel()
        edDatfin = New SytaVan.NTSTextBoxData()
        lbDatfin = New SytaVan.NTSLabel()
        lbStatus = New SytaVan.NTSLabel()
        fmStampe = New SytaVan.NTSGroupBox()
        opStampa1 = New SytaVan.NTSRadioButton()
        opStampa0 = New SytaVan.NTSRadioButton()
        fmDatiBollato = New SytaVan.NTSGroupBox()
        lbDatreg = New SytaVan.NTSLabel()
        lbNumreg = New SytaVan.NTSLabel()
        edNmultreg = New SytaVan.NTSTextBoxNum()
        edDtultreg = New SytaVan.NTSTextBoxData()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmFiltri.SuspendLayout()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edControllo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckMovimenti.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckRiepilogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmStampe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmStampe.SuspendLayout()
        CType(Me.opStampa1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opStampa0.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmDatiBollato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmDatiBollato.SuspendLayout()
        CType(Me.edNmultreg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDtultreg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        '
        'fmFiltri
        '
        Me.fmFiltri.AllowDrop = True
        Me.fmFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmFiltri.Appearance.Options.UseBackColor = True
        Me.fmFiltri.Controls.Add(Me.edAnno)
        Me.fmFiltri.Controls.Add(Me.lbControllo)
        Me.fmFiltri.Controls.Add(Me.edControllo)
        Me.fmFiltri.Controls.Add(Me.ckMovimenti)
        Me.fmFiltri.Controls.Add(Me.ckRiepilogo)
        Me.fmFiltri.Controls.Add(Me.lbAnno)
        Me.fmFiltri.Controls.Add(Me.edDatini)
        Me.fmFiltri.Controls.Add(Me.lbDatini)
        Me.fmFiltri.Controls.Add(Me.edDatfin)
        Me.fmFiltri.Controls.Add(Me.lbDatfin)
        Me.fmFiltri.Controls.Add(Me.lbStatus)
        Me.fmFiltri.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmFiltri.Location = New System.Drawing.Point(226, 43)
        Me.fmFiltri.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.fmFiltri.Name = "fmFiltri"
        Me.fmFiltri.Size = New System.Drawing.Size(571, 306)
        Me.fmFiltri.TabIndex = 11
        Me.fmFiltri.Text = "Selezione filtri:"
        '
        'edAnno
        '
        Me.edAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.edAnno.Location = New System.Drawing.Point(221, 47)
        Me.edAnno.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.edAnno.Name = "edAnno"
        Me.edAnno.NTSDbField = ""
        Me.edAnno.NTSFormat = "0"
        Me.edAnno.NTSForzaVisZoom = False
        Me.edAnno.NTSOldValue = ""
        Me.edAnno.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edAnno.Properties.Appearance.Options.UseBackColor = True
        Me.edAnno.Properties.Appearance.Options.UseTextOptions = True
        Me.edAnno.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edAnno.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edAnno.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edAnno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edAnno.Properties.MaxLength = 65536
        Me.edAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edAnno.Size = New System.Drawing.Size(76, 22)
        Me.edAnno.TabIndex = 662
        '
        'lbControllo
        '
        Me.lbControllo.AutoSize = True
        Me.lbControllo.BackColor = System.Drawing.Color.Transparent
        Me.lbControllo.Location = New System.Drawing.Point(25, 233)
        Me.lbControllo.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.lbControllo.Name = "lbControllo"
        Me.lbControllo.NTSDbField = ""
        Me.lbControllo.Size = New System.Drawing.Size(223, 17)
        Me.lbControllo.TabIndex = 661
        Me.lbControllo.Text = "CONTROLLO ARTICOLI TRATTATI:"
        Me.lbControllo.Tooltip = ""
        Me.lbControllo.UseMnemonic = False
        '
        'edControllo
        '
        Me.edControllo.Cursor = System.Windows.Forms.Cursors.Default
        Me.edControllo.Location = New System.Drawing.Point(266, 228)
        Me.edControllo.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.edControllo.Name = "edControllo"
        Me.edControllo.NTSDbField = ""
        Me.edControllo.NTSForzaVisZoom = False
        Me.edControllo.NTSOldValue = ""
        Me.edControllo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edControllo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edControllo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edControllo.Properties.MaxLength = 65536
        Me.edControllo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edControllo.Size = New System.Drawing.Size(291, 22)
        Me.edControllo.TabIndex = 660
        '
        'ckMovimenti
        '
        Me.ckMovimenti.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckMovimenti.Location = New System.Drawing.Point(11, 143)
        Me.ckMovimenti.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.ckMovimenti.Name = "ckMovimenti"
        Me.ckMovimenti.NTSCheckValue = "S"
        Me.ckMovimenti.NTSUnCheckValue = "N"
        Me.ckMovimenti.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckMovimenti.Properties.Appearance.Options.UseBackColor = True
        Me.ckMovimenti.Properties.Caption = "Stampa Movimenti nel periodo"
        Me.ckMovimenti.Size = New System.Drawing.Size(533, 21)
        Me.ckMovimenti.TabIndex = 659
        '
        'ckRiepilogo
        '
        Me.ckRiepilogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckRiepilogo.Location = New System.Drawing.Point(11, 175)
        Me.ckRiepilogo.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.ckRiepilogo.Name = "ckRiepilogo"
        Me.ckRiepilogo.NTSCheckValue = "S"
        Me.ckRiepilogo.NTSUnCheckValue = "N"
        Me.ckRiepilogo.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckRiepilogo.Properties.Appearance.Options.UseBackColor = True
        Me.ckRiepilogo.Properties.Caption = "Stampa Riepilogo finale"
        Me.ckRiepilogo.Size = New System.Drawing.Size(533, 21)
        Me.ckRiepilogo.TabIndex = 658
        '
        'lbAnno
        '
        Me.lbAnno.AutoSize = True
        Me.lbAnno.BackColor = System.Drawing.Color.Transparent
        Me.lbAnno.Location = New System.Drawing.Point(9, 47)
        Me.lbAnno.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.lbAnno.Name = "lbAnno"
        Me.lbAnno.NTSDbField = ""
        Me.lbAnno.Size = New System.Drawing.Size(40, 17)
        Me.lbAnno.TabIndex = 656
        Me.lbAnno.Text = "Anno"
        Me.lbAnno.Tooltip = ""
        Me.lbAnno.UseMnemonic = False
        '
        'edDatini
        '
        Me.edDatini.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatini.EditValue = ""
        Me.edDatini.Location = New System.Drawing.Point(221, 88)
        Me.edDatini.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.edDatini.Name = "edDatini"
        Me.edDatini.NTSDbField = ""
        Me.edDatini.NTSForzaVisZoom = False
        Me.edDatini.NTSOldValue = ""
        Me.edDatini.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDatini.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDatini.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatini.Properties.MaxLength = 65536
        Me.edDatini.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatini.Size = New System.Drawing.Size(158, 22)
        Me.edDatini.TabIndex = 164
        '
        'lbDatini
        '
        Me.lbDatini.AutoSize = True
        Me.lbDatini.BackColor = System.Drawing.Color.Transparent
        Me.lbDatini.Location = New System.Drawing.Point(9, 98)
        Me.lbDatini.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.lbDatini.Name = "lbDatini"
        Me.lbDatini.NTSDbField = ""
        Me.lbDatini.Size = New System.Drawing.Size(137, 17)
        Me.lbDatini.TabIndex = 165
        Me.lbDatini.Text = "Da/a data movimenti"
        Me.lbDatini.Tooltip = ""
        Me.lbDatini.UseMnemonic = False
        '
        'edDatfin
        '
        Me.edDatfin.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatfin.Location = New System.Drawing.Point(411, 88)
        Me.edDatfin.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.edDatfin.Name = "edDatfin"
        Me.edDatfin.NTSDbField = ""
        Me.edDatfin.NTSForzaVisZoom = False
        Me.edDatfin.NTSOldValue = ""
        Me.edDatfin.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDatfin.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDatfin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatfin.Properties.MaxLength = 65536
        Me.edDatfin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatfin.Size = New System.Drawing.Size(146, 22)
        Me.edDatfin.TabIndex = 166
        '
        'lbDatfin
        '
        Me.lbDatfin.AutoSize = True
        Me.lbDatfin.BackColor = System.Drawing.Color.Transparent
        Me.lbDatfin.Location = New System.Drawing.Point(385, 91)
        Me.lbDatfin.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.lbDatfin.Name = "lbDatfin"
        Me.lbDatfin.NTSDbField = ""
        Me.lbDatfin.Size = New System.Drawing.Size(13, 17)
        Me.lbDatfin.TabIndex = 167
        Me.lbDatfin.Text = "/"
        Me.lbDatfin.Tooltip = ""
        Me.lbDatfin.UseMnemonic = False
        '
        'lbStatus
        '
        Me.lbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbStatus.AutoSize = True
        Me.lbStatus.BackColor = System.Drawing.Color.Transparent
        Me.lbStatus.Location = New System.Drawing.Point(25, 264)
        Me.lbStatus.Margin = New System.Windows.Forms.Padding(9, 0, 9, 0)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.NTSDbField = ""
        Me.lbStatus.Size = New System.Drawing.Size(54, 17)
        Me.lbStatus.TabIndex = 163
        Me.lbStatus.Text = "Pronto."
        Me.lbStatus.Tooltip = ""
        Me.lbStatus.UseMnemonic = False
        '
        'fmStampe
        '
        Me.fmStampe.AllowDrop = True
        Me.fmStampe.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmStampe.Appearance.Options.UseBackColor = True
        Me.fmStampe.Controls.Add(Me.opStampa1)
        Me.fmStampe.Controls.Add(Me.opStampa0)
        Me.fmStampe.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmStampe.Location = New System.Drawing.Point(6, 43)
        Me.fmStampe.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.fmStampe.Name = "fmStampe"
        Me.fmStampe.Size = New System.Drawing.Size(215, 167)
        Me.fmStampe.TabIndex = 12
        Me.fmStampe.Text = "Tipo Stampa:"
        '
        'opStampa1
        '
        Me.opStampa1.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStampa1.Location = New System.Drawing.Point(16, 127)
        Me.opStampa1.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.opStampa1.Name = "opStampa1"
        Me.opStampa1.NTSCheckValue = "S"
        Me.opStampa1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStampa1.Properties.Appearance.Options.UseBackColor = True
        Me.opStampa1.Properties.Caption = "DEFINITIVA"
        Me.opStampa1.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Standard
        Me.opStampa1.Size = New System.Drawing.Size(153, 21)
        Me.opStampa1.TabIndex = 1
        '
        'opStampa0
        '
        Me.opStampa0.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStampa0.EditValue = True
        Me.opStampa0.Location = New System.Drawing.Point(16, 70)
        Me.opStampa0.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.opStampa0.Name = "opStampa0"
        Me.opStampa0.NTSCheckValue = "S"
        Me.opStampa0.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStampa0.Properties.Appearance.Options.UseBackColor = True
        Me.opStampa0.Properties.Caption = "PROVA"
        Me.opStampa0.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Standard
        Me.opStampa0.Size = New System.Drawing.Size(175, 21)
        Me.opStampa0.TabIndex = 0
        '
        'fmDatiBollato
        '
        Me.fmDatiBollato.AllowDrop = True
        Me.fmDatiBollato.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmDatiBollato.Appearance.Options.UseBackColor = True
        Me.fmDatiBollato.Controls.Add(Me.lbDatreg)
        Me.fmDatiBollato.Controls.Add(Me.lbNumreg)
        Me.fmDatiBollato.Controls.Add(Me.edNmultreg)
        Me.fmDatiBollato.Controls.Add(Me.edDtultreg)
        Me.fmDatiBollato.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmDatiBollato.Location = New System.Drawing.Point(6, 227)
        Me.fmDatiBollato.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.fmDatiBollato.Name = "fmDatiBollato"
        Me.fmDatiBollato.Size = New System.Drawing.Size(215, 122)
        Me.fmDatiBollato.TabIndex = 8
        Me.fmDatiBollato.Text = "Estremi ultima stampa su bollato"
        '
        'lbDatreg
        '
        Me.lbDatreg.AutoSize = True
        Me.lbDatreg.BackColor = System.Drawing.Color.Transparent
        Me.lbDatreg.Location = New System.Drawing.Point(12, 43)
        Me.lbDatreg.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.lbDatreg.Name = "lbDatreg"
        Me.lbDatreg.NTSDbField = ""
        Me.lbDatreg.Size = New System.Drawing.Size(37, 17)
        Me.lbDatreg.TabIndex = 10
        Me.lbDatreg.Text = "Data"
        Me.lbDatreg.Tooltip = ""
        Me.lbDatreg.UseMnemonic = False
        '
        'lbNumreg
        '
        Me.lbNumreg.AutoSize = True
        Me.lbNumreg.BackColor = System.Drawing.Color.Transparent
        Me.lbNumreg.Location = New System.Drawing.Point(12, 80)
        Me.lbNumreg.Margin = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.lbNumreg.Name = "lbNumreg"
        Me.lbNumreg.NTSDbField = ""
        Me.lbNumreg.Size = New System.Drawing.Size(35, 17)
        Me.lbNumreg.TabIndex = 9
        Me.lbNumreg.Text = "Riga"
        Me.lbNumreg.Tooltip = ""
        Me.lbNumreg.UseMnemonic = False
        '
        'edNmultreg
        '
        Me.edNmultreg.Cursor = System.Windows.Forms.Cursors.Default
        Me.edNmultreg.EditValue = "0"
        Me.edNmultreg.Enabled = False
        Me.edNmultreg.Location = New System.Drawing.Point(101, 75)
        Me.edNmultreg.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.edNmultreg.Name = "edNmultreg"
        Me.edNmultreg.NTSDbField = ""
        Me.edNmultreg.NTSFormat = "0"
        Me.edNmultreg.NTSForzaVisZoom = False
        Me.edNmultreg.NTSOldValue = ""
        Me.edNmultreg.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edNmultreg.Properties.Appearance.Options.UseBackColor = True
        Me.edNmultreg.Properties.Appearance.Options.UseTextOptions = True
        Me.edNmultreg.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edNmultreg.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edNmultreg.Properties.MaxLength = 65536
        Me.edNmultreg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edNmultreg.Size = New System.Drawing.Size(103, 22)
        Me.edNmultreg.TabIndex = 3
        '
        'edDtultreg
        '
        Me.edDtultreg.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDtultreg.EditValue = "01/01/1900"
        Me.edDtultreg.Enabled = False
        Me.edDtultreg.Location = New System.Drawing.Point(101, 35)
        Me.edDtultreg.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.edDtultreg.Name = "edDtultreg"
        Me.edDtultreg.NTSDbField = ""
        Me.edDtultreg.NTSForzaVisZoom = False
        Me.edDtultreg.NTSOldValue = "01/01/1900"
        Me.edDtultreg.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDtultreg.Properties.Appearance.Options.UseBackColor = True
        Me.edDtultreg.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDtultreg.Properties.MaxLength = 65536
        Me.edDtultreg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDtultreg.Size = New System.Drawing.Size(103, 22)
        Me.edDtultreg.TabIndex = 4
        '
        'FRM15HHRV
        '
        Me.ClientSize = New System.Drawing.Size(803, 359)
        Me.Controls.Add(Me.fmStampe)
        Me.Controls.Add(Me.fmFiltri)
        Me.Controls.Add(Me.fmDatiBollato)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.Name = "FRM15HHRV"
        Me.Text = "STAMPE REGISTRO VINIFICAZIONE"
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFiltri.ResumeLayout(False)
        Me.fmFiltri.PerformLayout()
        CType(Me.edAnno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edControllo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckMovimenti.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckRiepilogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmStampe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmStampe.ResumeLayout(False)
        Me.fmStampe.PerformLayout()
        CType(Me.opStampa1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opStampa0.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmDatiBollato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDatiBollato.ResumeLayout(False)
        Me.fmDatiBollato.PerformLayout()
        CType(Me.edNmultreg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDtultreg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
