' A Windows form collects the data of a receipt report, either typed in or read from an XML report
' file, and hands it to AcciseAuto.cIE818, which builds and sends the file in test or real mode.
' Init stores the menu, the application and the company before InitializeComponent runs. The Load
' handler then fills the combos, sets up the controls, defaults the dates and applies rules. Both
' send buttons go through VerificaDatiFlusso, copy every field into oIE818.Ricevimento, send, and
' pass the returned message to oCleHhlc. InvioFlusso and VerificaDatiFlusso both read oCleHhlc, so
' it has to be assigned before either send button is used.
Imports System.IO

Partial Public Class FRM15HH18
    'Classe entità
    Public oCleHhlc As CLE15HHLC

    ''' <summary>
    ''' Holds the parameter object that Init receives.
    ''' </summary>
    Public oCallParams As CLE__CLDP

    'Init della form
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, _
Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        ' oApp is taken from the menu, so Menu must not be Nothing when Init is called.
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        ' The Ditta argument takes precedence when it is non-empty: Init(menu, p, "X") works on
        ' company "X", while Init(menu, p) falls back to oApp.Ditta.
        If Ditta <> "" Then
            Me.DittaCorrente = Ditta
        Else
            Me.DittaCorrente = oApp.Ditta
        End If
        Me.GctlTipoDoc = ""

        InitializeComponent()

        ' Set after InitializeComponent so it captures the designed size: the user can enlarge the
        ' form but not shrink it below its layout.
        Me.MinimumSize = Me.Size

        ' Always returns True; a failure would surface as an exception thrown to the caller
        ' instead.
        Return True
    End Function

    'Init dei controlli
    Public Overridable Sub InitControls()
        ' The False and True calls wrap all the control setup. The closing call sits outside the
        ' Try, so it still runs when a NTSSetParam call throws.
        InitControlsBeginEndInit(Me, False)

        Try
            ' Each control receives the menu and a caption translated through oApp.Tr, which looks
            ' up the numeric id and falls back to the Italian default text.
            Me.flpIE.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063099, "Layout"))

            Me.edDataElaborazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063000, "Data elaborazione"), True)
            Me.edArcRiferimento.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063001, "ARC di riferimento"), 22, True)
            Me.edProgressivoDaa.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063002, "Progressivo DAA"), "0")

            Me.edDestinatarioCodiceIdentificativo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063003, "Codice identificativo"), 18, True)
            Me.edDestinatarioDenominazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063004, "Denominazione"), 182, True)
            Me.edDestinatarioIndirizzo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063005, "Indirizzo"), 65, True)
            Me.edDestinatarioNumeroCivico.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063006, "Numero civico"), 11, True)
            Me.edDestinatarioCap.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063007, "CAP"), 10, True)
            Me.edDestinatarioCitta.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063008, "Città"), 50, True)
            ' Combos take only a caption here; their items come from CaricaCombo, which the Load
            ' handler runs before InitControls.
            Me.cbDestinatarioLinguaDescrizioni.NTSSetParam(oApp.Tr(Me, 128738065632063009, "Lingua descrizioni"))

            Me.edLuogoDestinazioneCodiceIdentificativo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063010, "Codice identificativo"), 18, True)
            Me.edLuogoDestinazioneDenominazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063011, "Denominazione"), 182, True)
            Me.edLuogoDestinazioneIndirizzo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063012, "Indirizzo"), 65, True)
            Me.edLuogoDestinazioneNumeroCivico.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063013, "Numero civico"), 11, True)
            Me.edLuogoDestinazioneCap.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063014, "CAP"), 10, True)
            Me.edLuogoDestinazioneCitta.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063015, "Città"), 50, True)
            Me.cbLuogoDestinazioneLinguaDescrizioni.NTSSetParam(oApp.Tr(Me, 128738065632063016, "Lingua descrizioni"))
            Me.edDestinazioneCodiceUfficio.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063017, "Codice ufficio destinazione"), 8, True)
            Me.cbTipoDestinazione.NTSSetParam(oApp.Tr(Me, 128738065632063018, "Tipo destinazione"))

            Me.edDataArrivoProdotti.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063019, "Data arrivo prodotti"), True)
            Me.edRicevimentoInformazioni.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063020, "Informazioni aggiuntive"), 350, True)
            Me.cbLinguaInformazioni.NTSSetParam(oApp.Tr(Me, 128738065632063021, "Lingua informazioni"))
            Me.cbEsitoGlobaleRicezione.NTSSetParam(oApp.Tr(Me, 128738065632063022, "Esito globale ricezione"))

            ' The script hook runs last, so it sees controls that are already configured. Its
            ' errors are routed to GestErr like the rest of the setup.
            Me.NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try

        InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' Builds three in-memory cod/val lookup tables and binds them to the combos. Each table starts
    ''' with a "Selezionare un elemento" row whose code is empty or 0, and the validation relies on
    ''' that to detect that no outcome was chosen.
    ''' </summary>
    Public Overridable Sub CaricaCombo()
        Try
            Dim Tabella As New DataTable
            Tabella.Columns.Add("cod", GetType(String))
            Tabella.Columns.Add("val", GetType(String))
            Tabella.Rows.Add(New Object() {"", "Selezionare un elemento"})
            Tabella.Rows.Add(New Object() {"bg", "Bulgaro"})
            Tabella.Rows.Add(New Object() {"bt", "Bulgaro(carattere latino)"})
            Tabella.Rows.Add(New Object() {"cs", "Ceco"})
            Tabella.Rows.Add(New Object() {"da", "Danese"})
            Tabella.Rows.Add(New Object() {"nl", "Olandese"})
            Tabella.Rows.Add(New Object() {"en", "Inglese"})
            Tabella.Rows.Add(New Object() {"et", "Estone"})
            Tabella.Rows.Add(New Object() {"fi", "Finlandese"})
            Tabella.Rows.Add(New Object() {"fr", "Francese"})
            Tabella.Rows.Add(New Object() {"ga", "Gaelico"})
            Tabella.Rows.Add(New Object() {"gr", "Greco(carattere latino)"})
            Tabella.Rows.Add(New Object() {"de", "Tedesco"})
            Tabella.Rows.Add(New Object() {"el", "Greco"})
            Tabella.Rows.Add(New Object() {"hr", "Croato"})
            Tabella.Rows.Add(New Object() {"hu", "Ungherese"})
            Tabella.Rows.Add(New Object() {"it", "Italiano"})
            Tabella.Rows.Add(New Object() {"lv", "Lettone"})
            Tabella.Rows.Add(New Object() {"lt", "Lituano"})
            Tabella.Rows.Add(New Object() {"mt", "Maltese"})
            Tabella.Rows.Add(New Object() {"pl", "Polacco"})
            Tabella.Rows.Add(New Object() {"pt", "Portoghese"})
            Tabella.Rows.Add(New Object() {"ro", "Rumeno"})
            Tabella.Rows.Add(New Object() {"sk", "Slovacco"})
            Tabella.Rows.Add(New Object() {"sl", "Sloveno"})
            Tabella.Rows.Add(New Object() {"es", "Spagnolo"})
            Tabella.Rows.Add(New Object() {"sv", "Svedese"})
            ' One language table serves three combos. The first binds to the table itself and the
            ' others each get a new DataView, so every combo has its own currency manager and
            ' choosing a language in one does not move the selection in the others.
            Me.cbDestinatarioLinguaDescrizioni.DataSource = Tabella
            Me.cbDestinatarioLinguaDescrizioni.ValueMember = "cod"
            Me.cbDestinatarioLinguaDescrizioni.DisplayMember = "val"
            Me.cbLuogoDestinazioneLinguaDescrizioni.DataSource = New DataView(Tabella)
            Me.cbLuogoDestinazioneLinguaDescrizioni.ValueMember = "cod"
            Me.cbLuogoDestinazioneLinguaDescrizioni.DisplayMember = "val"
            Me.cbLinguaInformazioni.DataSource = New DataView(Tabella)
            Me.cbLinguaInformazioni.ValueMember = "cod"
            Me.cbLinguaInformazioni.DisplayMember = "val"

            ' Outcome codes are typed Short, so SelectedValue is a Short. VerificaDatiFlusso
            ' compares its string form with "0" to catch the placeholder. Codes jump from 5 to 21.
            Tabella = New DataTable
            Tabella.Columns.Add("cod", GetType(Short))
            Tabella.Columns.Add("val", GetType(String))
            Tabella.Rows.Add(New Object() {0, "Selezionare un elemento"})
            Tabella.Rows.Add(New Object() {1, "Ricezione accettata e soddisfacente"})
            Tabella.Rows.Add(New Object() {2, "Ricezione accettata anche se insoddisfacente"})
            Tabella.Rows.Add(New Object() {3, "Ricezione rifiutata"})
            Tabella.Rows.Add(New Object() {4, "Ricezione parzialmente rifiutata"})
            Tabella.Rows.Add(New Object() {5, "Ricezione accettata e soddisfacente di una partita cumulativa"})
            Tabella.Rows.Add(New Object() {21, "Uscita accettata e soddisfacente"})
            Tabella.Rows.Add(New Object() {22, "Uscita accettata anche se insoddisfacente"})
            Tabella.Rows.Add(New Object() {23, "Uscita rifiutata"})
            Me.cbEsitoGlobaleRicezione.DataSource = Tabella
            Me.cbEsitoGlobaleRicezione.ValueMember = "cod"
            Me.cbEsitoGlobaleRicezione.DisplayMember = "val"

            ' Destination type codes run 1 to 6 and then 8, with no 7. A value read from a report
            ' must equal one of these codes to be selected.
            Tabella = New DataTable
            Tabella.Columns.Add("cod", GetType(Short))
            Tabella.Columns.Add("val", GetType(String))
            Tabella.Rows.Add(New Object() {0, "Selezionare un elemento"})
            Tabella.Rows.Add(New Object() {1, "Deposito fiscale (articolo 17 comma 1.a.i della Direttiva)"})
            Tabella.Rows.Add(New Object() {2, "Destinatario registrato (articolo 17 comma 1.a.ii della Direttiva)"})
            Tabella.Rows.Add(New Object() {3, "Destinatario registrato temporaneamente (articolo 17 comma 1.a.ii e articolo 19 della Direttiva)"})
            Tabella.Rows.Add(New Object() {4, "Consegna diretta (articolo 17 comma 2 della Direttiva)"})
            Tabella.Rows.Add(New Object() {5, "Destinatario esentato (articolo 17 comma 1.a.iv della Direttiva)"})
            Tabella.Rows.Add(New Object() {6, "Esportazione (articolo 17 comma 1.a.iii della Direttiva)"})
            Tabella.Rows.Add(New Object() {8, "Destinazione ignota (articolo 22 della Direttiva)"})
            Me.cbTipoDestinazione.DataSource = Tabella
            Me.cbTipoDestinazione.ValueMember = "cod"
            Me.cbTipoDestinazione.DisplayMember = "val"
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15HH18_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            CaricaCombo()

            InitControls()

            ' Both dates default to today as a short date string in the current culture. Setting
            ' the information language to "" selects the placeholder row.
            Me.edDataElaborazione.Text = DateTime.Now.ToShortDateString
            Me.edDataArrivoProdotti.Text = DateTime.Now.ToShortDateString
            Me.cbLinguaInformazioni.SelectedValue = ""

            ' Rules and default values are applied only after the combos and the controls are
            ' fully configured, so they act on populated controls.
            Me.GctlSetRoules()

            GctlApplicaDefaultValue(False)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Private Sub cmdCaricaArc_Click(sender As System.Object, e As System.EventArgs) Handles cmdCaricaArc.Click
        Try
            ' The file is read only when the user answers Yes; the default button is No, so
            ' pressing Enter does nothing.
            If oApp.MsgBoxInfoYesNo_DefNo("Caricare i dati da un rapporto di ricezione.") = Windows.Forms.DialogResult.Yes Then
                LetturaFileRapporto()
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from an XML receipt report chosen by the user. If the dialog is cancelled,
    ''' NomeFile stays empty, File.Exists returns False, and no field is touched.
    ''' </summary>
    Private Sub LetturaFileRapporto()
        Dim NomeFile As String = ""
        Using fd As New OpenFileDialog
            fd.CheckFileExists = True
            fd.CheckPathExists = True
            fd.AddExtension = True
            fd.DefaultExt = "xml"
            fd.Filter = "File XML (*.xml)|*.xml|File|*"
            fd.InitialDirectory = oApp.AscDir
            fd.Multiselect = False
            fd.ValidateNames = True
            fd.Title = "Selezionare il rapporto di ricezione"

            If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                NomeFile = fd.FileName
            End If
        End Using
        'apro un file già esistente
        If System.IO.File.Exists(NomeFile) Then
            ' The whole file is parsed at once. A parse error propagates to the Catch in
            ' cmdCaricaArc_Click, and fields already filled keep their values.
            Dim reportRoot As XElement = XElement.Load(NomeFile)
            ' Elements are matched by LocalName only, so namespaces are ignored. Because
            ' Descendants is used at every level, nested matches are visited again, and the last
            ' value met for a field overwrites the earlier ones.
            For Each child As XElement In reportRoot.Descendants
                If child.Name.LocalName = "AADContainer" Or child.Name.LocalName = "EADContainer" Or child.Name.LocalName = "EADESADContainer" Then
                    For Each item As XElement In child.Descendants
                        If item.Name.LocalName = "ConsigneeTrader" Then
                            If item.HasAttributes Then
                                ' Only the first attribute is checked; a language attribute in any
                                ' other position is ignored.
                                If item.FirstAttribute.Name.LocalName = "language" Then
                                    Me.cbDestinatarioLinguaDescrizioni.SelectedValue = item.FirstAttribute.Value
                                End If
                            End If

                            For Each headchid As XElement In item.Descendants()
                                ' Each element name maps to one consignee field; descendants with
                                ' other names are skipped.
                                If headchid.Name.LocalName = "Traderid" Then Me.edDestinatarioCodiceIdentificativo.Text = headchid.Value
                                If headchid.Name.LocalName = "TraderName" Then Me.edDestinatarioDenominazione.Text = headchid.Value
                                If headchid.Name.LocalName = "Postcode" Then Me.edDestinatarioCap.Text = headchid.Value
                                If headchid.Name.LocalName = "City" Then Me.edDestinatarioCitta.Text = headchid.Value
                                If headchid.Name.LocalName = "StreetName" Then Me.edDestinatarioIndirizzo.Text = headchid.Value
                                If headchid.Name.LocalName = "StreetNumber" Then Me.edDestinatarioNumeroCivico.Text = headchid.Value
                            Next
                        End If
                        ' The reference code is read from any of three element names, and the last
                        ' one encountered in document order wins.
                        If item.Name.LocalName = "ExciseMovementEaad" Or item.Name.LocalName = "ExciseMovementEad" Or item.Name.LocalName = "AdministrativeReferenceCode" Then
                            Me.edArcRiferimento.Text = item.Value
                        End If
                        ' Same mapping as the consignee block, but it fills the delivery place
                        ' fields.
                        If item.Name.LocalName = "DeliveryPlaceTrader" Then
                            If item.HasAttributes Then
                                If item.FirstAttribute.Name.LocalName = "language" Then
                                    Me.cbLuogoDestinazioneLinguaDescrizioni.SelectedValue = item.FirstAttribute.Value
                                End If
                            End If

                            For Each headchid As XElement In item.Descendants()
                                If headchid.Name.LocalName = "Traderid" Then Me.edLuogoDestinazioneCodiceIdentificativo.Text = headchid.Value
                                If headchid.Name.LocalName = "TraderName" Then Me.edLuogoDestinazioneDenominazione.Text = headchid.Value
                                If headchid.Name.LocalName = "Postcode" Then Me.edLuogoDestinazioneCap.Text = headchid.Value
                                If headchid.Name.LocalName = "City" Then Me.edLuogoDestinazioneCitta.Text = headchid.Value
                                If headchid.Name.LocalName = "StreetName" Then Me.edLuogoDestinazioneIndirizzo.Text = headchid.Value
                                If headchid.Name.LocalName = "StreetNumber" Then Me.edLuogoDestinazioneNumeroCivico.Text = headchid.Value
                            Next
                        End If
                        If item.Name.LocalName = "CompetentAuthorityDispatchOffice" Then
                            For Each headchid As XElement In item.Descendants()
                                If headchid.Name.LocalName = "ReferenceNumber" Then
                                End If
                            Next
                        End If
                        ' The sequence number and destination type are taken from whichever header
                        ' variant the container holds.
                        If item.Name.LocalName = "HeaderEaad" Or item.Name.LocalName = "HeaderEad" Or item.Name.LocalName = "HeaderEadEsad" Then
                            For Each headchid As XElement In item.Descendants()
                                If headchid.Name.LocalName = "SequenceNumber" Then Me.edProgressivoDaa.Text = headchid.Value
                                If headchid.Name.LocalName = "DestinationTypeCode" Then Me.cbTipoDestinazione.SelectedValue = headchid.Value
                            Next
                        End If
                        If item.Name.LocalName = "BodyEaad" Or item.Name.LocalName = "BodyEad" Or item.Name.LocalName = "BodyEadEsad" Then
                            Dim indexProd As Integer = 0
                            For Each headchid As XElement In item.Descendants()
                                If headchid.Name.LocalName = "BodyRecordUniqueReference" Then
                                    ' Convert.ToInt32 throws on non-numeric text, which ends the
                                    ' load through the caller's Catch with the earlier fields
                                    ' already filled.
                                    indexProd = Convert.ToInt32(headchid.Value)
                                Else
                                End If
                            Next
                        End If
                    Next
                End If
            Next


        End If

    End Sub

    ''' <summary>
    ''' The test button and the real button share the same path; the Boolean only chooses the mode
    ''' string passed to cIE818.
    ''' </summary>
    Private Sub cmdInvioProva_Click(sender As System.Object, e As System.EventArgs) Handles cmdInvioProva.Click
        Try
            Me.InvioFlusso(False)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Private Sub cmdInvioReale_Click(sender As System.Object, e As System.EventArgs) Handles cmdInvioReale.Click
        Try
            Me.InvioFlusso(True)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub InvioFlusso(InvioReale As Boolean)
        Try
            ' Validation has already shown its own messages, so a failed check just leaves without
            ' building or sending anything.
            If Not Me.VerificaDatiFlusso Then
                Exit Sub
            End If

            ' The mode is "REALE" or "PROVA". The object receives two connections, one from
            ' oApp.DbAp and one from oApp.Db, both cast to CLA__DBAS.
            Dim oIE818 As New AcciseAuto.cIE818(IIf(InvioReale, "REALE", "PROVA").ToString(), CType(oApp.DbAp, CLA__DBAS).Connect, CType(oApp.Db, CLA__DBAS).Connect)
            ' The company comes from oCleHhlc, not from the form's DittaCorrente set in Init.
            oIE818.CodiceDitta = oCleHhlc.strDittaCorrente

            ' Every field is converted with the NTSC helpers to the type the Ricevimento property
            ' expects. Combo values are taken from SelectedValue, which holds the cod column, not
            ' the displayed text.
            oIE818.Ricevimento.ARCRiferimento = NTSCStr(Me.edArcRiferimento.Text)
            oIE818.Ricevimento.DataArrivoProdotti = NTSCDate(Me.edDataArrivoProdotti.Text)
            oIE818.Ricevimento.DataTrasmissione = NTSCDate(Me.edDataElaborazione.Text)
            oIE818.Ricevimento.DestinatarioCAP = NTSCStr(Me.edDestinatarioCap.Text)
            oIE818.Ricevimento.DestinatarioCitta = NTSCStr(Me.edDestinatarioCitta.Text)
            oIE818.Ricevimento.DestinatarioCodiceIdentificativo = NTSCStr(Me.edDestinatarioCodiceIdentificativo.Text)
            oIE818.Ricevimento.DestinatarioDenominazione = NTSCStr(Me.edDestinatarioDenominazione.Text)
            oIE818.Ricevimento.DestinatarioIndirizzo = NTSCStr(Me.edDestinatarioIndirizzo.Text)
            oIE818.Ricevimento.DestinatarioLinguaDescrizioni = NTSCStr(Me.cbDestinatarioLinguaDescrizioni.SelectedValue)
            oIE818.Ricevimento.DestinatarioNumeroCivico = NTSCStr(Me.edDestinatarioNumeroCivico.Text)
            oIE818.Ricevimento.EsitoGlobaleRicezione = NTSCShort(Me.cbEsitoGlobaleRicezione.SelectedValue)
            oIE818.Ricevimento.LinguaRicevimentoInformazioni = NTSCStr(Me.cbLinguaInformazioni.SelectedValue)
            oIE818.Ricevimento.LuogoDestinazioneCAP = NTSCStr(Me.edLuogoDestinazioneCap.Text)
            oIE818.Ricevimento.LuogoDestinazioneCitta = NTSCStr(Me.edLuogoDestinazioneCitta.Text)
            oIE818.Ricevimento.LuogoDestinazioneCodiceIdentificativo = NTSCStr(Me.edLuogoDestinazioneCodiceIdentificativo.Text)
            oIE818.Ricevimento.LuogoDestinazioneDenominazione = NTSCStr(Me.edLuogoDestinazioneDenominazione.Text)
            oIE818.Ricevimento.LuogoDestinazioneIndirizzo = NTSCStr(Me.edLuogoDestinazioneIndirizzo.Text)
            oIE818.Ricevimento.LuogoDestinazioneLinguaDescrizioni = NTSCStr(Me.cbLuogoDestinazioneLinguaDescrizioni.SelectedValue)
            oIE818.Ricevimento.LuogoDestinazioneNumeroCivico = NTSCStr(Me.edLuogoDestinazioneNumeroCivico.Text)
            ' The progressive number typed as text is converted to Short, like the two combo
            ' codes.
            oIE818.Ricevimento.NumeroProgressivoDAA = NTSCShort(Me.edProgressivoDaa.Text)
            oIE818.Ricevimento.RicevimentoInformazioni = NTSCStr(Me.edRicevimentoInformazioni.Text)
            oIE818.Ricevimento.TipoDestinazione = NTSCShort(Me.cbTipoDestinazione.SelectedValue)

            ' Sending and reading the outcome happen in sequence: oCleHhlc interprets the returned
            ' message, and only if it flags an error is its log file opened in Notepad.
            oIE818.PreparaInviaFile()
            oCleHhlc.ElaboraEsito(oIE818.MessaggioRitorno)
            If oCleHhlc.LogError Then
                NTSProcessStart("notepad", oCleHhlc.LogFileName)
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
            ' Finally runs even on the early Exit Sub after a failed validation, so the cursor is
            ' reset in every case.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs every check instead of stopping at the first failure, so the user may see several
    ''' messages in a row. It returns False when any check fails or throws.
    ''' </summary>
    Public Overridable Function VerificaDatiFlusso() As Boolean
        Dim Ritorno As Boolean = True
        Dim dsgen = New DataSet

        If Ritorno Then
            Try
                ' Exactly one TABHHDIBE row with tb_coddibe = 1 is required; zero or several rows
                ' fail. AndAlso keeps Tables("TABHHDIBE") from being read when the read itself
                ' returned False.
                If Not (oCleHhlc.oCldHhlc.LeggiTabellaSemplice(Me.oCleHhlc.strDittaCorrente, "TABHHDIBE", dsgen, False, "tb_coddibe = 1", "tb_coddibe") AndAlso dsgen.Tables("TABHHDIBE").Rows.Count = 1) Then
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475699, "Parametri accise non presenti in tabella dati generali. Non è possibile generare il documento EAD."))
                    Ritorno = False
                End If

                ' The placeholder outcome has code 0, whose string form is "0", so leaving the
                ' combo untouched blocks the send.
                If NTSCStr(Me.cbEsitoGlobaleRicezione.SelectedValue).Trim = "0" Then
                    Ritorno = False
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475706, "Non è stato indicato l'esito della spedizione. Non è possibile generare il file."))
                End If

                ' oApp.CmbDir must exist and contain AcciseAuto.DLL. The file is looked for only
                ' when the directory exists, so at most one of these two messages appears.
                Dim DirLibs As String = oApp.CmbDir
                If Not Directory.Exists(DirLibs) Then
                    Ritorno = False
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475724, "Non è stata specificata la posizione del programma AcciseAuto.DLL. Non è possibile generare il file."))
                Else
                    Dim AcciseAutoDll As String = Path.Combine(DirLibs, "AcciseAuto.DLL")
                    If Not System.IO.File.Exists(AcciseAutoDll) Then
                        Ritorno = False
                        oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475725, "Programma AcciseAuto.DLL non trovato. Non è possibile generare il file."))
                    End If
                End If

            Catch ex As Exception
                ' An exception during any check counts as a failed validation, after GestErr has
                ' reported it.
                Ritorno = False
                GestErr(ex, Me, "")
            End Try
        End If

        Return Ritorno
    End Function

End Class
