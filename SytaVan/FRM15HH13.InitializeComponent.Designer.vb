Partial Class FRM15HH13
    Inherits SytaVan.FRM__CHIL

    'NOTA: la procedura che segue è richiesta dal Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarle mediante l'editor del codice.
    Public Overridable Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM15HH13))
        Me.pnIE = New SytaVan.NTSPanel()
        Me.flpIE = New SytaVan.NTSFlowLayoutPanel()
        Me.fmParametri = New SytaVan.NTSGroupBox()
        Me.edDataElaborazione = New SytaVan.NTSTextBoxData()
        Me.lbDataElaborazione = New SytaVan.NTSLabel()
        Me.edNumeroFattura = New SytaVan.NTSTextBoxStr()
        Me.edNumeroDraft = New SytaVan.NTSTextBoxStr()
        Me.lbNumeroDraft = New SytaVan.NTSLabel()
        Me.edDataFattura = New SytaVan.NTSTextBoxData()
        Me.lbDataFattura = New SytaVan.NTSLabel()
        Me.lbNumeroFattura = New SytaVan.NTSLabel()
        Me.cbResponsabileTrasporto = New SytaVan.NTSComboBox()
        Me.lbResponsabileTrasporto = New SytaVan.NTSLabel()
        Me.edDurataTrasporto = New SytaVan.NTSTextBoxNum()
        Me.lbDurataTrasporto = New SytaVan.NTSLabel()
        Me.cbUMTrasporto = New SytaVan.NTSComboBox()
        Me.lbUMTrasporto = New SytaVan.NTSLabel()
        Me.cbTipoDestinazione = New SytaVan.NTSComboBox()
        Me.lbTipoDestinazione = New SytaVan.NTSLabel()
        Me.edProgressivoDaa = New SytaVan.NTSTextBoxNum()
        Me.lbProgressivoDaa = New SytaVan.NTSLabel()
        Me.edArcRiferimento = New SytaVan.NTSTextBoxStr()
        Me.lbArcRiferimento = New SytaVan.NTSLabel()
        Me.edImportoCauzione = New SytaVan.NTSTextBoxNum()
        Me.lbImportoCauzione = New SytaVan.NTSLabel()
        Me.ckCauzioneVariata = New SytaVan.NTSCheckBox()
        Me.fmSpedizione = New SytaVan.NTSGroupBox()
        Me.cmdRientroSede = New SytaVan.NTSButton()
        Me.cbDestinatarioLinguaDescrizioni = New SytaVan.NTSComboBox()
        Me.edDestinatarioCitta = New SytaVan.NTSTextBoxStr()
        Me.edDestinatarioCap = New SytaVan.NTSTextBoxStr()
        Me.edDestinatarioNumeroCivico = New SytaVan.NTSTextBoxStr()
        Me.edDestinatarioIndirizzo = New SytaVan.NTSTextBoxStr()
        Me.lbDestinatarioCitta = New SytaVan.NTSLabel()
        Me.lbDestinatarioNumeroCivico = New SytaVan.NTSLabel()
        Me.lbDestinatarioLinguaDescrizioni = New SytaVan.NTSLabel()
        Me.lbDestinatarioCap = New SytaVan.NTSLabel()
        Me.edDestinatarioCodiceIdentificativo = New SytaVan.NTSTextBoxStr()
        Me.lbDestinatarioIndirizzo = New SytaVan.NTSLabel()
        Me.edDestinatarioDenominazione = New SytaVan.NTSTextBoxStr()
        Me.lbDestinatarioDenominazione = New SytaVan.NTSLabel()
        Me.lbDestinatarioCodiceIdentificativo = New SytaVan.NTSLabel()
        Me.fmLuogoDestinazione = New SytaVan.NTSGroupBox()
        Me.edDestinazioneCodiceUfficio = New SytaVan.NTSTextBoxStr()
        Me.lbDestinazioneCodiceUfficio = New SytaVan.NTSLabel()
        Me.cbLuogoDestinazioneLinguaDescrizioni = New SytaVan.NTSComboBox()
        Me.edLuogoDestinazioneCitta = New SytaVan.NTSTextBoxStr()
        Me.edLuogoDestinazioneCap = New SytaVan.NTSTextBoxStr()
        Me.edLuogoDestinazioneNumeroCivico = New SytaVan.NTSTextBoxStr()
        Me.edLuogoDestinazioneIndirizzo = New SytaVan.NTSTextBoxStr()
        Me.lbLuogoDestinazioneCitta = New SytaVan.NTSLabel()
        Me.lbLuogoDestinazioneNumeroCivico = New SytaVan.NTSLabel()
        Me.lbLuogoDestinazioneLinguaDescrizioni = New SytaVan.NTSLabel()
        Me.lbLuogoDestinazioneCap = New SytaVan.NTSLabel()
        Me.edLuogoDestinazioneCodiceIdentificativo = New SytaVan.NTSTextBoxStr()
        Me.lbLuogoDestinazioneIndirizzo = New SytaVan.NTSLabel()
        Me.edLuogoDestinazioneDenominazione = New SytaVan.NTSTextBoxStr()
        Me.lbLuogoDestinazioneDenominazione = New SytaVan.NTSLabel()
        Me.lbLuogoDestinazioneCodiceIdentificativo = New SytaVan.NTSLabel()
        Me.fmTrasporto = New SytaVan.NTSGroupBox()
        Me.edTarga = New SytaVan.NTSTextBoxStr()
        Me.lbTarga = New SytaVan.NTSLabel()
        Me.cbMezzoTrasporto = New SytaVan.NTSComboBox()
        Me.lbMezzoTrasporto = New SytaVan.NTSLabel()
        Me.cbLinguaInformazioniTrasporto = New SytaVan.NTSComboBox()
        Me.cbModalitaTrasporto = New SytaVan.NTSComboBox()
        Me.lbModalitaTrasporto = New SytaVan.NTSLabel()
        Me.lbLinguaInformazioniTrasporto = New SytaVan.NTSLabel()
        Me.edTrasportoInformazioni = New SytaVan.NTSTextBoxStr()
        Me.lbTrasportoInformazioni = New SytaVan.NTSLabel()
        Me.fmTrasportatore = New SytaVan.NTSGroupBox()
        Me.edTrasportatoreCAP = New SytaVan.NTSTextBoxStr()
        Me.lbTrasportatoreCAP = New SytaVan.NTSLabel()
        Me.edTrasportatoreNumeroCivico = New SytaVan.NTSTextBoxStr()
        Me.lbTrasportatoreNumeroCivico = New SytaVan.NTSLabel()
        Me.cmdInvioReale = New SytaVan.NTSButton()
        Me.edTrasportatoreDenominazione = New SytaVan.NTSTextBoxStr()
        Me.edTrasportatorePIVA = New SytaVan.NTSTextBoxStr()
        Me.edTrasportatoreIndirizzo = New SytaVan.NTSTextBoxStr()
        Me.lbTrasportatoreIndirizzo = New SytaVan.NTSLabel()
        Me.lbTrasportatoreDenominazione = New SytaVan.NTSLabel()
        Me.cmdInvioProva = New SytaVan.NTSButton()
        Me.cbTrasportatoreLingua = New SytaVan.NTSComboBox()
        Me.lbTrasportatorePIVA = New SytaVan.NTSLabel()
        Me.lbTrasportatoreLingua = New SytaVan.NTSLabel()
        Me.edTrasportatoreCitta = New SytaVan.NTSTextBoxStr()
        Me.lbTrasportatoreCitta = New SytaVan.NTSLabel()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnIE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnIE.SuspendLayout()
        Me.flpIE.SuspendLayout()
        CType(Me.fmParametri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmParametri.SuspendLayout()
        CType(Me.edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edNumeroFattura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edNumeroDraft.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDataFattura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbResponsabileTrasporto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDurataTrasporto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbUMTrasporto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTipoDestinazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edProgressivoDaa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edArcRiferimento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edImportoCauzione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckCauzioneVariata.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmSpedizione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmSpedizione.SuspendLayout()
        CType(Me.cbDestinatarioLinguaDescrizioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDestinatarioCitta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDestinatarioCap.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDestinatarioNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDestinatarioIndirizzo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDestinatarioCodiceIdentificativo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDestinatarioDenominazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmLuogoDestinazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmLuogoDestinazione.SuspendLayout()
        CType(Me.edDestinazioneCodiceUfficio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbLuogoDestinazioneLinguaDescrizioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneCitta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneCap.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneIndirizzo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneCodiceIdentificativo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneDenominazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmTrasporto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmTrasporto.SuspendLayout()
        CType(Me.edTarga.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbMezzoTrasporto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbLinguaInformazioniTrasporto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbModalitaTrasporto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTrasportoInformazioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmTrasportatore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmTrasportatore.SuspendLayout()
        CType(Me.edTrasportatoreCAP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTrasportatoreNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTrasportatoreDenominazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTrasportatorePIVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTrasportatoreIndirizzo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTrasportatoreLingua.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edTrasportatoreCitta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnIE
        '
        Me.pnIE.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnIE.Controls.Add(Me.flpIE)
        Me.pnIE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnIE.Location = New System.Drawing.Point(0, 0)
        Me.pnIE.Name = "pnIE"
        Me.pnIE.Size = New System.Drawing.Size(1341, 511)
        '
        'flpIE
        '
        Me.flpIE.AllowDrop = True
        Me.flpIE.AutoScroll = True
        Me.flpIE.Controls.Add(Me.fmParametri)
        Me.flpIE.Controls.Add(Me.fmSpedizione)
        Me.flpIE.Controls.Add(Me.fmLuogoDestinazione)
        Me.flpIE.Controls.Add(Me.fmTrasporto)
        Me.flpIE.Controls.Add(Me.fmTrasportatore)
        Me.flpIE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpIE.Location = New System.Drawing.Point(0, 0)
        Me.flpIE.Name = "flpIE"
        Me.flpIE.Size = New System.Drawing.Size(1341, 511)
        Me.flpIE.TabIndex = 0
        '
        'fmParametri
        '
        Me.fmParametri.AllowDrop = True
        Me.fmParametri.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmParametri.Appearance.Options.UseBackColor = True
        Me.fmParametri.Controls.Add(Me.edDataElaborazione)
        Me.fmParametri.Controls.Add(Me.lbDataElaborazione)
        Me.fmParametri.Controls.Add(Me.edNumeroFattura)
        Me.fmParametri.Controls.Add(Me.edNumeroDraft)
        Me.fmParametri.Controls.Add(Me.lbNumeroDraft)
        Me.fmParametri.Controls.Add(Me.edDataFattura)
        Me.fmParametri.Controls.Add(Me.lbDataFattura)
        Me.fmParametri.Controls.Add(Me.lbNumeroFattura)
        Me.fmParametri.Controls.Add(Me.cbResponsabileTrasporto)
        Me.fmParametri.Controls.Add(Me.lbResponsabileTrasporto)
        Me.fmParametri.Controls.Add(Me.edDurataTrasporto)
        Me.fmParametri.Controls.Add(Me.lbDurataTrasporto)
        Me.fmParametri.Controls.Add(Me.cbUMTrasporto)
        Me.fmParametri.Controls.Add(Me.lbUMTrasporto)
        Me.fmParametri.Controls.Add(Me.cbTipoDestinazione)
        Me.fmParametri.Controls.Add(Me.lbTipoDestinazione)
        Me.fmParametri.Controls.Add(Me.edProgressivoDaa)
        Me.fmParametri.Controls.Add(Me.lbProgressivoDaa)
        Me.fmParametri.Controls.Add(Me.edArcRiferimento)
        Me.fmParametri.Controls.Add(Me.lbArcRiferimento)
        Me.fmParametri.Controls.Add(Me.edImportoCauzione)
        Me.fmParametri.Controls.Add(Me.lbImportoCauzione)
        Me.fmParametri.Controls.Add(Me.ckCauzioneVariata)
        Me.fmParametri.Location = New System.Drawing.Point(4, 4)
        Me.fmParametri.Margin = New System.Windows.Forms.Padding(4)
        Me.fmParametri.Name = "fmParametri"
        Me.fmParametri.Size = New System.Drawing.Size(688, 248)
        Me.fmParametri.Text = "TESTATA"
        Me.fmParametri.Tile = True
        Me.fmParametri.TileIndex = 0
        '
        'edDataElaborazione
        '
        Me.edDataElaborazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDataElaborazione.Location = New System.Drawing.Point(136, 24)
        Me.edDataElaborazione.Name = "edDataElaborazione"
        Me.edDataElaborazione.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDataElaborazione.Properties.Appearance.Options.UseBackColor = True
        Me.edDataElaborazione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDataElaborazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDataElaborazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDataElaborazione.Properties.MaxLength = 65536
        Me.edDataElaborazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDataElaborazione.Size = New System.Drawing.Size(100, 20)
        '
        'lbDataElaborazione
        '
        Me.lbDataElaborazione.BackColor = System.Drawing.Color.Transparent
        Me.lbDataElaborazione.Location = New System.Drawing.Point(4, 24)
        Me.lbDataElaborazione.Name = "lbDataElaborazione"
        Me.lbDataElaborazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDataElaborazione.Size = New System.Drawing.Size(128, 20)
        Me.lbDataElaborazione.Text = "Data elaborazione"
        Me.lbDataElaborazione.UseMnemonic = False
        '
        'edNumeroFattura
        '
        Me.edNumeroFattura.EditValue = ""
        Me.edNumeroFattura.Location = New System.Drawing.Point(136, 144)
        Me.edNumeroFattura.Name = "edNumeroFattura"
        Me.edNumeroFattura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edNumeroFattura.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edNumeroFattura.Properties.AutoHeight = False
        Me.edNumeroFattura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edNumeroFattura.Properties.MaxLength = 65536
        Me.edNumeroFattura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edNumeroFattura.Size = New System.Drawing.Size(188, 20)
        '
        'edNumeroDraft
        '
        Me.edNumeroDraft.EditValue = ""
        Me.edNumeroDraft.Location = New System.Drawing.Point(136, 168)
        Me.edNumeroDraft.Name = "edNumeroDraft"
        Me.edNumeroDraft.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edNumeroDraft.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edNumeroDraft.Properties.AutoHeight = False
        Me.edNumeroDraft.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edNumeroDraft.Properties.MaxLength = 65536
        Me.edNumeroDraft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edNumeroDraft.Size = New System.Drawing.Size(188, 20)
        '
        'lbNumeroDraft
        '
        Me.lbNumeroDraft.BackColor = System.Drawing.Color.Transparent
        Me.lbNumeroDraft.Location = New System.Drawing.Point(4, 168)
        Me.lbNumeroDraft.Name = "lbNumeroDraft"
        Me.lbNumeroDraft.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbNumeroDraft.Size = New System.Drawing.Size(128, 20)
        Me.lbNumeroDraft.Text = "Numero draft"
        Me.lbNumeroDraft.UseMnemonic = False
        '
        'edDataFattura
        '
        Me.edDataFattura.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDataFattura.Location = New System.Drawing.Point(584, 144)
        Me.edDataFattura.Name = "edDataFattura"
        Me.edDataFattura.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDataFattura.Properties.Appearance.Options.UseBackColor = True
        Me.edDataFattura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDataFattura.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDataFattura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDataFattura.Properties.MaxLength = 65536
        Me.edDataFattura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDataFattura.Size = New System.Drawing.Size(100, 20)
        '
        'lbDataFattura
        '
        Me.lbDataFattura.BackColor = System.Drawing.Color.Transparent
        Me.lbDataFattura.Location = New System.Drawing.Point(452, 144)
        Me.lbDataFattura.Name = "lbDataFattura"
        Me.lbDataFattura.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDataFattura.Size = New System.Drawing.Size(128, 20)
        Me.lbDataFattura.Text = "Data fattura"
        Me.lbDataFattura.UseMnemonic = False
        '
        'lbNumeroFattura
        '
        Me.lbNumeroFattura.BackColor = System.Drawing.Color.Transparent
        Me.lbNumeroFattura.Location = New System.Drawing.Point(4, 144)
        Me.lbNumeroFattura.Name = "lbNumeroFattura"
        Me.lbNumeroFattura.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbNumeroFattura.Size = New System.Drawing.Size(128, 20)
        Me.lbNumeroFattura.Text = "Numero fattura"
        Me.lbNumeroFattura.UseMnemonic = False
        '
        'cbResponsabileTrasporto
        '
        Me.cbResponsabileTrasporto.EditValue = "NtsComboBox2"
        Me.cbResponsabileTrasporto.Location = New System.Drawing.Point(136, 120)
        Me.cbResponsabileTrasporto.Name = "cbResponsabileTrasporto"
        Me.cbResponsabileTrasporto.Properties.AutoHeight = False
        Me.cbResponsabileTrasporto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbResponsabileTrasporto.Properties.DropDownRows = 30
        Me.cbResponsabileTrasporto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbResponsabileTrasporto.Size = New System.Drawing.Size(296, 20)
        '
        'lbResponsabileTrasporto
        '
        Me.lbResponsabileTrasporto.BackColor = System.Drawing.Color.Transparent
        Me.lbResponsabileTrasporto.Location = New System.Drawing.Point(4, 120)
        Me.lbResponsabileTrasporto.Name = "lbResponsabileTrasporto"
        Me.lbResponsabileTrasporto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbResponsabileTrasporto.Size = New System.Drawing.Size(128, 20)
        Me.lbResponsabileTrasporto.Text = "Respons. trasporto"
        Me.lbResponsabileTrasporto.UseMnemonic = False
        '
        'edDurataTrasporto
        '
        Me.edDurataTrasporto.EditValue = "0"
        Me.edDurataTrasporto.Location = New System.Drawing.Point(584, 96)
        Me.edDurataTrasporto.Name = "edDurataTrasporto"
        Me.edDurataTrasporto.Properties.Appearance.Options.UseTextOptions = True
        Me.edDurataTrasporto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edDurataTrasporto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDurataTrasporto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDurataTrasporto.Properties.AutoHeight = False
        Me.edDurataTrasporto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDurataTrasporto.Properties.MaxLength = 65536
        Me.edDurataTrasporto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDurataTrasporto.Size = New System.Drawing.Size(100, 20)
        '
        'lbDurataTrasporto
        '
        Me.lbDurataTrasporto.BackColor = System.Drawing.Color.Transparent
        Me.lbDurataTrasporto.Location = New System.Drawing.Point(452, 96)
        Me.lbDurataTrasporto.Name = "lbDurataTrasporto"
        Me.lbDurataTrasporto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDurataTrasporto.Size = New System.Drawing.Size(128, 20)
        Me.lbDurataTrasporto.Text = "Durata trasporto"
        Me.lbDurataTrasporto.UseMnemonic = False
        '
        'cbUMTrasporto
        '
        Me.cbUMTrasporto.EditValue = "NtsComboBox2"
        Me.cbUMTrasporto.Location = New System.Drawing.Point(136, 96)
        Me.cbUMTrasporto.Name = "cbUMTrasporto"
        Me.cbUMTrasporto.Properties.AutoHeight = False
        Me.cbUMTrasporto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbUMTrasporto.Properties.DropDownRows = 30
        Me.cbUMTrasporto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbUMTrasporto.Size = New System.Drawing.Size(296, 20)
        '
        'lbUMTrasporto
        '
        Me.lbUMTrasporto.BackColor = System.Drawing.Color.Transparent
        Me.lbUMTrasporto.Location = New System.Drawing.Point(4, 96)
        Me.lbUMTrasporto.Name = "lbUMTrasporto"
        Me.lbUMTrasporto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbUMTrasporto.Size = New System.Drawing.Size(128, 20)
        Me.lbUMTrasporto.Text = "UM trasporto"
        Me.lbUMTrasporto.UseMnemonic = False
        '
        'cbTipoDestinazione
        '
        Me.cbTipoDestinazione.EditValue = "NtsComboBox2"
        Me.cbTipoDestinazione.Location = New System.Drawing.Point(136, 72)
        Me.cbTipoDestinazione.Name = "cbTipoDestinazione"
        Me.cbTipoDestinazione.Properties.AutoHeight = False
        Me.cbTipoDestinazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipoDestinazione.Properties.DropDownRows = 30
        Me.cbTipoDestinazione.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipoDestinazione.Size = New System.Drawing.Size(548, 20)
        '
        'lbTipoDestinazione
        '
        Me.lbTipoDestinazione.BackColor = System.Drawing.Color.Transparent
        Me.lbTipoDestinazione.Location = New System.Drawing.Point(4, 72)
        Me.lbTipoDestinazione.Name = "lbTipoDestinazione"
        Me.lbTipoDestinazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTipoDestinazione.Size = New System.Drawing.Size(128, 20)
        Me.lbTipoDestinazione.Text = "Tipo destinazione"
        Me.lbTipoDestinazione.UseMnemonic = False
        '
        'edProgressivoDaa
        '
        Me.edProgressivoDaa.EditValue = "0"
        Me.edProgressivoDaa.Location = New System.Drawing.Point(584, 48)
        Me.edProgressivoDaa.Name = "edProgressivoDaa"
        Me.edProgressivoDaa.Properties.Appearance.Options.UseTextOptions = True
        Me.edProgressivoDaa.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edProgressivoDaa.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edProgressivoDaa.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edProgressivoDaa.Properties.AutoHeight = False
        Me.edProgressivoDaa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edProgressivoDaa.Properties.MaxLength = 65536
        Me.edProgressivoDaa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edProgressivoDaa.Size = New System.Drawing.Size(100, 20)
        '
        'lbProgressivoDaa
        '
        Me.lbProgressivoDaa.BackColor = System.Drawing.Color.Transparent
        Me.lbProgressivoDaa.Location = New System.Drawing.Point(452, 48)
        Me.lbProgressivoDaa.Name = "lbProgressivoDaa"
        Me.lbProgressivoDaa.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbProgressivoDaa.Size = New System.Drawing.Size(128, 20)
        Me.lbProgressivoDaa.Text = "Progressivo DAA"
        Me.lbProgressivoDaa.UseMnemonic = False
        '
        'edArcRiferimento
        '
        Me.edArcRiferimento.EditValue = ""
        Me.edArcRiferimento.Location = New System.Drawing.Point(136, 48)
        Me.edArcRiferimento.Name = "edArcRiferimento"
        Me.edArcRiferimento.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edArcRiferimento.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edArcRiferimento.Properties.AutoHeight = False
        Me.edArcRiferimento.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edArcRiferimento.Properties.MaxLength = 65536
        Me.edArcRiferimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edArcRiferimento.Size = New System.Drawing.Size(188, 20)
        '
        'lbArcRiferimento
        '
        Me.lbArcRiferimento.BackColor = System.Drawing.Color.Transparent
        Me.lbArcRiferimento.Location = New System.Drawing.Point(4, 48)
        Me.lbArcRiferimento.Name = "lbArcRiferimento"
        Me.lbArcRiferimento.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbArcRiferimento.Size = New System.Drawing.Size(128, 20)
        Me.lbArcRiferimento.Text = "ARC di riferimento"
        Me.lbArcRiferimento.UseMnemonic = False
        '
        'edImportoCauzione
        '
        Me.edImportoCauzione.EditValue = "0"
        Me.edImportoCauzione.Location = New System.Drawing.Point(584, 192)
        Me.edImportoCauzione.Name = "edImportoCauzione"
        Me.edImportoCauzione.Properties.Appearance.Options.UseTextOptions = True
        Me.edImportoCauzione.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edImportoCauzione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edImportoCauzione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edImportoCauzione.Properties.AutoHeight = False
        Me.edImportoCauzione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edImportoCauzione.Properties.MaxLength = 65536
        Me.edImportoCauzione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edImportoCauzione.Size = New System.Drawing.Size(100, 20)
        '
        'lbImportoCauzione
        '
        Me.lbImportoCauzione.BackColor = System.Drawing.Color.Transparent
        Me.lbImportoCauzione.Location = New System.Drawing.Point(452, 192)
        Me.lbImportoCauzione.Name = "lbImportoCauzione"
        Me.lbImportoCauzione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbImportoCauzione.Size = New System.Drawing.Size(128, 20)
        Me.lbImportoCauzione.Text = "Importo cauzione"
        Me.lbImportoCauzione.UseMnemonic = False
        '
        'ckCauzioneVariata
        '
        Me.ckCauzioneVariata.Location = New System.Drawing.Point(4, 192)
        Me.ckCauzioneVariata.Name = "ckCauzioneVariata"
        Me.ckCauzioneVariata.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckCauzioneVariata.Properties.Appearance.Options.UseBackColor = True
        Me.ckCauzioneVariata.Properties.Appearance.Options.UseTextOptions = True
        Me.ckCauzioneVariata.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.ckCauzioneVariata.Properties.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ckCauzioneVariata.Properties.AutoHeight = False
        Me.ckCauzioneVariata.Properties.Caption = "Cauzione variata"
        Me.ckCauzioneVariata.Properties.CheckStyle = CType(16, DevExpress.XtraEditors.Controls.CheckStyles)
        Me.ckCauzioneVariata.Properties.ImageOptions.ImageChecked = CType(resources.GetObject("ckCauzioneVariata.Properties.ImageOptions.ImageChecked"), System.Drawing.Image)
        Me.ckCauzioneVariata.Properties.ImageOptions.ImageUnchecked = CType(resources.GetObject("ckCauzioneVariata.Properties.ImageOptions.ImageUnchecked"), System.Drawing.Image)
        Me.ckCauzioneVariata.Size = New System.Drawing.Size(232, 20)
        '
        'fmSpedizione
        '
        Me.fmSpedizione.AllowDrop = True
        Me.fmSpedizione.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmSpedizione.Appearance.Options.UseBackColor = True
        Me.fmSpedizione.Controls.Add(Me.cmdRientroSede)
        Me.fmSpedizione.Controls.Add(Me.cbDestinatarioLinguaDescrizioni)
        Me.fmSpedizione.Controls.Add(Me.edDestinatarioCitta)
        Me.fmSpedizione.Controls.Add(Me.edDestinatarioCap)
        Me.fmSpedizione.Controls.Add(Me.edDestinatarioNumeroCivico)
        Me.fmSpedizione.Controls.Add(Me.edDestinatarioIndirizzo)
        Me.fmSpedizione.Controls.Add(Me.lbDestinatarioCitta)
        Me.fmSpedizione.Controls.Add(Me.lbDestinatarioNumeroCivico)
        Me.fmSpedizione.Controls.Add(Me.lbDestinatarioLinguaDescrizioni)
        Me.fmSpedizione.Controls.Add(Me.lbDestinatarioCap)
        Me.fmSpedizione.Controls.Add(Me.edDestinatarioCodiceIdentificativo)
        Me.fmSpedizione.Controls.Add(Me.lbDestinatarioIndirizzo)
        Me.fmSpedizione.Controls.Add(Me.edDestinatarioDenominazione)
        Me.fmSpedizione.Controls.Add(Me.lbDestinatarioDenominazione)
        Me.fmSpedizione.Controls.Add(Me.lbDestinatarioCodiceIdentificativo)
        Me.fmSpedizione.Location = New System.Drawing.Point(4, 260)
        Me.fmSpedizione.Margin = New System.Windows.Forms.Padding(4)
        Me.fmSpedizione.Name = "fmSpedizione"
        Me.fmSpedizione.Size = New System.Drawing.Size(688, 248)
        Me.fmSpedizione.Text = "DESTINATARIO DELLA MERCE"
        Me.fmSpedizione.Tile = True
        Me.fmSpedizione.TileIndex = 1
        '
        'cmdRientroSede
        '
        Me.cmdRientroSede.Location = New System.Drawing.Point(584, 200)
        Me.cmdRientroSede.Name = "cmdRientroSede"
        Me.cmdRientroSede.Size = New System.Drawing.Size(96, 40)
        Me.cmdRientroSede.Text = "Rientro in sede"
        '
        'cbDestinatarioLinguaDescrizioni
        '
        Me.cbDestinatarioLinguaDescrizioni.EditValue = "NtsComboBox2"
        Me.cbDestinatarioLinguaDescrizioni.Location = New System.Drawing.Point(136, 120)
        Me.cbDestinatarioLinguaDescrizioni.Name = "cbDestinatarioLinguaDescrizioni"
        Me.cbDestinatarioLinguaDescrizioni.Properties.AutoHeight = False
        Me.cbDestinatarioLinguaDescrizioni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbDestinatarioLinguaDescrizioni.Properties.DropDownRows = 30
        Me.cbDestinatarioLinguaDescrizioni.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbDestinatarioLinguaDescrizioni.Size = New System.Drawing.Size(256, 20)
        '
        'edDestinatarioCitta
        '
        Me.edDestinatarioCitta.EditValue = ""
        Me.edDestinatarioCitta.Location = New System.Drawing.Point(328, 96)
        Me.edDestinatarioCitta.Name = "edDestinatarioCitta"
        Me.edDestinatarioCitta.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDestinatarioCitta.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDestinatarioCitta.Properties.AutoHeight = False
        Me.edDestinatarioCitta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDestinatarioCitta.Properties.MaxLength = 65536
        Me.edDestinatarioCitta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDestinatarioCitta.Size = New System.Drawing.Size(356, 20)
        '
        'edDestinatarioCap
        '
        Me.edDestinatarioCap.EditValue = ""
        Me.edDestinatarioCap.Location = New System.Drawing.Point(136, 96)
        Me.edDestinatarioCap.Name = "edDestinatarioCap"
        Me.edDestinatarioCap.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDestinatarioCap.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDestinatarioCap.Properties.AutoHeight = False
        Me.edDestinatarioCap.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDestinatarioCap.Properties.MaxLength = 65536
        Me.edDestinatarioCap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDestinatarioCap.Size = New System.Drawing.Size(92, 20)
        '
        'edDestinatarioNumeroCivico
        '
        Me.edDestinatarioNumeroCivico.EditValue = ""
        Me.edDestinatarioNumeroCivico.Location = New System.Drawing.Point(588, 72)
        Me.edDestinatarioNumeroCivico.Name = "edDestinatarioNumeroCivico"
        Me.edDestinatarioNumeroCivico.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDestinatarioNumeroCivico.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDestinatarioNumeroCivico.Properties.AutoHeight = False
        Me.edDestinatarioNumeroCivico.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDestinatarioNumeroCivico.Properties.MaxLength = 65536
        Me.edDestinatarioNumeroCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDestinatarioNumeroCivico.Size = New System.Drawing.Size(96, 20)
        '
        'edDestinatarioIndirizzo
        '
        Me.edDestinatarioIndirizzo.EditValue = ""
        Me.edDestinatarioIndirizzo.Location = New System.Drawing.Point(136, 72)
        Me.edDestinatarioIndirizzo.Name = "edDestinatarioIndirizzo"
        Me.edDestinatarioIndirizzo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDestinatarioIndirizzo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDestinatarioIndirizzo.Properties.AutoHeight = False
        Me.edDestinatarioIndirizzo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDestinatarioIndirizzo.Properties.MaxLength = 65536
        Me.edDestinatarioIndirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDestinatarioIndirizzo.Size = New System.Drawing.Size(348, 20)
        '
        'lbDestinatarioCitta
        '
        Me.lbDestinatarioCitta.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioCitta.Location = New System.Drawing.Point(252, 96)
        Me.lbDestinatarioCitta.Name = "lbDestinatarioCitta"
        Me.lbDestinatarioCitta.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinatarioCitta.Size = New System.Drawing.Size(72, 20)
        Me.lbDestinatarioCitta.Text = "Città"
        Me.lbDestinatarioCitta.UseMnemonic = False
        '
        'lbDestinatarioNumeroCivico
        '
        Me.lbDestinatarioNumeroCivico.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioNumeroCivico.Location = New System.Drawing.Point(492, 72)
        Me.lbDestinatarioNumeroCivico.Name = "lbDestinatarioNumeroCivico"
        Me.lbDestinatarioNumeroCivico.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinatarioNumeroCivico.Size = New System.Drawing.Size(92, 20)
        Me.lbDestinatarioNumeroCivico.Text = "Numero civico"
        Me.lbDestinatarioNumeroCivico.UseMnemonic = False
        '
        'lbDestinatarioLinguaDescrizioni
        '
        Me.lbDestinatarioLinguaDescrizioni.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioLinguaDescrizioni.Location = New System.Drawing.Point(4, 120)
        Me.lbDestinatarioLinguaDescrizioni.Name = "lbDestinatarioLinguaDescrizioni"
        Me.lbDestinatarioLinguaDescrizioni.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinatarioLinguaDescrizioni.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioLinguaDescrizioni.Text = "Lingua descrizioni"
        Me.lbDestinatarioLinguaDescrizioni.UseMnemonic = False
        '
        'lbDestinatarioCap
        '
        Me.lbDestinatarioCap.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioCap.Location = New System.Drawing.Point(4, 96)
        Me.lbDestinatarioCap.Name = "lbDestinatarioCap"
        Me.lbDestinatarioCap.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinatarioCap.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioCap.Text = "CAP"
        Me.lbDestinatarioCap.UseMnemonic = False
        '
        'edDestinatarioCodiceIdentificativo
        '
        Me.edDestinatarioCodiceIdentificativo.EditValue = ""
        Me.edDestinatarioCodiceIdentificativo.Location = New System.Drawing.Point(136, 24)
        Me.edDestinatarioCodiceIdentificativo.Name = "edDestinatarioCodiceIdentificativo"
        Me.edDestinatarioCodiceIdentificativo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDestinatarioCodiceIdentificativo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDestinatarioCodiceIdentificativo.Properties.AutoHeight = False
        Me.edDestinatarioCodiceIdentificativo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDestinatarioCodiceIdentificativo.Properties.MaxLength = 65536
        Me.edDestinatarioCodiceIdentificativo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDestinatarioCodiceIdentificativo.Size = New System.Drawing.Size(188, 20)
        '
        'lbDestinatarioIndirizzo
        '
        Me.lbDestinatarioIndirizzo.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioIndirizzo.Location = New System.Drawing.Point(4, 72)
        Me.lbDestinatarioIndirizzo.Name = "lbDestinatarioIndirizzo"
        Me.lbDestinatarioIndirizzo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinatarioIndirizzo.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioIndirizzo.Text = "Indirizzo"
        Me.lbDestinatarioIndirizzo.UseMnemonic = False
        '
        'edDestinatarioDenominazione
        '
        Me.edDestinatarioDenominazione.EditValue = ""
        Me.edDestinatarioDenominazione.Location = New System.Drawing.Point(136, 48)
        Me.edDestinatarioDenominazione.Name = "edDestinatarioDenominazione"
        Me.edDestinatarioDenominazione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDestinatarioDenominazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDestinatarioDenominazione.Properties.AutoHeight = False
        Me.edDestinatarioDenominazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDestinatarioDenominazione.Properties.MaxLength = 65536
        Me.edDestinatarioDenominazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDestinatarioDenominazione.Size = New System.Drawing.Size(548, 20)
        '
        'lbDestinatarioDenominazione
        '
        Me.lbDestinatarioDenominazione.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioDenominazione.Location = New System.Drawing.Point(4, 48)
        Me.lbDestinatarioDenominazione.Name = "lbDestinatarioDenominazione"
        Me.lbDestinatarioDenominazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinatarioDenominazione.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioDenominazione.Text = "Denominazione"
        Me.lbDestinatarioDenominazione.UseMnemonic = False
        '
        'lbDestinatarioCodiceIdentificativo
        '
        Me.lbDestinatarioCodiceIdentificativo.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioCodiceIdentificativo.Location = New System.Drawing.Point(4, 24)
        Me.lbDestinatarioCodiceIdentificativo.Name = "lbDestinatarioCodiceIdentificativo"
        Me.lbDestinatarioCodiceIdentificativo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinatarioCodiceIdentificativo.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioCodiceIdentificativo.Text = "Codice identificativo"
        Me.lbDestinatarioCodiceIdentificativo.UseMnemonic = False
        '
        'fmLuogoDestinazione
        '
        Me.fmLuogoDestinazione.AllowDrop = True
        Me.fmLuogoDestinazione.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmLuogoDestinazione.Appearance.Options.UseBackColor = True
        Me.fmLuogoDestinazione.Controls.Add(Me.edDestinazioneCodiceUfficio)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbDestinazioneCodiceUfficio)
        Me.fmLuogoDestinazione.Controls.Add(Me.cbLuogoDestinazioneLinguaDescrizioni)
        Me.fmLuogoDestinazione.Controls.Add(Me.edLuogoDestinazioneCitta)
        Me.fmLuogoDestinazione.Controls.Add(Me.edLuogoDestinazioneCap)
        Me.fmLuogoDestinazione.Controls.Add(Me.edLuogoDestinazioneNumeroCivico)
        Me.fmLuogoDestinazione.Controls.Add(Me.edLuogoDestinazioneIndirizzo)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbLuogoDestinazioneCitta)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbLuogoDestinazioneNumeroCivico)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbLuogoDestinazioneLinguaDescrizioni)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbLuogoDestinazioneCap)
        Me.fmLuogoDestinazione.Controls.Add(Me.edLuogoDestinazioneCodiceIdentificativo)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbLuogoDestinazioneIndirizzo)
        Me.fmLuogoDestinazione.Controls.Add(Me.edLuogoDestinazioneDenominazione)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbLuogoDestinazioneDenominazione)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbLuogoDestinazioneCodiceIdentificativo)
        Me.fmLuogoDestinazione.Location = New System.Drawing.Point(4, 516)
        Me.fmLuogoDestinazione.Margin = New System.Windows.Forms.Padding(4)
        Me.fmLuogoDestinazione.Name = "fmLuogoDestinazione"
        Me.fmLuogoDestinazione.Size = New System.Drawing.Size(688, 248)
        Me.fmLuogoDestinazione.Text = "LUOGO DI DESTINAZIONE (CONSEGNA)"
        Me.fmLuogoDestinazione.Tile = True
        Me.fmLuogoDestinazione.TileIndex = 2
        '
        'edDestinazioneCodiceUfficio
        '
        Me.edDestinazioneCodiceUfficio.EditValue = ""
        Me.edDestinazioneCodiceUfficio.Location = New System.Drawing.Point(136, 144)
        Me.edDestinazioneCodiceUfficio.Name = "edDestinazioneCodiceUfficio"
        Me.edDestinazioneCodiceUfficio.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDestinazioneCodiceUfficio.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDestinazioneCodiceUfficio.Properties.AutoHeight = False
        Me.edDestinazioneCodiceUfficio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDestinazioneCodiceUfficio.Properties.MaxLength = 65536
        Me.edDestinazioneCodiceUfficio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDestinazioneCodiceUfficio.Size = New System.Drawing.Size(92, 20)
        '
        'lbDestinazioneCodiceUfficio
        '
        Me.lbDestinazioneCodiceUfficio.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinazioneCodiceUfficio.Location = New System.Drawing.Point(4, 144)
        Me.lbDestinazioneCodiceUfficio.Name = "lbDestinazioneCodiceUfficio"
        Me.lbDestinazioneCodiceUfficio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbDestinazioneCodiceUfficio.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinazioneCodiceUfficio.Text = "Cod. ufficio destinaz."
        Me.lbDestinazioneCodiceUfficio.UseMnemonic = False
        '
        'cbLuogoDestinazioneLinguaDescrizioni
        '
        Me.cbLuogoDestinazioneLinguaDescrizioni.EditValue = "NtsComboBox2"
        Me.cbLuogoDestinazioneLinguaDescrizioni.Location = New System.Drawing.Point(136, 120)
        Me.cbLuogoDestinazioneLinguaDescrizioni.Name = "cbLuogoDestinazioneLinguaDescrizioni"
        Me.cbLuogoDestinazioneLinguaDescrizioni.Properties.AutoHeight = False
        Me.cbLuogoDestinazioneLinguaDescrizioni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbLuogoDestinazioneLinguaDescrizioni.Properties.DropDownRows = 30
        Me.cbLuogoDestinazioneLinguaDescrizioni.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbLuogoDestinazioneLinguaDescrizioni.Size = New System.Drawing.Size(256, 20)
        '
        'edLuogoDestinazioneCitta
        '
        Me.edLuogoDestinazioneCitta.EditValue = ""
        Me.edLuogoDestinazioneCitta.Location = New System.Drawing.Point(328, 96)
        Me.edLuogoDestinazioneCitta.Name = "edLuogoDestinazioneCitta"
        Me.edLuogoDestinazioneCitta.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edLuogoDestinazioneCitta.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edLuogoDestinazioneCitta.Properties.AutoHeight = False
        Me.edLuogoDestinazioneCitta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edLuogoDestinazioneCitta.Properties.MaxLength = 65536
        Me.edLuogoDestinazioneCitta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edLuogoDestinazioneCitta.Size = New System.Drawing.Size(356, 20)
        '
        'edLuogoDestinazioneCap
        '
        Me.edLuogoDestinazioneCap.EditValue = ""
        Me.edLuogoDestinazioneCap.Location = New System.Drawing.Point(136, 96)
        Me.edLuogoDestinazioneCap.Name = "edLuogoDestinazioneCap"
        Me.edLuogoDestinazioneCap.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edLuogoDestinazioneCap.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edLuogoDestinazioneCap.Properties.AutoHeight = False
        Me.edLuogoDestinazioneCap.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edLuogoDestinazioneCap.Properties.MaxLength = 65536
        Me.edLuogoDestinazioneCap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edLuogoDestinazioneCap.Size = New System.Drawing.Size(92, 20)
        '
        'edLuogoDestinazioneNumeroCivico
        '
        Me.edLuogoDestinazioneNumeroCivico.EditValue = ""
        Me.edLuogoDestinazioneNumeroCivico.Location = New System.Drawing.Point(588, 72)
        Me.edLuogoDestinazioneNumeroCivico.Name = "edLuogoDestinazioneNumeroCivico"
        Me.edLuogoDestinazioneNumeroCivico.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edLuogoDestinazioneNumeroCivico.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edLuogoDestinazioneNumeroCivico.Properties.AutoHeight = False
        Me.edLuogoDestinazioneNumeroCivico.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edLuogoDestinazioneNumeroCivico.Properties.MaxLength = 65536
        Me.edLuogoDestinazioneNumeroCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edLuogoDestinazioneNumeroCivico.Size = New System.Drawing.Size(96, 20)
        '
        'edLuogoDestinazioneIndirizzo
        '
        Me.edLuogoDestinazioneIndirizzo.EditValue = ""
        Me.edLuogoDestinazioneIndirizzo.Location = New System.Drawing.Point(136, 72)
        Me.edLuogoDestinazioneIndirizzo.Name = "edLuogoDestinazioneIndirizzo"
        Me.edLuogoDestinazioneIndirizzo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edLuogoDestinazioneIndirizzo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edLuogoDestinazioneIndirizzo.Properties.AutoHeight = False
        Me.edLuogoDestinazioneIndirizzo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edLuogoDestinazioneIndirizzo.Properties.MaxLength = 65536
        Me.edLuogoDestinazioneIndirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edLuogoDestinazioneIndirizzo.Size = New System.Drawing.Size(348, 20)
        '
        'lbLuogoDestinazioneCitta
        '
        Me.lbLuogoDestinazioneCitta.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneCitta.Location = New System.Drawing.Point(252, 96)
        Me.lbLuogoDestinazioneCitta.Name = "lbLuogoDestinazioneCitta"
        Me.lbLuogoDestinazioneCitta.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLuogoDestinazioneCitta.Size = New System.Drawing.Size(72, 20)
        Me.lbLuogoDestinazioneCitta.Text = "Città"
        Me.lbLuogoDestinazioneCitta.UseMnemonic = False
        '
        'lbLuogoDestinazioneNumeroCivico
        '
        Me.lbLuogoDestinazioneNumeroCivico.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneNumeroCivico.Location = New System.Drawing.Point(492, 72)
        Me.lbLuogoDestinazioneNumeroCivico.Name = "lbLuogoDestinazioneNumeroCivico"
        Me.lbLuogoDestinazioneNumeroCivico.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLuogoDestinazioneNumeroCivico.Size = New System.Drawing.Size(92, 20)
        Me.lbLuogoDestinazioneNumeroCivico.Text = "Numero civico"
        Me.lbLuogoDestinazioneNumeroCivico.UseMnemonic = False
        '
        'lbLuogoDestinazioneLinguaDescrizioni
        '
        Me.lbLuogoDestinazioneLinguaDescrizioni.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneLinguaDescrizioni.Location = New System.Drawing.Point(4, 120)
        Me.lbLuogoDestinazioneLinguaDescrizioni.Name = "lbLuogoDestinazioneLinguaDescrizioni"
        Me.lbLuogoDestinazioneLinguaDescrizioni.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLuogoDestinazioneLinguaDescrizioni.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneLinguaDescrizioni.Text = "Lingua descrizioni"
        Me.lbLuogoDestinazioneLinguaDescrizioni.UseMnemonic = False
        '
        'lbLuogoDestinazioneCap
        '
        Me.lbLuogoDestinazioneCap.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneCap.Location = New System.Drawing.Point(4, 96)
        Me.lbLuogoDestinazioneCap.Name = "lbLuogoDestinazioneCap"
        Me.lbLuogoDestinazioneCap.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLuogoDestinazioneCap.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneCap.Text = "CAP"
        Me.lbLuogoDestinazioneCap.UseMnemonic = False
        '
        'edLuogoDestinazioneCodiceIdentificativo
        '
        Me.edLuogoDestinazioneCodiceIdentificativo.EditValue = ""
        Me.edLuogoDestinazioneCodiceIdentificativo.Location = New System.Drawing.Point(136, 24)
        Me.edLuogoDestinazioneCodiceIdentificativo.Name = "edLuogoDestinazioneCodiceIdentificativo"
        Me.edLuogoDestinazioneCodiceIdentificativo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edLuogoDestinazioneCodiceIdentificativo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edLuogoDestinazioneCodiceIdentificativo.Properties.AutoHeight = False
        Me.edLuogoDestinazioneCodiceIdentificativo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edLuogoDestinazioneCodiceIdentificativo.Properties.MaxLength = 65536
        Me.edLuogoDestinazioneCodiceIdentificativo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edLuogoDestinazioneCodiceIdentificativo.Size = New System.Drawing.Size(188, 20)
        '
        'lbLuogoDestinazioneIndirizzo
        '
        Me.lbLuogoDestinazioneIndirizzo.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneIndirizzo.Location = New System.Drawing.Point(4, 72)
        Me.lbLuogoDestinazioneIndirizzo.Name = "lbLuogoDestinazioneIndirizzo"
        Me.lbLuogoDestinazioneIndirizzo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLuogoDestinazioneIndirizzo.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneIndirizzo.Text = "Indirizzo"
        Me.lbLuogoDestinazioneIndirizzo.UseMnemonic = False
        '
        'edLuogoDestinazioneDenominazione
        '
        Me.edLuogoDestinazioneDenominazione.EditValue = ""
        Me.edLuogoDestinazioneDenominazione.Location = New System.Drawing.Point(136, 48)
        Me.edLuogoDestinazioneDenominazione.Name = "edLuogoDestinazioneDenominazione"
        Me.edLuogoDestinazioneDenominazione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edLuogoDestinazioneDenominazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edLuogoDestinazioneDenominazione.Properties.AutoHeight = False
        Me.edLuogoDestinazioneDenominazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edLuogoDestinazioneDenominazione.Properties.MaxLength = 65536
        Me.edLuogoDestinazioneDenominazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edLuogoDestinazioneDenominazione.Size = New System.Drawing.Size(548, 20)
        '
        'lbLuogoDestinazioneDenominazione
        '
        Me.lbLuogoDestinazioneDenominazione.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneDenominazione.Location = New System.Drawing.Point(4, 48)
        Me.lbLuogoDestinazioneDenominazione.Name = "lbLuogoDestinazioneDenominazione"
        Me.lbLuogoDestinazioneDenominazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLuogoDestinazioneDenominazione.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneDenominazione.Text = "Denominazione"
        Me.lbLuogoDestinazioneDenominazione.UseMnemonic = False
        '
        'lbLuogoDestinazioneCodiceIdentificativo
        '
        Me.lbLuogoDestinazioneCodiceIdentificativo.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneCodiceIdentificativo.Location = New System.Drawing.Point(4, 24)
        Me.lbLuogoDestinazioneCodiceIdentificativo.Name = "lbLuogoDestinazioneCodiceIdentificativo"
        Me.lbLuogoDestinazioneCodiceIdentificativo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLuogoDestinazioneCodiceIdentificativo.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneCodiceIdentificativo.Text = "Codice identificativo"
        Me.lbLuogoDestinazioneCodiceIdentificativo.UseMnemonic = False
        '
        'fmTrasporto
        '
        Me.fmTrasporto.AllowDrop = True
        Me.fmTrasporto.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmTrasporto.Appearance.Options.UseBackColor = True
        Me.fmTrasporto.Controls.Add(Me.edTarga)
        Me.fmTrasporto.Controls.Add(Me.lbTarga)
        Me.fmTrasporto.Controls.Add(Me.cbMezzoTrasporto)
        Me.fmTrasporto.Controls.Add(Me.lbMezzoTrasporto)
        Me.fmTrasporto.Controls.Add(Me.cbLinguaInformazioniTrasporto)
        Me.fmTrasporto.Controls.Add(Me.cbModalitaTrasporto)
        Me.fmTrasporto.Controls.Add(Me.lbModalitaTrasporto)
        Me.fmTrasporto.Controls.Add(Me.lbLinguaInformazioniTrasporto)
        Me.fmTrasporto.Controls.Add(Me.edTrasportoInformazioni)
        Me.fmTrasporto.Controls.Add(Me.lbTrasportoInformazioni)
        Me.fmTrasporto.Location = New System.Drawing.Point(4, 772)
        Me.fmTrasporto.Margin = New System.Windows.Forms.Padding(4)
        Me.fmTrasporto.Name = "fmTrasporto"
        Me.fmTrasporto.Size = New System.Drawing.Size(688, 248)
        Me.fmTrasporto.Text = "TRASPORTO"
        Me.fmTrasporto.Tile = True
        Me.fmTrasporto.TileIndex = 3
        '
        'edTarga
        '
        Me.edTarga.EditValue = ""
        Me.edTarga.Location = New System.Drawing.Point(136, 72)
        Me.edTarga.Name = "edTarga"
        Me.edTarga.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTarga.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTarga.Properties.AutoHeight = False
        Me.edTarga.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTarga.Properties.MaxLength = 65536
        Me.edTarga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTarga.Size = New System.Drawing.Size(188, 20)
        '
        'lbTarga
        '
        Me.lbTarga.BackColor = System.Drawing.Color.Transparent
        Me.lbTarga.Location = New System.Drawing.Point(4, 72)
        Me.lbTarga.Name = "lbTarga"
        Me.lbTarga.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTarga.Size = New System.Drawing.Size(128, 20)
        Me.lbTarga.Text = "Targa veicolo"
        Me.lbTarga.UseMnemonic = False
        '
        'cbMezzoTrasporto
        '
        Me.cbMezzoTrasporto.EditValue = "NtsComboBox2"
        Me.cbMezzoTrasporto.Location = New System.Drawing.Point(136, 48)
        Me.cbMezzoTrasporto.Name = "cbMezzoTrasporto"
        Me.cbMezzoTrasporto.Properties.AutoHeight = False
        Me.cbMezzoTrasporto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbMezzoTrasporto.Properties.DropDownRows = 30
        Me.cbMezzoTrasporto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbMezzoTrasporto.Size = New System.Drawing.Size(548, 20)
        '
        'lbMezzoTrasporto
        '
        Me.lbMezzoTrasporto.BackColor = System.Drawing.Color.Transparent
        Me.lbMezzoTrasporto.Location = New System.Drawing.Point(4, 48)
        Me.lbMezzoTrasporto.Name = "lbMezzoTrasporto"
        Me.lbMezzoTrasporto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbMezzoTrasporto.Size = New System.Drawing.Size(128, 20)
        Me.lbMezzoTrasporto.Text = "Mezzo di trasporto"
        Me.lbMezzoTrasporto.UseMnemonic = False
        '
        'cbLinguaInformazioniTrasporto
        '
        Me.cbLinguaInformazioniTrasporto.EditValue = "NtsComboBox2"
        Me.cbLinguaInformazioniTrasporto.Location = New System.Drawing.Point(136, 120)
        Me.cbLinguaInformazioniTrasporto.Name = "cbLinguaInformazioniTrasporto"
        Me.cbLinguaInformazioniTrasporto.Properties.AutoHeight = False
        Me.cbLinguaInformazioniTrasporto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbLinguaInformazioniTrasporto.Properties.DropDownRows = 30
        Me.cbLinguaInformazioniTrasporto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbLinguaInformazioniTrasporto.Size = New System.Drawing.Size(256, 20)
        '
        'cbModalitaTrasporto
        '
        Me.cbModalitaTrasporto.EditValue = "NtsComboBox2"
        Me.cbModalitaTrasporto.Location = New System.Drawing.Point(136, 24)
        Me.cbModalitaTrasporto.Name = "cbModalitaTrasporto"
        Me.cbModalitaTrasporto.Properties.AutoHeight = False
        Me.cbModalitaTrasporto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbModalitaTrasporto.Properties.DropDownRows = 30
        Me.cbModalitaTrasporto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbModalitaTrasporto.Size = New System.Drawing.Size(548, 20)
        '
        'lbModalitaTrasporto
        '
        Me.lbModalitaTrasporto.BackColor = System.Drawing.Color.Transparent
        Me.lbModalitaTrasporto.Location = New System.Drawing.Point(4, 24)
        Me.lbModalitaTrasporto.Name = "lbModalitaTrasporto"
        Me.lbModalitaTrasporto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbModalitaTrasporto.Size = New System.Drawing.Size(128, 20)
        Me.lbModalitaTrasporto.Text = "Modalità trasporto"
        Me.lbModalitaTrasporto.UseMnemonic = False
        '
        'lbLinguaInformazioniTrasporto
        '
        Me.lbLinguaInformazioniTrasporto.BackColor = System.Drawing.Color.Transparent
        Me.lbLinguaInformazioniTrasporto.Location = New System.Drawing.Point(4, 120)
        Me.lbLinguaInformazioniTrasporto.Name = "lbLinguaInformazioniTrasporto"
        Me.lbLinguaInformazioniTrasporto.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbLinguaInformazioniTrasporto.Size = New System.Drawing.Size(128, 20)
        Me.lbLinguaInformazioniTrasporto.Text = "Lingua informazioni"
        Me.lbLinguaInformazioniTrasporto.UseMnemonic = False
        '
        'edTrasportoInformazioni
        '
        Me.edTrasportoInformazioni.EditValue = ""
        Me.edTrasportoInformazioni.Location = New System.Drawing.Point(136, 96)
        Me.edTrasportoInformazioni.Name = "edTrasportoInformazioni"
        Me.edTrasportoInformazioni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTrasportoInformazioni.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTrasportoInformazioni.Properties.AutoHeight = False
        Me.edTrasportoInformazioni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTrasportoInformazioni.Properties.MaxLength = 65536
        Me.edTrasportoInformazioni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTrasportoInformazioni.Size = New System.Drawing.Size(548, 20)
        '
        'lbTrasportoInformazioni
        '
        Me.lbTrasportoInformazioni.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportoInformazioni.Location = New System.Drawing.Point(4, 96)
        Me.lbTrasportoInformazioni.Name = "lbTrasportoInformazioni"
        Me.lbTrasportoInformazioni.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportoInformazioni.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportoInformazioni.Text = "Informazioni aggiun."
        Me.lbTrasportoInformazioni.UseMnemonic = False
        '
        'fmTrasportatore
        '
        Me.fmTrasportatore.AllowDrop = True
        Me.fmTrasportatore.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmTrasportatore.Appearance.Options.UseBackColor = True
        Me.fmTrasportatore.Controls.Add(Me.edTrasportatoreCAP)
        Me.fmTrasportatore.Controls.Add(Me.lbTrasportatoreCAP)
        Me.fmTrasportatore.Controls.Add(Me.edTrasportatoreNumeroCivico)
        Me.fmTrasportatore.Controls.Add(Me.lbTrasportatoreNumeroCivico)
        Me.fmTrasportatore.Controls.Add(Me.cmdInvioReale)
        Me.fmTrasportatore.Controls.Add(Me.edTrasportatoreDenominazione)
        Me.fmTrasportatore.Controls.Add(Me.edTrasportatorePIVA)
        Me.fmTrasportatore.Controls.Add(Me.edTrasportatoreIndirizzo)
        Me.fmTrasportatore.Controls.Add(Me.lbTrasportatoreIndirizzo)
        Me.fmTrasportatore.Controls.Add(Me.lbTrasportatoreDenominazione)
        Me.fmTrasportatore.Controls.Add(Me.cmdInvioProva)
        Me.fmTrasportatore.Controls.Add(Me.cbTrasportatoreLingua)
        Me.fmTrasportatore.Controls.Add(Me.lbTrasportatorePIVA)
        Me.fmTrasportatore.Controls.Add(Me.lbTrasportatoreLingua)
        Me.fmTrasportatore.Controls.Add(Me.edTrasportatoreCitta)
        Me.fmTrasportatore.Controls.Add(Me.lbTrasportatoreCitta)
        Me.fmTrasportatore.Location = New System.Drawing.Point(4, 1028)
        Me.fmTrasportatore.Margin = New System.Windows.Forms.Padding(4)
        Me.fmTrasportatore.Name = "fmTrasportatore"
        Me.fmTrasportatore.Size = New System.Drawing.Size(688, 248)
        Me.fmTrasportatore.Text = "TRASPORTATORE"
        Me.fmTrasportatore.Tile = True
        Me.fmTrasportatore.TileIndex = 4
        '
        'edTrasportatoreCAP
        '
        Me.edTrasportatoreCAP.EditValue = ""
        Me.edTrasportatoreCAP.Location = New System.Drawing.Point(496, 96)
        Me.edTrasportatoreCAP.Name = "edTrasportatoreCAP"
        Me.edTrasportatoreCAP.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTrasportatoreCAP.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTrasportatoreCAP.Properties.AutoHeight = False
        Me.edTrasportatoreCAP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTrasportatoreCAP.Properties.MaxLength = 65536
        Me.edTrasportatoreCAP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTrasportatoreCAP.Size = New System.Drawing.Size(188, 20)
        '
        'lbTrasportatoreCAP
        '
        Me.lbTrasportatoreCAP.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportatoreCAP.Location = New System.Drawing.Point(364, 96)
        Me.lbTrasportatoreCAP.Name = "lbTrasportatoreCAP"
        Me.lbTrasportatoreCAP.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportatoreCAP.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportatoreCAP.Text = "CAP"
        Me.lbTrasportatoreCAP.UseMnemonic = False
        '
        'edTrasportatoreNumeroCivico
        '
        Me.edTrasportatoreNumeroCivico.EditValue = ""
        Me.edTrasportatoreNumeroCivico.Location = New System.Drawing.Point(136, 96)
        Me.edTrasportatoreNumeroCivico.Name = "edTrasportatoreNumeroCivico"
        Me.edTrasportatoreNumeroCivico.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTrasportatoreNumeroCivico.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTrasportatoreNumeroCivico.Properties.AutoHeight = False
        Me.edTrasportatoreNumeroCivico.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTrasportatoreNumeroCivico.Properties.MaxLength = 65536
        Me.edTrasportatoreNumeroCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTrasportatoreNumeroCivico.Size = New System.Drawing.Size(188, 20)
        '
        'lbTrasportatoreNumeroCivico
        '
        Me.lbTrasportatoreNumeroCivico.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportatoreNumeroCivico.Location = New System.Drawing.Point(4, 96)
        Me.lbTrasportatoreNumeroCivico.Name = "lbTrasportatoreNumeroCivico"
        Me.lbTrasportatoreNumeroCivico.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportatoreNumeroCivico.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportatoreNumeroCivico.Text = "Numero civico"
        Me.lbTrasportatoreNumeroCivico.UseMnemonic = False
        '
        'cmdInvioReale
        '
        Me.cmdInvioReale.Location = New System.Drawing.Point(584, 200)
        Me.cmdInvioReale.Name = "cmdInvioReale"
        Me.cmdInvioReale.Size = New System.Drawing.Size(96, 40)
        Me.cmdInvioReale.Text = "Invio reale"
        '
        'edTrasportatoreDenominazione
        '
        Me.edTrasportatoreDenominazione.EditValue = ""
        Me.edTrasportatoreDenominazione.Location = New System.Drawing.Point(136, 48)
        Me.edTrasportatoreDenominazione.Name = "edTrasportatoreDenominazione"
        Me.edTrasportatoreDenominazione.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTrasportatoreDenominazione.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTrasportatoreDenominazione.Properties.AutoHeight = False
        Me.edTrasportatoreDenominazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTrasportatoreDenominazione.Properties.MaxLength = 65536
        Me.edTrasportatoreDenominazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTrasportatoreDenominazione.Size = New System.Drawing.Size(548, 20)
        '
        'edTrasportatorePIVA
        '
        Me.edTrasportatorePIVA.EditValue = ""
        Me.edTrasportatorePIVA.Location = New System.Drawing.Point(136, 24)
        Me.edTrasportatorePIVA.Name = "edTrasportatorePIVA"
        Me.edTrasportatorePIVA.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTrasportatorePIVA.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTrasportatorePIVA.Properties.AutoHeight = False
        Me.edTrasportatorePIVA.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTrasportatorePIVA.Properties.MaxLength = 65536
        Me.edTrasportatorePIVA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTrasportatorePIVA.Size = New System.Drawing.Size(188, 20)
        '
        'edTrasportatoreIndirizzo
        '
        Me.edTrasportatoreIndirizzo.EditValue = ""
        Me.edTrasportatoreIndirizzo.Location = New System.Drawing.Point(136, 72)
        Me.edTrasportatoreIndirizzo.Name = "edTrasportatoreIndirizzo"
        Me.edTrasportatoreIndirizzo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTrasportatoreIndirizzo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTrasportatoreIndirizzo.Properties.AutoHeight = False
        Me.edTrasportatoreIndirizzo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTrasportatoreIndirizzo.Properties.MaxLength = 65536
        Me.edTrasportatoreIndirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTrasportatoreIndirizzo.Size = New System.Drawing.Size(548, 20)
        '
        'lbTrasportatoreIndirizzo
        '
        Me.lbTrasportatoreIndirizzo.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportatoreIndirizzo.Location = New System.Drawing.Point(4, 72)
        Me.lbTrasportatoreIndirizzo.Name = "lbTrasportatoreIndirizzo"
        Me.lbTrasportatoreIndirizzo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportatoreIndirizzo.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportatoreIndirizzo.Text = "Indirizzo"
        Me.lbTrasportatoreIndirizzo.UseMnemonic = False
        '
        'lbTrasportatoreDenominazione
        '
        Me.lbTrasportatoreDenominazione.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportatoreDenominazione.Location = New System.Drawing.Point(4, 48)
        Me.lbTrasportatoreDenominazione.Name = "lbTrasportatoreDenominazione"
        Me.lbTrasportatoreDenominazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportatoreDenominazione.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportatoreDenominazione.Text = "Denominazione"
        Me.lbTrasportatoreDenominazione.UseMnemonic = False
        '
        'cmdInvioProva
        '
        Me.cmdInvioProva.Location = New System.Drawing.Point(480, 200)
        Me.cmdInvioProva.Name = "cmdInvioProva"
        Me.cmdInvioProva.Size = New System.Drawing.Size(96, 40)
        Me.cmdInvioProva.Text = "Invio prova"
        '
        'cbTrasportatoreLingua
        '
        Me.cbTrasportatoreLingua.EditValue = "NtsComboBox2"
        Me.cbTrasportatoreLingua.Location = New System.Drawing.Point(136, 144)
        Me.cbTrasportatoreLingua.Name = "cbTrasportatoreLingua"
        Me.cbTrasportatoreLingua.Properties.AutoHeight = False
        Me.cbTrasportatoreLingua.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTrasportatoreLingua.Properties.DropDownRows = 30
        Me.cbTrasportatoreLingua.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTrasportatoreLingua.Size = New System.Drawing.Size(256, 20)
        '
        'lbTrasportatorePIVA
        '
        Me.lbTrasportatorePIVA.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportatorePIVA.Location = New System.Drawing.Point(4, 24)
        Me.lbTrasportatorePIVA.Name = "lbTrasportatorePIVA"
        Me.lbTrasportatorePIVA.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportatorePIVA.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportatorePIVA.Text = "Partita IVA"
        Me.lbTrasportatorePIVA.UseMnemonic = False
        '
        'lbTrasportatoreLingua
        '
        Me.lbTrasportatoreLingua.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportatoreLingua.Location = New System.Drawing.Point(4, 144)
        Me.lbTrasportatoreLingua.Name = "lbTrasportatoreLingua"
        Me.lbTrasportatoreLingua.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportatoreLingua.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportatoreLingua.Text = "Lingua descrizioni"
        Me.lbTrasportatoreLingua.UseMnemonic = False
        '
        'edTrasportatoreCitta
        '
        Me.edTrasportatoreCitta.EditValue = ""
        Me.edTrasportatoreCitta.Location = New System.Drawing.Point(136, 120)
        Me.edTrasportatoreCitta.Name = "edTrasportatoreCitta"
        Me.edTrasportatoreCitta.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edTrasportatoreCitta.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edTrasportatoreCitta.Properties.AutoHeight = False
        Me.edTrasportatoreCitta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edTrasportatoreCitta.Properties.MaxLength = 65536
        Me.edTrasportatoreCitta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edTrasportatoreCitta.Size = New System.Drawing.Size(548, 20)
        '
        'lbTrasportatoreCitta
        '
        Me.lbTrasportatoreCitta.BackColor = System.Drawing.Color.Transparent
        Me.lbTrasportatoreCitta.Location = New System.Drawing.Point(4, 120)
        Me.lbTrasportatoreCitta.Name = "lbTrasportatoreCitta"
        Me.lbTrasportatoreCitta.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.InsetBorder3D
        Me.lbTrasportatoreCitta.Size = New System.Drawing.Size(128, 20)
        Me.lbTrasportatoreCitta.Text = "Città"
        Me.lbTrasportatoreCitta.UseMnemonic = False
        '
        'FRM15HH13
        '
        Me.ClientSize = New System.Drawing.Size(1341, 511)
        Me.Controls.Add(Me.pnIE)
        Me.MaximizeBox = False
        Me.Name = "FRM15HH13"
        Me.Text = "CAMBIO DI DESTINAZIONE EAD"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnIE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnIE.ResumeLayout(False)
        Me.flpIE.ResumeLayout(False)
        CType(Me.fmParametri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmParametri.ResumeLayout(False)
        CType(Me.edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edNumeroFattura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edNumeroDraft.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDataFattura.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbResponsabileTrasporto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDurataTrasporto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbUMTrasporto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipoDestinazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edProgressivoDaa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edArcRiferimento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edImportoCauzione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckCauzioneVariata.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmSpedizione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmSpedizione.ResumeLayout(False)
        CType(Me.cbDestinatarioLinguaDescrizioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDestinatarioCitta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDestinatarioCap.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDestinatarioNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDestinatarioIndirizzo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDestinatarioCodiceIdentificativo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDestinatarioDenominazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmLuogoDestinazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmLuogoDestinazione.ResumeLayout(False)
        CType(Me.edDestinazioneCodiceUfficio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbLuogoDestinazioneLinguaDescrizioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneCitta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneCap.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneIndirizzo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneCodiceIdentificativo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneDenominazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmTrasporto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmTrasporto.ResumeLayout(False)
        CType(Me.edTarga.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbMezzoTrasporto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbLinguaInformazioniTrasporto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbModalitaTrasporto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTrasportoInformazioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmTrasportatore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmTrasportatore.ResumeLayout(False)
        CType(Me.edTrasportatoreCAP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTrasportatoreNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTrasportatoreDenominazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTrasportatorePIVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTrasportatoreIndirizzo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTrasportatoreLingua.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edTrasportatoreCitta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
