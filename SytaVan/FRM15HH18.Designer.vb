Partial Class FRM15HH18
    Inherits SytaVan.FRM__CHIL

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents pnIE As SytaVan.NTSPanel
    Public WithEvents flpIE As SytaVan.NTSFlowLayoutPanel
    Public WithEvents fmParametri As SytaVan.NTSGroupBox
    Public WithEvents edDataElaborazione As SytaVan.NTSTextBoxData
    Public WithEvents lbDataElaborazione As SytaVan.NTSLabel
    Public WithEvents edProgressivoDaa As SytaVan.NTSTextBoxNum
    Public WithEvents lbProgressivoDaa As SytaVan.NTSLabel
    Public WithEvents edArcRiferimento As SytaVan.NTSTextBoxStr
    Public WithEvents lbArcRiferimento As SytaVan.NTSLabel
    Public WithEvents cmdCaricaArc As SytaVan.NTSButton
    Public WithEvents fmSpedizione As SytaVan.NTSGroupBox
    Public WithEvents edDestinatarioCitta As SytaVan.NTSTextBoxStr
    Public WithEvents edDestinatarioCap As SytaVan.NTSTextBoxStr
    Public WithEvents edDestinatarioNumeroCivico As SytaVan.NTSTextBoxStr
    Public WithEvents edDestinatarioIndirizzo As SytaVan.NTSTextBoxStr
    Public WithEvents lbDestinatarioCitta As SytaVan.NTSLabel
    Public WithEvents lbDestinatarioNumeroCivico As SytaVan.NTSLabel
    Public WithEvents lbDestinatarioLinguaDescrizioni As SytaVan.NTSLabel
    Public WithEvents lbDestinatarioCap As SytaVan.NTSLabel
    Public WithEvents edDestinatarioCodiceIdentificativo As SytaVan.NTSTextBoxStr
    Public WithEvents lbDestinatarioIndirizzo As SytaVan.NTSLabel
    Public WithEvents edDestinatarioDenominazione As SytaVan.NTSTextBoxStr
    Public WithEvents lbDestinatarioDenominazione As SytaVan.NTSLabel
    Public WithEvents lbDestinatarioCodiceIdentificativo As SytaVan.NTSLabel
    Public WithEvents cbDestinatarioLinguaDescrizioni As SytaVan.NTSComboBox
    Public WithEvents fmLuogoDestinazione As SytaVan.NTSGroupBox
    Public WithEvents edDestinazioneCodiceUfficio As SytaVan.NTSTextBoxStr
    Public WithEvents lbDestinazioneCodiceUfficio As SytaVan.NTSLabel
    Public WithEvents cbLuogoDestinazioneLinguaDescrizioni As SytaVan.NTSComboBox
    Public WithEvents edLuogoDestinazioneCitta As SytaVan.NTSTextBoxStr
    Public WithEvents edLuogoDestinazioneCap As SytaVan.NTSTextBoxStr
    Public WithEvents edLuogoDestinazioneNumeroCivico As SytaVan.NTSTextBoxStr
    Public WithEvents edLuogoDestinazioneIndirizzo As SytaVan.NTSTextBoxStr
    Public WithEvents lbLuogoDestinazioneCitta As SytaVan.NTSLabel
    Public WithEvents lbLuogoDestinazioneNumeroCivico As SytaVan.NTSLabel
    Public WithEvents lbLuogoDestinazioneLinguaDescrizioni As SytaVan.NTSLabel
    Public WithEvents lbLuogoDestinazioneCap As SytaVan.NTSLabel
    Public WithEvents edLuogoDestinazioneCodiceIdentificativo As SytaVan.NTSTextBoxStr
    Public WithEvents lbLuogoDestinazioneIndirizzo As SytaVan.NTSLabel
    Public WithEvents edLuogoDestinazioneDenominazione As SytaVan.NTSTextBoxStr
    Public WithEvents lbLuogoDestinazioneDenominazione As SytaVan.NTSLabel
    Public WithEvents lbLuogoDestinazioneCodiceIdentificativo As SytaVan.NTSLabel
    Public WithEvents cbTipoDestinazione As SytaVan.NTSComboBox
    Public WithEvents lbTipoDestinazione As SytaVan.NTSLabel
    Public WithEvents fmNotaRicevimento As SytaVan.NTSGroupBox
    Public WithEvents cbEsitoGlobaleRicezione As SytaVan.NTSComboBox
    Public WithEvents lbEsitoGlobaleRicezione As SytaVan.NTSLabel
    Public WithEvents cmdInvioProva As SytaVan.NTSButton
    Public WithEvents cmdInvioReale As SytaVan.NTSButton
    Public WithEvents lbLinguaInformazioni As SytaVan.NTSLabel
    Public WithEvents edRicevimentoInformazioni As SytaVan.NTSTextBoxStr
    Public WithEvents lbRicevimentoInformazioni As SytaVan.NTSLabel
    Public WithEvents edDataArrivoProdotti As SytaVan.NTSTextBoxData
    Public WithEvents lbDataArrivoProdotti As SytaVan.NTSLabel
    Public WithEvents cbLinguaInformazioni As SytaVan.NTSComboBox

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Public Overridable Sub InitializeComponent()
        Me.pnIE = New SytaVan.NTSPanel
        Me.flpIE = New SytaVan.NTSFlowLayoutPanel
        Me.fmParametri = New SytaVan.NTSGroupBox
        Me.cmdCaricaArc = New SytaVan.NTSButton
        Me.edProgressivoDaa = New SytaVan.NTSTextBoxNum
        Me.lbProgressivoDaa = New SytaVan.NTSLabel
        Me.edArcRiferimento = New SytaVan.NTSTextBoxStr
        Me.lbArcRiferimento = New SytaVan.NTSLabel
        Me.edDataElaborazione = New SytaVan.NTSTextBoxData
        Me.lbDataElaborazione = New SytaVan.NTSLabel
        Me.fmSpedizione = New SytaVan.NTSGroupBox
        Me.cbDestinatarioLinguaDescrizioni = New SytaVan.NTSComboBox
        Me.edDestinatarioCitta = New SytaVan.NTSTextBoxStr
        Me.edDestinatarioCap = New SytaVan.NTSTextBoxStr
        Me.edDestinatarioNumeroCivico = New SytaVan.NTSTextBoxStr
        Me.edDestinatarioIndirizzo = New SytaVan.NTSTextBoxStr
        Me.lbDestinatarioCitta = New SytaVan.NTSLabel
        Me.lbDestinatarioNumeroCivico = New SytaVan.NTSLabel
        Me.lbDestinatarioLinguaDescrizioni = New SytaVan.NTSLabel
        Me.lbDestinatarioCap = New SytaVan.NTSLabel
        Me.edDestinatarioCodiceIdentificativo = New SytaVan.NTSTextBoxStr
        Me.lbDestinatarioIndirizzo = New SytaVan.NTSLabel
        Me.edDestinatarioDenominazione = New SytaVan.NTSTextBoxStr
        Me.lbDestinatarioDenominazione = New SytaVan.NTSLabel
        Me.lbDestinatarioCodiceIdentificativo = New SytaVan.NTSLabel
        Me.fmLuogoDestinazione = New SytaVan.NTSGroupBox
        Me.cbTipoDestinazione = New SytaVan.NTSComboBox
        Me.lbTipoDestinazione = New SytaVan.NTSLabel
        Me.edDestinazioneCodiceUfficio = New SytaVan.NTSTextBoxStr
        Me.lbDestinazioneCodiceUfficio = New SytaVan.NTSLabel
        Me.cbLuogoDestinazioneLinguaDescrizioni = New SytaVan.NTSComboBox
        Me.edLuogoDestinazioneCitta = New SytaVan.NTSTextBoxStr
        Me.edLuogoDestinazioneCap = New SytaVan.NTSTextBoxStr
        Me.edLuogoDestinazioneNumeroCivico = New SytaVan.NTSTextBoxStr
        Me.edLuogoDestinazioneIndirizzo = New SytaVan.NTSTextBoxStr
        Me.lbLuogoDestinazioneCitta = New SytaVan.NTSLabel
        Me.lbLuogoDestinazioneNumeroCivico = New SytaVan.NTSLabel
        Me.lbLuogoDestinazioneLinguaDescrizioni = New SytaVan.NTSLabel
        Me.lbLuogoDestinazioneCap = New SytaVan.NTSLabel
        Me.edLuogoDestinazioneCodiceIdentificativo = New SytaVan.NTSTextBoxStr
        Me.lbLuogoDestinazioneIndirizzo = New SytaVan.NTSLabel
        Me.edLuogoDestinazioneDenominazione = New SytaVan.NTSTextBoxStr
        Me.lbLuogoDestinazioneDenominazione = New SytaVan.NTSLabel
        Me.lbLuogoDestinazioneCodiceIdentificativo = New SytaVan.NTSLabel
        Me.fmNotaRicevimento = New SytaVan.NTSGroupBox
        Me.cmdInvioReale = New SytaVan.NTSButton
        Me.cbLinguaInformazioni = New SytaVan.NTSComboBox
        Me.cbEsitoGlobaleRicezione = New SytaVan.NTSComboBox
        Me.lbEsitoGlobaleRicezione = New SytaVan.NTSLabel
        Me.cmdInvioProva = New SytaVan.NTSButton
        Me.lbLinguaInformazioni = New SytaVan.NTSLabel
        Me.edRicevimentoInformazioni = New SytaVan.NTSTextBoxStr
        Me.lbRicevimentoInformazioni = New SytaVan.NTSLabel
        Me.edDataArrivoProdotti = New SytaVan.NTSTextBoxData
        Me.lbDataArrivoProdotti = New SytaVan.NTSLabel
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnIE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnIE.SuspendLayout()
        Me.flpIE.SuspendLayout()
        CType(Me.fmParametri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmParametri.SuspendLayout()
        CType(Me.edProgressivoDaa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edArcRiferimento.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.cbTipoDestinazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDestinazioneCodiceUfficio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbLuogoDestinazioneLinguaDescrizioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneCitta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneCap.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneIndirizzo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneCodiceIdentificativo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edLuogoDestinazioneDenominazione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmNotaRicevimento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmNotaRicevimento.SuspendLayout()
        CType(Me.cbLinguaInformazioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbEsitoGlobaleRicezione.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edRicevimentoInformazioni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edDataArrivoProdotti.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.flpIE.Controls.Add(Me.fmNotaRicevimento)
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
        Me.fmParametri.Controls.Add(Me.cmdCaricaArc)
        Me.fmParametri.Controls.Add(Me.edProgressivoDaa)
        Me.fmParametri.Controls.Add(Me.lbProgressivoDaa)
        Me.fmParametri.Controls.Add(Me.edArcRiferimento)
        Me.fmParametri.Controls.Add(Me.lbArcRiferimento)
        Me.fmParametri.Controls.Add(Me.edDataElaborazione)
        Me.fmParametri.Controls.Add(Me.lbDataElaborazione)
        Me.fmParametri.Location = New System.Drawing.Point(4, 4)
        Me.fmParametri.Margin = New System.Windows.Forms.Padding(4)
        Me.fmParametri.Name = "fmParametri"
        Me.fmParametri.Size = New System.Drawing.Size(688, 120)
        Me.fmParametri.Text = "TESTATA"
        Me.fmParametri.Tile = True
        Me.fmParametri.TileIndex = 0
        '
        'cmdCaricaArc
        '
        Me.cmdCaricaArc.Location = New System.Drawing.Point(340, 48)
        Me.cmdCaricaArc.Name = "cmdCaricaArc"
        Me.cmdCaricaArc.Size = New System.Drawing.Size(76, 26)
        Me.cmdCaricaArc.Text = "Carica"
        '
        'edProgressivoDaa
        '
        Me.edProgressivoDaa.EditValue = "0"
        Me.edProgressivoDaa.Location = New System.Drawing.Point(136, 72)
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
        Me.lbProgressivoDaa.Location = New System.Drawing.Point(4, 72)
        Me.lbProgressivoDaa.Name = "lbProgressivoDaa"
        Me.lbProgressivoDaa.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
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
        Me.lbArcRiferimento.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbArcRiferimento.Size = New System.Drawing.Size(128, 20)
        Me.lbArcRiferimento.Text = "ARC di riferimento"
        Me.lbArcRiferimento.UseMnemonic = False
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
        Me.lbDataElaborazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbDataElaborazione.Size = New System.Drawing.Size(128, 20)
        Me.lbDataElaborazione.Text = "Data elaborazione"
        Me.lbDataElaborazione.UseMnemonic = False
        '
        'fmSpedizione
        '
        Me.fmSpedizione.AllowDrop = True
        Me.fmSpedizione.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmSpedizione.Appearance.Options.UseBackColor = True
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
        Me.fmSpedizione.Location = New System.Drawing.Point(4, 132)
        Me.fmSpedizione.Margin = New System.Windows.Forms.Padding(4)
        Me.fmSpedizione.Name = "fmSpedizione"
        Me.fmSpedizione.Size = New System.Drawing.Size(688, 248)
        Me.fmSpedizione.Text = "DESTINATARIO DELLA MERCE (MITTENTE DEL RAPPORTO DI RIC./ESPORT.)"
        Me.fmSpedizione.Tile = True
        Me.fmSpedizione.TileIndex = 1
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
        Me.lbDestinatarioCitta.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbDestinatarioCitta.Size = New System.Drawing.Size(72, 20)
        Me.lbDestinatarioCitta.Text = "Città"
        Me.lbDestinatarioCitta.UseMnemonic = False
        '
        'lbDestinatarioNumeroCivico
        '
        Me.lbDestinatarioNumeroCivico.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioNumeroCivico.Location = New System.Drawing.Point(492, 72)
        Me.lbDestinatarioNumeroCivico.Name = "lbDestinatarioNumeroCivico"
        Me.lbDestinatarioNumeroCivico.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbDestinatarioNumeroCivico.Size = New System.Drawing.Size(92, 20)
        Me.lbDestinatarioNumeroCivico.Text = "Numero civico"
        Me.lbDestinatarioNumeroCivico.UseMnemonic = False
        '
        'lbDestinatarioLinguaDescrizioni
        '
        Me.lbDestinatarioLinguaDescrizioni.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioLinguaDescrizioni.Location = New System.Drawing.Point(4, 120)
        Me.lbDestinatarioLinguaDescrizioni.Name = "lbDestinatarioLinguaDescrizioni"
        Me.lbDestinatarioLinguaDescrizioni.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbDestinatarioLinguaDescrizioni.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioLinguaDescrizioni.Text = "Lingua descrizioni"
        Me.lbDestinatarioLinguaDescrizioni.UseMnemonic = False
        '
        'lbDestinatarioCap
        '
        Me.lbDestinatarioCap.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioCap.Location = New System.Drawing.Point(4, 96)
        Me.lbDestinatarioCap.Name = "lbDestinatarioCap"
        Me.lbDestinatarioCap.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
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
        Me.lbDestinatarioIndirizzo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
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
        Me.lbDestinatarioDenominazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbDestinatarioDenominazione.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioDenominazione.Text = "Denominazione"
        Me.lbDestinatarioDenominazione.UseMnemonic = False
        '
        'lbDestinatarioCodiceIdentificativo
        '
        Me.lbDestinatarioCodiceIdentificativo.BackColor = System.Drawing.Color.Transparent
        Me.lbDestinatarioCodiceIdentificativo.Location = New System.Drawing.Point(4, 24)
        Me.lbDestinatarioCodiceIdentificativo.Name = "lbDestinatarioCodiceIdentificativo"
        Me.lbDestinatarioCodiceIdentificativo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbDestinatarioCodiceIdentificativo.Size = New System.Drawing.Size(128, 20)
        Me.lbDestinatarioCodiceIdentificativo.Text = "Codice identificativo"
        Me.lbDestinatarioCodiceIdentificativo.UseMnemonic = False
        '
        'fmLuogoDestinazione
        '
        Me.fmLuogoDestinazione.AllowDrop = True
        Me.fmLuogoDestinazione.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmLuogoDestinazione.Appearance.Options.UseBackColor = True
        Me.fmLuogoDestinazione.Controls.Add(Me.cbTipoDestinazione)
        Me.fmLuogoDestinazione.Controls.Add(Me.lbTipoDestinazione)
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
        Me.fmLuogoDestinazione.Location = New System.Drawing.Point(4, 388)
        Me.fmLuogoDestinazione.Margin = New System.Windows.Forms.Padding(4)
        Me.fmLuogoDestinazione.Name = "fmLuogoDestinazione"
        Me.fmLuogoDestinazione.Size = New System.Drawing.Size(688, 248)
        Me.fmLuogoDestinazione.Text = "LUOGO DI DESTINAZIONE (CONSEGNA)"
        Me.fmLuogoDestinazione.Tile = True
        Me.fmLuogoDestinazione.TileIndex = 2
        '
        'cbTipoDestinazione
        '
        Me.cbTipoDestinazione.EditValue = "NtsComboBox2"
        Me.cbTipoDestinazione.Location = New System.Drawing.Point(136, 168)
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
        Me.lbTipoDestinazione.Location = New System.Drawing.Point(4, 168)
        Me.lbTipoDestinazione.Name = "lbTipoDestinazione"
        Me.lbTipoDestinazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbTipoDestinazione.Size = New System.Drawing.Size(128, 20)
        Me.lbTipoDestinazione.Text = "Tipo destinazione"
        Me.lbTipoDestinazione.UseMnemonic = False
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
        Me.lbDestinazioneCodiceUfficio.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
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
        Me.lbLuogoDestinazioneCitta.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbLuogoDestinazioneCitta.Size = New System.Drawing.Size(72, 20)
        Me.lbLuogoDestinazioneCitta.Text = "Città"
        Me.lbLuogoDestinazioneCitta.UseMnemonic = False
        '
        'lbLuogoDestinazioneNumeroCivico
        '
        Me.lbLuogoDestinazioneNumeroCivico.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneNumeroCivico.Location = New System.Drawing.Point(492, 72)
        Me.lbLuogoDestinazioneNumeroCivico.Name = "lbLuogoDestinazioneNumeroCivico"
        Me.lbLuogoDestinazioneNumeroCivico.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbLuogoDestinazioneNumeroCivico.Size = New System.Drawing.Size(92, 20)
        Me.lbLuogoDestinazioneNumeroCivico.Text = "Numero civico"
        Me.lbLuogoDestinazioneNumeroCivico.UseMnemonic = False
        '
        'lbLuogoDestinazioneLinguaDescrizioni
        '
        Me.lbLuogoDestinazioneLinguaDescrizioni.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneLinguaDescrizioni.Location = New System.Drawing.Point(4, 120)
        Me.lbLuogoDestinazioneLinguaDescrizioni.Name = "lbLuogoDestinazioneLinguaDescrizioni"
        Me.lbLuogoDestinazioneLinguaDescrizioni.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbLuogoDestinazioneLinguaDescrizioni.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneLinguaDescrizioni.Text = "Lingua descrizioni"
        Me.lbLuogoDestinazioneLinguaDescrizioni.UseMnemonic = False
        '
        'lbLuogoDestinazioneCap
        '
        Me.lbLuogoDestinazioneCap.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneCap.Location = New System.Drawing.Point(4, 96)
        Me.lbLuogoDestinazioneCap.Name = "lbLuogoDestinazioneCap"
        Me.lbLuogoDestinazioneCap.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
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
        Me.lbLuogoDestinazioneIndirizzo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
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
        Me.lbLuogoDestinazioneDenominazione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbLuogoDestinazioneDenominazione.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneDenominazione.Text = "Denominazione"
        Me.lbLuogoDestinazioneDenominazione.UseMnemonic = False
        '
        'lbLuogoDestinazioneCodiceIdentificativo
        '
        Me.lbLuogoDestinazioneCodiceIdentificativo.BackColor = System.Drawing.Color.Transparent
        Me.lbLuogoDestinazioneCodiceIdentificativo.Location = New System.Drawing.Point(4, 24)
        Me.lbLuogoDestinazioneCodiceIdentificativo.Name = "lbLuogoDestinazioneCodiceIdentificativo"
        Me.lbLuogoDestinazioneCodiceIdentificativo.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbLuogoDestinazioneCodiceIdentificativo.Size = New System.Drawing.Size(128, 20)
        Me.lbLuogoDestinazioneCodiceIdentificativo.Text = "Codice identificativo"
        Me.lbLuogoDestinazioneCodiceIdentificativo.UseMnemonic = False
        '
        'fmNotaRicevimento
        '
        Me.fmNotaRicevimento.AllowDrop = True
        Me.fmNotaRicevimento.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmNotaRicevimento.Appearance.Options.UseBackColor = True
        Me.fmNotaRicevimento.Controls.Add(Me.cmdInvioReale)
        Me.fmNotaRicevimento.Controls.Add(Me.cbLinguaInformazioni)
        Me.fmNotaRicevimento.Controls.Add(Me.cbEsitoGlobaleRicezione)
        Me.fmNotaRicevimento.Controls.Add(Me.lbEsitoGlobaleRicezione)
        Me.fmNotaRicevimento.Controls.Add(Me.cmdInvioProva)
        Me.fmNotaRicevimento.Controls.Add(Me.lbLinguaInformazioni)
        Me.fmNotaRicevimento.Controls.Add(Me.edRicevimentoInformazioni)
        Me.fmNotaRicevimento.Controls.Add(Me.lbRicevimentoInformazioni)
        Me.fmNotaRicevimento.Controls.Add(Me.edDataArrivoProdotti)
        Me.fmNotaRicevimento.Controls.Add(Me.lbDataArrivoProdotti)
        Me.fmNotaRicevimento.Location = New System.Drawing.Point(4, 644)
        Me.fmNotaRicevimento.Margin = New System.Windows.Forms.Padding(4)
        Me.fmNotaRicevimento.Name = "fmNotaRicevimento"
        Me.fmNotaRicevimento.Size = New System.Drawing.Size(688, 248)
        Me.fmNotaRicevimento.Text = "NOTA DI RICEVIMENTO / ESPORTAZIONE  "
        Me.fmNotaRicevimento.Tile = True
        Me.fmNotaRicevimento.TileIndex = 3
        '
        'cmdInvioReale
        '
        Me.cmdInvioReale.Location = New System.Drawing.Point(584, 192)
        Me.cmdInvioReale.Name = "cmdInvioReale"
        Me.cmdInvioReale.Size = New System.Drawing.Size(96, 40)
        Me.cmdInvioReale.Text = "Invio reale"
        '
        'cbLinguaInformazioni
        '
        Me.cbLinguaInformazioni.EditValue = "NtsComboBox2"
        Me.cbLinguaInformazioni.Location = New System.Drawing.Point(136, 96)
        Me.cbLinguaInformazioni.Name = "cbLinguaInformazioni"
        Me.cbLinguaInformazioni.Properties.AutoHeight = False
        Me.cbLinguaInformazioni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbLinguaInformazioni.Properties.DropDownRows = 30
        Me.cbLinguaInformazioni.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbLinguaInformazioni.Size = New System.Drawing.Size(256, 20)
        '
        'cbEsitoGlobaleRicezione
        '
        Me.cbEsitoGlobaleRicezione.EditValue = "NtsComboBox2"
        Me.cbEsitoGlobaleRicezione.Location = New System.Drawing.Point(136, 50)
        Me.cbEsitoGlobaleRicezione.Name = "cbEsitoGlobaleRicezione"
        Me.cbEsitoGlobaleRicezione.Properties.AutoHeight = False
        Me.cbEsitoGlobaleRicezione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbEsitoGlobaleRicezione.Properties.DropDownRows = 30
        Me.cbEsitoGlobaleRicezione.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbEsitoGlobaleRicezione.Size = New System.Drawing.Size(548, 20)
        '
        'lbEsitoGlobaleRicezione
        '
        Me.lbEsitoGlobaleRicezione.BackColor = System.Drawing.Color.Transparent
        Me.lbEsitoGlobaleRicezione.Location = New System.Drawing.Point(4, 48)
        Me.lbEsitoGlobaleRicezione.Name = "lbEsitoGlobaleRicezione"
        Me.lbEsitoGlobaleRicezione.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbEsitoGlobaleRicezione.Size = New System.Drawing.Size(128, 20)
        Me.lbEsitoGlobaleRicezione.Text = "Esito ricezione"
        Me.lbEsitoGlobaleRicezione.UseMnemonic = False
        '
        'cmdInvioProva
        '
        Me.cmdInvioProva.Location = New System.Drawing.Point(484, 192)
        Me.cmdInvioProva.Name = "cmdInvioProva"
        Me.cmdInvioProva.Size = New System.Drawing.Size(96, 40)
        Me.cmdInvioProva.Text = "Invio prova"
        '
        'lbLinguaInformazioni
        '
        Me.lbLinguaInformazioni.BackColor = System.Drawing.Color.Transparent
        Me.lbLinguaInformazioni.Location = New System.Drawing.Point(4, 96)
        Me.lbLinguaInformazioni.Name = "lbLinguaInformazioni"
        Me.lbLinguaInformazioni.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbLinguaInformazioni.Size = New System.Drawing.Size(128, 20)
        Me.lbLinguaInformazioni.Text = "Lingua informazioni"
        Me.lbLinguaInformazioni.UseMnemonic = False
        '
        'edRicevimentoInformazioni
        '
        Me.edRicevimentoInformazioni.EditValue = ""
        Me.edRicevimentoInformazioni.Location = New System.Drawing.Point(136, 72)
        Me.edRicevimentoInformazioni.Name = "edRicevimentoInformazioni"
        Me.edRicevimentoInformazioni.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edRicevimentoInformazioni.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edRicevimentoInformazioni.Properties.AutoHeight = False
        Me.edRicevimentoInformazioni.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edRicevimentoInformazioni.Properties.MaxLength = 65536
        Me.edRicevimentoInformazioni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edRicevimentoInformazioni.Size = New System.Drawing.Size(548, 20)
        '
        'lbRicevimentoInformazioni
        '
        Me.lbRicevimentoInformazioni.BackColor = System.Drawing.Color.Transparent
        Me.lbRicevimentoInformazioni.Location = New System.Drawing.Point(4, 72)
        Me.lbRicevimentoInformazioni.Name = "lbRicevimentoInformazioni"
        Me.lbRicevimentoInformazioni.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbRicevimentoInformazioni.Size = New System.Drawing.Size(128, 20)
        Me.lbRicevimentoInformazioni.Text = "Informazioni aggiun."
        Me.lbRicevimentoInformazioni.UseMnemonic = False
        '
        'edDataArrivoProdotti
        '
        Me.edDataArrivoProdotti.Cursor = System.Windows.Forms.Cursors.Default
        Me.edDataArrivoProdotti.Location = New System.Drawing.Point(136, 24)
        Me.edDataArrivoProdotti.Name = "edDataArrivoProdotti"
        Me.edDataArrivoProdotti.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edDataArrivoProdotti.Properties.Appearance.Options.UseBackColor = True
        Me.edDataArrivoProdotti.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edDataArrivoProdotti.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edDataArrivoProdotti.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edDataArrivoProdotti.Properties.MaxLength = 65536
        Me.edDataArrivoProdotti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edDataArrivoProdotti.Size = New System.Drawing.Size(100, 20)
        '
        'lbDataArrivoProdotti
        '
        Me.lbDataArrivoProdotti.BackColor = System.Drawing.Color.Transparent
        Me.lbDataArrivoProdotti.Location = New System.Drawing.Point(4, 24)
        Me.lbDataArrivoProdotti.Name = "lbDataArrivoProdotti"
        Me.lbDataArrivoProdotti.NTSBordeStyle = SytaVan.NTSLabel.NTSBorderStyle.Rilievo
        Me.lbDataArrivoProdotti.Size = New System.Drawing.Size(128, 20)
        Me.lbDataArrivoProdotti.Text = "Data arrivo prodotti"
        Me.lbDataArrivoProdotti.UseMnemonic = False
        '
        'FRM15HH18
        '
        Me.ClientSize = New System.Drawing.Size(1341, 511)
        Me.Controls.Add(Me.pnIE)
        Me.MaximizeBox = False
        Me.Name = "FRM15HH18"
        Me.Text = "RAPPORTO DI RICEZIONE EAD"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnIE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnIE.ResumeLayout(False)
        Me.flpIE.ResumeLayout(False)
        CType(Me.fmParametri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmParametri.ResumeLayout(False)
        CType(Me.edProgressivoDaa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edArcRiferimento.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDataElaborazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.cbTipoDestinazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDestinazioneCodiceUfficio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbLuogoDestinazioneLinguaDescrizioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneCitta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneCap.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneNumeroCivico.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneIndirizzo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneCodiceIdentificativo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edLuogoDestinazioneDenominazione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmNotaRicevimento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmNotaRicevimento.ResumeLayout(False)
        CType(Me.cbLinguaInformazioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbEsitoGlobaleRicezione.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edRicevimentoInformazioni.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edDataArrivoProdotti.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
