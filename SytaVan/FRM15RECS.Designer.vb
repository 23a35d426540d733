Partial Class FRM15RECS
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.

#Region "Codice generato da Progettazione Windows Form"

    Public WithEvents ckInviaFileSIAN As NTSCheckBox

    'Il metodo che segue è necessario per la finestra di progettazione. 
    'Può essere modificato utilizzando Progettazione Windows Form.   
    'Non modificarlo nell'editor del codice.
    Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampaVideo = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbRipristinaMovimenti = New SytaVan.NTSBarButtonItem()
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.pnMain = New SytaVan.NTSPanel()
        Me.fmSelezione = New SytaVan.NTSGroupBox()
        Me.lbDaData = New SytaVan.NTSLabel()
        Me.lbAData = New SytaVan.NTSLabel()
        Me.lbCodmaga = New SytaVan.NTSLabel()
        Me.lbCodrmaf = New SytaVan.NTSLabel()
        Me.edCodrmaf = New SytaVan.NTSTextBoxNum()
        Me.edCodmaga = New SytaVan.NTSTextBoxNum()
        Me.edDatregini = New SytaVan.NTSTextBoxData()
        Me.edDatregfin = New SytaVan.NTSTextBoxData()
        Me.lbXx_codmaga = New SytaVan.NTSLabel()
        Me.lbXx_codrmaf = New SytaVan.NTSLabel()
        Me.fmTipoStampa = New SytaVan.NTSGroupBox()
        Me.optTipoStampaD = New SytaVan.NTSRadioButton()
        Me.optTipoStampaG = New SytaVan.NTSRadioButton()
        Me.optTipoStampaP = New SytaVan.NTSRadioButton()
        Me.fmOrdinamento = New SytaVan.NTSGroupBox()
        Me.optOrdinamentoA = New SytaVan.NTSRadioButton()
        Me.optOrdinamentoN = New SytaVan.NTSRadioButton()
        Me.lbACodAlf = New SytaVan.NTSLabel()
        Me.lbACodNum = New SytaVan.NTSLabel()
        Me.lbDaCodAlf = New SytaVan.NTSLabel()
        Me.lbDaCodNum = New SytaVan.NTSLabel()
        Me.edACodAlf = New SytaVan.NTSTextBoxStr()
        Me.edACodNum = New SytaVan.NTSTextBoxNum()
        Me.edDaCodAlf = New SytaVan.NTSTextBoxStr()
        Me.edDaCodNum = New SytaVan.NTSTextBoxNum()
        Me.fmOpzioniStampa = New SytaVan.NTSGroupBox()
        Me.ckStampaVitigniObsoleti = New SytaVan.NTSCheckBox()
        Me.ckStampaTuttiSaldi = New SytaVan.NTSCheckBox()
        Me.ckStampaRiepilogoFinale = New SytaVan.NTSCheckBox()
        Me.ckStampaMovimentiPeriodo = New SytaVan.NTSCheckBox()
        Me.ckConsideraSaldiGiacenza = New SytaVan.NTSCheckBox()
        Me.fmNoteRegistro = New SytaVan.NTSGroupBox()
        Me.optNoteRegistroC = New SytaVan.NTSRadioButton()
        Me.optNoteRegistroN = New SytaVan.NTSRadioButton()
        Me.optNoteRegistroR = New SytaVan.NTSRadioButton()
        Me.fmDatiBollato = New SytaVan.NTSGroupBox()
        Me.lbDatreg = New SytaVan.NTSLabel()
        Me.lbNumreg = New SytaVan.NTSLabel()
        Me.edNmultreg = New SytaVan.NTSTextBoxNum()
        Me.edDtultreg = New SytaVan.NTSTextBoxData()
        Me.ckInviaFileSIAN = New SytaVan.NTSCheckBox()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnMain.SuspendLayout()
        CType(Me.fmSelezione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmSelezione.SuspendLayout()
        CType(Me.edCodrmaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edCodmaga.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatregini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDatregfin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmTipoStampa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmTipoStampa.SuspendLayout()
        CType(Me.optTipoStampaD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optTipoStampaG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optTipoStampaP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmOrdinamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmOrdinamento.SuspendLayout()
        CType(Me.optOrdinamentoA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optOrdinamentoN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edACodAlf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edACodNum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDaCodAlf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDaCodNum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmOpzioniStampa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmOpzioniStampa.SuspendLayout()
        CType(Me.ckStampaVitigniObsoleti.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckStampaTuttiSaldi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckStampaRiepilogoFinale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckStampaMovimentiPeriodo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckConsideraSaldiGiacenza.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmNoteRegistro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmNoteRegistro.SuspendLayout()
        CType(Me.optNoteRegistroC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optNoteRegistroN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optNoteRegistroR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmDatiBollato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmDatiBollato.SuspendLayout()
        CType(Me.edNmultreg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDtultreg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckInviaFileSIAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbStampa, Me.tlbStampaVideo, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbImpostaStampante, Me.tlbRipristinaMovimenti})
        Me.NtsBarManager1.MaxItemId = 19
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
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
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristinaMovimenti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbImpostaStampante, True)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbRipristinaMovimenti
        '
        Me.tlbRipristinaMovimenti.Caption = "Ripristina Movimenti"
        Me.tlbRipristinaMovimenti.Id = 16
        Me.tlbRipristinaMovimenti.Name = "tlbRipristinaMovimenti"
        Me.tlbRipristinaMovimenti.Visible = True
        '
        'tlbImpostaStampante
        '
        Me.tlbImpostaStampante.Caption = "Imposta Stampante"
        Me.tlbImpostaStampante.Id = 17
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
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        '
        'pnMain
        '
        Me.pnMain.AllowDrop = True
        Me.pnMain.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnMain.Appearance.Options.UseBackColor = True
        Me.pnMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnMain.Controls.Add(Me.fmSelezione)
        Me.pnMain.Controls.Add(Me.fmTipoStampa)
        Me.pnMain.Controls.Add(Me.fmOrdinamento)
        Me.pnMain.Controls.Add(Me.fmOpzioniStampa)
        Me.pnMain.Controls.Add(Me.fmNoteRegistro)
        Me.pnMain.Controls.Add(Me.fmDatiBollato)
        Me.pnMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(0, 29)
        Me.pnMain.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.NTSActiveTrasparency = True
        Me.pnMain.Size = New System.Drawing.Size(764, 513)
        Me.pnMain.TabIndex = 15
        Me.pnMain.Text = "NtsPanel1"
        '
        'fmSelezione
        '
        Me.fmSelezione.AllowDrop = True
        Me.fmSelezione.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmSelezione.Appearance.Options.UseBackColor = True
        Me.fmSelezione.Controls.Add(Me.lbDaData)
        Me.fmSelezione.Controls.Add(Me.lbAData)
        Me.fmSelezione.Controls.Add(Me.lbCodmaga)
        Me.fmSelezione.Controls.Add(Me.lbCodrmaf)
        Me.fmSelezione.Controls.Add(Me.edCodrmaf)
        Me.fmSelezione.Controls.Add(Me.edCodmaga)
        Me.fmSelezione.Controls.Add(Me.edDatregini)
        Me.fmSelezione.Controls.Add(Me.edDatregfin)
        Me.fmSelezione.Controls.Add(Me.lbXx_codmaga)
        Me.fmSelezione.Controls.Add(Me.lbXx_codrmaf)
        Me.fmSelezione.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmSelezione.Location = New System.Drawing.Point(7, 6)
        Me.fmSelezione.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmSelezione.Name = "fmSelezione"
        Me.fmSelezione.Size = New System.Drawing.Size(751, 154)
        Me.fmSelezione.TabIndex = 4
        Me.fmSelezione.Text = "Selezione dati"
        '
        'lbDaData
        '
        Me.lbDaData.AutoSize = True
        Me.lbDaData.BackColor = System.Drawing.Color.Transparent
        Me.lbDaData.Location = New System.Drawing.Point(7, 92)
        Me.lbDaData.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbDaData.Name = "lbDaData"
        Me.lbDaData.NTSDbField = ""
        Me.lbDaData.Size = New System.Drawing.Size(69, 17)
        Me.lbDaData.TabIndex = 12
        Me.lbDaData.Text = "Data inizio"
        Me.lbDaData.Tooltip = ""
        Me.lbDaData.UseMnemonic = False
        '
        'lbAData
        '
        Me.lbAData.AutoSize = True
        Me.lbAData.BackColor = System.Drawing.Color.Transparent
        Me.lbAData.Location = New System.Drawing.Point(7, 123)
        Me.lbAData.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbAData.Name = "lbAData"
        Me.lbAData.NTSDbField = ""
        Me.lbAData.Size = New System.Drawing.Size(62, 17)
        Me.lbAData.TabIndex = 13
        Me.lbAData.Text = "Data fine"
        Me.lbAData.Tooltip = ""
        Me.lbAData.UseMnemonic = False
        '
        'lbCodmaga
        '
        Me.lbCodmaga.AutoSize = True
        Me.lbCodmaga.BackColor = System.Drawing.Color.Transparent
        Me.lbCodmaga.Location = New System.Drawing.Point(7, 31)
        Me.lbCodmaga.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbCodmaga.Name = "lbCodmaga"
        Me.lbCodmaga.NTSDbField = ""
        Me.lbCodmaga.Size = New System.Drawing.Size(105, 17)
        Me.lbCodmaga.TabIndex = 17
        Me.lbCodmaga.Text = "Cod. magazzino"
        Me.lbCodmaga.Tooltip = ""
        Me.lbCodmaga.UseMnemonic = False
        '
        'lbCodrmaf
        '
        Me.lbCodrmaf.AutoSize = True
        Me.lbCodrmaf.BackColor = System.Drawing.Color.Transparent
        Me.lbCodrmaf.Location = New System.Drawing.Point(7, 62)
        Me.lbCodrmaf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbCodrmaf.Name = "lbCodrmaf"
        Me.lbCodrmaf.NTSDbField = ""
        Me.lbCodrmaf.Size = New System.Drawing.Size(99, 17)
        Me.lbCodrmaf.TabIndex = 17
        Me.lbCodrmaf.Text = "Codice registro"
        Me.lbCodrmaf.Tooltip = ""
        Me.lbCodrmaf.UseMnemonic = False
        '
        'edCodrmaf
        '
        Me.edCodrmaf.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCodrmaf.EditValue = "0"
        Me.edCodrmaf.Location = New System.Drawing.Point(167, 59)
        Me.edCodrmaf.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edCodrmaf.Name = "edCodrmaf"
        Me.edCodrmaf.NTSDbField = ""
        Me.edCodrmaf.NTSFormat = "0"
        Me.edCodrmaf.NTSForzaVisZoom = False
        Me.edCodrmaf.NTSOldValue = "0"
        Me.edCodrmaf.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edCodrmaf.Properties.Appearance.Options.UseBackColor = True
        Me.edCodrmaf.Properties.Appearance.Options.UseTextOptions = True
        Me.edCodrmaf.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edCodrmaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCodrmaf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCodrmaf.Size = New System.Drawing.Size(119, 22)
        Me.edCodrmaf.TabIndex = 16
        Me.edCodrmaf.TextDec = New Decimal(New Integer() {0, 0, 0, 0})
        Me.edCodrmaf.TextInt = 0
        '
        'edCodmaga
        '
        Me.edCodmaga.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCodmaga.EditValue = "0"
        Me.edCodmaga.Location = New System.Drawing.Point(167, 28)
        Me.edCodmaga.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edCodmaga.Name = "edCodmaga"
        Me.edCodmaga.NTSDbField = ""
        Me.edCodmaga.NTSFormat = "0"
        Me.edCodmaga.NTSForzaVisZoom = False
        Me.edCodmaga.NTSOldValue = "0"
        Me.edCodmaga.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edCodmaga.Properties.Appearance.Options.UseBackColor = True
        Me.edCodmaga.Properties.Appearance.Options.UseTextOptions = True
        Me.edCodmaga.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edCodmaga.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCodmaga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCodmaga.Size = New System.Drawing.Size(119, 22)
        Me.edCodmaga.TabIndex = 16
        Me.edCodmaga.TextDec = New Decimal(New Integer() {0, 0, 0, 0})
        Me.edCodmaga.TextInt = 0
        '
        'edDatregini
        '
        Me.edDatregini.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatregini.EditValue = "01/01/1900"
        Me.edDatregini.Location = New System.Drawing.Point(167, 90)
        Me.edDatregini.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edDatregini.Name = "edDatregini"
        Me.edDatregini.NTSDbField = ""
        Me.edDatregini.NTSForzaVisZoom = False
        Me.edDatregini.NTSOldValue = "01/01/1900"
        Me.edDatregini.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDatregini.Properties.Appearance.Options.UseBackColor = True
        Me.edDatregini.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatregini.Properties.MaxLength = 65536
        Me.edDatregini.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatregini.Size = New System.Drawing.Size(119, 22)
        Me.edDatregini.TabIndex = 10
        Me.edDatregini.TextData = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'edDatregfin
        '
        Me.edDatregfin.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDatregfin.EditValue = "31/12/2099"
        Me.edDatregfin.Location = New System.Drawing.Point(167, 121)
        Me.edDatregfin.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edDatregfin.Name = "edDatregfin"
        Me.edDatregfin.NTSDbField = ""
        Me.edDatregfin.NTSForzaVisZoom = False
        Me.edDatregfin.NTSOldValue = "31/12/2099"
        Me.edDatregfin.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDatregfin.Properties.Appearance.Options.UseBackColor = True
        Me.edDatregfin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDatregfin.Properties.MaxLength = 65536
        Me.edDatregfin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDatregfin.Size = New System.Drawing.Size(119, 22)
        Me.edDatregfin.TabIndex = 9
        Me.edDatregfin.TextData = New Date(2099, 12, 31, 0, 0, 0, 0)
        '
        'lbXx_codmaga
        '
        Me.lbXx_codmaga.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_codmaga.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_codmaga.Location = New System.Drawing.Point(293, 28)
        Me.lbXx_codmaga.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbXx_codmaga.Name = "lbXx_codmaga"
        Me.lbXx_codmaga.NTSDbField = ""
        Me.lbXx_codmaga.Size = New System.Drawing.Size(400, 25)
        Me.lbXx_codmaga.TabIndex = 82
        Me.lbXx_codmaga.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbXx_codmaga.Tooltip = ""
        Me.lbXx_codmaga.UseMnemonic = False
        '
        'lbXx_codrmaf
        '
        Me.lbXx_codrmaf.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_codrmaf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_codrmaf.Location = New System.Drawing.Point(293, 59)
        Me.lbXx_codrmaf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbXx_codrmaf.Name = "lbXx_codrmaf"
        Me.lbXx_codrmaf.NTSDbField = ""
        Me.lbXx_codrmaf.Size = New System.Drawing.Size(400, 25)
        Me.lbXx_codrmaf.TabIndex = 82
        Me.lbXx_codrmaf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbXx_codrmaf.Tooltip = ""
        Me.lbXx_codrmaf.UseMnemonic = False
        '
        'fmTipoStampa
        '
        Me.fmTipoStampa.AllowDrop = True
        Me.fmTipoStampa.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmTipoStampa.Appearance.Options.UseBackColor = True
        Me.fmTipoStampa.Controls.Add(Me.optTipoStampaD)
        Me.fmTipoStampa.Controls.Add(Me.optTipoStampaG)
        Me.fmTipoStampa.Controls.Add(Me.optTipoStampaP)
        Me.fmTipoStampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmTipoStampa.Location = New System.Drawing.Point(373, 271)
        Me.fmTipoStampa.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmTipoStampa.Name = "fmTipoStampa"
        Me.fmTipoStampa.Size = New System.Drawing.Size(147, 129)
        Me.fmTipoStampa.TabIndex = 4
        Me.fmTipoStampa.Text = "Tipo stampa"
        '
        'optTipoStampaD
        '
        Me.optTipoStampaD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTipoStampaD.Location = New System.Drawing.Point(8, 62)
        Me.optTipoStampaD.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optTipoStampaD.Name = "optTipoStampaD"
        Me.optTipoStampaD.NTSCheckValue = "S"
        Me.optTipoStampaD.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optTipoStampaD.Properties.Appearance.Options.UseBackColor = True
        Me.optTipoStampaD.Properties.Caption = "Definitiva"
        Me.optTipoStampaD.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optTipoStampaD.Size = New System.Drawing.Size(289, 21)
        Me.optTipoStampaD.TabIndex = 0
        '
        'optTipoStampaG
        '
        Me.optTipoStampaG.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTipoStampaG.Location = New System.Drawing.Point(8, 92)
        Me.optTipoStampaG.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optTipoStampaG.Name = "optTipoStampaG"
        Me.optTipoStampaG.NTSCheckValue = "S"
        Me.optTipoStampaG.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optTipoStampaG.Properties.Appearance.Options.UseBackColor = True
        Me.optTipoStampaG.Properties.Caption = "Giacenza"
        Me.optTipoStampaG.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optTipoStampaG.Size = New System.Drawing.Size(289, 21)
        Me.optTipoStampaG.TabIndex = 0
        '
        'optTipoStampaP
        '
        Me.optTipoStampaP.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTipoStampaP.Location = New System.Drawing.Point(8, 31)
        Me.optTipoStampaP.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optTipoStampaP.Name = "optTipoStampaP"
        Me.optTipoStampaP.NTSCheckValue = "S"
        Me.optTipoStampaP.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optTipoStampaP.Properties.Appearance.Options.UseBackColor = True
        Me.optTipoStampaP.Properties.Caption = "Prova"
        Me.optTipoStampaP.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optTipoStampaP.Size = New System.Drawing.Size(289, 21)
        Me.optTipoStampaP.TabIndex = 0
        '
        'fmOrdinamento
        '
        Me.fmOrdinamento.AllowDrop = True
        Me.fmOrdinamento.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmOrdinamento.Appearance.Options.UseBackColor = True
        Me.fmOrdinamento.Controls.Add(Me.optOrdinamentoA)
        Me.fmOrdinamento.Controls.Add(Me.optOrdinamentoN)
        Me.fmOrdinamento.Controls.Add(Me.lbACodAlf)
        Me.fmOrdinamento.Controls.Add(Me.lbACodNum)
        Me.fmOrdinamento.Controls.Add(Me.lbDaCodAlf)
        Me.fmOrdinamento.Controls.Add(Me.lbDaCodNum)
        Me.fmOrdinamento.Controls.Add(Me.edACodAlf)
        Me.fmOrdinamento.Controls.Add(Me.edACodNum)
        Me.fmOrdinamento.Controls.Add(Me.edDaCodAlf)
        Me.fmOrdinamento.Controls.Add(Me.edDaCodNum)
        Me.fmOrdinamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmOrdinamento.Location = New System.Drawing.Point(7, 166)
        Me.fmOrdinamento.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmOrdinamento.Name = "fmOrdinamento"
        Me.fmOrdinamento.Size = New System.Drawing.Size(751, 98)
        Me.fmOrdinamento.TabIndex = 4
        Me.fmOrdinamento.Text = "Ordinamento"
        '
        'optOrdinamentoA
        '
        Me.optOrdinamentoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOrdinamentoA.Location = New System.Drawing.Point(8, 62)
        Me.optOrdinamentoA.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optOrdinamentoA.Name = "optOrdinamentoA"
        Me.optOrdinamentoA.NTSCheckValue = "S"
        Me.optOrdinamentoA.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optOrdinamentoA.Properties.Appearance.Options.UseBackColor = True
        Me.optOrdinamentoA.Properties.Caption = "Alfabetico "
        Me.optOrdinamentoA.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optOrdinamentoA.Size = New System.Drawing.Size(133, 21)
        Me.optOrdinamentoA.TabIndex = 0
        '
        'optOrdinamentoN
        '
        Me.optOrdinamentoN.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOrdinamentoN.Location = New System.Drawing.Point(8, 31)
        Me.optOrdinamentoN.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optOrdinamentoN.Name = "optOrdinamentoN"
        Me.optOrdinamentoN.NTSCheckValue = "S"
        Me.optOrdinamentoN.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optOrdinamentoN.Properties.Appearance.Options.UseBackColor = True
        Me.optOrdinamentoN.Properties.Caption = "Numerico"
        Me.optOrdinamentoN.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optOrdinamentoN.Size = New System.Drawing.Size(133, 21)
        Me.optOrdinamentoN.TabIndex = 0
        '
        'lbACodAlf
        '
        Me.lbACodAlf.AutoSize = True
        Me.lbACodAlf.BackColor = System.Drawing.Color.Transparent
        Me.lbACodAlf.Location = New System.Drawing.Point(440, 65)
        Me.lbACodAlf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbACodAlf.Name = "lbACodAlf"
        Me.lbACodAlf.NTSDbField = ""
        Me.lbACodAlf.Size = New System.Drawing.Size(59, 17)
        Me.lbACodAlf.TabIndex = 12
        Me.lbACodAlf.Text = "A codice"
        Me.lbACodAlf.Tooltip = ""
        Me.lbACodAlf.UseMnemonic = False
        '
        'lbACodNum
        '
        Me.lbACodNum.AutoSize = True
        Me.lbACodNum.BackColor = System.Drawing.Color.Transparent
        Me.lbACodNum.Location = New System.Drawing.Point(440, 34)
        Me.lbACodNum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbACodNum.Name = "lbACodNum"
        Me.lbACodNum.NTSDbField = ""
        Me.lbACodNum.Size = New System.Drawing.Size(59, 17)
        Me.lbACodNum.TabIndex = 12
        Me.lbACodNum.Text = "A codice"
        Me.lbACodNum.Tooltip = ""
        Me.lbACodNum.UseMnemonic = False
        '
        'lbDaCodAlf
        '
        Me.lbDaCodAlf.AutoSize = True
        Me.lbDaCodAlf.BackColor = System.Drawing.Color.Transparent
        Me.lbDaCodAlf.Location = New System.Drawing.Point(147, 65)
        Me.lbDaCodAlf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbDaCodAlf.Name = "lbDaCodAlf"
        Me.lbDaCodAlf.NTSDbField = ""
        Me.lbDaCodAlf.Size = New System.Drawing.Size(68, 17)
        Me.lbDaCodAlf.TabIndex = 12
        Me.lbDaCodAlf.Text = "Da codice"
        Me.lbDaCodAlf.Tooltip = ""
        Me.lbDaCodAlf.UseMnemonic = False
        '
        'lbDaCodNum
        '
        Me.lbDaCodNum.AutoSize = True
        Me.lbDaCodNum.BackColor = System.Drawing.Color.Transparent
        Me.lbDaCodNum.Location = New System.Drawing.Point(147, 34)
        Me.lbDaCodNum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbDaCodNum.Name = "lbDaCodNum"
        Me.lbDaCodNum.NTSDbField = ""
        Me.lbDaCodNum.Size = New System.Drawing.Size(68, 17)
        Me.lbDaCodNum.TabIndex = 12
        Me.lbDaCodNum.Text = "Da codice"
        Me.lbDaCodNum.Tooltip = ""
        Me.lbDaCodNum.UseMnemonic = False
        '
        'edACodAlf
        '
        Me.edACodAlf.Cursor = System.Windows.Forms.Cursors.Default
        Me.edACodAlf.EditValue = "zzzzzzzzzzzzzzzzzzzz"
        Me.edACodAlf.Location = New System.Drawing.Point(513, 62)
        Me.edACodAlf.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edACodAlf.Name = "edACodAlf"
        Me.edACodAlf.NTSDbField = ""
        Me.edACodAlf.NTSForzaVisZoom = False
        Me.edACodAlf.NTSOldValue = "zzzzzzzzzzzzzzzzzzzz"
        Me.edACodAlf.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edACodAlf.Properties.Appearance.Options.UseBackColor = True
        Me.edACodAlf.Properties.Appearance.Options.UseTextOptions = True
        Me.edACodAlf.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edACodAlf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edACodAlf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edACodAlf.Size = New System.Drawing.Size(187, 22)
        Me.edACodAlf.TabIndex = 19
        Me.edACodAlf.TextStr = "zzzzzzzzzzzzzzzzzzzz"
        '
        'edACodNum
        '
        Me.edACodNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.edACodNum.EditValue = "9999"
        Me.edACodNum.Location = New System.Drawing.Point(513, 31)
        Me.edACodNum.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edACodNum.Name = "edACodNum"
        Me.edACodNum.NTSDbField = ""
        Me.edACodNum.NTSFormat = "0"
        Me.edACodNum.NTSForzaVisZoom = False
        Me.edACodNum.NTSOldValue = "9999"
        Me.edACodNum.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edACodNum.Properties.Appearance.Options.UseBackColor = True
        Me.edACodNum.Properties.Appearance.Options.UseTextOptions = True
        Me.edACodNum.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edACodNum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edACodNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edACodNum.Size = New System.Drawing.Size(119, 22)
        Me.edACodNum.TabIndex = 19
        Me.edACodNum.TextDec = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.edACodNum.TextInt = 9999
        '
        'edDaCodAlf
        '
        Me.edDaCodAlf.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDaCodAlf.EditValue = ""
        Me.edDaCodAlf.Location = New System.Drawing.Point(220, 62)
        Me.edDaCodAlf.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edDaCodAlf.Name = "edDaCodAlf"
        Me.edDaCodAlf.NTSDbField = ""
        Me.edDaCodAlf.NTSForzaVisZoom = False
        Me.edDaCodAlf.NTSOldValue = ""
        Me.edDaCodAlf.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDaCodAlf.Properties.Appearance.Options.UseBackColor = True
        Me.edDaCodAlf.Properties.Appearance.Options.UseTextOptions = True
        Me.edDaCodAlf.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edDaCodAlf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDaCodAlf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDaCodAlf.Size = New System.Drawing.Size(187, 22)
        Me.edDaCodAlf.TabIndex = 19
        Me.edDaCodAlf.TextStr = ""
        '
        'edDaCodNum
        '
        Me.edDaCodNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDaCodNum.EditValue = "0"
        Me.edDaCodNum.Location = New System.Drawing.Point(220, 31)
        Me.edDaCodNum.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edDaCodNum.Name = "edDaCodNum"
        Me.edDaCodNum.NTSDbField = ""
        Me.edDaCodNum.NTSFormat = "0"
        Me.edDaCodNum.NTSForzaVisZoom = False
        Me.edDaCodNum.NTSOldValue = "0"
        Me.edDaCodNum.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDaCodNum.Properties.Appearance.Options.UseBackColor = True
        Me.edDaCodNum.Properties.Appearance.Options.UseTextOptions = True
        Me.edDaCodNum.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edDaCodNum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDaCodNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDaCodNum.Size = New System.Drawing.Size(119, 22)
        Me.edDaCodNum.TabIndex = 19
        Me.edDaCodNum.TextDec = New Decimal(New Integer() {0, 0, 0, 0})
        Me.edDaCodNum.TextInt = 0
        '
        'fmOpzioniStampa
        '
        Me.fmOpzioniStampa.AllowDrop = True
        Me.fmOpzioniStampa.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmOpzioniStampa.Appearance.Options.UseBackColor = True
        Me.fmOpzioniStampa.Controls.Add(Me.ckInviaFileSIAN)
        Me.fmOpzioniStampa.Controls.Add(Me.ckStampaVitigniObsoleti)
        Me.fmOpzioniStampa.Controls.Add(Me.ckStampaTuttiSaldi)
        Me.fmOpzioniStampa.Controls.Add(Me.ckStampaRiepilogoFinale)
        Me.fmOpzioniStampa.Controls.Add(Me.ckStampaMovimentiPeriodo)
        Me.fmOpzioniStampa.Controls.Add(Me.ckConsideraSaldiGiacenza)
        Me.fmOpzioniStampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmOpzioniStampa.Location = New System.Drawing.Point(7, 271)
        Me.fmOpzioniStampa.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmOpzioniStampa.Name = "fmOpzioniStampa"
        Me.fmOpzioniStampa.Size = New System.Drawing.Size(360, 223)
        Me.fmOpzioniStampa.TabIndex = 4
        Me.fmOpzioniStampa.Text = "Opzioni di stampa"
        '
        'ckStampaVitigniObsoleti
        '
        Me.ckStampaVitigniObsoleti.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckStampaVitigniObsoleti.Location = New System.Drawing.Point(8, 123)
        Me.ckStampaVitigniObsoleti.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ckStampaVitigniObsoleti.Name = "ckStampaVitigniObsoleti"
        Me.ckStampaVitigniObsoleti.NTSCheckValue = "S"
        Me.ckStampaVitigniObsoleti.NTSUnCheckValue = "N"
        Me.ckStampaVitigniObsoleti.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckStampaVitigniObsoleti.Properties.Appearance.Options.UseBackColor = True
        Me.ckStampaVitigniObsoleti.Properties.Caption = "Stampa vitigni obsoleti"
        Me.ckStampaVitigniObsoleti.Size = New System.Drawing.Size(356, 21)
        Me.ckStampaVitigniObsoleti.TabIndex = 3
        '
        'ckStampaTuttiSaldi
        '
        Me.ckStampaTuttiSaldi.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckStampaTuttiSaldi.Location = New System.Drawing.Point(8, 92)
        Me.ckStampaTuttiSaldi.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ckStampaTuttiSaldi.Name = "ckStampaTuttiSaldi"
        Me.ckStampaTuttiSaldi.NTSCheckValue = "S"
        Me.ckStampaTuttiSaldi.NTSUnCheckValue = "N"
        Me.ckStampaTuttiSaldi.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckStampaTuttiSaldi.Properties.Appearance.Options.UseBackColor = True
        Me.ckStampaTuttiSaldi.Properties.Caption = "Stampa tutti i saldi"
        Me.ckStampaTuttiSaldi.Size = New System.Drawing.Size(356, 21)
        Me.ckStampaTuttiSaldi.TabIndex = 3
        '
        'ckStampaRiepilogoFinale
        '
        Me.ckStampaRiepilogoFinale.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckStampaRiepilogoFinale.Location = New System.Drawing.Point(8, 62)
        Me.ckStampaRiepilogoFinale.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ckStampaRiepilogoFinale.Name = "ckStampaRiepilogoFinale"
        Me.ckStampaRiepilogoFinale.NTSCheckValue = "S"
        Me.ckStampaRiepilogoFinale.NTSUnCheckValue = "N"
        Me.ckStampaRiepilogoFinale.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckStampaRiepilogoFinale.Properties.Appearance.Options.UseBackColor = True
        Me.ckStampaRiepilogoFinale.Properties.Caption = "Stampa riepilogo finale"
        Me.ckStampaRiepilogoFinale.Size = New System.Drawing.Size(356, 21)
        Me.ckStampaRiepilogoFinale.TabIndex = 3
        '
        'ckStampaMovimentiPeriodo
        '
        Me.ckStampaMovimentiPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckStampaMovimentiPeriodo.Location = New System.Drawing.Point(8, 31)
        Me.ckStampaMovimentiPeriodo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ckStampaMovimentiPeriodo.Name = "ckStampaMovimentiPeriodo"
        Me.ckStampaMovimentiPeriodo.NTSCheckValue = "S"
        Me.ckStampaMovimentiPeriodo.NTSUnCheckValue = "N"
        Me.ckStampaMovimentiPeriodo.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckStampaMovimentiPeriodo.Properties.Appearance.Options.UseBackColor = True
        Me.ckStampaMovimentiPeriodo.Properties.Caption = "Stampa movimenti periodo"
        Me.ckStampaMovimentiPeriodo.Size = New System.Drawing.Size(356, 21)
        Me.ckStampaMovimentiPeriodo.TabIndex = 3
        '
        'ckConsideraSaldiGiacenza
        '
        Me.ckConsideraSaldiGiacenza.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckConsideraSaldiGiacenza.Location = New System.Drawing.Point(8, 154)
        Me.ckConsideraSaldiGiacenza.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ckConsideraSaldiGiacenza.Name = "ckConsideraSaldiGiacenza"
        Me.ckConsideraSaldiGiacenza.NTSCheckValue = "S"
        Me.ckConsideraSaldiGiacenza.NTSUnCheckValue = "N"
        Me.ckConsideraSaldiGiacenza.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckConsideraSaldiGiacenza.Properties.Appearance.Options.UseBackColor = True
        Me.ckConsideraSaldiGiacenza.Properties.Caption = "Considera saldi precedenti"
        Me.ckConsideraSaldiGiacenza.Size = New System.Drawing.Size(356, 21)
        Me.ckConsideraSaldiGiacenza.TabIndex = 3
        '
        'fmNoteRegistro
        '
        Me.fmNoteRegistro.AllowDrop = True
        Me.fmNoteRegistro.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmNoteRegistro.Appearance.Options.UseBackColor = True
        Me.fmNoteRegistro.Controls.Add(Me.optNoteRegistroC)
        Me.fmNoteRegistro.Controls.Add(Me.optNoteRegistroN)
        Me.fmNoteRegistro.Controls.Add(Me.optNoteRegistroR)
        Me.fmNoteRegistro.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmNoteRegistro.Location = New System.Drawing.Point(531, 271)
        Me.fmNoteRegistro.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmNoteRegistro.Name = "fmNoteRegistro"
        Me.fmNoteRegistro.Size = New System.Drawing.Size(227, 129)
        Me.fmNoteRegistro.TabIndex = 4
        Me.fmNoteRegistro.Text = "Note Registro"
        '
        'optNoteRegistroC
        '
        Me.optNoteRegistroC.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoteRegistroC.Location = New System.Drawing.Point(8, 62)
        Me.optNoteRegistroC.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optNoteRegistroC.Name = "optNoteRegistroC"
        Me.optNoteRegistroC.NTSCheckValue = "S"
        Me.optNoteRegistroC.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optNoteRegistroC.Properties.Appearance.Options.UseBackColor = True
        Me.optNoteRegistroC.Properties.Caption = "Solo causale"
        Me.optNoteRegistroC.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optNoteRegistroC.Size = New System.Drawing.Size(289, 21)
        Me.optNoteRegistroC.TabIndex = 0
        '
        'optNoteRegistroN
        '
        Me.optNoteRegistroN.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoteRegistroN.Location = New System.Drawing.Point(8, 92)
        Me.optNoteRegistroN.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optNoteRegistroN.Name = "optNoteRegistroN"
        Me.optNoteRegistroN.NTSCheckValue = "S"
        Me.optNoteRegistroN.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optNoteRegistroN.Properties.Appearance.Options.UseBackColor = True
        Me.optNoteRegistroN.Properties.Caption = "Nessuan nota"
        Me.optNoteRegistroN.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optNoteRegistroN.Size = New System.Drawing.Size(289, 21)
        Me.optNoteRegistroN.TabIndex = 0
        '
        'optNoteRegistroR
        '
        Me.optNoteRegistroR.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoteRegistroR.Location = New System.Drawing.Point(8, 31)
        Me.optNoteRegistroR.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.optNoteRegistroR.Name = "optNoteRegistroR"
        Me.optNoteRegistroR.NTSCheckValue = "S"
        Me.optNoteRegistroR.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.optNoteRegistroR.Properties.Appearance.Options.UseBackColor = True
        Me.optNoteRegistroR.Properties.Caption = "Causale e ragione sociale"
        Me.optNoteRegistroR.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.optNoteRegistroR.Size = New System.Drawing.Size(289, 21)
        Me.optNoteRegistroR.TabIndex = 0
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
        Me.fmDatiBollato.Location = New System.Drawing.Point(373, 406)
        Me.fmDatiBollato.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.fmDatiBollato.Name = "fmDatiBollato"
        Me.fmDatiBollato.Size = New System.Drawing.Size(384, 87)
        Me.fmDatiBollato.TabIndex = 8
        Me.fmDatiBollato.Text = "Estremi ultima stampa su bollato"
        '
        'lbDatreg
        '
        Me.lbDatreg.AutoSize = True
        Me.lbDatreg.BackColor = System.Drawing.Color.Transparent
        Me.lbDatreg.Location = New System.Drawing.Point(7, 55)
        Me.lbDatreg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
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
        Me.lbNumreg.Location = New System.Drawing.Point(197, 55)
        Me.lbNumreg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbNumreg.Name = "lbNumreg"
        Me.lbNumreg.NTSDbField = ""
        Me.lbNumreg.Size = New System.Drawing.Size(34, 17)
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
        Me.edNmultreg.Location = New System.Drawing.Point(237, 50)
        Me.edNmultreg.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.edNmultreg.Size = New System.Drawing.Size(116, 22)
        Me.edNmultreg.TabIndex = 3
        Me.edNmultreg.TextDec = New Decimal(New Integer() {0, 0, 0, 0})
        Me.edNmultreg.TextInt = 0
        '
        'edDtultreg
        '
        Me.edDtultreg.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDtultreg.EditValue = "01/01/1900"
        Me.edDtultreg.Enabled = False
        Me.edDtultreg.Location = New System.Drawing.Point(57, 50)
        Me.edDtultreg.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.edDtultreg.Name = "edDtultreg"
        Me.edDtultreg.NTSDbField = ""
        Me.edDtultreg.NTSForzaVisZoom = False
        Me.edDtultreg.NTSOldValue = "01/01/1900"
        Me.edDtultreg.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDtultreg.Properties.Appearance.Options.UseBackColor = True
        Me.edDtultreg.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDtultreg.Properties.MaxLength = 65536
        Me.edDtultreg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDtultreg.Size = New System.Drawing.Size(120, 22)
        Me.edDtultreg.TabIndex = 4
        Me.edDtultreg.TextData = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'ckInviaFileSIAN
        '
        Me.ckInviaFileSIAN.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckInviaFileSIAN.Location = New System.Drawing.Point(8, 183)
        Me.ckInviaFileSIAN.Margin = New System.Windows.Forms.Padding(4)
        Me.ckInviaFileSIAN.Name = "ckInviaFileSIAN"
        Me.ckInviaFileSIAN.NTSCheckValue = "S"
        Me.ckInviaFileSIAN.NTSUnCheckValue = "N"
        Me.ckInviaFileSIAN.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckInviaFileSIAN.Properties.Appearance.Options.UseBackColor = True
        Me.ckInviaFileSIAN.Properties.Caption = "Invia file SIAN"
        Me.ckInviaFileSIAN.Size = New System.Drawing.Size(356, 21)
        Me.ckInviaFileSIAN.TabIndex = 4
        '
        'FRM15RECS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.ClientSize = New System.Drawing.Size(764, 542)
        Me.Controls.Add(Me.pnMain)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "FRM15RECS"
        Me.Text = "STAMPA REGISTRO CARICO/SCARICO"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnMain.ResumeLayout(False)
        CType(Me.fmSelezione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmSelezione.ResumeLayout(False)
        Me.fmSelezione.PerformLayout()
        CType(Me.edCodrmaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edCodmaga.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatregini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDatregfin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmTipoStampa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmTipoStampa.ResumeLayout(False)
        Me.fmTipoStampa.PerformLayout()
        CType(Me.optTipoStampaD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optTipoStampaG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optTipoStampaP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmOrdinamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmOrdinamento.ResumeLayout(False)
        Me.fmOrdinamento.PerformLayout()
        CType(Me.optOrdinamentoA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optOrdinamentoN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edACodAlf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edACodNum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDaCodAlf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDaCodNum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmOpzioniStampa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmOpzioniStampa.ResumeLayout(False)
        Me.fmOpzioniStampa.PerformLayout()
        CType(Me.ckStampaVitigniObsoleti.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckStampaTuttiSaldi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckStampaRiepilogoFinale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckStampaMovimentiPeriodo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckConsideraSaldiGiacenza.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmNoteRegistro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmNoteRegistro.ResumeLayout(False)
        Me.fmNoteRegistro.PerformLayout()
        CType(Me.optNoteRegistroC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optNoteRegistroN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optNoteRegistroR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmDatiBollato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmDatiBollato.ResumeLayout(False)
        Me.fmDatiBollato.PerformLayout()
        CType(Me.edNmultreg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDtultreg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckInviaFileSIAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents NtsBarManager1 As NTSBarManager

    Public WithEvents tlbMain As NTSBar

    Public WithEvents tlbStrumenti As NTSBarSubItem

    Public WithEvents tlbImpostaStampante As NTSBarButtonItem
    Public WithEvents tlbRipristinaMovimenti As NTSBarButtonItem

    Public WithEvents tlbStampa As NTSBarButtonItem

    Public WithEvents tlbStampaVideo As NTSBarButtonItem

    Public WithEvents tlbGuida As NTSBarButtonItem

    Public WithEvents tlbEsci As NTSBarButtonItem

    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl

    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl

    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl

    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

    Public WithEvents pnMain As NTSPanel

    Public WithEvents fmSelezione As NTSGroupBox

    Public WithEvents edCodrmaf As NTSTextBoxNum

    Public WithEvents lbXx_codrmaf As NTSLabel

    Public WithEvents lbCodrmaf As NTSLabel

    Public WithEvents edCodmaga As NTSTextBoxNum

    Public WithEvents lbXx_codmaga As NTSLabel

    Public WithEvents lbCodmaga As NTSLabel

    Public WithEvents edDatregfin As NTSTextBoxData

    Public WithEvents edDatregini As NTSTextBoxData

    Public WithEvents lbDaData As NTSLabel

    Public WithEvents lbAData As NTSLabel

    Public WithEvents fmOrdinamento As NTSGroupBox

    Public WithEvents optOrdinamentoN As NTSRadioButton

    Public WithEvents optOrdinamentoA As NTSRadioButton

    Public WithEvents lbDaCodNum As NTSLabel

    Public WithEvents lbACodNum As NTSLabel

    Public WithEvents edDaCodNum As NTSTextBoxNum

    Public WithEvents edACodNum As NTSTextBoxNum

    Public WithEvents lbDaCodAlf As NTSLabel

    Public WithEvents lbACodAlf As NTSLabel

    Public WithEvents edDaCodAlf As NTSTextBoxStr

    Public WithEvents edACodAlf As NTSTextBoxStr

    Public WithEvents fmTipoStampa As NTSGroupBox

    Public WithEvents optTipoStampaP As NTSRadioButton

    Public WithEvents optTipoStampaD As NTSRadioButton

    Public WithEvents optTipoStampaG As NTSRadioButton

    Public WithEvents fmOpzioniStampa As NTSGroupBox

    Public WithEvents ckStampaMovimentiPeriodo As NTSCheckBox

    Public WithEvents ckStampaRiepilogoFinale As NTSCheckBox

    Public WithEvents ckStampaTuttiSaldi As NTSCheckBox

    Public WithEvents ckStampaVitigniObsoleti As NTSCheckBox

    Public WithEvents ckConsideraSaldiGiacenza As NTSCheckBox

    Public WithEvents fmNoteRegistro As NTSGroupBox

    Public WithEvents optNoteRegistroR As NTSRadioButton

    Public WithEvents optNoteRegistroC As NTSRadioButton

    Public WithEvents optNoteRegistroN As NTSRadioButton

    Public WithEvents fmDatiBollato As NTSGroupBox

    Public WithEvents edDtultreg As NTSTextBoxData

    Public WithEvents edNmultreg As NTSTextBoxNum

    Public WithEvents lbNumreg As NTSLabel

    Public WithEvents lbDatreg As NTSLabel
#End Region

End Class
