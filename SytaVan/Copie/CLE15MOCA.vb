' Generates the wine-making warehouse and production documents for the deliveries selected in the
' MOVHHCONF table. It uses a document entity (CLEVEBOLL), created on demand, and the CLD15MOCA
' data layer for lookups, numbering and updates. SelezionaConferimenti loads the deliveries into
' dsShared and hooks its column events. GeneraDocumenti then prepares the entity and the default
' codes and calls GeneraDocumentiMag, which writes one load document per selected delivery still
' without a document number, totals the selected quantities per article, and writes per article a
' chain of production documents in which each step discharges the previous product and loads the
' next ones. Each document is built by GeneraDocMag or GeneraDocMagProd through the header, row
' and footer helpers in that order, and the options read by LeggiRegistro supply the load document
' type and the base of the percentages.
Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD
Imports SytaVan.CLN_DP

''' <summary>
''' Every public method here follows the same error rule: an exception is rethrown as NTSException
''' when GestErrorCallThrow says so, otherwise it is reported to the UI through ThrowRemoteEvent and
''' the method returns its failure value (False, 0 or an empty string).
''' </summary>
Public Class CLE15MOCA
    Inherits CLE__BASE

    ''' <summary>
    ''' Data layer for every lookup, numbering and update; Init sets it to the same object as
    ''' ocldBase.
    ''' </summary>
    Public oCldMoca As CLD15MOCA
    ''' <summary>
    ''' Document entity used to build and save every generated document. IstanziaVeboll creates it
    ''' once and it is reused for all documents of a run, so each document starts with
    ''' NuovoDocumento.
    ''' </summary>
    Public oCleBoll As CLEVEBOLL
    ''' <summary>
    ''' Filled from TABANAZ by LeggiDatiDitta; it stays empty when the lookup finds nothing.
    ''' </summary>
    Public dttAnaz As New DataTable
    ''' <summary>
    ''' Documents saved by the last GeneraDocumenti call, counting both load and production
    ''' documents. It is reset at the start of that call, so after an interrupted run it holds only
    ''' the documents saved before the stop.
    ''' </summary>
    Public nDocGenerati As Int32 = 0
    ''' <summary>
    ''' Default VAT and counter-entry codes, read in GeneraDocumenti and set to 0 when not found in
    ''' their tables. GeneraDocMag_ScriviRigaDoc applies them only to rows whose own value reads as
    ''' 0.
    ''' </summary>
    Public nCodivaStd As Int32 = 0
    Public nContropStd As Int32 = 0

    ''' <summary>
    ''' Options loaded by LeggiRegistro. PDB_TipoDocCaricoUVA is the document type of the load
    ''' documents and also drives the existence check, the link back to the delivery and the search
    ''' for the last batch number. PDB_CalcolaPercSuUva chooses the base of every percentage in the
    ''' production chain.
    ''' </summary>
    Public PDB_TipoDocCaricoUVA As String = ""
    Public PDB_CalcolaPercSuUva As Boolean = False
    ''' <summary>
    ''' LeggiRegistro turns an empty setting into a single space, so these never hold an empty
    ''' string once it has run.
    ''' </summary>
    Public PDB_SerieDocMagazzino As String = ""
    Public PDB_SerieDocProduzione As String = ""

    ''' <summary>
    ''' Backing fields of the read-only properties below; no method of this class changes them after
    ''' construction.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        ' The default data-layer name is swapped for BD15MOCA before the base Init runs.
        ' Afterwards ocldBase is assigned to oCldMoca, which under Option Strict Off is a run-time
        ' conversion that throws if the object is not a CLD15MOCA. The base Init result is not
        ' tested and True is always returned.
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15MOCA"

        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
        oCldMoca = ocldBase
        oCldMoca.Init(oApp)
        Return True
    End Function

    ''' <summary>
    ''' Reads the four options for the current company from the BS15MOCA / Opzioni settings. The
    ''' values passed next to each name are Z, -1 and a single space, and CBool("-1") is True. A
    ''' stored value that is neither numeric nor True/False makes CBool throw, which goes to the
    ''' Catch and leaves the two series options unread.
    ''' </summary>
    Public Overridable Sub LeggiRegistro()
        Try
            PDB_TipoDocCaricoUVA = oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_TipoDocCaricoUVA", "Z", " ", "Z")
            PDB_CalcolaPercSuUva = CBool(oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_CalcolaPercSuUva", "-1", " ", "-1"))
            PDB_SerieDocMagazzino = oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_SerieDocMagazzino", " ", " ", " ")
            PDB_SerieDocProduzione = oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_SerieDocProduzione", " ", " ", " ")
            ' A setting stored as an empty string still yields a single space here, the same value
            ' used when nothing is set.
            If PDB_SerieDocMagazzino = "" Then PDB_SerieDocMagazzino = " "
            If PDB_SerieDocProduzione = "" Then PDB_SerieDocProduzione = " "
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
        End Try
    End Sub

    ''' <summary>
    ''' Validates a collection-centre code typed in the UI. 0 means no centre and is accepted with
    ''' an empty description. Any other value must exist in TABHHRA; otherwise strErr gets the
    ''' translated message and the result is False. An exception also gives False unless it is
    ''' rethrown.
    ''' </summary>
    Public Overridable Function edCentro_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Dim blnRet As Boolean = False
        Try
            If nCod = 0 Then
                strDescr = ""
                Return True
            End If

            If oCldMoca.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABHHRA", "N", strDescr, Nothing, "", "", "") = False Then
                strErr = oApp.Tr(Me, 128846877415886000, "Codice centro raccolta non corretto")
                Return False
            Else
                Return True
            End If
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same rule for an article code: a blank or whitespace-only code is accepted with an empty
    ''' description, and any other code must exist in ARTICO. A Nothing code makes Trim throw, which
    ''' ends in the Catch and returns False or rethrows.
    ''' </summary>
    Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Dim blnRet As Boolean = False
        Try
            If sCod.Trim = "" Then
                strDescr = ""
                Return True
            End If

            If oCldMoca.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, Nothing, "", "", "") = False Then
                strErr = oApp.Tr(Me, 128846877415886000, "Codice articolo non corretto")
                Return False
            Else
                Return True
            End If
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the company record for strDitta from TABANAZ into dttAnaz, using strDitta both as the
    ''' code and as the company to search in. The lookup result is not tested, so True only means
    ''' that no exception occurred.
    ''' </summary>
    Public Overridable Function LeggiDatiDitta(ByVal strDitta As String) As Boolean
        Dim dttDitt As New DataTable
        Try
            oCldMoca.ValCodiceDb(strDitta, strDitta, "TABANAZ", "S", "", dttAnaz, "", "", "")
            Return True
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the number LegNuma gives for this document type, series and year in the current
    ''' company. When an exception is reported instead of rethrown the result stays 0, so 0 also
    ''' stands for failure.
    ''' </summary>
    Public Overridable Function TrovaNumdoc(ByVal Tipork As String, ByVal nAnno As Integer, ByVal strSerie As String) As Integer
        Dim nNumDoc As Integer = 0
        Try
            nNumDoc = oCldMoca.LegNuma(strDittaCorrente, Tipork, strSerie, nAnno, False)
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
        End Try

        Return nNumDoc
    End Function

    ''' <summary>
    ''' Loads the deliveries for a year, centre and article into ds and makes ds the shared dataset
    ''' whose MOVHHCONF column events this class handles. If the load fails, dsShared and its
    ''' handlers are left as they were.
    ''' </summary>
    Public Overridable Function SelezionaConferimenti(ByVal AnnoConf As Integer, ByVal Centro As Short, ByVal Codart As String, ByRef ds As DataSet) As Boolean
        Dim blnRet As Boolean = False
        Dim blnErrore As Boolean = False
        Dim sMessErrore As String = ""
        Dim intIdOggetto As Int32 = 0
        Dim sCodoggetto As String = ""
        Try
            blnRet = oCldMoca.SelezionaConferimenti(strDittaCorrente, AnnoConf, Centro, Codart, ds)
            If blnRet = False Then Return False

            ' The handlers are removed from the previous dataset first. Otherwise edits to the old
            ' dataset would still reach this class, and a reload into the same DataSet object
            ' would attach each handler twice and run every check twice.
            If Not dsShared Is Nothing Then
                RemoveHandler dsShared.Tables("MOVHHCONF").ColumnChanging, AddressOf BeforeColUpdate_MOVHHCONF
                RemoveHandler dsShared.Tables("MOVHHCONF").ColumnChanged, AddressOf AfterColUpdate_MOVHHCONF
            End If
            dsShared = ds
            AddHandler dsShared.Tables("MOVHHCONF").ColumnChanging, AddressOf BeforeColUpdate_MOVHHCONF
            AddHandler dsShared.Tables("MOVHHCONF").ColumnChanged, AddressOf AfterColUpdate_MOVHHCONF

            ' Accepting changes marks the loaded rows Unchanged, so later row states reflect only
            ' the user's edits. AcceptChanges raises no ColumnChanging events, so the newly
            ' attached handlers do not run here.
            ds.AcceptChanges()

            blnRet = True
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            blnRet = False
        End Try

        Return blnRet
    End Function

    ''' <summary>
    ''' Entry point of the generation. NumDoc and NumDocProduzione are the first numbers to try for
    ''' the two document kinds. They are passed by value, so the numbers actually used are not
    ''' returned, and nDocGenerati is the only count the caller gets back.
    ''' </summary>
    Public Sub GeneraDocumenti(ByVal AnnoDoc As Integer, ByVal SerieDoc As String, ByVal NumDoc As Integer, ByVal DataDoc As System.DateTime, ByVal AnnoConf As Integer, ByVal Centro As Short, ByVal SerieDocProduzione As String, ByVal NumDocProduzione As Integer)
        ' Without the document entity nothing can be written, so the run stops with a message
        ' before any option is read.
        If IstanziaVeboll() = False Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Errore durante l'attivazione dell'ambiente per la creazione dei documenti. Impossibile proseguire.")))
            Exit Sub
        End If

        ' Default VAT and counter-entry codes come from the BSMGINVF options. A code not found in
        ' TABCIVA or TABCOVE becomes 0, so rows are never given a code that does not exist.
        nCodivaStd = NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "CodivaStd", "0", " ", "0"))
        nContropStd = NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "ContropStd", "0", " ", "0"))

        If oCldMoca.ValCodiceDb(nCodivaStd.ToString, strDittaCorrente, "TABCIVA", "N", "", Nothing, "", "", "") = False Then nCodivaStd = 0
        If oCldMoca.ValCodiceDb(nContropStd.ToString, strDittaCorrente, "TABCOVE", "N", "", Nothing, "", "", "") = False Then nContropStd = 0

        ' The counter is reset here and not in GeneraDocumentiMag, so a direct call to
        ' GeneraDocumentiMag adds to the previous count.
        nDocGenerati = 0
        GeneraDocumentiMag(AnnoDoc, SerieDoc, NumDoc, DataDoc, AnnoConf, Centro, SerieDocProduzione, NumDocProduzione)
    End Sub

    ''' <summary>
    ''' Builds all documents for the MOVHHCONF rows in dsShared with tt_selezionato = 'S', in three
    ''' passes: load documents, totals per article, then the production chain per article. A
    ''' document that fails to save stops the whole method with "Elaborazione interrotta"; documents
    ''' saved before the stop stay saved, and AggiornaConferimenti is not called for the article in
    ''' progress. A parameter check failure only skips the delivery or article concerned.
    ''' </summary>
    Public Sub GeneraDocumentiMag(ByVal AnnoDoc As Integer, ByVal SerieDoc As String, ByVal NumDoc As Integer, ByVal DataDoc As System.DateTime, ByVal AnnoConf As Integer, ByVal Centro As Short, ByVal SerieDocProduzione As String, ByVal NumDocProduzione As Integer)
        Dim DatiCaricoUVA As New DataTable
        Dim DatiPigiatura As New DataTable
        Dim DatiDepositi As New DataTable
        Dim DatiConti As New DataTable
        Dim DTRig_Art As New DataTable
        Dim sMessErrore As String = ""
        Dim NumeroPartita As Integer = 0
        Dim TipoMagazzino As Short = 0
        Dim Magazzino As Integer = 0
        Dim TipoBolla As Short = 0
        Dim TipoBollaProduzione As Short = 0
        Dim TipoMagProd As Short = 0
        Dim CausaleScarico As Short = 0
        Dim rigCorpo As System.Data.DataRow
        Dim bDocCreato As Boolean
        Dim rigaSelezionata As System.Data.DataRow
        Dim rigaNuova As System.Data.DataRow
        Dim trovato As Boolean

        Try
            ' ************ Genero la struttura di appoggio della tabella movhhconf ************ 
            DTRig_Art.Columns.Add("tt_codart", GetType(System.String))
            ' Work table holding the rows of the document being built. Rows with tt_tiporiga 'C'
            ' become normal document rows, and any other value ('S' here) becomes a discharge row
            ' in GeneraDocMag_ScriviRigaDoc. The table is cleared after each document, so it
            ' always holds the rows of one document.
            DTRig_Art.Columns.Add("tt_quant", GetType(System.Decimal))
            DTRig_Art.Columns.Add("tt_causale", GetType(Decimal))
            DTRig_Art.Columns.Add("tt_lotto", GetType(Int32))
            DTRig_Art.Columns.Add("tt_massavol", GetType(Decimal))
            DTRig_Art.Columns.Add("tt_ubicaz", GetType(System.String))
            DTRig_Art.Columns.Add("tt_tiporiga", GetType(System.String))
            DTRig_Art.Columns.Add("tt_vasca", GetType(Int16))

            ' ************ Genero il documento di carico delle uve per l'articolo UVA ************ 
            For Each rigaSelezionata In dsShared.Tables("MOVHHCONF").Select("tt_selezionato = 'S'")
                ' Only deliveries without a document number get a load document, so a second run
                ' does not load the same delivery again. Every check below reports a message and
                ' skips only this delivery.
                If NTSCInt(rigaSelezionata("mm_numdoc")) = 0 Then ' Documento non ancora generato, lo genero con i dati dell'articolo UVA
                    DatiPigiatura = New DataTable
                    DatiDepositi = New DataTable
                    DatiConti = New DataTable

                    ' Parameter chain: the article parameters in TABHHPAMC give the document type
                    ' (pmc_tipobf), that type in TABTPBF gives a warehouse code (tb_tmagazz), and
                    ' that code in TABMAGA gives the account (tb_magconto). A failed lookup, an
                    ' empty result table or a zero code at any step stops this delivery. The third
                    ' pass repeats the same chain per article.
                    If oCldMoca.ValCodiceDb(NTSCStr(rigaSelezionata("tt_codart")), strDittaCorrente, "TABHHPAMC", "S", sMessErrore, DatiPigiatura, "", "", "") = False Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If

                    If DatiPigiatura.Rows.Count = 0 Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If

                    If NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobf")) = 0 Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If

                    If oCldMoca.ValCodiceDb(NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobf")).ToString, strDittaCorrente, "TABTPBF", "N", sMessErrore, DatiDepositi, "", "", "") = False Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If

                    If DatiDepositi.Rows.Count = 0 Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If

                    If NTSCShort(DatiDepositi.Rows(0)("tb_tmagazz")) = 0 Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Sul tipo bolla/fattura non è specificato il magazzino. Non è possibile generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If

                    If oCldMoca.ValCodiceDb(NTSCShort(DatiDepositi.Rows(0)("tb_tmagazz")).ToString, strDittaCorrente, "TABMAGA", "N", sMessErrore, DatiConti, "", "", "") = False Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If
                    If DatiConti.Rows.Count = 0 Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If
                    If NTSCInt(DatiConti.Rows(0)("tb_magconto")) = 0 Then
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Sul magazzino non è specificato il conto cliente/fornitore. Non è possibile generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                        Continue For
                    End If

                    ' TipoMagazzino receives the warehouse code and Magazzino the account code, in
                    ' the order GeneraDocMag expects them (nCodmaga, lCodconto). Load documents
                    ' carry batch number 0.
                    NumeroPartita = 0
                    TipoMagazzino = NTSCShort(DatiDepositi.Rows(0)("tb_tmagazz"))
                    Magazzino = NTSCInt(DatiConti.Rows(0)("tb_magconto"))
                    TipoBolla = NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobf"))
                    TipoBollaProduzione = NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobfproduzione"))
                    bDocCreato = False

                    ' pmc_acquisto is used both as the header causale and as the row causale of
                    ' the load document.
                    TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_acquisto"))

                    ' One 'C' row carries the delivered quantity. Its location may prompt the user
                    ' (see UbicazioneArticolo), and its lot is created for the document date and
                    ' the account.
                    rigCorpo = DTRig_Art.NewRow()
                    rigCorpo("tt_codart") = rigaSelezionata("tt_codart")
                    rigCorpo("tt_quant") = rigaSelezionata("tt_conferito")
                    rigCorpo("tt_causale") = TipoMagProd
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_ubicaz") = UbicazioneArticolo(NTSCStr(rigaSelezionata("tt_codart")), "CARICO UVA")
                    rigCorpo("tt_Lotto") = NumeroLottoArticolo(DataDoc, Magazzino, NTSCStr(rigaSelezionata("tt_codart")))
                    rigCorpo("tt_tiporiga") = "C"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    ' NumDoc is passed by reference. If that number already exists, GeneraDocMag
                    ' moves it on by one, so after the call NumDoc holds the number actually used.
                    GeneraDocMag(AnnoDoc, SerieDoc, NumDoc, DTRig_Art, bDocCreato, DataDoc, TipoMagazzino, Magazzino, TipoBolla, TipoMagProd, NumeroPartita)

                    If bDocCreato Then
                        ' The delivery (cu_numreg) is linked to the document just saved using the
                        ' number actually used; NumDoc then moves on to the next number.
                        oCldMoca.AggiornaRifDoc(strDittaCorrente, PDB_TipoDocCaricoUVA, AnnoDoc, SerieDoc, NumDoc, Centro, NTSCInt(rigaSelezionata("cu_numreg")))
                        NumDoc += 1
                        nDocGenerati += 1
                    Else
                        ' A save failure ends the whole generation, so the totals and production
                        ' passes below do not run either.
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                        Exit Sub
                    End If
                    DTRig_Art.Clear()
                End If
            Next rigaSelezionata


            ' Gestione totale articoli anche se per conferimenti diversi
            DatiCaricoUVA.Columns.Add("tt_codart", GetType(String))
            ' Totals table with one row per article. tt_conferito is summed over all selected
            ' deliveries, while xx_codhhva and xx_massavol come from the first delivery found for
            ' that article. For example, deliveries A 1000, B 500 and A 200 give A 1200 and B 500.
            ' Every selected row counts, including rows that already had a load document and rows
            ' skipped above.
            DatiCaricoUVA.Columns.Add("tt_conferito", GetType(Decimal))
            DatiCaricoUVA.Columns.Add("xx_codhhva", GetType(Int16))
            DatiCaricoUVA.Columns.Add("xx_massavol", GetType(Decimal))

            ' Genero tutti gli articoli UVA conferiti
            For Each rigaSelezionata In dsShared.Tables("MOVHHCONF").Select("tt_selezionato = 'S'")
                ' The empty-table branch and the not-found branch add the same row. The inner loop
                ' adds the quantity to every row with a matching code, and there is at most one
                ' such row because rows are only added for new codes.
                If DatiCaricoUVA.Rows.Count = 0 Then
                    ' Primo conferimento
                    rigaNuova = DatiCaricoUVA.NewRow()
                    rigaNuova("tt_codart") = rigaSelezionata("tt_codart")
                    rigaNuova("tt_conferito") = rigaSelezionata("tt_conferito")
                    rigaNuova("xx_codhhva") = rigaSelezionata("xx_codhhva")
                    rigaNuova("xx_massavol") = rigaSelezionata("xx_massavol")
                    DatiCaricoUVA.Rows.Add(rigaNuova)
                Else
                    trovato = False
                    For Each rigaNuova In DatiCaricoUVA.Rows
                        If NTSCStr(rigaNuova("tt_codart")) = NTSCStr(rigaSelezionata("tt_codart")) Then
                            rigaNuova("tt_conferito") = NTSCDec(rigaNuova("tt_conferito")) + NTSCDec(rigaSelezionata("tt_conferito"))
                            trovato = True
                        End If
                    Next
                    If trovato = False Then
                        rigaNuova = DatiCaricoUVA.NewRow()
                        rigaNuova("tt_codart") = rigaSelezionata("tt_codart")
                        rigaNuova("tt_conferito") = rigaSelezionata("tt_conferito")
                        rigaNuova("xx_codhhva") = rigaSelezionata("xx_codhhva")
                        rigaNuova("xx_massavol") = rigaSelezionata("xx_massavol")
                        DatiCaricoUVA.Rows.Add(rigaNuova)
                    End If
                End If
            Next rigaSelezionata

            ' ************ Genero ora la cascata di lavorazioni che parte dall'articolo UVA ************ 
            For Each rigaSelezionata In DatiCaricoUVA.Rows
                DatiPigiatura = New DataTable
                DatiDepositi = New DataTable
                DatiConti = New DataTable

                ' Same parameter chain as for the load documents. Here a failure skips the whole
                ' production chain for this article.
                If oCldMoca.ValCodiceDb(NTSCStr(rigaSelezionata("tt_codart")), strDittaCorrente, "TABHHPAMC", "S", sMessErrore, DatiPigiatura, "", "", "") = False Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If DatiPigiatura.Rows.Count = 0 Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobf")) = 0 Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If oCldMoca.ValCodiceDb(NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobf")).ToString, strDittaCorrente, "TABTPBF", "N", sMessErrore, DatiDepositi, "", "", "") = False Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If DatiDepositi.Rows.Count = 0 Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If NTSCShort(DatiDepositi.Rows(0)("tb_tmagazz")) = 0 Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Sul tipo bolla/fattura non è specificato il magazzino. Non è possibile generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If oCldMoca.ValCodiceDb(NTSCShort(DatiDepositi.Rows(0)("tb_tmagazz")).ToString, strDittaCorrente, "TABMAGA", "N", sMessErrore, DatiConti, "", "", "") = False Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If DatiConti.Rows.Count = 0 Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If
                If NTSCInt(DatiConti.Rows(0)("tb_magconto")) = 0 Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, "Sul magazzino non è specificato il conto cliente/fornitore. Non è possibile generare i movimenti di vinificazione per l'articolo |" & NTSCStr(rigaSelezionata("tt_codart")) & "|.")))
                    Continue For
                End If

                ' A new batch number, one past the last one found for the load document type, year
                ' and pmc_tipobf, is shared by every production document of this article and is
                ' passed to AggiornaConferimenti at the end.
                NumeroPartita = oCldMoca.TrovaUltimaPartita(strDittaCorrente, PDB_TipoDocCaricoUVA, AnnoDoc, NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobf"))) + 1
                TipoMagazzino = NTSCShort(DatiDepositi.Rows(0)("tb_tmagazz"))
                Magazzino = NTSCInt(DatiConti.Rows(0)("tb_magconto"))
                TipoBolla = NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobf"))
                TipoBollaProduzione = NTSCShort(DatiPigiatura.Rows(0)("pmc_tipobfproduzione"))
                Dim bDocCreatoProd As Boolean = False
                Dim nAggiorna As Integer = 0
                Dim nLotto1 As Integer = 0
                Dim nLotto2 As Integer = 0
                Dim nLotto3 As Integer = 0
                Dim nLotto4 As Integer = 0
                Dim nLotto5 As Integer = 0
                Dim nLotto6 As Integer = 0
                Dim nLotto7 As Integer = 0
                Dim nLotto8 As Integer = 0
                Dim nLotto9 As Integer = 0
                Dim sUbi1 As String = ""
                Dim sUbi2 As String = ""
                Dim sUbi3 As String = ""
                Dim sUbi4 As String = ""
                Dim sUbi5 As String = ""
                Dim sUbi6 As String = ""
                Dim sUbi7 As String = ""
                Dim sUbi8 As String = ""
                Dim sUbi9 As String = ""

                ' dQtaUva keeps the article's delivered total for the whole chain. rr1 is the
                ' running quantity of the current product, reduced or converted at each step, and
                ' rr is the quantity a step splits off or produces.
                Dim rr1 As Decimal = NTSCDec(rigaSelezionata("tt_conferito"))
                Dim dQtaUva As Decimal = NTSCDec(rigaSelezionata("tt_conferito"))
                Dim rr As Decimal
                Dim nLottoPrec As Integer
                Dim sUbiPrec As String
                Dim nLottoPrecMosto As Integer
                Dim sUbiPrecMosto As String

                ' Step 1 document: the header causale is pmc_pigiatocausalecar and the discharge
                ' causale is pmc_pigiatura. It loads the whole total as pmc_pigiatocod on a new
                ' lot and location (nLotto1/sUbi1), which step 2 discharges from.
                TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_pigiatocausalecar"))
                CausaleScarico = NTSCShort(DatiPigiatura.Rows(0)("pmc_pigiatura"))

                rigCorpo = DTRig_Art.NewRow
                rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_pigiatocod"))
                rigCorpo("tt_quant") = rigaSelezionata("tt_conferito")
                rigCorpo("tt_causale") = NTSCShort(DatiPigiatura.Rows(0)("pmc_pigiatocausalecar"))
                rigCorpo("tt_massavol") = 0
                nLotto1 = NumeroLottoArticolo(DataDoc, Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_pigiatocod")))
                rigCorpo("tt_Lotto") = nLotto1
                sUbi1 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_pigiatocod")), "CARICO PIGIATO")
                rigCorpo("tt_ubicaz") = sUbi1
                rigCorpo("tt_tiporiga") = "C"
                rigCorpo("tt_vasca") = 0
                DTRig_Art.Rows.Add(rigCorpo)

                Dim rigaSel As System.Data.DataRow
                ' One discharge row per selected delivery of this article, each with its own
                ' quantity, its own lot (tt_nlotto) and the location recorded on the delivery, so
                ' these rows add up to the total loaded above. The article code is quoted with
                ' CStrSQL for the Select filter.
                For Each rigaSel In dsShared.Tables("MOVHHCONF").Select("tt_selezionato = 'S' AND tt_codart = " & CStrSQL(rigaSelezionata("tt_codart")))
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = rigaSel("tt_codart")
                    rigCorpo("tt_quant") = rigaSel("tt_conferito")
                    rigCorpo("tt_causale") = NTSCShort(DatiPigiatura.Rows(0)("pmc_pigiatura"))
                    rigCorpo("tt_Lotto") = rigaSel("tt_nlotto")
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_ubicaz") = TrovaUbicazioneArticolo(AnnoConf, Centro, NTSCInt(rigaSel("cu_numreg")))
                    rigCorpo("tt_tiporiga") = "S"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                Next rigaSel

                ' Production documents use SerieDocProduzione and NumDocProduzione, which
                ' GeneraDocMagProd may move on by one, like NumDoc. This first document is dated
                ' DataDoc itself.
                GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, DTRig_Art, bDocCreatoProd, DataDoc, TipoMagazzino, Magazzino, TipoBollaProduzione, TipoMagProd, NumeroPartita, CausaleScarico)

                If bDocCreatoProd Then
                    NumDocProduzione += 1
                    nDocGenerati += 1
                Else
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                    Exit Sub
                End If
                DTRig_Art.Clear()

                ' Step 2 document, dated DataDoc plus pmc_graspigiorni: it discharges all of step
                ' 1's product and loads pmc_mostokgcod and pmc_graspicod. The header causale is
                ' pmc_mostokgcausalecar and the discharge causale is pmc_pigiatocausale.
                TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_mostokgcausalecar"))
                CausaleScarico = NTSCShort(DatiPigiatura.Rows(0)("pmc_pigiatocausale"))

                ' Documento mosto da derasparatura ************ 
                rigCorpo = DTRig_Art.NewRow
                rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod"))
                rr = 0
                ' The split is pmc_graspiperc percent, rounded to 2 decimals away from zero. At
                ' this point rr1 still equals dQtaUva, so both bases give the same value. For
                ' example, 1000 at 4% gives rr = 40, a pmc_mostokgcod load of 960 and a graspi
                ' load of 40.
                If PDB_CalcolaPercSuUva = True Then
                    rr = Math.Round((dQtaUva * NTSCDec(DatiPigiatura.Rows(0)("pmc_graspiperc"))) / 100, 2, MidpointRounding.AwayFromZero)
                Else
                    rr = Math.Round((rr1 * NTSCDec(DatiPigiatura.Rows(0)("pmc_graspiperc"))) / 100, 2, MidpointRounding.AwayFromZero)
                End If
                rigCorpo("tt_quant") = rr1 - rr
                rigCorpo("tt_causale") = TipoMagProd
                rigCorpo("tt_massavol") = 0
                ' Lots of products made in a later step are created for the shifted date, so each
                ' lot carries the day of its own step.
                nLotto2 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_graspigiorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod")))
                rigCorpo("tt_Lotto") = nLotto2
                sUbi2 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod")), "CARICO MOSTO KG DERASPATURA")
                rigCorpo("tt_ubicaz") = sUbi2
                rigCorpo("tt_tiporiga") = "C"
                rigCorpo("tt_vasca") = 0
                DTRig_Art.Rows.Add(rigCorpo)

                ' Discharges the step 1 product for the full running quantity, from the lot and
                ' location created in step 1.
                rigCorpo = DTRig_Art.NewRow
                rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_pigiatocod"))
                rigCorpo("tt_quant") = rr1
                rigCorpo("tt_causale") = CausaleScarico
                rigCorpo("tt_Lotto") = nLotto1
                rigCorpo("tt_massavol") = 0
                rigCorpo("tt_ubicaz") = sUbi1
                rigCorpo("tt_tiporiga") = "S"
                rigCorpo("tt_vasca") = 0
                DTRig_Art.Rows.Add(rigCorpo)

                rigCorpo = DTRig_Art.NewRow
                rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_graspicod"))
                rigCorpo("tt_quant") = rr
                rigCorpo("tt_massavol") = 0
                rigCorpo("tt_causale") = NTSCShort(DatiPigiatura.Rows(0)("pmc_graspicausale"))
                nLotto4 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_graspigiorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_graspicod")))
                rigCorpo("tt_Lotto") = nLotto4
                sUbi4 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_graspicod")), "CARICO MOSTO KG DERASPATURA")
                rigCorpo("tt_ubicaz") = sUbi4
                rigCorpo("tt_tiporiga") = "C"
                rigCorpo("tt_vasca") = 0
                DTRig_Art.Rows.Add(rigCorpo)

                GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, DTRig_Art, bDocCreatoProd, DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_graspigiorni"))), TipoMagazzino, Magazzino, TipoBollaProduzione, TipoMagProd, NumeroPartita, CausaleScarico)

                If bDocCreatoProd Then
                    NumDocProduzione += 1
                    nDocGenerati += 1
                Else
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                    Exit Sub
                End If
                DTRig_Art.Clear()
                ' rr1 becomes the quantity of pmc_mostokgcod left: 960 in the example.
                rr1 = rr1 - rr

                bDocCreatoProd = False
                ' Ciclo vinaccia **************************
                If NTSCStr(DatiPigiatura.Rows(0)("pmc_vinacciacod")).Trim > "" AndAlso NTSCShort(DatiPigiatura.Rows(0)("pmc_vinacciacausale")) > 0 Then
                    TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_vinacciacausale"))
                    CausaleScarico = NTSCShort(DatiPigiatura.Rows(0)("pmc_mostokgcausale"))

                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod"))
                    ' Here the base matters. With PDB_CalcolaPercSuUva the percentage applies to
                    ' the delivered total, otherwise to the running quantity. With 1000 delivered,
                    ' 960 left and 20%, rr is 200 (760 left) in the first case and 192 (768 left)
                    ' in the second.
                    If PDB_CalcolaPercSuUva = True Then
                        rr = Math.Round((dQtaUva * NTSCDec(DatiPigiatura.Rows(0)("pmc_vinacciaperc"))) / 100, 2, MidpointRounding.AwayFromZero)
                    Else
                        rr = Math.Round((rr1 * NTSCDec(DatiPigiatura.Rows(0)("pmc_vinacciaperc"))) / 100, 2, MidpointRounding.AwayFromZero)
                    End If
                    rigCorpo("tt_quant") = rr1 - rr
                    rigCorpo("tt_causale") = TipoMagProd
                    rigCorpo("tt_massavol") = 0
                    ' The current lot and location are saved before being replaced, because the
                    ' discharge row below must take the product from where step 2 loaded it. Later
                    ' steps use the new lot held in nLotto2/sUbi2.
                    nLottoPrec = nLotto2
                    nLotto2 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_vinacciagiorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod")))
                    rigCorpo("tt_Lotto") = nLotto2
                    sUbiPrec = sUbi2
                    sUbi2 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod")), "CARICO MOSTO KG SVINACCIATURA")
                    rigCorpo("tt_ubicaz") = sUbi2
                    rigCorpo("tt_tiporiga") = "C"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod"))
                    rigCorpo("tt_quant") = rr1
                    rigCorpo("tt_causale") = CausaleScarico
                    rigCorpo("tt_Lotto") = nLottoPrec
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_ubicaz") = sUbiPrec
                    rigCorpo("tt_tiporiga") = "S"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_vinacciacausale"))
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_vinacciacod"))
                    rigCorpo("tt_quant") = rr
                    rigCorpo("tt_causale") = NTSCShort(DatiPigiatura.Rows(0)("pmc_vinacciacausale"))
                    nLotto8 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_vinacciagiorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_vinacciacod")))
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_Lotto") = nLotto8
                    sUbi8 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_vinacciacod")), "CARICO MOSTO KG SVINACCIATURA")
                    rigCorpo("tt_ubicaz") = sUbi8
                    rigCorpo("tt_tiporiga") = "C"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, DTRig_Art, bDocCreatoProd, DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_vinacciagiorni"))), TipoMagazzino, Magazzino, TipoBollaProduzione, TipoMagProd, NumeroPartita, CausaleScarico)

                    If bDocCreatoProd Then
                        NumDocProduzione += 1
                        nDocGenerati += 1
                    Else
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                        Exit Sub
                    End If
                    DTRig_Art.Clear()
                    ' rr1 is again the quantity of pmc_mostokgcod left after the vinaccia part.
                    rr1 = rr1 - rr
                End If

                bDocCreatoProd = False
                ' Step 4 document, always written and dated DataDoc plus pmc_mostogiorni: it
                ' discharges pmc_mostokgcod from its latest lot and loads pmc_mostocod, converted
                ' through the tt_massavol factor.
                TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_mostocausalecar"))
                CausaleScarico = NTSCShort(DatiPigiatura.Rows(0)("pmc_mostokgcausale"))

                ' Ciclo svinatura **************************
                rigCorpo = DTRig_Art.NewRow
                rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod"))

                ' Factor choice: the delivery's xx_massavol when pmc_aggmassavolmpf is 'S' and
                ' that value is positive, otherwise pmc_massavolMPF, with 0 replaced by 1 so the
                ' division below never divides by zero.
                If NTSCStr(DatiPigiatura.Rows(0)("pmc_aggmassavolmpf")) = "S" AndAlso NTSCDec(rigaSelezionata("xx_massavol")) > 0 Then
                    rigCorpo("tt_massavol") = NTSCDec(rigaSelezionata("xx_massavol"))
                Else
                    If NTSCDec(DatiPigiatura.Rows(0)("pmc_massavolMPF")) = 0 Then
                        rigCorpo("tt_massavol") = 1
                    Else
                        rigCorpo("tt_massavol") = NTSCDec(DatiPigiatura.Rows(0)("pmc_massavolMPF"))
                    End If
                End If

                ' The loaded quantity is rr1 divided by the factor, rounded to 2 decimals: 960
                ' with factor 1.08 gives 888.89, and with factor 1 it stays 960.
                rr = Math.Round(rr1 / NTSCDec(rigCorpo("tt_massavol")), 2, MidpointRounding.AwayFromZero)

                rigCorpo("tt_quant") = rr
                rigCorpo("tt_causale") = TipoMagProd
                nLotto3 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_mostogiorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod")))
                rigCorpo("tt_Lotto") = nLotto3
                sUbi3 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod")), "CARICO MOSTO SVINATURA")
                rigCorpo("tt_ubicaz") = sUbi3
                rigCorpo("tt_tiporiga") = "C"

                ' The xx_codhhva of the article's first delivery goes on the row only when
                ' pmc_aggvascampf is 'S'.
                If NTSCStr(DatiPigiatura.Rows(0)("pmc_aggvascampf")) = "S" Then
                    rigCorpo("tt_vasca") = NTSCShort(rigaSelezionata("xx_codhhva"))
                Else
                    rigCorpo("tt_vasca") = 0
                End If

                DTRig_Art.Rows.Add(rigCorpo)

                ' Discharges the full pmc_mostokgcod quantity from the lot and location left by
                ' step 2 or step 3.
                rigCorpo = DTRig_Art.NewRow
                rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostokgcod"))
                rigCorpo("tt_quant") = rr1
                rigCorpo("tt_causale") = CausaleScarico
                rigCorpo("tt_massavol") = 0
                rigCorpo("tt_Lotto") = nLotto2
                rigCorpo("tt_ubicaz") = sUbi2
                rigCorpo("tt_tiporiga") = "S"
                rigCorpo("tt_vasca") = 0
                DTRig_Art.Rows.Add(rigCorpo)

                GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, DTRig_Art, bDocCreatoProd, DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_mostogiorni"))), TipoMagazzino, Magazzino, TipoBollaProduzione, TipoMagProd, NumeroPartita, CausaleScarico)

                If bDocCreatoProd Then
                    NumDocProduzione += 1
                    nDocGenerati += 1
                Else
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                    Exit Sub
                End If
                DTRig_Art.Clear()
                ' From here on rr1 holds the converted quantity (888.89 in the example) instead of
                ' the quantity before division.
                rr1 = rr

                bDocCreatoProd = False
                ' Ciclo prima sfecciatura
                If NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia1cod")).Trim > "" AndAlso NTSCShort(DatiPigiatura.Rows(0)("pmc_feccia1causale")) > 0 Then
                    TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_feccia1causale"))
                    CausaleScarico = NTSCShort(DatiPigiatura.Rows(0)("pmc_mostokgcausale"))
                    ' Mosto sfecciata
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod"))
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_causale") = TipoMagProd
                    ' With PDB_CalcolaPercSuUva the percentage is taken of dQtaUva, the delivered
                    ' total as read. The other base, rr1, is the quantity converted in step 4.
                    If PDB_CalcolaPercSuUva = True Then
                        rr = Math.Round((dQtaUva * NTSCDec(DatiPigiatura.Rows(0)("pmc_feccia1perc"))) / 100, 2, MidpointRounding.AwayFromZero)
                    Else
                        rr = Math.Round((rr1 * NTSCDec(DatiPigiatura.Rows(0)("pmc_feccia1perc"))) / 100, 2, MidpointRounding.AwayFromZero)
                    End If
                    rigCorpo("tt_quant") = rr1 - rr
                    ' The previous lot and location of pmc_mostocod go into
                    ' nLottoPrecMosto/sUbiPrecMosto for the discharge row. nLotto3/sUbi3 then
                    ' point to the new lot, which step 6 discharges.
                    nLottoPrecMosto = nLotto3
                    nLotto3 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_feccia1giorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod")))
                    rigCorpo("tt_Lotto") = nLotto3
                    sUbiPrecMosto = sUbi3
                    sUbi3 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod")), "CARICO MOSTO PRIMA SFECCIATURA")
                    rigCorpo("tt_ubicaz") = sUbi3
                    rigCorpo("tt_tiporiga") = "C"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod"))
                    rigCorpo("tt_quant") = rr1
                    rigCorpo("tt_causale") = CausaleScarico
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_Lotto") = nLottoPrecMosto
                    rigCorpo("tt_ubicaz") = sUbiPrecMosto
                    rigCorpo("tt_tiporiga") = "S"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)
                    ' Feccia prima sfecciata
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia1cod"))
                    rigCorpo("tt_quant") = rr
                    rigCorpo("tt_causale") = NTSCShort(DatiPigiatura.Rows(0)("pmc_feccia1causale"))
                    rigCorpo("tt_massavol") = 0
                    nLotto7 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_feccia1giorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia1cod")))
                    rigCorpo("tt_Lotto") = nLotto7
                    sUbi7 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia1cod")), "CARICO MOSTO PRIMA SFECCIATURA")
                    rigCorpo("tt_ubicaz") = sUbi7
                    rigCorpo("tt_tiporiga") = "C"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, DTRig_Art, bDocCreatoProd, DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_feccia1giorni"))), TipoMagazzino, Magazzino, TipoBollaProduzione, TipoMagProd, NumeroPartita, CausaleScarico)

                    If bDocCreatoProd Then
                        NumDocProduzione += 1
                        nDocGenerati += 1
                    Else
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                        Exit Sub
                    End If
                    DTRig_Art.Clear()
                    ' rr1 is what remains of pmc_mostocod after the feccia part.
                    rr1 = rr1 - rr
                End If

                bDocCreatoProd = False
                ' Ciclo vino in fermentazione
                If NTSCStr(DatiPigiatura.Rows(0)("pmc_vinofercod")).Trim > "" AndAlso NTSCShort(DatiPigiatura.Rows(0)("pmc_vinofercausalecar")) > 0 Then
                    TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_vinofercausalecar"))
                    CausaleScarico = NTSCShort(DatiPigiatura.Rows(0)("pmc_mostokgcausale"))
                    ' Artcolo vino in fermentazione
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_vinofercod"))

                    ' Same factor rule as step 4, but using pmc_aggmassavol and pmc_massavol, with
                    ' 0 again replaced by 1. With a factor of 1, a quantity of 850 is loaded as
                    ' 850.
                    If NTSCStr(DatiPigiatura.Rows(0)("pmc_aggmassavol")) = "S" AndAlso NTSCDec(rigaSelezionata("xx_massavol")) > 0 Then
                        rigCorpo("tt_massavol") = NTSCDec(rigaSelezionata("xx_massavol"))
                    Else
                        If NTSCDec(DatiPigiatura.Rows(0)("pmc_massavol")) = 0 Then
                            rigCorpo("tt_massavol") = 1
                        Else
                            rigCorpo("tt_massavol") = NTSCDec(DatiPigiatura.Rows(0)("pmc_massavol"))
                        End If
                    End If

                    rr = Math.Round(rr1 / NTSCDec(rigCorpo("tt_massavol")), 2, MidpointRounding.AwayFromZero)

                    rigCorpo("tt_quant") = rr
                    rigCorpo("tt_causale") = TipoMagProd
                    nLotto5 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_vinofergiorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_vinofercod")))
                    rigCorpo("tt_Lotto") = nLotto5
                    sUbi5 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_vinofercod")), "CARICO VINO IN FERMENTAZIONE")
                    rigCorpo("tt_ubicaz") = sUbi5
                    rigCorpo("tt_tiporiga") = "C"

                    ' xx_codhhva goes on the row only when pmc_aggvasca is 'S'.
                    If NTSCStr(DatiPigiatura.Rows(0)("pmc_aggvasca")) = "S" Then
                        rigCorpo("tt_vasca") = NTSCShort(rigaSelezionata("xx_codhhva"))
                    Else
                        rigCorpo("tt_vasca") = 0
                    End If

                    DTRig_Art.Rows.Add(rigCorpo)

                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_mostocod"))
                    rigCorpo("tt_quant") = rr1
                    rigCorpo("tt_causale") = CausaleScarico
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_Lotto") = nLotto3
                    rigCorpo("tt_ubicaz") = sUbi3
                    rigCorpo("tt_tiporiga") = "S"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, DTRig_Art, bDocCreatoProd, DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_vinofergiorni"))), TipoMagazzino, Magazzino, TipoBollaProduzione, TipoMagProd, NumeroPartita, CausaleScarico)
                    If bDocCreatoProd Then
                        NumDocProduzione += 1
                        nDocGenerati += 1
                    Else
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                        Exit Sub
                    End If
                    DTRig_Art.Clear()
                    ' rr1 now holds the converted quantity of pmc_vinofercod.
                    rr1 = rr
                End If

                bDocCreatoProd = False
                ' Ciclo seconda sfecciatura
                If NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia2cod")).Trim > "" AndAlso NTSCShort(DatiPigiatura.Rows(0)("pmc_feccia2causale")) > 0 Then
                    TipoMagProd = NTSCShort(DatiPigiatura.Rows(0)("pmc_vinocausale"))
                    CausaleScarico = NTSCShort(DatiPigiatura.Rows(0)("pmc_vinofercausale"))
                    ' Vino Sfecciato
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_vinocod"))
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_causale") = TipoMagProd
                    If PDB_CalcolaPercSuUva = True Then
                        rr = Math.Round((dQtaUva * NTSCDec(DatiPigiatura.Rows(0)("pmc_feccia2perc"))) / 100, 2, MidpointRounding.AwayFromZero)
                    Else
                        rr = Math.Round((rr1 * NTSCDec(DatiPigiatura.Rows(0)("pmc_feccia2perc"))) / 100, 2, MidpointRounding.AwayFromZero)
                    End If
                    rigCorpo("tt_quant") = rr1 - rr
                    nLotto6 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_feccia2giorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_vinocod")))
                    rigCorpo("tt_Lotto") = nLotto6
                    sUbi6 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_vinocod")), "CARICO VINO SECONDA SFECCIATURA")
                    rigCorpo("tt_ubicaz") = sUbi6
                    rigCorpo("tt_tiporiga") = "C"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    ' The discharge takes pmc_vinofercod from the lot and location held in
                    ' nLotto5/sUbi5.
                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_vinofercod"))
                    rigCorpo("tt_quant") = rr1
                    rigCorpo("tt_causale") = CausaleScarico
                    rigCorpo("tt_massavol") = 0
                    rigCorpo("tt_Lotto") = nLotto5
                    rigCorpo("tt_ubicaz") = sUbi5
                    rigCorpo("tt_tiporiga") = "S"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    rigCorpo = DTRig_Art.NewRow
                    rigCorpo("tt_codart") = NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia2cod"))
                    rigCorpo("tt_quant") = rr
                    rigCorpo("tt_causale") = NTSCShort(DatiPigiatura.Rows(0)("pmc_feccia2causale"))
                    rigCorpo("tt_massavol") = 0
                    nLotto9 = NumeroLottoArticolo(DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_feccia2giorni"))), Magazzino, NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia2cod")))
                    rigCorpo("tt_Lotto") = nLotto9
                    sUbi9 = UbicazioneArticolo(NTSCStr(DatiPigiatura.Rows(0)("pmc_feccia2cod")), "CARICO VINO SECONDA SFECCIATURA")
                    rigCorpo("tt_ubicaz") = sUbi9
                    rigCorpo("tt_tiporiga") = "C"
                    rigCorpo("tt_vasca") = 0
                    DTRig_Art.Rows.Add(rigCorpo)

                    GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, DTRig_Art, bDocCreatoProd, DataDoc.AddDays(NTSCInt(DatiPigiatura.Rows(0)("pmc_feccia2giorni"))), TipoMagazzino, Magazzino, TipoBollaProduzione, TipoMagProd, NumeroPartita, CausaleScarico)

                    If bDocCreatoProd Then
                        NumDocProduzione += 1
                        nDocGenerati += 1
                    Else
                        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, "Elaborazione interrotta")))
                        Exit Sub
                    End If
                    DTRig_Art.Clear()
                    rr1 = rr1 - rr
                End If

                ' Once the chain is done, the deliveries of this article in dsShared are updated
                ' through AggiornaConferimenti with the batch number; nAggiorna is passed with its
                ' declared value 0.
                oCldMoca.AggiornaConferimenti(strDittaCorrente, AnnoConf, Centro, dsShared, NTSCStr(rigaSelezionata("tt_codart")), nAggiorna, NumeroPartita)
            Next rigaSelezionata

        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
        End Try
    End Sub

    ''' <summary>
    ''' Creates a lot for an article and returns its number. The result is 0 when the article has no
    ''' lot handling (ar_geslotti not 'S' or ar_codtlox 0), when lot creation fails, or when the
    ''' lookup does not find exactly one lot. Creation goes through CreaAnalottiDaDoc of oCleComm,
    ''' which must be a CLELBMENU, fed with one-row tables shaped like a header (date, account) and
    ''' a row (ec_magaz2 0, ec_tipork 'M', article).
    ''' </summary>
    Public Overridable Function NumeroLottoArticolo(ByVal DataDoc As System.DateTime, ByVal nConto As Integer, ByVal sCodart As String) As Integer
        Dim dTable As New DataTable
        Dim dTable1 As New DataTable
        Dim pLotto As Integer = 0
        Dim sMessErrore As String = ""
        Dim sErrLotti As String = ""
        Dim sNumcomm As String = ""

        Dim DataEsec As New DataTable
        Dim DataRiga As New DataTable

        DataEsec.Columns.Add("et_datdoc", GetType(DateTime))
        DataEsec.Columns.Add("et_conto", GetType(Int32))
        DataRiga.Columns.Add("ec_magaz2", GetType(Int32))
        DataRiga.Columns.Add("ec_tipork", GetType(String))
        DataRiga.Columns.Add("ec_codart", GetType(String))

        Try
            ' Leggo le informazioni dell'articolo per tipo
            If oCldMoca.ValCodiceDb(sCodart, strDittaCorrente, "ARTICO", "S", sMessErrore, dTable, "", "", "") = True Then
                If dTable.Rows(0)("ar_geslotti").ToString = "S" AndAlso NTSCShort(dTable.Rows(0)("ar_codtlox")) > 0 Then
                    ' The date is passed as a short date string, so the time of day is dropped and
                    ' the DataTable converts the string back to a DateTime for et_datdoc.
                    DataEsec.Rows.Add(DataDoc.ToShortDateString, nConto)
                    DataRiga.Rows.Add(0, "M", sCodart)
                    sNumcomm = ""
                    ' CreaAnalottiDaDoc returns sNumcomm, which together with the article is the
                    ' key for reading the created lot from ANALOTTIX. A failure message in
                    ' sErrLotti is shown; an empty one is not.
                    If CType(oCleComm, CLELBMENU).CreaAnalottiDaDoc(strDittaCorrente, DataEsec.Rows(0), DataRiga.Rows(0), sNumcomm, sErrLotti) = False Then
                        If sErrLotti <> "" Then
                            ThrowRemoteEvent(New NTSEventArgs("", sErrLotti))
                        End If
                        pLotto = 0
                    Else
                        dTable1 = New DataTable
                        oCldMoca.ValCodiceDb(sNumcomm, strDittaCorrente, "ANALOTTIX", "S", "", dTable1, NTSCStr(sCodart), "", "")
                        If dTable1.Rows.Count = 1 Then
                            pLotto = NTSCInt(dTable1.Rows(0)("alo_lotto"))
                        End If
                    End If
                End If
            End If

        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            pLotto = 0
        End Try

        Return pLotto
    End Function

    ''' <summary>
    ''' Returns the location for a loaded article. Articles not found, or without location handling
    ''' (ar_gesubic not 'S'), give an empty string. For the others the user is asked through an
    ''' INPUTBOX remote event that shows the article and the step text from Causale, and an empty
    ''' answer becomes NONDEFINITA. Since it prompts, one production chain can ask several questions
    ''' per article.
    ''' </summary>
    Public Overridable Function UbicazioneArticolo(ByVal sCodart As String, ByVal Causale As String) As String
        Dim dTable As New DataTable
        Dim sUbicaz As String = ""
        Dim sMessErrore As String = ""

        Try
            ' Leggo le informazioni dell'articolo per tipo
            If oCldMoca.ValCodiceDb(sCodart, strDittaCorrente, "ARTICO", "S", sMessErrore, dTable, "", "", "") = True Then
                If dTable.Rows(0)("ar_gesubic").ToString = "S" Then
                    Dim r As New NTSEventArgs("INPUTBOX", oApp.Tr(Me, 127791079255937500, "Articolo |'" & sCodart & "'| gestito ad ubicazioni:" & vbCrLf & "Inserire l'ubicazione di destinazione. (" & Causale & ")"))
                    ThrowRemoteEvent(r)
                    ' The answer is read from the same event object right after ThrowRemoteEvent
                    ' returns, so the UI has to fill RetValue before returning.
                    If r.RetValue <> "" Then
                        sUbicaz = r.RetValue
                    Else
                        sUbicaz = "NONDEFINITA"
                    End If
                End If
            End If

        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Return ""
        End Try

        Return sUbicaz
    End Function

    ''' <summary>
    ''' Returns the location recorded on a delivery (year, centre, registration number) through
    ''' TrovaUbicazione. The result is an empty string when none is found or an error is reported.
    ''' Step 1 uses it for the discharge rows.
    ''' </summary>
    Public Overridable Function TrovaUbicazioneArticolo(ByVal AnnoConf As Integer, ByVal Centro As Short, ByVal Numreg As Integer) As String
        Dim Ubicazione As String = ""
        Dim sUbic As String = ""
        Try
            If oCldMoca.TrovaUbicazione(strDittaCorrente, AnnoConf, Centro, Numreg, sUbic) = True Then
                Ubicazione = sUbic
            End If
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Return ""
        End Try
        Return Ubicazione
    End Function

    ''' <summary>
    ''' ColumnChanged handler for MOVHHCONF, attached by SelezionaConferimenti. It works with
    ''' BeforeColUpdate_MOVHHCONF through strPrevCelValue: when the Before handler finds the
    ''' proposed value equal to the current one, it leaves the marker 'COLUMN;', and this handler
    ''' removes the marker and stops. An unchanged value therefore neither sets bHasChanges nor runs
    ''' column routines.
    ''' </summary>
    Public Overridable Sub AfterColUpdate_MOVHHCONF(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Try
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                ' sto uscendo da un controllo / ripristino della cella precedente
                ' e sono gia passato da qui quindi devio alla gestione dell'eccezione
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If
            ' A real change marks the object as modified and tells the UI which table and column
            ' changed, in the form table§column.
            Me.bHasChanges = True

            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

            ' Ends the row edit, so the new value is committed before the column routine runs.
            e.Row.EndEdit()
            e.Row.EndEdit()

            'Controlli sul coridore
            Dim routineName As String
            ' Column logic is found by name: a public method AfterColUpdate_<column in lower case>
            ' taking (sender, e) is invoked if it exists. Renaming such a method or making it
            ' non-public makes it stop running without any error.
            routineName = "AfterColUpdate_" & e.Column.ColumnName.ToLower
            Dim MI As System.Reflection.MethodInfo = Me.GetType.GetMethod(routineName)
            If (Not MI Is Nothing) Then
                MI.Invoke(Me, New Object() {sender, e})
            End If

        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' ColumnChanging handler for MOVHHCONF. An unchanged value only sets the marker for the After
    ''' handler. Otherwise CheckCellaShort validates the value, and a failure becomes an
    ''' NTSException with the translated text; this handler's own Catch takes it, so it reaches the
    ''' code setting the cell only when GestErrorCallThrow rethrows it.
    ''' BeforeColUpdate_&lt;column&gt; is then invoked by reflection, as in the After handler.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_MOVHHCONF(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim Errore As String = ""
        Dim routineName As String
        Try
            If ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then
                ' The marker is assigned, not appended, so only the last unchanged column is
                ' remembered.
                strPrevCelValue = e.Column.ColumnName.ToUpper & ";"
                Exit Sub
            End If

            If CheckCellaShort(e, Errore) = False Then
                Throw New NTSException(oApp.Tr(Me, 128740035534001000, Errore))
            End If

            'Controlli sul coridore
            routineName = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
            Dim MI As System.Reflection.MethodInfo = Me.GetType.GetMethod(routineName)
            If (Not MI Is Nothing) Then
                MI.Invoke(Me, New Object() {sender, e})
            End If

        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Column routine for xx_codhhva, reached by reflection from BeforeColUpdate_MOVHHCONF. The
    ''' value 0 clears xx_deshhva and is accepted, and a code found in TABHHVA writes the
    ''' description returned in Descr. An unknown code shows a message and changes the proposed
    ''' value to 0, so the cell stores 0 instead of the typed code.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_xx_codhhva(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim Descr As String = ""
        Dim dt As New DataTable
        Try
            Try
                ' Trimming the proposed value means the trimmed text is what the cell receives.
                e.ProposedValue = e.ProposedValue.ToString.Trim
                ' Writing xx_deshhva from inside this handler raises that column's own change
                ' events, which pass through the same MOVHHCONF handlers.
                If NTSCInt(e.ProposedValue.ToString) = 0 Then e.Row("xx_deshhva") = "" : Exit Sub

                If oCldMoca.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHVA", "N", Descr, dt, "", "", "") Then
                    e.Row("xx_deshhva") = Descr
                Else
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128381603613858419, "Codice vasca inesistente")))
                    e.ProposedValue = 0
                    Exit Sub
                End If
            Catch Exc As Exception
                If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
                ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
                Exit Sub
            End Try
        Finally
            ' The lookup table is cleared on every exit path, including each Exit Sub.
            dt.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Creates the document entity once and prepares it for document creation; later calls return
    ''' True at once. The entity is loaded by name from BE15MOVA / BEVEBOLL, its RemoteEvent is
    ''' forwarded, and it is initialised with this object's app, script and menu objects. A document
    ''' of type B for the current company is then opened into dsTemp, the entity's variables are
    ''' reset, and both CRM flags are turned off.
    ''' </summary>
    Public Overridable Function IstanziaVeboll() As Boolean
        Dim dsTemp As New DataSet
        Dim sErrore As String = ""
        Dim oEnt As Object = Nothing
        Dim bRet As Boolean = False

        Try
            If oCleBoll IsNot Nothing Then Return True

            ' A load failure becomes an exception carrying sErrore, so it ends in the Catch and
            ' the method returns False or rethrows.
            If NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BE15MOVA", "BEVEBOLL", oEnt, sErrore, False, "", "") = False Then Throw New NTSException(oApp.Tr(Me, 128607611686875000, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & sErrore & "|"))

            oCleBoll = CType(oEnt, CLEVEBOLL)
            ' Forwarding the entity's events lets its messages and prompts reach the same UI as
            ' this class's own events.
            AddHandler oCleBoll.RemoteEvent, AddressOf GestisciEventiEntityBoll
            If oCleBoll.Init(oApp, oScript, oCleComm, "", False, "", "") = False OrElse oCleBoll.InitExt = False Then Return False

            oCleBoll.ApriDoc(strDittaCorrente, True, "B", 0, " ", 0, dsTemp)
            oCleBoll.ResetVar()
            oCleBoll.bModuloCRM = False
            oCleBoll.bIsCRMUser = False

            bRet = True
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            bRet = False
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Passes an event of the document entity on unchanged. Since the same object is passed, any
    ''' RetValue set by the UI is visible to the entity when the call returns.
    ''' </summary>
    Public Overridable Sub GestisciEventiEntityBoll(ByVal sender As Object, ByRef e As NTSEventArgs)
        Try
            ThrowRemoteEvent(e)
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
        End Try
    End Sub

    ''' <summary>
    ''' Variant without a discharge causale: forwards with nCodcausaleScarico set to 0.
    ''' </summary>
    Public Overridable Function GeneraDocMag(ByVal nAnno As Integer, ByVal strSerie As String, ByRef lNumdoc As Integer, ByRef dttArt As DataTable, ByRef bDocCreato As Boolean, ByVal strData As Date, ByVal nCodmaga As Integer, ByVal lCodconto As Integer, ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, ByVal nPartita As Integer) As Boolean
        Return GeneraDocMag(nAnno, strSerie, lNumdoc, dttArt, bDocCreato, strData, nCodmaga, lCodconto, nCodtpbf, nCodcausale, nPartita, 0)
    End Function

    ''' <summary>
    ''' Writes and saves one document of type PDB_TipoDocCaricoUVA from the rows in dttArt. The
    ''' result and bDocCreato become True only after SalvaDocumento succeeds; a failure in
    ''' NuovoDocumento, in the header or in the save returns False with bDocCreato False. lNumdoc is
    ''' by reference, so callers learn the number actually used.
    ''' </summary>
    Public Overridable Function GeneraDocMag(ByVal nAnno As Integer, ByVal strSerie As String, ByRef lNumdoc As Integer, ByRef dttArt As DataTable, ByRef bDocCreato As Boolean, ByVal strData As Date, ByVal nCodmaga As Integer, ByVal lCodconto As Integer, ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, ByVal nPartita As Integer, ByVal nCodcausaleScarico As Integer) As Boolean
        Dim bRet As Boolean = False
        Dim i As Integer = 0
        Dim nCntRigaDaAggiungere As Integer = -1
        Dim bNoValidazioneNonPassata As Boolean = False

        bDocCreato = False
        ' Numbering rule: if the requested number already exists, the next number is used, and
        ' that next number goes to NuovoDocumento without a second check.
        Try
            'Forzo la non creazione del documento con numero già esistente
            If oCldMoca.EsisteDoc(strDittaCorrente, PDB_TipoDocCaricoUVA, nAnno, strSerie, lNumdoc) = True Then lNumdoc += 1

            If oCleBoll.NuovoDocumento(strDittaCorrente, PDB_TipoDocCaricoUVA, nAnno, strSerie, lNumdoc) Then
                ' Silent mode is set right after the document is opened, before the header and
                ' rows are filled.
                oCleBoll.bInNuovoDocSilent = True

                'Testata
                If Not GeneraDocMag_SettaTestata(strData.ToShortDateString, nCodmaga, lCodconto, nCodtpbf, nCodcausale, nPartita, nCodcausaleScarico) Then Exit Function
                oCleBoll.bInCreaDocDaGnor = True

                ' The entity's test options are set to 'N' or False after the header and before
                ' the rows, so every row is added and saved with these settings in place.
                oCleBoll.strTestSottoCosto = "N"
                oCleBoll.strTestEsist = "N"
                oCleBoll.bTestEsistPerComm = False

                oCleBoll.strTestScomin = "N"
                oCleBoll.strTestEsist = "N"

                oCleBoll.bDisabilitaCheckDateAnteriori = True
                oCleBoll.bNoDatValDistinta = True

                'Righe articolo
                For i = 0 To dttArt.Rows.Count - 1
                    bNoValidazioneNonPassata = False

                    nCntRigaDaAggiungere += 1
                    ' The row writer's result is not tested, so a row it drops is simply missing
                    ' from the saved document. The index i sets the row number.
                    GeneraDocMag_ScriviRigaDoc(i, dttArt.Rows(i), nCodmaga, nCodcausale)
                Next i

                'Piede doc
                GeneraDocMag_SettaPiede()

                ' Totals are computed in GeneraDocMag_SettaPiede before saving, and only a
                ' successful save marks the document as created.
                If oCleBoll.SalvaDocumento("N") Then
                    bDocCreato = True
                    bRet = True
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            bRet = False
        End Try

        Return bRet
    End Function


    ''' <summary>
    ''' Production version of GeneraDocMag: document type T is fixed for the existence check, the
    ''' numbering and NuovoDocumento, and bNoDatValDistinta is not set. Header, rows and footer are
    ''' written the same way, and the header gets the discharge causale passed by the caller.
    ''' </summary>
    Public Overridable Function GeneraDocMagProd(ByVal nAnno As Integer, ByVal strSerie As String, ByRef lNumdoc As Integer, ByRef dttArt As DataTable, ByRef bDocCreato As Boolean, ByVal strData As Date, ByVal nCodmaga As Integer, ByVal lCodconto As Integer, ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, ByVal nPartita As Integer, ByVal nCodcausaleScarico As Integer) As Boolean
        Dim bRet As Boolean = False
        Dim i As Integer = 0
        Dim nCntRigaDaAggiungere As Integer = -1
        Dim bNoValidazioneNonPassata As Boolean = False

        bDocCreato = False
        ' Same numbering rule as GeneraDocMag, applied to type T.
        Try
            'Forzo la non creazione del documento con numero già esistente
            If oCldMoca.EsisteDoc(strDittaCorrente, "T", nAnno, strSerie, lNumdoc) = True Then lNumdoc += 1

            If oCleBoll.NuovoDocumento(strDittaCorrente, "T", nAnno, strSerie, lNumdoc) Then
                oCleBoll.bInNuovoDocSilent = True

                'Testata
                If Not GeneraDocMag_SettaTestata(strData.ToShortDateString, nCodmaga, lCodconto, nCodtpbf, nCodcausale, nPartita, nCodcausaleScarico) Then Exit Function
                oCleBoll.bInCreaDocDaGnor = True

                oCleBoll.strTestSottoCosto = "N"
                oCleBoll.strTestEsist = "N"
                oCleBoll.bTestEsistPerComm = False

                oCleBoll.strTestScomin = "N"
                oCleBoll.strTestEsist = "N"

                oCleBoll.bDisabilitaCheckDateAnteriori = True

                'Righe articolo
                For i = 0 To dttArt.Rows.Count - 1
                    bNoValidazioneNonPassata = False

                    nCntRigaDaAggiungere += 1
                    ' Rows of type 'S' go through the same writer and become discharge rows (see
                    ' GeneraDocMag_ScriviRigaDoc).
                    GeneraDocMag_ScriviRigaDoc(i, dttArt.Rows(i), nCodmaga, nCodcausale, False)
                Next i

                'Piede doc
                GeneraDocMag_SettaPiede()

                If oCleBoll.SalvaDocumento("N") Then
                    bDocCreato = True
                    bRet = True
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If

        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            bRet = False
        End Try

        Return bRet
    End Function


    ''' <summary>
    ''' Fills the header row dttET.Rows(0) of the document opened by NuovoDocumento: account,
    ''' document type, causale, discharge causale (et_causcap), warehouse, document and start dates
    ''' from the given short date string, last update time, user name, and batch number. It returns
    ''' False only when an exception is reported instead of rethrown.
    ''' </summary>
    Public Overridable Function GeneraDocMag_SettaTestata(ByVal strDatainv As String, ByVal nCodmaga As Integer, ByVal lCodconto As Integer, ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, ByVal nPartita As Integer, ByVal nCodcausaleScarico As Integer) As Boolean
        Try
            oCleBoll.bDocEmesso = False

            oCleBoll.dttET.Rows(0)("et_conto") = lCodconto
            oCleBoll.bDocEmesso = True

            oCleBoll.dttET.Rows(0)("et_tipobf") = nCodtpbf
            oCleBoll.dttET.Rows(0)("et_causale") = nCodcausale

            oCleBoll.dttET.Rows(0)("et_causcap") = nCodcausaleScarico
            oCleBoll.dttET.Rows(0)("et_magaz") = nCodmaga

            oCleBoll.dttET.Rows(0)("et_datdoc") = strDatainv
            oCleBoll.dttET.Rows(0)("et_dtiniz") = strDatainv
            oCleBoll.dttET.Rows(0)("et_ultagg") = Now
            oCleBoll.dttET.Rows(0)("et_opnome") = oApp.User.Nome


            oCleBoll.dttET.Rows(0)("et_numpar") = nPartita
            ' The batch year is copied from the header's et_anno, so it always matches the
            ' document year.
            oCleBoll.dttET.Rows(0)("et_annpar") = oCleBoll.dttET.Rows(0)("et_anno")

            ' Two more header fields are read from the BSMGINVF options only when the value 4 is
            ' set in the company modules from ModuliDittaDitt. For example, modules 6 (4 + 2) set
            ' them and modules 3 do not.
            If CBool(ModuliDittaDitt(strDittaCorrente) And 4) Then
                oCleBoll.dttET.Rows(0)("et_annotco") = NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "AnnoTCO", "0", " ", "0"))
                oCleBoll.dttET.Rows(0)("et_codstag") = NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "StagioneTCO", "0", " ", "0"))
            End If

            Return True
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overload for callers without the production flag; it forwards with False.
    ''' </summary>
    Public Overridable Function GeneraDocMag_ScriviRigaDoc(ByVal i As Integer, ByVal dtrArt As DataRow, ByVal nCodmaga As Integer, ByVal nCodcausale As Integer) As Boolean
        Return GeneraDocMag_ScriviRigaDoc(i, dtrArt, nCodmaga, nCodcausale, False)
    End Function

    ''' <summary>
    ''' Writes one work-table row into the open document. A 'C' row becomes a normal row in dttEC,
    ''' saved with RecordSalva; any other type becomes a row in dttECIMP, saved with
    ''' CorpoImpRecordSalva. A 'C' row returns True once saved, or False with the row deleted when
    ''' the hook or RecordSalva refuses it. The other branch ends with the initial False, which
    ''' GeneraDocMag and GeneraDocMagProd do not read.
    ''' </summary>
    Public Overridable Function GeneraDocMag_ScriviRigaDoc(ByVal i As Integer, ByVal dtrArt As DataRow, ByVal nCodmaga As Integer, ByVal nCodcausale As Integer, ByVal RigaScaricoProduzione As Boolean) As Boolean
        Dim bRet As Boolean = False
        Dim sUM As String = ""
        Dim nIdriga As Integer = 0
        Dim dQtadoc As Decimal = 0
        Dim dNuovaQta As Decimal = 0
        Dim dPrezzo As Decimal = 0
        Dim nCodcausaleRiga As Integer = 0
        Dim dInizioVal As String = ""
        Dim dFineVal As String = ""
        Dim nCodmisUsato As Integer = 0
        Dim aAutorizzazioni() As DataRow = Nothing
        Dim bRigaAggiunta As Boolean = False

        Try
            If NTSCStr(dtrArt("tt_tiporiga")) = "C" Then
                ' The row number is the position in the work table plus one, counting every row
                ' type: for rows C, S, C the two document rows get numbers 1 and 3.
                nIdriga = i + 1
                'Riga articolo
                dQtadoc = NTSCDec(dtrArt("tt_quant"))
                dPrezzo = 0
                nCodcausaleRiga = nCodcausale
                oCleBoll.bInImportRigheOrd = True

                ' The new row is always the last row of dttEC, so every later reference uses Count
                ' - 1. bRigaAggiunta lets the Catch remove it if filling fails.
                oCleBoll.dttEC.Rows.Add(oCleBoll.dttEC.NewRow)
                bRigaAggiunta = True
                With oCleBoll.dttEC.Rows(oCleBoll.dttEC.Rows.Count - 1)
                    .Item("codditt") = "."
                    .Item("codditt") = strDittaCorrente

                    .Item("ec_riga") = nIdriga
                    .Item("ec_magaz") = nCodmaga

                    .Item("ec_causale") = dtrArt("tt_causale")
                    .Item("ec_codart") = dtrArt("tt_codart")
                    .Item("ec_fase") = 0

                    .Item("ec_quant") = dQtadoc
                    .Item("ec_prezzo") = dPrezzo

                    .Item("ec_lotto") = dtrArt("tt_lotto")
                    .Item("ec_hhmassavol") = dtrArt("tt_massavol")
                    .Item("ec_ubicaz") = dtrArt("tt_ubicaz")

                    .Item("ec_hhvasca") = dtrArt("tt_vasca")

                    .Item("ec_commeca") = 0

                    ' Default codes are applied only when the row's value reads as 0; when the
                    ' defaults are 0 themselves, nothing changes.
                    If NTSCInt(.Item("ec_codiva")) = 0 Then .Item("ec_codiva") = nCodivaStd
                    If NTSCInt(.Item("ec_controp")) = 0 Then .Item("ec_controp") = nContropStd
                End With

                ' Extension point: an override of GeneraDocMagScriviRigaDoc_Pers can change the
                ' new row using the work-table row before it is saved, or return False to drop it.
                If GeneraDocMagScriviRigaDoc_Pers(oCleBoll.dttEC.Rows(oCleBoll.dttEC.Rows.Count - 1), dtrArt) = False Then
                    oCleBoll.dttEC.Rows(oCleBoll.dttEC.Rows.Count - 1).Delete()
                    Return False
                End If

                ' A row refused by RecordSalva is deleted, so the document is saved without it.
                If oCleBoll.RecordSalva(oCleBoll.dttEC.Rows.Count - 1, False, Nothing) = False Then
                    oCleBoll.dttEC.Rows(oCleBoll.dttEC.Rows.Count - 1).Delete()
                    Return False
                End If

                Return True
            Else
                ' Discharge rows are tied through dtrHT to dttEC.Rows(0), the first document row.
                ' This requires a 'C' row to be written first, which GeneraDocumentiMag ensures
                ' because the first work row of every document is 'C'.
                oCleBoll.dtrHT = oCleBoll.dttEC.Rows(0)
                dQtadoc = NTSCDec(dtrArt("tt_quant"))
                oCleBoll.bInImportRigheDiba = True

                oCleBoll.dttECIMP.Rows.Add(oCleBoll.dttECIMP.NewRow)
                With oCleBoll.dttECIMP.Rows(oCleBoll.dttECIMP.Rows.Count - 1)

                    .Item("codditt") = "."
                    .Item("codditt") = strDittaCorrente

                    ' The discharge warehouse comes from the header field et_magimp, not from
                    ' nCodmaga.
                    .Item("ec_magaz") = NTSCInt(oCleBoll.dttET.Rows(0).Item("et_magimp"))
                    .Item("ec_magaz2") = 0
                    .Item("ec_codart") = NTSCStr(dtrArt("tt_codart"))
                    .Item("ec_flprznet") = "N"
                    .Item("ec_umprz") = "N"
                    .Item("ec_fase") = 0
                    .Item("ec_misura1") = 0
                    .Item("ec_misura2") = 0
                    .Item("ec_misura3") = 0
                    .Item("ec_colli") = 0
                    .Item("ec_quant") = dQtadoc
                    .Item("ec_note") = ""

                    .Item("ec_prriga") = 1

                    .Item("ec_lotto") = dtrArt("tt_lotto")
                    .Item("ec_hhmassavol") = dtrArt("tt_massavol")

                    .Item("ec_ubicaz") = dtrArt("tt_ubicaz")

                End With

                ' A refused discharge row is removed, AcceptChanges drops it from dttECIMP for
                ' good, and the import flag is cleared.
                If oCleBoll.CorpoImpRecordSalva(oCleBoll.dttECIMP.Rows.Count - 1, False, Nothing) = False Then
                    oCleBoll.bInImportRigheDiba = False
                    oCleBoll.dttECIMP.Rows(oCleBoll.dttECIMP.Rows.Count - 1).Delete()
                    oCleBoll.dttECIMP.AcceptChanges()
                End If
            End If

        Catch Exc As Exception
            ' If an exception occurs after a 'C' row was added, that row is deleted so a
            ' half-filled row is not saved with the document.
            If bRigaAggiunta Then oCleBoll.dttEC.Rows(oCleBoll.dttEC.Rows.Count - 1).Delete()
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            bRet = False
        Finally
            ' bInImportRigheOrd is reset on every exit, including the Return statements in the 'C'
            ' branch.
            oCleBoll.bInImportRigheOrd = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Default hook, called for every 'C' row: accepts it unchanged. dtrNew is the new document row
    ''' and dtrOld the work-table row it came from.
    ''' </summary>
    Public Overridable Function GeneraDocMagScriviRigaDoc_Pers(ByRef dtrNew As DataRow, ByRef dtrOld As DataRow) As Boolean
        Dim bRet As Boolean = False
        Try
            Return True
        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            bRet = False
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Footer step: asks the entity to compute the document totals before the save. It returns
    ''' False only when an exception is reported.
    ''' </summary>
    Public Overridable Function GeneraDocMag_SettaPiede() As Boolean
        Dim bRet As Boolean = False
        Try
            oCleBoll.CalcolaTotali()

            bRet = True


        Catch Exc As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(Exc, Me, "", oApp.InfoError, "", False))
            ThrowRemoteEvent(New NTSEventArgs("", GestError(Exc, Me, "", oApp.InfoError, "", False)))
            bRet = False
        End Try
        Return bRet
    End Function


End Class
