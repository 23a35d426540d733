' Sets up and fills a data-entry form for transport data: recipient, place of delivery,
' transporter, invoice, duration and guarantee. CaricaCombo builds fixed code/description tables
' and binds them to the combo boxes. InitControls gives every editor its translated caption and
' parameters. The Load handler runs these two in that order, then reads one record through
' oCleHhlc.LeggeEAD into dsIE and copies its columns into the editors. The combos must already
' have their data sources when Load assigns SelectedValue. The ARC button asks for confirmation
' before LetturaFileRapporto loads data from a receipt report.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Imports SytaVan.CLS__STD
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Partial Public Class FRM15HH13
    Inherits FRM__CHIL


    ''' <summary>
    ''' Configures every editor of the form in a single begin/end-init bracket, then lets a script
    ''' adjust the result. Each caption comes from oApp.Tr with the form, a numeric key and the
    ''' Italian default text. Combo boxes only get a caption here, because their items are bound by
    ''' CaricaCombo.
    ''' </summary>
    Public Overridable Sub InitControls()
        Dim aFrm As Control = Me
        ' The begin call with False is paired with the call with True after the Try block. Because
        ' the Catch does not rethrow, the end call still runs when a setup step fails.
        MyBase.InitControlsBeginEndInit(aFrm, False)
        Try
            ' Keys run in sequence per control, so a new control needs its own unused key rather
            ' than a copy of a neighbour's.
            flpIE.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063099, "Layout"))
            edDataElaborazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063000, "Data elaborazione"), True)
            edArcRiferimento.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063001, "ARC di riferimento"), 22, True)
            ' Numeric editors (progressive, transport duration, guarantee amount) take the string
            ' "0" instead of a number plus a Boolean.
            edProgressivoDaa.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063002, "Progressivo DAA"), "0")
            ' The numeric arguments are the same for the matching fields of the recipient, the
            ' place of delivery and the transporter: 18, 182, 65, 11, 10 and 50. The three address
            ' groups stay aligned only if they are changed together.
            edDestinatarioCodiceIdentificativo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063003, "Codice identificativo"), 18, True)
            edDestinatarioDenominazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063004, "Denominazione"), 182, True)
            edDestinatarioIndirizzo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063005, "Indirizzo"), 65, True)
            edDestinatarioNumeroCivico.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063006, "Numero civico"), 11, True)
            edDestinatarioCap.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063007, "CAP"), 10, True)
            edDestinatarioCitta.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063008, "Città"), 50, True)
            cbDestinatarioLinguaDescrizioni.NTSSetParam(oApp.Tr(Me, 128738065632063009, "Lingua descrizioni"))
            edLuogoDestinazioneCodiceIdentificativo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063010, "Codice identificativo"), 18, True)
            edLuogoDestinazioneDenominazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063011, "Denominazione"), 182, True)
            edLuogoDestinazioneIndirizzo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063012, "Indirizzo"), 65, True)
            edLuogoDestinazioneNumeroCivico.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063013, "Numero civico"), 11, True)
            edLuogoDestinazioneCap.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063014, "CAP"), 10, True)
            edLuogoDestinazioneCitta.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063015, "Città"), 50, True)
            cbLuogoDestinazioneLinguaDescrizioni.NTSSetParam(oApp.Tr(Me, 128738065632063016, "Lingua descrizioni"))
            edDestinazioneCodiceUfficio.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063017, "Codice ufficio destinazione"), 8, True)
            cbTipoDestinazione.NTSSetParam(oApp.Tr(Me, 128738065632063018, "Tipo destinazione"))
            edTrasportoInformazioni.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063020, "Informazioni aggiuntive"), 350, True)
            cbLinguaInformazioniTrasporto.NTSSetParam(oApp.Tr(Me, 128738065632063021, "Lingua informazioni"))
            cbUMTrasporto.NTSSetParam(oApp.Tr(Me, 128738065632063022, "U.M. trasporto"))
            cbResponsabileTrasporto.NTSSetParam(oApp.Tr(Me, 128738065632063023, "Responsabile trasporto"))
            edDurataTrasporto.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063024, "Durata trasporto"), "0")
            edNumeroFattura.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063025, "Numero fattura"), 35, True)
            edDataFattura.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063026, "Data fattura"), True)
            cbModalitaTrasporto.NTSSetParam(oApp.Tr(Me, 128738065632063027, "Modalità trasporto"))
            cbMezzoTrasporto.NTSSetParam(oApp.Tr(Me, 128738065632063028, "Mezzo di trasporto"))
            edTarga.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063029, "Targa veicolo"), 35, True)
            edTrasportatorePIVA.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063030, "Partita IVA trasportatore"), 35, True)
            edTrasportatoreDenominazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063031, "Denominazione trasportatore"), 182, True)
            edTrasportatoreIndirizzo.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063032, "Indirizzo trasportatore"), 65, True)
            edTrasportatoreNumeroCivico.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063033, "Numero civico trasportatore"), 11, True)
            edTrasportatoreCAP.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063034, "CAP trasportatore"), 10, True)
            edTrasportatoreCitta.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063035, "Città trasportatore"), 50, True)
            cbTrasportatoreLingua.NTSSetParam(oApp.Tr(Me, 128738065632063036, "Lingua descrizioni"))
            ' Of all the text editors, only edNumeroDraft gets False as its last argument; every
            ' other one gets True.
            edNumeroDraft.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063038, "Numero draft"), 22, False)
            ' The check box is set up with the pair of values "S" and "N" rather than a Boolean.
            ckCauzioneVariata.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063039, "Cauzione variata"), "S", "N")
            edImportoCauzione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063040, "Importo cauzione"), "0")
            ' Runs the "InitControls" script hook after all standard parameters are set, so the
            ' script sees and can override the configured controls.
            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            ' GestErr reports the error without rethrowing, so the form keeps loading with
            ' whatever was set up before the failure.
            GestErr(ex, Me, "")
        End Try
        MyBase.InitControlsBeginEndInit(aFrm, True)
    End Sub


    ''' <summary>
    ''' Builds in-memory tables with a "cod" column (the stored code) and a "val" column (the text
    ''' shown), and binds each to a combo with ValueMember "cod" and DisplayMember "val". Most lists
    ''' start with a "Selezionare un elemento" row whose code is an empty string or 0.
    ''' </summary>
    Public Overridable Sub CaricaCombo()
        Try

            Dim dt As DataTable
            dt = New DataTable
            dt.Columns.Add("cod", GetType(String))
            dt.Columns.Add("val", GetType(String))
            ' This placeholder row has an empty code, which is why Load can select it with
            ' SelectedValue = "".
            dt.Rows.Add("", "Selezionare un elemento")
            dt.Rows.Add("bg", "Bulgaro")
            dt.Rows.Add("bt", "Bulgaro(carattere latino)")
            dt.Rows.Add("cs", "Ceco")
            dt.Rows.Add("da", "Danese")
            dt.Rows.Add("nl", "Olandese")
            dt.Rows.Add("en", "Inglese")
            dt.Rows.Add("et", "Estone")
            dt.Rows.Add("fi", "Finlandese")
            dt.Rows.Add("fr", "Francese")
            dt.Rows.Add("ga", "Gaelico")
            dt.Rows.Add("gr", "Greco(carattere latino)")
            dt.Rows.Add("de", "Tedesco")
            dt.Rows.Add("el", "Greco")
            dt.Rows.Add("hr", "Croato")
            dt.Rows.Add("hu", "Ungherese")
            dt.Rows.Add("it", "Italiano")
            dt.Rows.Add("lv", "Lettone")
            dt.Rows.Add("lt", "Lituano")
            dt.Rows.Add("mt", "Maltese")
            dt.Rows.Add("pl", "Polacco")
            dt.Rows.Add("pt", "Portoghese")
            dt.Rows.Add("ro", "Rumeno")
            dt.Rows.Add("sk", "Slovacco")
            dt.Rows.Add("sl", "Sloveno")
            dt.Rows.Add("es", "Spagnolo")
            dt.Rows.Add("sv", "Svedese")
            ' The first combo binds the table itself, and the other three each get a new DataView
            ' over the same table. Each combo therefore gets its own binding position, and
            ' choosing a language in one does not move the selection of the others.
            cbDestinatarioLinguaDescrizioni.DataSource = dt
            cbDestinatarioLinguaDescrizioni.ValueMember = "cod"
            cbDestinatarioLinguaDescrizioni.DisplayMember = "val"
            cbLuogoDestinazioneLinguaDescrizioni.DataSource = New DataView(dt)
            cbLuogoDestinazioneLinguaDescrizioni.ValueMember = "cod"
            cbLuogoDestinazioneLinguaDescrizioni.DisplayMember = "val"
            cbLinguaInformazioniTrasporto.DataSource = New DataView(dt)
            cbLinguaInformazioniTrasporto.ValueMember = "cod"
            cbLinguaInformazioniTrasporto.DisplayMember = "val"
            cbTrasportatoreLingua.DataSource = New DataView(dt)
            cbTrasportatoreLingua.ValueMember = "cod"
            cbTrasportatoreLingua.DisplayMember = "val"


            Dim dtEsito As DataTable
            dtEsito = New DataTable
            dtEsito.Columns.Add("cod", GetType(Short))
            dtEsito.Columns.Add("val", GetType(String))
            dtEsito.Rows.Add(0, "Selezionare un elemento")
            dtEsito.Rows.Add(1, "Ricezione accettata e soddisfacente")
            dtEsito.Rows.Add(2, "Ricezione accettata anche se insoddisfacente")
            dtEsito.Rows.Add(3, "Ricezione rifiutata")
            dtEsito.Rows.Add(4, "Ricezione parzialmente rifiutata")
            dtEsito.Rows.Add(5, "Ricezione accettata e soddisfacente di una partita cumulativa")
            dtEsito.Rows.Add(21, "Uscita accettata e soddisfacente")
            dtEsito.Rows.Add(22, "Uscita accettata anche se insoddisfacente")
            dtEsito.Rows.Add(23, "Uscita rifiutata")


            cbModalitaTrasporto.DataSource = dtEsito
            cbModalitaTrasporto.ValueMember = "cod"
            cbModalitaTrasporto.DisplayMember = "val"

            Dim dtTempTipoDestinazione As DataTable
            dtTempTipoDestinazione = New DataTable
            ' Codes here are typed Short and are not contiguous: 7 is absent and the list goes 6,
            ' 8, 9, 10, 11.
            dtTempTipoDestinazione.Columns.Add("cod", GetType(Short))
            dtTempTipoDestinazione.Columns.Add("val", GetType(String))
            dtTempTipoDestinazione.Rows.Add(0, "Selezionare un elemento")
            dtTempTipoDestinazione.Rows.Add(1, "Deposito fiscale (articolo 17 comma 1.a.i della Direttiva)")
            dtTempTipoDestinazione.Rows.Add(2, "Destinatario registrato (articolo 17 comma 1.a.ii della Direttiva)")
            dtTempTipoDestinazione.Rows.Add(3, "Destinatario registrato temporaneamente (articolo 17 comma 1.a.ii e articolo 19 della Direttiva)")
            dtTempTipoDestinazione.Rows.Add(4, "Consegna diretta (articolo 17 comma 2 della Direttiva)")
            dtTempTipoDestinazione.Rows.Add(5, "Destinatario esentato (articolo 17 comma 1.a.iv della Direttiva)")
            dtTempTipoDestinazione.Rows.Add(6, "Esportazione (articolo 17 comma 1.a.iii della Direttiva)")
            dtTempTipoDestinazione.Rows.Add(8, "Destinazione ignota (articolo 22 della Direttiva)")
            dtTempTipoDestinazione.Rows.Add(9, "Destinatario certificato")
            dtTempTipoDestinazione.Rows.Add(10, "Destinatario certificato occasionale")
            dtTempTipoDestinazione.Rows.Add(11, "Ritorno al luogo di spedizione dello Speditore")

            cbTipoDestinazione.DataSource = dtTempTipoDestinazione
            cbTipoDestinazione.ValueMember = "cod"
            cbTipoDestinazione.DisplayMember = "val"

            Dim dtTempUMTrasporto As DataTable
            dtTempUMTrasporto = New DataTable
            dtTempUMTrasporto.Columns.Add("cod", GetType(String))
            dtTempUMTrasporto.Columns.Add("val", GetType(String))
            ' Duration unit codes are letters, "D" for days and "H" for hours, with an empty-code
            ' placeholder first.
            dtTempUMTrasporto.Rows.Add("", "Selezionare un elemento")
            dtTempUMTrasporto.Rows.Add("D", "Giorni")
            dtTempUMTrasporto.Rows.Add("H", "Ore")

            cbUMTrasporto.DataSource = dtTempUMTrasporto
            cbUMTrasporto.ValueMember = "cod"
            cbUMTrasporto.DisplayMember = "val"
            Dim dtResponsabileTrasporto As DataTable
            dtResponsabileTrasporto = New DataTable
            ' Responsible-party codes 1 to 4 follow the 0 placeholder.
            dtResponsabileTrasporto.Columns.Add("cod", GetType(Short))
            dtResponsabileTrasporto.Columns.Add("val", GetType(String))
            dtResponsabileTrasporto.Rows.Add(0, "Selezionare un elemento")
            dtResponsabileTrasporto.Rows.Add(1, "Speditore")
            dtResponsabileTrasporto.Rows.Add(2, "Destinatario")
            dtResponsabileTrasporto.Rows.Add(3, "Proprietario dei prodotti")
            dtResponsabileTrasporto.Rows.Add(4, "Altro")
            cbResponsabileTrasporto.DataSource = dtResponsabileTrasporto
            cbResponsabileTrasporto.ValueMember = "cod"
            cbResponsabileTrasporto.DisplayMember = "val"

            Dim dtModalitaTrasporto As DataTable
            dtModalitaTrasporto = New DataTable
            dtModalitaTrasporto.Columns.Add("cod", GetType(Short))
            dtModalitaTrasporto.Columns.Add("val", GetType(String))
            ' Unlike the other lists, code 0 here is a real choice ("Altro") rather than a
            ' placeholder, and code 6 is absent.
            dtModalitaTrasporto.Rows.Add(0, "Altro")
            dtModalitaTrasporto.Rows.Add(1, "Trasporto marittimo")
            dtModalitaTrasporto.Rows.Add(2, "Trasporto ferroviario")
            dtModalitaTrasporto.Rows.Add(3, "Trasporto stradale")
            dtModalitaTrasporto.Rows.Add(4, "Trasporto aereo")
            dtModalitaTrasporto.Rows.Add(5, "Spedizione postale")
            dtModalitaTrasporto.Rows.Add(7, "Installazioni di trasporto fisse (oleodotto, ecc.)")
            dtModalitaTrasporto.Rows.Add(8, "Trasporto per vie navigabili interne")

            ' This is the last binding made to cbModalitaTrasporto, so these are the items and
            ' codes the combo holds when Load assigns tm_hhtrasportomod to it.
            cbModalitaTrasporto.DataSource = dtModalitaTrasporto
            cbModalitaTrasporto.ValueMember = "cod"
            cbModalitaTrasporto.DisplayMember = "val"

            Dim dtMezzoTrasporto As DataTable
            dtMezzoTrasporto = New DataTable
            dtMezzoTrasporto.Columns.Add("cod", GetType(Short))
            dtMezzoTrasporto.Columns.Add("val", GetType(String))
            dtMezzoTrasporto.Rows.Add(0, "Selezionare un elemento")
            dtMezzoTrasporto.Rows.Add(1, "Container")
            dtMezzoTrasporto.Rows.Add(2, "Veicolo")
            dtMezzoTrasporto.Rows.Add(3, "Rimorchio")
            dtMezzoTrasporto.Rows.Add(4, "Trattore")
            dtMezzoTrasporto.Rows.Add(5, "Installazioni di trasporto fisse (Oleodotti, Gasdotti)")

            cbMezzoTrasporto.DataSource = dtMezzoTrasporto
            cbMezzoTrasporto.ValueMember = "cod"
            cbMezzoTrasporto.DisplayMember = "val"


        Catch ex As Exception
            ' An exception stops the remaining bindings, so the combos after the failing step are
            ' left without a data source.
            GestErr(ex, Me, "")
        End Try

    End Sub
    ''' <summary>
    ''' The order matters: combos are bound first, then controls are configured, then defaults and
    ''' the stored record are written, and rules and default values are applied last.
    ''' </summary>
    Public Overridable Sub FRM15HH13_Load(sender As System.Object, e As System.EventArgs)
        Try
            CaricaCombo()
            InitControls()
            ' The processing date is today's date, formatted as a short date in the current
            ' culture.
            edDataElaborazione.Text = DateTime.Now.ToShortDateString
            ' Selects the empty-code placeholder for the transport information language before any
            ' stored value is read.
            cbLinguaInformazioniTrasporto.SelectedValue = ""
            ' LeggeEAD is called with the type, year, series and number from the call parameters,
            ' fills dsIE and returns a Boolean. Fields are copied only when it returns True and
            ' table 0 has exactly one row. With zero or several rows, the editors keep the values
            ' set above.
            If oCleHhlc.LeggeEAD(oCallParams.strTipo, oCallParams.nAnno, oCallParams.strAlfpar, oCallParams.lNumpar, dsIE) Then
                If dsIE.Tables(0).Rows.Count = 1 Then
                    edArcRiferimento.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhnumeroarc"))
                    ' Numeric columns pass through NTSCInt and ToString, so the editor receives a
                    ' digit string such as "3". Combo values go through the same conversion
                    ' further down.
                    edProgressivoDaa.Text = NTSCInt(dsIE.Tables(0).Rows(0)("mm_numprogressivodaa")).ToString()
                    cbUMTrasporto.SelectedValue = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhumtrasporto"))
                    edDurataTrasporto.Text = NTSCInt(dsIE.Tables(0).Rows(0)("tm_hhduratatrasporto")).ToString()
                    cbTipoDestinazione.SelectedValue = NTSCStr(dsIE.Tables(0).Rows(0)("an_hhtipodestinazione"))
                    cbResponsabileTrasporto.SelectedValue = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhresponsabile"))
                    edNumeroFattura.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhnumfat"))
                    ' The invoice date is assigned through TextData with a date value, not through
                    ' Text with a string.
                    edDataFattura.TextData = NTSCDate(dsIE.Tables(0).Rows(0)("tm_hhdatfat"))
                    edNumeroDraft.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhnumdaa"))
                    ' The stored integer is turned into a string before being matched against the
                    ' combo's "cod" values.
                    cbModalitaTrasporto.SelectedValue = NTSCInt(dsIE.Tables(0).Rows(0)("tm_hhtrasportomod")).ToString()
                    cbMezzoTrasporto.SelectedValue = NTSCInt(dsIE.Tables(0).Rows(0)("tm_hhtrasportounita")).ToString()

                    edTarga.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportotarga"))
                    edTrasportoInformazioni.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportoinfo"))
                    cbLinguaInformazioniTrasporto.SelectedValue = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportoinfolingua"))
                    edTrasportatorePIVA.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportopiva"))
                    edTrasportatoreDenominazione.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportodenominazione"))
                    edTrasportatoreIndirizzo.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportoindirizzo"))
                    edTrasportatoreNumeroCivico.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportoncivico"))
                    edTrasportatoreCAP.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportocap"))
                    edTrasportatoreCitta.Text = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportocitta"))
                    cbTrasportatoreLingua.SelectedValue = NTSCStr(dsIE.Tables(0).Rows(0)("tm_hhtrasportolingua"))


                End If
            End If
            ' Setting True and then False always leaves the box unchecked. Whatever its starting
            ' state, at least one of the two assignments changes the value, so any checked-change
            ' handling runs at least once.
            ckCauzioneVariata.Checked = True
            ckCauzioneVariata.Checked = False
            ' Runs after the record is loaded, so the rules and default values are applied to
            ' fields that already hold the stored data.
            GctlSetRoules()
            MyBase.GctlApplicaDefaultValue(False)
        Catch ex As Exception
            ' Any failure while loading is reported here, and the form stays open with the fields
            ' filled so far.
            GestErr(ex, Me, "")
        End Try
    End Sub


    ''' <summary>
    ''' The question defaults to No, and only an explicit Yes starts loading data from the report
    ''' file. Any other answer leaves the form unchanged.
    ''' </summary>
    Private Sub cmdCaricaArc_Click(sender As Object, e As EventArgs)
        If oApp.MsgBoxInfoYesNo_DefNo("Caricare i dati da un rapporto di ricezione.") = System.Windows.Forms.DialogResult.Yes Then
            Me.LetturaFileRapporto()
        End If
    End Sub


End Class
