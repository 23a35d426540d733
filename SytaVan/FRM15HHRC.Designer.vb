Partial Class FRM15HHRC

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15HHRC))
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbElabora = New SytaVan.NTSBarButtonItem()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
        Me.tlbSbloccaMovimenti = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.fmFiltri = New SytaVan.NTSGroupBox()
        Me.lbmagaz = New SytaVan.NTSLabel()
        Me.edmagaz = New SytaVan.NTSTextBoxNum()
        Me.lbEt_magaz = New SytaVan.NTSLabel()
        Me.ckMovimenti = New SytaVan.NTSCheckBox()
        Me.ckRiepilogo = New SytaVan.NTSCheckBox()
        Me.edDatini = New SytaVan.NTSTextBoxData()
        Me.lbDatini = New SytaVan.NTSLabel()
        Me.edDatfin = New SytaVan.NTSTextBoxData()
        Me.lbDatfin = New SytaVan.NTSLabel()
        Me.lbStatus = New SytaVan.NTSLabel()
        Me.fmStampe = New SytaVan.NTSGroupBox()
        Me.opStampa1 = New SytaVan.NTSRadioButton()
        Me.opStampa0 = New SytaVan.NTSRadioButton()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmFiltri.SuspendLayout()
        CType(Me.edmagaz.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckMovimenti.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckRiepilogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmStampe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmStampe.SuspendLayout()
        CType(Me.opStampa1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opStampa0.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa), _
            New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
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
        'fmFiltri
        '
        Me.fmFiltri.AllowDrop = True
        Me.fmFiltri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmFiltri.Appearance.Options.UseBackColor = True
        Me.fmFiltri.Controls.Add(Me.lbmagaz)
        Me.fmFiltri.Controls.Add(Me.edmagaz)
        Me.fmFiltri.Controls.Add(Me.lbEt_magaz)
        Me.fmFiltri.Controls.Add(Me.ckMovimenti)
        Me.fmFiltri.Controls.Add(Me.ckRiepilogo)
        Me.fmFiltri.Controls.Add(Me.edDatini)
        Me.fmFiltri.Controls.Add(Me.lbDatini)
        Me.fmFiltri.Controls.Add(Me.edDatfin)
        Me.fmFiltri.Controls.Add(Me.lbDatfin)
        Me.fmFiltri.Controls.Add(Me.lbStatus)
        Me.fmFiltri.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmFiltri.Location = New System.Drawing.Point(202, 36)
        Me.fmFiltri.Name = "fmFiltri"
        Me.fmFiltri.Size = New System.Drawing.Size(449, 300)
        Me.fmFiltri.TabIndex = 11
        Me.fmFiltri.Text = "Selezione filtri:"
        '
        'lbmagaz
        '
        Me.lbmagaz.BackColor = System.Drawing.Color.Transparent
        Me.lbmagaz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbmagaz.Location = New System.Drawing.Point(184, 75)
        Me.lbmagaz.Name = "lbmagaz"
        Me.lbmagaz.NTSDbField = ""
        Me.lbmagaz.Size = New System.Drawing.Size(208, 20)
        Me.lbmagaz.TabIndex = 662
        Me.lbmagaz.Tooltip = ""
        Me.lbmagaz.UseMnemonic = False
        '
        'edmagaz
        '
        Me.edmagaz.Cursor = System.Windows.Forms.Cursors.Default
        Me.edmagaz.Location = New System.Drawing.Point(125, 75)
        Me.edmagaz.Name = "edmagaz"
        Me.edmagaz.NTSDbField = ""
        Me.edmagaz.NTSFormat = "0"
        Me.edmagaz.NTSForzaVisZoom = False
        Me.edmagaz.NTSOldValue = ""
        Me.edmagaz.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edmagaz.Properties.Appearance.Options.UseBackColor = True
        Me.edmagaz.Properties.Appearance.Options.UseTextOptions = True
        Me.edmagaz.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edmagaz.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edmagaz.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edmagaz.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edmagaz.Properties.MaxLength = 65536
        Me.edmagaz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edmagaz.Size = New System.Drawing.Size(52, 20)
        Me.edmagaz.TabIndex = 661
        '
        'lbEt_magaz
        '
        Me.lbEt_magaz.AutoSize = True
        Me.lbEt_magaz.BackColor = System.Drawing.Color.Transparent
        Me.lbEt_magaz.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbEt_magaz.Location = New System.Drawing.Point(19, 77)
        Me.lbEt_magaz.Name = "lbEt_magaz"
        Me.lbEt_magaz.NTSDbField = ""
        Me.lbEt_magaz.Size = New System.Drawing.Size(66, 13)
        Me.lbEt_magaz.TabIndex = 660
        Me.lbEt_magaz.Text = "Magazzino 1"
        Me.lbEt_magaz.Tooltip = ""
        Me.lbEt_magaz.UseMnemonic = False
        '
        'ckMovimenti
        '
        Me.ckMovimenti.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckMovimenti.Location = New System.Drawing.Point(19, 132)
        Me.ckMovimenti.Name = "ckMovimenti"
        Me.ckMovimenti.NTSCheckValue = "S"
        Me.ckMovimenti.NTSUnCheckValue = "N"
        Me.ckMovimenti.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckMovimenti.Properties.Appearance.Options.UseBackColor = True
        Me.ckMovimenti.Properties.Caption = "Stampa Movimenti nel periodo"
        Me.ckMovimenti.Size = New System.Drawing.Size(169, 19)
        Me.ckMovimenti.TabIndex = 659
        '
        'ckRiepilogo
        '
        Me.ckRiepilogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckRiepilogo.Location = New System.Drawing.Point(19, 171)
        Me.ckRiepilogo.Name = "ckRiepilogo"
        Me.ckRiepilogo.NTSCheckValue = "S"
        Me.ckRiepilogo.NTSUnCheckValue = "N"
        Me.ckRiepilogo.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckRiepilogo.Properties.Appearance.Options.UseBackColor = True
        Me.ckRiepilogo.Properties.Caption = "Stampa Riepilogo finale"
        Me.ckRiepilogo.Size = New System.Drawing.Size(169, 19)
        Me.ckRiepilogo.TabIndex = 658
        '
        'edDatini
        '
        Me.edDatini.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatini.EditValue = ""
        Me.edDatini.Location = New System.Drawing.Point(186, 46)
        Me.edDatini.Name = "edDatini"
        Me.edDatini.NTSDbField = ""
        Me.edDatini.NTSForzaVisZoom = False
        Me.edDatini.NTSOldValue = ""
        Me.edDatini.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDatini.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDatini.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatini.Properties.MaxLength = 65536
        Me.edDatini.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatini.Size = New System.Drawing.Size(80, 20)
        Me.edDatini.TabIndex = 164
        '
        'lbDatini
        '
        Me.lbDatini.AutoSize = True
        Me.lbDatini.BackColor = System.Drawing.Color.Transparent
        Me.lbDatini.Location = New System.Drawing.Point(18, 50)
        Me.lbDatini.Name = "lbDatini"
        Me.lbDatini.NTSDbField = ""
        Me.lbDatini.Size = New System.Drawing.Size(106, 13)
        Me.lbDatini.TabIndex = 165
        Me.lbDatini.Text = "Da/a data movimenti"
        Me.lbDatini.Tooltip = ""
        Me.lbDatini.UseMnemonic = False
        '
        'edDatfin
        '
        Me.edDatfin.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatfin.Location = New System.Drawing.Point(289, 46)
        Me.edDatfin.Name = "edDatfin"
        Me.edDatfin.NTSDbField = ""
        Me.edDatfin.NTSForzaVisZoom = False
        Me.edDatfin.NTSOldValue = ""
        Me.edDatfin.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDatfin.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDatfin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatfin.Properties.MaxLength = 65536
        Me.edDatfin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatfin.Size = New System.Drawing.Size(84, 20)
        Me.edDatfin.TabIndex = 166
        '
        'lbDatfin
        '
        Me.lbDatfin.AutoSize = True
        Me.lbDatfin.BackColor = System.Drawing.Color.Transparent
        Me.lbDatfin.Location = New System.Drawing.Point(272, 49)
        Me.lbDatfin.Name = "lbDatfin"
        Me.lbDatfin.NTSDbField = ""
        Me.lbDatfin.Size = New System.Drawing.Size(11, 13)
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
        Me.lbStatus.Location = New System.Drawing.Point(15, 275)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.NTSDbField = ""
        Me.lbStatus.Size = New System.Drawing.Size(43, 13)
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
        Me.fmStampe.Location = New System.Drawing.Point(12, 36)
        Me.fmStampe.Name = "fmStampe"
        Me.fmStampe.Size = New System.Drawing.Size(186, 300)
        Me.fmStampe.TabIndex = 12
        Me.fmStampe.Text = "Tipo Stampa:"
        '
        'opStampa1
        '
        Me.opStampa1.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStampa1.Location = New System.Drawing.Point(5, 74)
        Me.opStampa1.Name = "opStampa1"
        Me.opStampa1.NTSCheckValue = "S"
        Me.opStampa1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStampa1.Properties.Appearance.Options.UseBackColor = True
        Me.opStampa1.Properties.Caption = "DEFINITIVA"
        Me.opStampa1.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.opStampa1.Size = New System.Drawing.Size(153, 19)
        Me.opStampa1.TabIndex = 1
        '
        'opStampa0
        '
        Me.opStampa0.Cursor = System.Windows.Forms.Cursors.Default
        Me.opStampa0.EditValue = True
        Me.opStampa0.Location = New System.Drawing.Point(5, 30)
        Me.opStampa0.Name = "opStampa0"
        Me.opStampa0.NTSCheckValue = "S"
        Me.opStampa0.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.opStampa0.Properties.Appearance.Options.UseBackColor = True
        Me.opStampa0.Properties.Caption = "PROVA"
        Me.opStampa0.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.opStampa0.Size = New System.Drawing.Size(153, 19)
        Me.opStampa0.TabIndex = 0
        '
        'FRM15HHRC
        '
        Me.ClientSize = New System.Drawing.Size(665, 348)
        Me.Controls.Add(Me.fmStampe)
        Me.Controls.Add(Me.fmFiltri)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRM15HHRC"
        Me.Text = "STAMPE REGISTRO MCR"
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmFiltri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmFiltri.ResumeLayout(False)
        Me.fmFiltri.PerformLayout()
        CType(Me.edmagaz.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckMovimenti.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckRiepilogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatfin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmStampe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmStampe.ResumeLayout(False)
        Me.fmStampe.PerformLayout()
        CType(Me.opStampa1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opStampa0.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As NTSBar
    Public WithEvents tlbElabora As NTSBarButtonItem
    Public WithEvents tlbStampa As NTSBarButtonItem
    Public WithEvents tlbStampaVideo As NTSBarButtonItem
    Public WithEvents tlbGuida As NTSBarButtonItem
    Public WithEvents tlbEsci As NTSBarButtonItem
    Public WithEvents tlbStrumenti As NTSBarSubItem
    Public WithEvents tlbImpostaStampante As NTSBarButtonItem
    Public WithEvents tlbSbloccaMovimenti As NTSBarButtonItem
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
    Public WithEvents ckMovimenti As NTSCheckBox
    Public WithEvents ckRiepilogo As NTSCheckBox
    Public WithEvents lbmagaz As NTSLabel
    Public WithEvents edmagaz As NTSTextBoxNum
    Public WithEvents lbEt_magaz As NTSLabel
    Public WithEvents NtsBarManager1 As NTSBarManager

End Class
