' Generates warehouse and production documents from the selected grape deliveries.
' SelezionaConferimenti loads the MOVHHCONF rows into dsShared and hooks the column-change
' handlers. GeneraDocumenti then uses the document entity oCleBoll, which is created once and
' reused, to build two kinds of document. Each selected delivery without a number gets a load
' document. Each article then gets a chain of production documents, in which every step discharges
' the previous product and loads by-products and the next product; quantities come from
' percentages or densities, lots from NumeroLottoArticolo and locations from prompts in
' UbicazioneArticolo. Messages, prompts and the entity's own events all travel as remote events.
' Init must run first so that oCldMoca exists, and LeggiRegistro supplies the document type and
' calculation mode the generation reads.
Imports Bn__std
Imports Bnveboll
Imports System.Reflection
Imports Bnlbmenu
Imports Bnmgdocu

''' <summary>
''' Relies on members inherited from CLE__BASE such as strDittaCorrente, dsShared, oApp, ocldBase,
''' oCleComm and ThrowRemoteEvent. Almost every method catches its own exceptions, reports them
''' through CLN__STD.GestErr and returns a neutral value (False, 0 or an empty string) instead of
''' rethrowing, so callers must check results rather than rely on exceptions.
''' </summary>
Public Class CLE15MOCA

  Inherits CLE__BASE

  ''' <summary>
  ''' Typed view of the data layer obtained in Init; every database read and update in this class
  ''' goes through it, so no other method may run before Init.
  ''' </summary>
  Public oCldMoca As CLD15MOCA
  ''' <summary>
  ''' Document entity created on demand by IstanziaVeboll and then reused for every generated
  ''' document; the GeneraDocMag family writes headers into its dttET and rows into its dttEC.
  ''' </summary>
  Public oCleBoll As CLEVEBOLL
  ''' <summary>
  ''' Receives the company's TABANAZ record when LeggiDatiDitta runs.
  ''' </summary>
  Public dttAnaz As New DataTable
  '--- Generazione dei documenti ---
  Public nDocGenerati As Integer = 0
  ''' <summary>
  ''' Fallback codes read by GeneraDocumenti and checked against TABCIVA and TABCOVE;
  ''' GeneraDocMag_ScriviRigaDoc puts them on any new document row whose ec_codiva or ec_controp is
  ''' 0. They are set to 0 when the stored code is not found in its table.
  ''' </summary>
  Public nCodivaStd As Integer = 0
  Public nContropStd As Integer = 0
  '--- Tipo documento di carico da inserire come default nella schermata di generazione automatica dei documenti di carico con consegna uva ---
  Public PDB_TipoDocCaricoUVA As String = ""
  ''' <summary>
  ''' When True, by-product percentages in the production chain are applied to the whole delivered
  ''' quantity of the article; when False, to the quantity left after the previous step. Set by
  ''' LeggiRegistro.
  ''' </summary>
  Public PDB_CalcolaPercSuUva As Boolean = False
  '--- Serie del documento di Magazzino ---
  Public PDB_SerieDocMagazzino As String = ""
  '--- Serie del documento di Produzione ---
  Public PDB_SerieDocProduzione As String = ""

  ''' <summary>
  ''' Backing fields of the read-only Moduli properties; nothing in this class assigns them after
  ''' their initialisers.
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

  ''' <summary>
  ''' Returns True whatever the base Init returns, and hands False and empty strings to the base in
  ''' place of the received filler arguments.
  ''' </summary>
  Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, _
                      ByVal strTabella As String, ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean

    ' When strNomeDal still holds BD__BASE it is replaced before the base Init runs; ocldBase is
    ' then cast to CLD15MOCA, and CType throws InvalidCastException if the object is of another
    ' type.
    If Me.strNomeDal = "BD__BASE" Then
      Me.strNomeDal = "BD15MOCA"
    End If

    MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")

    oCldMoca = CType(ocldBase, CLD15MOCA)
    ' The data layer gets the application object before any other method of this class can use it.
    oCldMoca.Init(oApp)

    Return True

  End Function

  '--- Legge varie impostazioni customizzabili per questo programma ---
  Public Overridable Sub LeggiRegistro()

    ' Each option is read per company from section Opzioni of BS15MOCA, with the defaults passed
    ' in the call. CBool turns the string "-1" into True and "0" into False, so the default given
    ' for PDB_CalcolaPercSuUva corresponds to True.
    Try
      PDB_TipoDocCaricoUVA = CStr(oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_TipoDocCaricoUVA", "Z", " ", "Z"))
      PDB_CalcolaPercSuUva = CBool(oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_CalcolaPercSuUva", "-1", " ", "-1"))
      PDB_SerieDocMagazzino = CStr(oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_SerieDocMagazzino", " ", " ", " "))
      PDB_SerieDocProduzione = CStr(oCldMoca.GetSettingBusDitt(strDittaCorrente, "BS15MOCA", "Opzioni", ".", "PDB_SerieDocProduzione", " ", " ", " "))
      ' An empty series is stored as a single space, the same value passed as default above, so
      ' after this sub the two series fields are never empty strings.
      If PDB_SerieDocMagazzino = "" Then
        PDB_SerieDocMagazzino = " "
      End If
      If PDB_SerieDocProduzione = "" Then
        PDB_SerieDocProduzione = " "
      End If
    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")

    End Try

  End Sub

  ''' <summary>
  ''' Checks a code against TABHHRA. Zero counts as valid and clears strDescr; any other code must
  ''' exist, in which case ValCodiceDb fills strDescr, otherwise strErr gets the translated message
  ''' and False is returned. Exceptions also give False.
  ''' </summary>
  Public Overridable Function edCentro_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean

    Dim bOk As Boolean = False

    Try

      If nCod = 0 Then

        strDescr = ""
        bOk = True

      Else

        ' In this class "N" is passed to ValCodiceDb together with numeric codes and "S" together
        ' with string codes, so the integer is turned into its string form first.
        If Not oCldMoca.ValCodiceDb(CStr(nCod), strDittaCorrente, "TABHHRA", "N", strDescr, Nothing) Then
          strErr = oApp.Tr(Me, 128846877415886000, "Codice centro raccolta non corretto")
          bOk = False
        Else
          bOk = True
        End If

      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      bOk = False

    End Try

    Return bOk

  End Function

  ''' <summary>
  ''' Same pattern for ARTICO with a string code: blank or all-space input is valid with an empty
  ''' description. A Nothing code makes Trim throw, and the Catch turns that into False.
  ''' </summary>
  Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean

    Dim bOk As Boolean = False

    Try

      If sCod.Trim = "" Then

        strDescr = ""
        bOk = True

      Else

        If Not oCldMoca.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, Nothing) Then
          strErr = oApp.Tr(Me, 128846877415886000, "Codice articolo non corretto")
          bOk = False
        Else
          bOk = True
        End If

      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      bOk = False

    End Try

    Return bOk

  End Function

  '13/04/2010 Legge alcuni dati utilizzati di volta in volta dalla ditta nelle generazioni dei documenti
  Public Overridable Function LeggiDatiDitta(ByVal strDitta As String) As Boolean

    Dim dts4 As New DataTable

    Try

      ' The Boolean result reports only whether an exception occurred; callers that need the
      ' company data read dttAnaz afterwards.
      oCldMoca.ValCodiceDb(strDitta, strDitta, "TABANAZ", "S", "", dttAnaz)

      Return True

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      Return False

    End Try

  End Function

  ''' <summary>
  ''' Asks LegNuma for the number of the given document type, series and year in the current
  ''' company. An exception is reported and yields 0, so callers should treat 0 as no number.
  ''' </summary>
  Public Overridable Function TrovaNumdoc(ByVal Tipork As String, ByVal nAnno As Integer, ByVal strSerie As String) As Integer

    Dim lNumdoc As Integer = 0

    Try

      lNumdoc = oCldMoca.LegNuma(strDittaCorrente, Tipork, strSerie, nAnno, False)

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")

    End Try

    Return lNumdoc

  End Function

  ''' <summary>
  ''' Loads the deliveries for year, centre and article into ds and makes it the shared dataset that
  ''' the generation reads. If the data-layer query fails, False is returned and dsShared keeps its
  ''' previous dataset and handlers.
  ''' </summary>
  Public Overridable Function SelezionaConferimenti(ByVal AnnoConf As Integer, ByVal Centro As Short, ByVal Codart As String, ByRef ds As DataSet) As Boolean

    Dim bSuccess As Boolean = False
    Dim bSuccessDs As Boolean = False

    Dim strUnita As String = ""
    Dim lCodum As Integer = 0
    Dim nUMVett As String = ""

    Try
      bSuccess = oCldMoca.SelezionaConferimenti(strDittaCorrente, AnnoConf, Centro, Codart, ds)
      If Not bSuccess Then
        Return False
      End If

      '---
      If Not Me.dsShared Is Nothing Then
        ' The handlers are removed from the old MOVHHCONF table before dsShared is replaced;
        ' otherwise the old table would keep calling this object, and reloading into the same
        ' dataset object would attach the handlers twice.
        RemoveHandler dsShared.Tables("MOVHHCONF").ColumnChanging, AddressOf BeforeColUpdate_MOVHHCONF
        RemoveHandler dsShared.Tables("MOVHHCONF").ColumnChanged, AddressOf AfterColUpdate_MOVHHCONF
      End If

      ' ds must contain a MOVHHCONF table: Tables("MOVHHCONF") returns Nothing when it is missing,
      ' AddHandler then throws and the Catch returns False.
      Me.dsShared = ds

      AddHandler dsShared.Tables("MOVHHCONF").ColumnChanging, AddressOf BeforeColUpdate_MOVHHCONF
      AddHandler dsShared.Tables("MOVHHCONF").ColumnChanged, AddressOf AfterColUpdate_MOVHHCONF

      '---
      ds.AcceptChanges()

      ' AcceptChanges has already marked every loaded row Unchanged, so later RowState values
      ' reflect only edits made after loading.
      bSuccessDs = True

    Catch ex As Exception
      CLN__STD.GestErr(ex, Me, "")
      bSuccessDs = False
    End Try

    Return bSuccessDs

  End Function

  ''' <summary>
  ''' Prepares the document entity and the fallback codes, resets the counter and hands over to
  ''' GeneraDocumentiMag. If the entity cannot be created the user gets a message and nothing is
  ''' generated.
  ''' </summary>
  Public Sub GeneraDocumenti(ByVal AnnoDoc As Integer, ByVal SerieDoc As String, ByVal NumDoc As Integer, ByVal DataDoc As Date, _
                             ByVal AnnoConf As Integer, ByVal Centro As Short, _
                             ByVal SerieDocProduzione As String, ByVal NumDocProduzione As Integer)

    If Not IstanziaVeboll() Then

      ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                  "Errore durante l'attivazione dell'ambiente per la creazione dei documenti. Impossibile proseguire.")))
      Exit Sub

    End If

    ' Both codes come from the BSMGINVF options and are validated below. A stored code missing
    ' from its table becomes 0, e.g. a stored 99 absent from TABCIVA leaves nCodivaStd = 0, so new
    ' rows keep ec_codiva 0.
    nCodivaStd = CLN__STD.NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "CodivaStd", "0", " ", "0"))
    nContropStd = CLN__STD.NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "ContropStd", "0", " ", "0"))
    '
    If Not oCldMoca.ValCodiceDb(CStr(nCodivaStd), strDittaCorrente, "TABCIVA", "N", "", Nothing) Then
      nCodivaStd = 0
    End If
    If Not oCldMoca.ValCodiceDb(CStr(nContropStd), strDittaCorrente, "TABCOVE", "N", "", Nothing) Then
      nContropStd = 0
    End If

    ' nDocGenerati counts every saved document, load and production alike, over the whole run; in
    ' this class it is reset only here.
    nDocGenerati = 0

    '27/02/2009 Gestione generazione doc di carico automatici con consegna uva
    GeneraDocumentiMag(AnnoDoc, SerieDoc, NumDoc, DataDoc, AnnoConf, Centro, SerieDocProduzione, NumDocProduzione)

  End Sub

  '27/02/2009 Gestione generazione doc di carico automatici con consegna uva
  Public Sub GeneraDocumentiMag(ByVal AnnoDoc As Integer, ByVal SerieDoc As String, ByVal NumDoc As Integer, ByVal DataDoc As Date, _
                                ByVal AnnoConf As Integer, ByVal Centro As Short, _
                                ByVal SerieDocProduzione As String, ByVal NumDocProduzione As Integer)

    ' Working tables: dttRighe is the row buffer handed to the document writers and cleared after
    ' each saved document, and dttMovhhcmp holds one total per article. The parameter,
    ' document-type and warehouse tables are recreated before each item so that a lookup never
    ' sees rows from the previous one.
    Dim dttMovhhcmp As New DataTable
    Dim dstParamFVA As New DataSet
    Dim dttTpbf As New DataTable
    Dim dttMagazz As New DataTable
    Dim dttRighe As New DataTable
    Dim strDescr As String = ""
    Dim strDescrMaga As String = ""
    Dim nPartita As Integer = 0
    Dim nCodmaga As Short = 0
    Dim nCodconto As Integer = 0
    Dim nCodtpbf As Short = 0
    Dim nCodtpbfPigiatura As Short = 0
    Dim nCodtpbfSfecciatura As Short = 0
    Dim nCodtpbfSvinatura As Short = 0
    Dim nCodcausale As Short = 0
    Dim nCodcausaleScarico As Short = 0

    Try

      ' These columns are what GeneraDocMag_ScriviRigaDoc copies onto the entity row (article,
      ' quantity, causale, lot, density, location, vat, tt_idtel). tt_tiporiga gets C on load rows
      ' and S on discharge rows.
      dttRighe.Columns.Add("tt_codart", GetType(String))                 'Codice articolo
      dttRighe.Columns.Add("tt_quant", GetType(Decimal))                 'Quantità conferita
      dttRighe.Columns.Add("tt_causale", GetType(Decimal))               'Causale
      dttRighe.Columns.Add("tt_lotto", GetType(Integer))                 'Numero Lotto
      dttRighe.Columns.Add("tt_massavol", GetType(Decimal))              'Massa volumica
      dttRighe.Columns.Add("tt_ubicaz", GetType(String))                 'Ubicazione
      dttRighe.Columns.Add("tt_tiporiga", GetType(String))               'Tipo riga
      dttRighe.Columns.Add("tt_vasca", GetType(Short))                   'Vasca
      dttRighe.Columns.Add("tt_idtel", GetType(Short))                   'Id teleo

      '--- Genera i documenti di carico dell'uva per ogni conferimento selezionato
      For Each dtrConf As DataRow In dsShared.Tables("MOVHHCONF").Select("tt_selezionato = 'S'")

        ' Only selected deliveries whose mm_numdoc is 0 get a load document; rows that already
        ' have a number are skipped here but still enter the per-article totals built below.
        If CLN__STD.NTSCInt(dtrConf("mm_numdoc")) = 0 Then

          dstParamFVA = New DataSet
          dttTpbf = New DataTable
          dttMagazz = New DataTable

          '---
          'Leggo i dati necessari alla generazione del DdT di carico automatico
          If Not oCldMoca.LeggiTabellaSemplice(strDittaCorrente, "TABHHPAMC", dstParamFVA, False, _
                                               "pmc_codart=" & CLN__STD.CStrSQL(CLN__STD.NTSCStr(dtrConf("tt_codart"))), "pmc_codart") Then
            ' The checks form a chain: parameters for the article in TABHHPAMC, a non-zero
            ' pmc_tipobf, that type in TABTPBF with a warehouse tb_tmagazz, that warehouse in
            ' TABMAGA with an account tb_magconto. The first missing link raises a message and the
            ' loop moves on to the next delivery without stopping the run.
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf dstParamFVA.Tables(0).Rows.Count = 0 Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobf")) = 0 Then
            '--- Legge il tipo bolla da utilizzare
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf Not oCldMoca.ValCodiceDb(CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobf")).ToString, strDittaCorrente, "TABTPBF", "N", strDescr, dttTpbf) Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf dttTpbf.Rows.Count = 0 Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf CLN__STD.NTSCShort(dttTpbf.Rows(0)("tb_tmagazz")) = 0 Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Sul tipo bolla/fattura non è specificato il magazzino. Non è possibile generare i movimenti di vinificazione per l'articolo " & "|" & _
                                                                  CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf Not oCldMoca.ValCodiceDb(CLN__STD.NTSCShort(dttTpbf.Rows(0)("tb_tmagazz")).ToString, strDittaCorrente, "TABMAGA", "N", strDescr, dttMagazz) Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf dttMagazz.Rows.Count = 0 Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          ElseIf CLN__STD.NTSCInt(dttMagazz.Rows(0)("tb_magconto")) = 0 Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                      "Sul magazzino non è specificato il conto cliente/fornitore. Non è possibile generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrConf("tt_codart")) & "|" & ".")))
          Else

            '--- Estremi del DdT per il trasporto dell'uva
            nPartita = 0

            ' The warehouse comes from the document type and the account from the warehouse, so
            ' both follow the article's parameter row; the load document carries partita 0.
            nCodmaga = CLN__STD.NTSCShort(dttTpbf.Rows(0)("tb_tmagazz"))
            nCodconto = CLN__STD.NTSCInt(dttMagazz.Rows(0)("tb_magconto"))
            nCodtpbf = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobf"))
            nCodtpbfPigiatura = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfproduzione"))

            Dim bDocCreato As Boolean = False
            Dim nLotto As Integer = 0
            Dim ndelivery As Integer = 0
            Dim nnotedelivery As Integer = 0
            Dim nspeseaccessorie As Integer = 0
            Dim nCodiva As Integer = 0
            Dim ncodpagaAlternativo As Integer = 0
            Dim nisservizizones1 As Integer = 0
            Dim nIdiva As Integer = 0
            Dim nControp As Integer = 0
            Dim nCodicevettore1 As Integer = 0
            Dim drrRigaFVA As DataRow

            '
            '--- Genera il documento di carico dell'uva
            nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_acquisto"))

            ' One buffer row per delivery: the delivered quantity with causale pmc_acquisto, a
            ' location asked of the user when the article is managed by location, and a lot for
            ' the document date and the warehouse account.
            drrRigaFVA = dttRighe.NewRow
            drrRigaFVA("tt_codart") = dtrConf("tt_codart")
            drrRigaFVA("tt_quant") = dtrConf("tt_conferito")
            drrRigaFVA("tt_causale") = nCodcausale
            drrRigaFVA("tt_massavol") = 0
            drrRigaFVA("tt_ubicaz") = UbicazioneArticolo(CLN__STD.NTSCStr(dtrConf("tt_codart")), "CARICO UVA")
            ' DataRow lookup by name ignores case when no two columns differ only by case, so
            ' "tt_Lotto" writes the tt_lotto column.
            drrRigaFVA("tt_Lotto") = NumeroLottoArticolo(DataDoc, nCodconto, CLN__STD.NTSCStr(dtrConf("tt_codart")))
            drrRigaFVA("tt_tiporiga") = "C"
            drrRigaFVA("tt_vasca") = 0
            '
            dttRighe.Rows.Add(drrRigaFVA)

            '--- Genera il documento di trasporto e lo prepara per essere gestito nella schermata di righe conferimento, dall'utente
            GeneraDocMag(AnnoDoc, SerieDoc, NumDoc, dttRighe, bDocCreato, DataDoc, nCodmaga, nCodconto, nCodtpbf, nCodcausale, nPartita)
            ' On success the delivery is linked and the next number prepared. GeneraDocMag may
            ' already have raised NumDoc by one through its ByRef parameter: with 120 already
            ' taken, 121 is saved and the next delivery starts from 122.
            If bDocCreato Then

              ' AggiornaRifDoc receives the number actually used, since GeneraDocMag has updated
              ' NumDoc by then, together with the delivery's cu_numreg.
              oCldMoca.AggiornaRifDoc(strDittaCorrente, PDB_TipoDocCaricoUVA, AnnoDoc, SerieDoc, NumDoc, Centro, CLN__STD.NTSCInt(dtrConf("cu_numreg")))

              NumDoc = NumDoc + 1
              nDocGenerati += 1
            Else
              ' A failed save ends the whole run at once: documents saved before stay, while later
              ' deliveries and all production documents are not generated.
              ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, _
                                                                 "Elaborazione interrotta")))
              Exit Sub
            End If

            ' The buffer is emptied so that the next delivery's document holds only its own row.
            dttRighe.Clear()

          End If

        End If

      Next

      '--- Raggruppa per articolo le quantità conferite selezionate
      dttMovhhcmp.Columns.Add("tt_codart", GetType(String))               'Codice articolo
      ' Totals per article: a new article takes the vat and density of its first selected row, and
      ' later rows of the same article only add their tt_conferito. E.g. A 500 with vat 3, B 300,
      ' A 200 with vat 5 give A 700 with vat 3 and B 300.
      dttMovhhcmp.Columns.Add("tt_conferito", GetType(Decimal))           'Quantità conferita
      dttMovhhcmp.Columns.Add("xx_codhhva", GetType(Short))               'Vasca
      dttMovhhcmp.Columns.Add("xx_massavol", GetType(Decimal))            'Massa volumica

      For Each dtrConf As DataRow In dsShared.Tables("MOVHHCONF").Select("tt_selezionato = 'S'")

        ' The empty-table branch and the not-found branch below add the same row, so the first
        ' delivery simply starts the list.
        If dttMovhhcmp.Rows.Count = 0 Then

          Dim dtrNuova As DataRow = dttMovhhcmp.NewRow
          dtrNuova("tt_codart") = dtrConf("tt_codart")
          dtrNuova("tt_conferito") = dtrConf("tt_conferito")
          dtrNuova("xx_codhhva") = dtrConf("xx_codhhva")
          dtrNuova("xx_massavol") = dtrConf("xx_massavol")
          dttMovhhcmp.Rows.Add(dtrNuova)

        Else

          Dim bTrovato As Boolean = False
          ' The scan has no early exit, but since each article is added only once at most one row
          ' can match.
          For Each dtrEsistente As DataRow In dttMovhhcmp.Rows
            If CLN__STD.NTSCStr(dtrEsistente("tt_codart")) = CLN__STD.NTSCStr(dtrConf("tt_codart")) Then
              dtrEsistente("tt_conferito") = CLN__STD.NTSCDec(dtrEsistente("tt_conferito")) + CLN__STD.NTSCDec(dtrConf("tt_conferito"))
              bTrovato = True
            End If
          Next

          If Not bTrovato Then
            Dim dtrAggiunta As DataRow = dttMovhhcmp.NewRow
            dtrAggiunta("tt_codart") = dtrConf("tt_codart")
            dtrAggiunta("tt_conferito") = dtrConf("tt_conferito")
            dtrAggiunta("xx_codhhva") = dtrConf("xx_codhhva")
            dtrAggiunta("xx_massavol") = dtrConf("xx_massavol")
            dttMovhhcmp.Rows.Add(dtrAggiunta)
          End If

        End If

      Next

      '--- Genera i documenti di Produzione/Trasformazione per ogni articolo
      For Each dtrTot As DataRow In dttMovhhcmp.Rows

        ' The production chain repeats the parameter checks of the load loop, but requires the
        ' three production types pmc_tipobfpigiatura, pmc_tipobfsfecciatura and
        ' pmc_tipobfsvinatura and takes the warehouse from the pigiatura type. A missing link
        ' skips only this article.
        dstParamFVA = New DataSet
        dttTpbf = New DataTable
        dttMagazz = New DataTable

        If Not oCldMoca.LeggiTabellaSemplice(strDittaCorrente, "TABHHPAMC", dstParamFVA, False, _
                                             "pmc_codart=" & CLN__STD.CStrSQL(CLN__STD.NTSCStr(dtrTot("tt_codart"))), "pmc_codart") Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf dstParamFVA.Tables(0).Rows.Count = 0 Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Non esistono i parametri per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfpigiatura")) = 0 OrElse _
               CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfsfecciatura")) = 0 OrElse _
               CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfsvinatura")) = 0 Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Non esistono i tipi bolla/fattura per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf Not oCldMoca.ValCodiceDb(CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfpigiatura")).ToString, strDittaCorrente, "TABTPBF", "N", strDescr, dttTpbf) Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf dttTpbf.Rows.Count = 0 Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Non esiste il tipo bolla/fattura per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf CLN__STD.NTSCShort(dttTpbf.Rows(0)("tb_tmagazz")) = 0 Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Sul tipo bolla/fattura non è specificato il magazzino. Non è possibile generare i movimenti di vinificazione per l'articolo " & "|" & _
                                                                CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf Not oCldMoca.ValCodiceDb(CLN__STD.NTSCShort(dttTpbf.Rows(0)("tb_tmagazz")).ToString, strDittaCorrente, "TABMAGA", "N", strDescr, dttMagazz) Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf dttMagazz.Rows.Count = 0 Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Non esiste il magazzino per generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        ElseIf CLN__STD.NTSCInt(dttMagazz.Rows(0)("tb_magconto")) = 0 Then
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308074, _
                    "Sul magazzino non è specificato il conto cliente/fornitore. Non è possibile generare i movimenti di vinificazione per l'articolo " & "|" & CLN__STD.NTSCStr(dtrTot("tt_codart")) & "|" & ".")))
        Else

          ' Each article gets a new partita, one above the last found for the load document type,
          ' year and pmc_tipobf; every production document of the article carries it, e.g. last 14
          ' gives 15 for all of them.
          nPartita = oCldMoca.TrovaUltimaPartita(strDittaCorrente, PDB_TipoDocCaricoUVA, AnnoDoc, CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobf"))) + 1

          nCodmaga = CLN__STD.NTSCShort(dttTpbf.Rows(0)("tb_tmagazz"))
          nCodconto = CLN__STD.NTSCInt(dttMagazz.Rows(0)("tb_magconto"))
          nCodtpbf = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobf"))
          nCodtpbfPigiatura = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfpigiatura"))
          nCodtpbfSfecciatura = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfsfecciatura"))
          nCodtpbfSvinatura = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_tipobfsvinatura"))

          ' Chain state per article: the lot and location of each intermediate product are kept so
          ' that the next step can discharge exactly what the previous step loaded.
          Dim bDocCreatoProd As Boolean = False
          Dim nNumdocRif As Integer = 0
          Dim nLottoUva As Integer = 0
          Dim nLottoMostoKg As Integer = 0
          Dim nLottoMosto As Integer = 0
          Dim nLottoVinoFer As Integer = 0
          Dim nLottoVino As Integer = 0
          Dim nLottoGraspi As Integer = 0
          Dim nLottoVinacce As Integer = 0
          Dim nLottoFeccia1 As Integer = 0
          Dim nLottoFeccia2 As Integer = 0
          Dim strUbicazUva As String = ""
          Dim strUbicazMostoKg As String = ""
          Dim strUbicazMosto As String = ""
          Dim strUbicazVinoFer As String = ""
          Dim strUbicazVino As String = ""
          Dim strUbicazGraspi As String = ""
          Dim strUbicazVinacce As String = ""
          Dim strUbicazFeccia1 As String = ""
          Dim strUbicazFeccia2 As String = ""
          Dim drrRiga As DataRow = dttRighe.NewRow
          ' nQuantResidua follows the main product left after each step; nQuantUva keeps the
          ' article total and is used only when PDB_CalcolaPercSuUva is True.
          Dim nQuantResidua As Decimal = CLN__STD.NTSCDec(dtrTot("tt_conferito"))
          Dim nQuantUva As Decimal = CLN__STD.NTSCDec(dtrTot("tt_conferito"))

          ' The pigiatura header gets pmc_mostokgcausalecar as causale and pmc_pigiatura as
          ' discharge causale; its load rows carry their own causali.
          nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcausalecar"))
          nCodcausaleScarico = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_pigiatura"))

          Dim nQuantCalc As Decimal = 0
          ' Stalk share, rounded to two decimals with halves away from zero: 1000 delivered at
          ' pmc_graspiperc 4 gives 40.00. Before the first step both quantities are equal, so both
          ' branches give the same value here.
          If PDB_CalcolaPercSuUva Then
            nQuantCalc = Math.Round(nQuantUva * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_graspiperc")) / 100, 2, MidpointRounding.AwayFromZero)
          Else
            nQuantCalc = Math.Round(nQuantResidua * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_graspiperc")) / 100, 2, MidpointRounding.AwayFromZero)
          End If

          '--- Pigiatura: scarico dell'uva
          drrRiga = dttRighe.NewRow
          ' Pigiatura document: the whole article total is discharged, the stalks are loaded and
          ' the rest is loaded as pmc_mostokgcod, i.e. 1000 out, then 40 and 960 in. tt_idtel is 1
          ' for discharge, 2 for by-product and 4 for the main product, a pattern later steps keep
          ' (3 for the main product of both sfecciature).
          drrRiga("tt_codart") = dtrTot("tt_codart")
          drrRiga("tt_quant") = dtrTot("tt_conferito")
          drrRiga("tt_causale") = nCodcausaleScarico
          ' This discharge row has lot 0 and no location, while the discharge rows of the later
          ' steps reuse the lot and location loaded before.
          drrRiga("tt_Lotto") = 0
          drrRiga("tt_massavol") = 0
          drrRiga("tt_ubicaz") = ""
          drrRiga("tt_tiporiga") = "S"
          drrRiga("tt_vasca") = 0
          drrRiga("tt_idtel") = 1
          dttRighe.Rows.Add(drrRiga)

          '--- Carico dei raspi
          drrRiga = dttRighe.NewRow
          drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_graspicod"))
          drrRiga("tt_quant") = nQuantCalc
          drrRiga("tt_massavol") = 0
          drrRiga("tt_causale") = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_graspicausale"))
          ' Lots and the date of this document are moved forward from DataDoc by pmc_graspigiorni
          ' days, e.g. 2 days later.
          nLottoGraspi = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_graspigiorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_graspicod")))
          drrRiga("tt_Lotto") = nLottoGraspi
          strUbicazGraspi = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_graspicod")), "CARICO MOSTO KG DERASPATURA")
          drrRiga("tt_ubicaz") = strUbicazGraspi
          drrRiga("tt_tiporiga") = "C"
          drrRiga("tt_vasca") = 0
          drrRiga("tt_idtel") = 2
          dttRighe.Rows.Add(drrRiga)

          '--- Carico del mosto a Kg (quantità conferita meno i raspi)
          drrRiga = dttRighe.NewRow
          drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod"))
          drrRiga("tt_quant") = nQuantUva - nQuantCalc
          drrRiga("tt_causale") = nCodcausale
          drrRiga("tt_massavol") = 0
          nLottoMostoKg = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_graspigiorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod")))
          drrRiga("tt_Lotto") = nLottoMostoKg
          strUbicazMostoKg = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod")), "CARICO MOSTO KG DERASPATURA")
          drrRiga("tt_ubicaz") = strUbicazMostoKg
          drrRiga("tt_tiporiga") = "C"
          drrRiga("tt_vasca") = 0
          drrRiga("tt_idtel") = 4
          dttRighe.Rows.Add(drrRiga)

          '--- Genera il documento di Pigiatura
          GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, dttRighe, bDocCreatoProd, _
                           DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_graspigiorni"))), _
                           nCodmaga, nCodconto, nCodtpbfPigiatura, nCodcausale, nPartita, nCodcausaleScarico)

          ' Same success handling as for load documents, but on the production counter
          ' NumDocProduzione, which GeneraDocMagProd may also have raised by one.
          If bDocCreatoProd Then
            NumDocProduzione = NumDocProduzione + 1
            nDocGenerati += 1
          Else
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, _
                                                               "Elaborazione interrotta")))
            Exit Sub
          End If

          ' The residual becomes the main product just loaded: 1000 - 40 = 960.
          dttRighe.Clear()
          nQuantResidua = nQuantResidua - nQuantCalc

          '--- Svinacciatura
          bDocCreatoProd = False
          ' Svinacciatura runs only when both a vinaccia article and a positive causale are set;
          ' otherwise the residual and the must lot and location pass on unchanged.
          If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacod")).Trim > "" AndAlso _
             CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacausale")) > 0 Then

            ' The mode decides the base: pmc_vinacciaperc 10 gives 100.00 on the article total
            ' 1000, or 96.00 on the residual 960.
            If PDB_CalcolaPercSuUva Then
              nQuantCalc = Math.Round(nQuantUva * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciaperc")) / 100, 2, MidpointRounding.AwayFromZero)
            Else
              nQuantCalc = Math.Round(nQuantResidua * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciaperc")) / 100, 2, MidpointRounding.AwayFromZero)
            End If

            ' The previous lot and location are saved before new ones are computed, because this
            ' document discharges the must loaded by pigiatura and loads fresh must under a lot
            ' dated by pmc_vinacciagiorni.
            Dim nLottoMostoKgPrec As Integer = nLottoMostoKg
            nLottoMostoKg = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciagiorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod")))
            Dim strUbicazMostoKgPrec As String = strUbicazMostoKg
            strUbicazMostoKg = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod")), "CARICO MOSTO KG SVINACCIATURA")

            '--- Scarico del mosto a Kg
            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod"))
            drrRiga("tt_quant") = nQuantResidua
            ' The discharge row takes pmc_mostokgcausale, the same value assigned to
            ' nCodcausaleScarico below, which is the value passed for the header.
            drrRiga("tt_causale") = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcausale"))
            drrRiga("tt_Lotto") = nLottoMostoKgPrec
            drrRiga("tt_massavol") = 0
            drrRiga("tt_ubicaz") = strUbicazMostoKgPrec
            drrRiga("tt_tiporiga") = "S"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 1
            dttRighe.Rows.Add(drrRiga)

            nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacausale"))

            '--- Carico delle vinacce
            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacod"))
            drrRiga("tt_quant") = nQuantCalc
            drrRiga("tt_causale") = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacausale"))
            nLottoVinacce = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciagiorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacod")))
            drrRiga("tt_massavol") = 0
            drrRiga("tt_Lotto") = nLottoVinacce
            strUbicazVinacce = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacod")), "CARICO MOSTO KG SVINACCIATURA")
            drrRiga("tt_ubicaz") = strUbicazVinacce
            drrRiga("tt_tiporiga") = "C"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 2
            dttRighe.Rows.Add(drrRiga)

            ' Header causali for this document are pmc_vinacciacausale and, for discharge,
            ' pmc_mostokgcausale; the remaining-must row below also uses pmc_vinacciacausale.
            nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciacausale"))
            nCodcausaleScarico = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcausale"))

            '--- Carico del mosto a Kg restante
            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod"))
            ' In residual mode: 960 - 96 = 864 of must loaded under the new lot.
            drrRiga("tt_quant") = nQuantResidua - nQuantCalc
            drrRiga("tt_causale") = nCodcausale
            drrRiga("tt_Lotto") = nLottoMostoKg
            drrRiga("tt_massavol") = 0
            drrRiga("tt_ubicaz") = strUbicazMostoKg
            drrRiga("tt_tiporiga") = "C"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 4
            dttRighe.Rows.Add(drrRiga)

            ' This document uses the svinatura type nCodtpbfSvinatura and a date moved forward by
            ' pmc_vinacciagiorni.
            GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, dttRighe, bDocCreatoProd, _
                             DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_vinacciagiorni"))), _
                             nCodmaga, nCodconto, nCodtpbfSvinatura, nCodcausale, nPartita, nCodcausaleScarico)
            If bDocCreatoProd Then
              NumDocProduzione = NumDocProduzione + 1
              nDocGenerati += 1
            Else
              ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, _
                                                                 "Elaborazione interrotta")))
              Exit Sub
            End If

            dttRighe.Clear()
            ' 864 becomes the residual for the next step.
            nQuantResidua = nQuantResidua - nQuantCalc

          End If

          '--- Svinatura: trasformazione del mosto a Kg in mosto
          If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod")) <> CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod")) Then

            ' Svinatura runs only when the must article differs from pmc_mostokgcod; when they
            ' match, nLottoMosto and strUbicazMosto keep their initial 0 and empty values for the
            ' steps below.
            bDocCreatoProd = False
            nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_mostocausalecar"))
            nCodcausaleScarico = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcausale"))

            ' The whole residual is discharged with the last must lot and location, whichever of
            ' pigiatura or svinacciatura loaded them.
            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcod"))
            drrRiga("tt_quant") = nQuantResidua
            drrRiga("tt_causale") = nCodcausaleScarico
            drrRiga("tt_massavol") = 0
            drrRiga("tt_Lotto") = nLottoMostoKg
            drrRiga("tt_ubicaz") = strUbicazMostoKg
            drrRiga("tt_tiporiga") = "S"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 1
            dttRighe.Rows.Add(drrRiga)

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod"))
            ' The grouped xx_massavol is used when pmc_aggmassavolmpf is "S" and it is positive;
            ' otherwise the parameter density, or 1 when that is zero.
            If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_aggmassavolmpf")) = "S" AndAlso CLN__STD.NTSCDec(dtrTot("xx_massavol")) > 0 Then
              drrRiga("tt_massavol") = CLN__STD.NTSCDec(dtrTot("xx_massavol"))
            ElseIf CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_massavolMPF")) = 0 Then
              drrRiga("tt_massavol") = 1
            Else
              drrRiga("tt_massavol") = CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_massavolMPF"))
            End If
            ' 864 at density 1.08 gives 800.00; because of the choice above the divisor is never
            ' 0.
            nQuantCalc = Math.Round(nQuantResidua / CLN__STD.NTSCDec(drrRiga("tt_massavol")), 2, MidpointRounding.AwayFromZero)
            drrRiga("tt_quant") = nQuantCalc
            drrRiga("tt_causale") = nCodcausale
            nLottoMosto = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_mostogiorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod")))
            drrRiga("tt_Lotto") = nLottoMosto
            strUbicazMosto = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod")), "CARICO MOSTO SVINATURA")
            drrRiga("tt_ubicaz") = strUbicazMosto
            drrRiga("tt_tiporiga") = "C"
            ' The vat of the article total, taken from its first selected delivery, goes on the
            ' must row only when pmc_aggvascampf is "S".
            If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_aggvascampf")) = "S" Then
              drrRiga("tt_vasca") = CLN__STD.NTSCShort(dtrTot("xx_codhhva"))
            Else
              drrRiga("tt_vasca") = 0
            End If
            drrRiga("tt_idtel") = 4
            dttRighe.Rows.Add(drrRiga)

            ' Svinatura also uses nCodtpbfSvinatura, dated by pmc_mostogiorni.
            GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, dttRighe, bDocCreatoProd, _
                             DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_mostogiorni"))), _
                             nCodmaga, nCodconto, nCodtpbfSvinatura, nCodcausale, nPartita, nCodcausaleScarico)
            If bDocCreatoProd Then
              NumDocProduzione = NumDocProduzione + 1
              nDocGenerati += 1
            Else
              ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, _
                                                                 "Elaborazione interrotta")))
              Exit Sub
            End If

            dttRighe.Clear()
            ' Unlike the other steps, the residual becomes the converted quantity itself (800.00),
            ' not a difference.
            nQuantResidua = nQuantCalc

          End If

          '--- Prima sfecciatura
          bDocCreatoProd = False
          ' Prima sfecciatura: all must is discharged, pmc_feccia1cod is loaded at pmc_feccia1perc
          ' and the rest is loaded as must under a new lot; skipped when the code or the causale
          ' is missing.
          If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1cod")).Trim > "" AndAlso _
             CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1causale")) > 0 Then

            nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1causale"))
            nCodcausaleScarico = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcausale"))

            If PDB_CalcolaPercSuUva Then
              ' At 5 percent: 50.00 on the article total 1000, or 40.00 on the residual 800,
              ' leaving 760 of must in residual mode.
              nQuantCalc = Math.Round(nQuantUva * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1perc")) / 100, 2, MidpointRounding.AwayFromZero)
            Else
              nQuantCalc = Math.Round(nQuantResidua * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1perc")) / 100, 2, MidpointRounding.AwayFromZero)
            End If

            ' As in svinacciatura, the previous must lot and location feed the discharge row
            ' before a new lot dated by pmc_feccia1giorni replaces them.
            Dim nLottoMostoPrec As Integer = nLottoMosto
            nLottoMosto = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1giorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod")))
            Dim strUbicazMostoPrec As String = strUbicazMosto
            strUbicazMosto = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod")), "CARICO MOSTO PRIMA SFECCIATURA")

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod"))
            drrRiga("tt_quant") = nQuantResidua
            drrRiga("tt_causale") = nCodcausaleScarico
            drrRiga("tt_massavol") = 0
            drrRiga("tt_Lotto") = nLottoMostoPrec
            drrRiga("tt_ubicaz") = strUbicazMostoPrec
            drrRiga("tt_tiporiga") = "S"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 1
            dttRighe.Rows.Add(drrRiga)

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1cod"))
            drrRiga("tt_quant") = nQuantCalc
            drrRiga("tt_causale") = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1causale"))
            drrRiga("tt_massavol") = 0
            nLottoFeccia1 = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1giorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1cod")))
            drrRiga("tt_Lotto") = nLottoFeccia1
            strUbicazFeccia1 = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1cod")), "CARICO MOSTO PRIMA SFECCIATURA")
            drrRiga("tt_ubicaz") = strUbicazFeccia1
            drrRiga("tt_tiporiga") = "C"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 2
            dttRighe.Rows.Add(drrRiga)

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod"))
            drrRiga("tt_massavol") = 0
            drrRiga("tt_causale") = nCodcausale
            drrRiga("tt_quant") = nQuantResidua - nQuantCalc
            drrRiga("tt_Lotto") = nLottoMosto
            drrRiga("tt_ubicaz") = strUbicazMosto
            drrRiga("tt_tiporiga") = "C"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 3
            dttRighe.Rows.Add(drrRiga)

            ' Sfecciatura type, with causale pmc_feccia1causale (also on the must row) and
            ' discharge causale pmc_mostokgcausale.
            GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, dttRighe, bDocCreatoProd, _
                             DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_feccia1giorni"))), _
                             nCodmaga, nCodconto, nCodtpbfSfecciatura, nCodcausale, nPartita, nCodcausaleScarico)
            If bDocCreatoProd Then
              NumDocProduzione = NumDocProduzione + 1
              nDocGenerati += 1
            Else
              ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, _
                                                                 "Elaborazione interrotta")))
              Exit Sub
            End If

            dttRighe.Clear()
            ' In residual mode 800 - 40 = 760.
            nQuantResidua = nQuantResidua - nQuantCalc

          End If

          '--- Carico del vino in fermentazione
          bDocCreatoProd = False
          ' Fermentation is a conversion step like svinatura: the must is discharged and
          ' pmc_vinofercod is loaded at a density taken from the article total when
          ' pmc_aggmassavol is "S" and it is positive, else from pmc_massavol, or 1 when that is
          ' 0.
          If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercod")).Trim > "" AndAlso _
             CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercausalecar")) > 0 Then

            nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercausalecar"))
            nCodcausaleScarico = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_mostokgcausale"))

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_mostocod"))
            drrRiga("tt_quant") = nQuantResidua
            drrRiga("tt_causale") = nCodcausaleScarico
            drrRiga("tt_massavol") = 0
            drrRiga("tt_Lotto") = nLottoMosto
            drrRiga("tt_ubicaz") = strUbicazMosto
            drrRiga("tt_tiporiga") = "S"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 1
            dttRighe.Rows.Add(drrRiga)

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercod"))
            If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_aggmassavol")) = "S" AndAlso CLN__STD.NTSCDec(dtrTot("xx_massavol")) > 0 Then
              drrRiga("tt_massavol") = CLN__STD.NTSCDec(dtrTot("xx_massavol"))
            ElseIf CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_massavol")) = 0 Then
              drrRiga("tt_massavol") = 1
            Else
              drrRiga("tt_massavol") = CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_massavol"))
            End If
            ' 760 at density 1 stays 760.00; at 0.95 it would become 800.00.
            nQuantCalc = Math.Round(nQuantResidua / CLN__STD.NTSCDec(drrRiga("tt_massavol")), 2, MidpointRounding.AwayFromZero)
            drrRiga("tt_quant") = nQuantCalc
            drrRiga("tt_causale") = nCodcausale
            nLottoVinoFer = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_vinofergiorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercod")))
            drrRiga("tt_Lotto") = nLottoVinoFer
            strUbicazVinoFer = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercod")), "CARICO VINO IN FERMENTAZIONE")
            drrRiga("tt_ubicaz") = strUbicazVinoFer
            drrRiga("tt_tiporiga") = "C"
            ' The vat is copied under pmc_aggvasca, the counterpart of pmc_aggvascampf used for
            ' the must.
            If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_aggvasca")) = "S" Then
              drrRiga("tt_vasca") = CLN__STD.NTSCShort(dtrTot("xx_codhhva"))
            Else
              drrRiga("tt_vasca") = 0
            End If
            drrRiga("tt_idtel") = 4
            dttRighe.Rows.Add(drrRiga)

            ' This conversion also uses nCodtpbfSvinatura, dated by pmc_vinofergiorni.
            GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, dttRighe, bDocCreatoProd, _
                             DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_vinofergiorni"))), _
                             nCodmaga, nCodconto, nCodtpbfSvinatura, nCodcausale, nPartita, nCodcausaleScarico)
            If bDocCreatoProd Then
              NumDocProduzione = NumDocProduzione + 1
              nDocGenerati += 1
            Else
              ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, _
                                                                 "Elaborazione interrotta")))
              Exit Sub
            End If

            dttRighe.Clear()
            ' The converted quantity becomes the residual, e.g. 760.00.
            nQuantResidua = nQuantCalc

          End If

          '--- Seconda sfecciatura
          bDocCreatoProd = False
          ' Seconda sfecciatura: the fermenting wine is discharged, pmc_feccia2cod is loaded and
          ' the rest is loaded as pmc_vinocod; when code or causale is missing the article's chain
          ' ends at the fermenting wine.
          If CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2cod")).Trim > "" AndAlso _
             CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2causale")) > 0 Then

            If PDB_CalcolaPercSuUva Then
              nQuantCalc = Math.Round(nQuantUva * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2perc")) / 100, 2, MidpointRounding.AwayFromZero)
            Else
              ' 2 percent of 760 gives 15.20, leaving 744.80 of pmc_vinocod in residual mode.
              nQuantCalc = Math.Round(nQuantResidua * CLN__STD.NTSCDec(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2perc")) / 100, 2, MidpointRounding.AwayFromZero)
            End If

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercod"))
            drrRiga("tt_quant") = nQuantResidua
            ' The discharge row takes pmc_vinofercausale, the same value set for this document's
            ' header after the rows.
            drrRiga("tt_causale") = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercausale"))
            drrRiga("tt_massavol") = 0
            ' The lot and location loaded by the fermentation step are reused; if that step was
            ' skipped they are still 0 and empty.
            drrRiga("tt_Lotto") = nLottoVinoFer
            drrRiga("tt_ubicaz") = strUbicazVinoFer
            drrRiga("tt_tiporiga") = "S"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 1
            dttRighe.Rows.Add(drrRiga)

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2cod"))
            drrRiga("tt_quant") = nQuantCalc
            drrRiga("tt_causale") = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2causale"))
            drrRiga("tt_massavol") = 0
            nLottoFeccia2 = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2giorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2cod")))
            drrRiga("tt_Lotto") = nLottoFeccia2
            strUbicazFeccia2 = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2cod")), "CARICO VINO SECONDA SFECCIATURA")
            drrRiga("tt_ubicaz") = strUbicazFeccia2
            drrRiga("tt_tiporiga") = "C"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 2
            dttRighe.Rows.Add(drrRiga)

            ' Header causali: pmc_vinocausale, which the wine row also carries, and
            ' pmc_vinofercausale for discharge.
            nCodcausale = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinocausale"))
            nCodcausaleScarico = CLN__STD.NTSCShort(dstParamFVA.Tables(0).Rows(0)("pmc_vinofercausale"))

            drrRiga = dttRighe.NewRow
            drrRiga("tt_codart") = CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinocod"))
            drrRiga("tt_massavol") = 0
            drrRiga("tt_causale") = nCodcausale
            drrRiga("tt_quant") = nQuantResidua - nQuantCalc
            ' The wine lot is dated by pmc_feccia2giorni like the lees lot, so both match the date
            ' of this document.
            nLottoVino = NumeroLottoArticolo(DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2giorni"))), nCodconto, CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinocod")))
            drrRiga("tt_Lotto") = nLottoVino
            strUbicazVino = UbicazioneArticolo(CLN__STD.NTSCStr(dstParamFVA.Tables(0).Rows(0)("pmc_vinocod")), "CARICO VINO SECONDA SFECCIATURA")
            drrRiga("tt_ubicaz") = strUbicazVino
            drrRiga("tt_tiporiga") = "C"
            drrRiga("tt_vasca") = 0
            drrRiga("tt_idtel") = 3
            dttRighe.Rows.Add(drrRiga)

            ' Sfecciatura type again, as for the first racking.
            GeneraDocMagProd(AnnoDoc, SerieDocProduzione, NumDocProduzione, dttRighe, bDocCreatoProd, _
                             DataDoc.AddDays(CLN__STD.NTSCInt(dstParamFVA.Tables(0).Rows(0)("pmc_feccia2giorni"))), _
                             nCodmaga, nCodconto, nCodtpbfSfecciatura, nCodcausale, nPartita, nCodcausaleScarico)
            If bDocCreatoProd Then
              NumDocProduzione = NumDocProduzione + 1
              nDocGenerati += 1
            Else
              ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128244740143308094, _
                                                                 "Elaborazione interrotta")))
              Exit Sub
            End If

            dttRighe.Clear()
            ' After the residual is updated, AggiornaConferimenti receives dsShared, the article
            ' and its partita to record the outcome for the article's deliveries.
            nQuantResidua = nQuantResidua - nQuantCalc

          End If

          '--- Aggiorna l'esito della generazione nella tabella dei conferimenti (FASI) ---
          oCldMoca.AggiornaConferimenti(strDittaCorrente, AnnoConf, Centro, dsShared, CLN__STD.NTSCStr(dtrTot("tt_codart")), nNumdocRif, nPartita)

        End If

      Next

    Catch ex As Exception
      ' An unexpected error ends the whole run; nothing here undoes the documents already saved.
      CLN__STD.GestErr(ex, Me, "")
    End Try

  End Sub

  ''' <summary>
  ''' Returns the lot for an article loaded on a date from an account, obtained through
  ''' CreaAnalottiDaDoc. Articles without lot handling (ar_geslotti not "S" or ar_codtlox not
  ''' positive), unknown articles and every failure give 0.
  ''' </summary>
  Public Overridable Function NumeroLottoArticolo(ByVal DataDoc As Date, ByVal nConto As Integer, ByVal sCodart As String) As Integer

    Dim dttmp, dttAnalot As New DataTable
    Dim nLotto As Integer = 0
    Dim strDescr As String = ""
    Dim strErrore As String = ""
    Dim strCodiceOut As String = ""
    Dim dttCarico As New DataTable
    Dim dttAnalottiCarico As New DataTable
    '
    dttCarico.Columns.Add("et_datdoc", GetType(Date))
    dttCarico.Columns.Add("et_conto", GetType(Integer))
    '
    dttAnalottiCarico.Columns.Add("ec_magaz2", GetType(Integer))
    ' These one-row tables mimic a document header (date, account) and a row (ec_magaz2 0,
    ' ec_tipork "M", article) in the form CreaAnalottiDaDoc receives.
    dttAnalottiCarico.Columns.Add("ec_tipork", GetType(String))
    dttAnalottiCarico.Columns.Add("ec_codart", GetType(String))
    '

    Try

      '--- Legge tab articolo
      If oCldMoca.ValCodiceDb(sCodart, strDittaCorrente, "ARTICO", "S", strDescr, dttmp) Then
        ' Rows(0) is read without a count check: a True result from ValCodiceDb is taken to mean
        ' that a row was loaded.
        If dttmp.Rows(0)("ar_geslotti").ToString = "S" AndAlso CLN__STD.NTSCShort(dttmp.Rows(0)("ar_codtlox")) > 0 Then

          '--- Verifica se esiste un analogo carico...
          '
          dttCarico.Rows.Add(New Object() {DataDoc.ToShortDateString, nConto})
          dttAnalottiCarico.Rows.Add(New Object() {0, "M", sCodart})
          '
          strCodiceOut = ""
          ' oCleComm must be a CLELBMENU, otherwise CType throws and the Catch returns 0.
          ' strCodiceOut receives the key that is then looked up in ANALOTTIX together with the
          ' article.
          If Not CType(oCleComm, CLELBMENU).CreaAnalottiDaDoc(strDittaCorrente, dttCarico.Rows(0), dttAnalottiCarico.Rows(0), strCodiceOut, strErrore) Then
            ' A failure with error text raises that message first; one without text returns 0
            ' silently.
            If strErrore <> "" Then ThrowRemoteEvent(New NTSEventArgs("", strErrore))
            Return 0
          Else
            '
            dttAnalot = New DataTable
            oCldMoca.ValCodiceDb(strCodiceOut, strDittaCorrente, "ANALOTTIX", "S", "", dttAnalot, CLN__STD.NTSCStr(sCodart))
            ' Zero or several matching rows both give 0.
            If dttAnalot.Rows.Count = 1 Then
              Return CLN__STD.NTSCInt(dttAnalot.Rows(0)("alo_lotto"))
            End If
          End If
          Return 0
        End If
      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      Return 0

    End Try

    Return 0

  End Function

  ''' <summary>
  ''' For articles with ar_gesubic "S" the destination location is asked through an INPUTBOX remote
  ''' event; other articles and unknown codes get an empty string. Causale only labels the prompt,
  ''' e.g. "(CARICO UVA)", and each call prompts again, so one article can be asked several times in
  ''' a run.
  ''' </summary>
  Public Overridable Function UbicazioneArticolo(ByVal sCodart As String, ByVal Causale As String) As String

    Dim dttmp As New DataTable
    Dim strRitorno As String = ""
    Dim strDescr As String = ""
    Dim sOrder As String = ""

    Try

      If oCldMoca.ValCodiceDb(sCodart, strDittaCorrente, "ARTICO", "S", strDescr, dttmp) Then

        If dttmp.Rows(0)("ar_gesubic").ToString = "S" Then

          '--- InputBox con ubicazione di destinazione
          Dim oArgs As New NTSEventArgs("INPUTBOX", oApp.Tr(Me, 127791079255937500, "Articolo |'" & sCodart & "'| gestito ad ubicazioni:" & Chr(13) & Chr(10) & _
                                                                      "Inserire l'ubicazione di destinazione. " & "(" & Causale & ")"))
          ThrowRemoteEvent(oArgs)
          ' An empty answer becomes the literal NONDEFINITA, which then goes into ec_ubicaz; for a
          ' location-managed article only an error gives an empty result.
          If oArgs.RetValue <> "" Then
            strRitorno = oArgs.RetValue
          Else
            strRitorno = "NONDEFINITA"
          End If

        End If

      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      strRitorno = ""

    End Try

    Return strRitorno

  End Function

  ''' <summary>
  ''' Reads the location recorded for a delivery identified by year, centre and registration number;
  ''' empty when the data layer finds none or an error occurs.
  ''' </summary>
  Public Overridable Function TrovaUbicazioneArticolo(ByVal AnnoConf As Integer, ByVal Centro As Short, ByVal Numreg As Integer) As String

    Dim strRitorno As String = ""
    Dim UbicazReadOnly As String = ""

    Try

      If oCldMoca.TrovaUbicazione(strDittaCorrente, AnnoConf, Centro, Numreg, UbicazReadOnly) Then
        strRitorno = UbicazReadOnly
      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      strRitorno = ""

    End Try

    Return strRitorno

  End Function

  ''' <summary>
  ''' ColumnChanged handler for MOVHHCONF, paired with BeforeColUpdate_MOVHHCONF through
  ''' strPrevCelValue: an assignment that left the value unchanged arrives here marked and is
  ''' ignored.
  ''' </summary>
  Public Overridable Sub AfterColUpdate_MOVHHCONF(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

    Dim strNomePrg As String
    Dim mi As MethodInfo


    Try

      ' E.g. setting xx_codhhva to its current value leaves "XX_CODHHVA;" in strPrevCelValue;
      ' IndexOf finds it, Remove cuts the name plus the semicolon, and neither bHasChanges nor the
      ' GRIAGG event fires.
      If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
        strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
        Exit Sub
      End If

      Me.bHasChanges = True

      ' GRIAGG carries table and column joined by §, e.g. "MOVHHCONF§xx_codhhva".
      ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

      ' The row's pending edit is committed before the column-specific handler runs.
      e.Row.EndEdit()
      '
      e.Row.EndEdit()


      '----------- Eventi -----------
      'Richiama l'evento AfterColUpdate_NomeCampo
      strNomePrg = "AfterColUpdate_" & e.Column.ColumnName.ToLower
      ' Reflection looks for a public method named AfterColUpdate_ plus the lower-cased column
      ' name, so a handler for a column is added simply by declaring it with that exact name and
      ' the (sender, e) signature.
      mi = Me.GetType().GetMethod(strNomePrg)
      If Not mi Is Nothing Then
        mi.Invoke(Me, New Object() {sender, e})
      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")

    End Try

  End Sub

  ''' <summary>
  ''' ColumnChanging handler: for a real change it validates the proposed value with
  ''' CLN__STD.CheckCellaShort, then calls BeforeColUpdate_ plus the lower-cased column name by
  ''' reflection, as BeforeColUpdate_xx_codhhva below; an unchanged value only leaves the marker
  ''' that AfterColUpdate_MOVHHCONF consumes.
  ''' </summary>
  Public Overridable Sub BeforeColUpdate_MOVHHCONF(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

    Dim strErr As String = ""
    Dim strNomePrg As String
    Dim mi As MethodInfo

    Try

      ' Old and proposed values are compared as strings through CLN__STD.ValoriUguali.
      If Not CLN__STD.ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then

        '--- Verifica della correttezza del valore ---
        If Not CLN__STD.CheckCellaShort(e, strErr) Then
          ' The NTSException is caught by this handler's own Catch and reported through GestErr,
          ' so it does not propagate to the caller of the assignment.
          Throw New NTSException(oApp.Tr(Me, 128740035534001000, strErr))
        End If

        '----------- Eventi -----------
        'Richiama l'evento BeforeColUpdate_NomeCampo
        strNomePrg = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
        mi = Me.GetType().GetMethod(strNomePrg)
        If Not mi Is Nothing Then
          mi.Invoke(Me, New Object() {sender, e})
        End If

      Else  '28/04/2009 Se il campo non è cambiato non fa nulla
        ' Assignment, not append: only the latest unchanged column is remembered, and the
        ' ColumnChanged of that same assignment clears it.
        strPrevCelValue = e.Column.ColumnName.ToUpper & ";"
        Exit Sub
      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")

    End Try

  End Sub

  ''' <summary>
  ''' Reached through BeforeColUpdate_MOVHHCONF when xx_codhhva changes: the proposed value is
  ''' trimmed, xx_deshhva is cleared for 0 and otherwise filled from TABHHVA; an unknown code gets a
  ''' message and the proposed value is replaced with 0.
  ''' </summary>
  Public Overridable Sub BeforeColUpdate_xx_codhhva(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

    Dim strDescr As String = ""
    Dim dttApp As New DataTable

    Try

      e.ProposedValue = e.ProposedValue.ToString.Trim

      If CLN__STD.NTSCInt(e.ProposedValue.ToString) = 0 Then

        ' Writing xx_deshhva inside ColumnChanging raises ColumnChanging and ColumnChanged for
        ' that column as well, so the assignment also goes through the MOVHHCONF handlers.
        e.Row("xx_deshhva") = ""

      Else

        If oCldMoca.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHVA", "N", strDescr, dttApp) Then
          e.Row("xx_deshhva") = strDescr
        Else
          ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128381603613858419, _
                                                                             "Codice vasca inesistente")))
          e.ProposedValue = 0
        End If

      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")

    Finally

      dttApp.Clear()

    End Try

  End Sub

  ''' <summary>
  ''' Creates the document entity once and reuses it; later calls return True at once. Creation
  ''' loads BEVEBOLL from BE15MOVA through NTSIstanziaDll, subscribes to its events, runs Init and
  ''' InitExt, opens documents for the current company, resets its variables and switches off the
  ''' CRM flags.
  ''' </summary>
  Public Overridable Function IstanziaVeboll() As Boolean
    '
    Dim dstTmp As New DataSet
    Dim strErr As String = ""
    Dim objRet As Object = Nothing
    Dim bRet As Boolean = False

    Try

      '--- Esce se l'Entity è già creata
      If oCleBoll IsNot Nothing Then Return True

      '--- Crea Entity
      If Not CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BE15MOVA", "BEVEBOLL", _
                                     objRet, strErr) Then
        ' The NTSException is caught below, reported and turned into False, which GeneraDocumenti
        ' then reports to the user.
        Throw New NTSException(oApp.Tr(Me, 128607611686875000, _
                                       "ERRORE in fase di creazione Entity:" & Chr(13) & Chr(10) & _
                                       "|" & strErr & "|"))
        '
      End If
      ' The forwarding handler is attached right after the cast and before Init, so events raised
      ' during Init and ApriDoc are already passed on.
      oCleBoll = CType(objRet, CLEVEBOLL)

      '--- Ci abbona agli eventi dell'Entity 
      AddHandler oCleBoll.RemoteEvent, AddressOf GestisciEventiEntityBoll
      '---

      If Not oCleBoll.Init(oApp, oScript, oCleComm, "") OrElse _
        Not CType(oCleBoll, CLEMGDOCU).InitExt Then
        Return False
      End If

      '--- Carica i dati per i Documenti.
      oCleBoll.ApriDoc(strDittaCorrente, True, "B", 0, " ", 0, dstTmp)
      '---

      oCleBoll.ResetVar()

      CType(oCleBoll, CLEMGDOCU).bModuloCRM = False
      CType(oCleBoll, CLEMGDOCU).bIsCRMUser = False

      Return True

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      Return False

    End Try

  End Function

  ''' <summary>
  ''' Forwards each event of the document entity unchanged; since the same NTSEventArgs object goes
  ''' on, an answer set by the receiver, such as RetValue, is visible to the entity when the call
  ''' returns.
  ''' </summary>
  Public Overridable Sub GestisciEventiEntityBoll(ByVal sender As Object, ByRef e As NTSEventArgs)
    '
    Try
      '--- Trasmetti gli eventi che arrivano dall'Entity documenti
      ThrowRemoteEvent(e)
      '

    Catch ex As Exception
      CLN__STD.GestErr(ex, Me, "")
    End Try
  End Sub


  ''' <summary>
  ''' Overload passing 0 as nCodcausaleScarico, which ends up in the header's et_causcap; load
  ''' documents are built through it.
  ''' </summary>
  Public Overridable Function GeneraDocMag(ByVal nAnno As Integer, ByVal strSerie As String, ByRef lNumdoc As Integer, _
                                              ByRef dttArt As DataTable, ByRef bDocCreato As Boolean, _
                                              ByVal strData As Date, _
                                              ByVal nCodmaga As Integer, ByVal lCodconto As Integer, _
                                              ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, _
                                              ByVal nPartita As Integer) As Boolean
    '
    Return GeneraDocMag(nAnno, strSerie, lNumdoc, dttArt, bDocCreato, _
                            strData, nCodmaga, lCodconto, nCodtpbf, nCodcausale, nPartita, 0)
    '
  End Function


  '-Crea in forma Sperimentale il Documento 
  Public Overridable Function GeneraDocMag(ByVal nAnno As Integer, ByVal strSerie As String, ByRef lNumdoc As Integer, _
                                             ByRef dttArt As DataTable, ByRef bDocCreato As Boolean, _
                                             ByVal strData As Date, _
                                             ByVal nCodmaga As Integer, ByVal lCodconto As Integer, _
                                             ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, _
                                             ByVal nPartita As Integer, _
                                             ByVal nCodcausaleScarico As Integer) As Boolean

    ' Builds and saves one document of type PDB_TipoDocCaricoUVA from the buffer: number check,
    ' new document, header, rows, totals, save. bDocCreato and the result are True only after
    ' SalvaDocumento succeeds, and lNumdoc is ByRef so the caller sees the number actually used.
    Dim bOk As Boolean = False
    Dim i As Integer = 0
    Dim nCntDtr As Integer = -1
    Dim bHavingAddedRows As Boolean = False

    bDocCreato = False

    Try

      '--- Se stiamo per creare un doc sullo stesso numdoc di uno già esistente, va su di uno ---
      If oCldMoca.EsisteDoc(strDittaCorrente, PDB_TipoDocCaricoUVA, nAnno, strSerie, lNumdoc) Then
        ' Only one step up is tried: if 120 exists, 121 is requested without a further check here.
        lNumdoc = lNumdoc + 1
      End If

      ' If NuovoDocumento fails the function returns False without touching the header or rows.
      If oCleBoll.NuovoDocumento(strDittaCorrente, PDB_TipoDocCaricoUVA, nAnno, strSerie, lNumdoc, "") Then
        '
        CType(oCleBoll, CLEMGDOCU).bInNuovoDocSilent = True
        ' bInNuovoDocSilent is set before the header is written and the remaining flags after it;
        ' the header receives the date as short-date text.
        If GeneraDocMag_SettaTestata(strData.ToShortDateString, nCodmaga, lCodconto, nCodtpbf, nCodcausale, nPartita, nCodcausaleScarico) Then
          '--- 14/05/2009 Setta bInCreaDocDaGnor = True
          ' In modo che non vengano chiamati gli eventi BeforeColUpdate (per render_cliefo e checkprezz).
          CType(oCleBoll, CLEMGDOCU).bInCreaDocDaGnor = True
          'Controlli e settaggio per warning da NON visualizzare in creazione batch
          CType(oCleBoll, CLEMGDOCU).strTestSottoCosto = "N"
          CType(oCleBoll, CLEMGDOCU).strTestEsist = "N"
          CType(oCleBoll, CLEMGDOCU).bTestEsistPerComm = False
          CType(oCleBoll, CLEMGDOCU).strTestScomin = "N"
          CType(oCleBoll, CLEMGDOCU).strTestEsist = "N"
          '---
          'Disabilita controllo date anteriori
          CType(oCleBoll, CLEMGDOCU).bDisabilitaCheckDateAnteriori = True
          ' GeneraDocMagProd sets the same flags as this method, except bNoDatValDistinta.
          CType(oCleBoll, CLEMGDOCU).bNoDatValDistinta = True
          '
          'RIGHE DOCUMENTO
          For i = 0 To dttArt.Rows.Count - 1
            bHavingAddedRows = False
            nCntDtr = nCntDtr + 1
            ' Rows are written in buffer order, and index i becomes ec_riga i + 1; a row that
            ' GeneraDocMag_ScriviRigaDoc rejects is deleted there and the loop carries on with the
            ' next one.
            GeneraDocMag_ScriviRigaDoc(i, dttArt.Rows(i), nCodmaga, nCodcausale)
          Next
          '
          GeneraDocMag_SettaPiede() 'azzera i dati del piede
          '
          If oCleBoll.SalvaDocumento("N") Then
            bDocCreato = True
            bOk = True
          End If

        End If
        '
      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      bOk = False

    End Try

    Return bOk

  End Function

  '27/02/2009 Gestione documenti di carico automatici
  '-Crea in forma Sperimentale il Documento di Produzione
  Public Overridable Function GeneraDocMagProd(ByVal nAnno As Integer, ByVal strSerie As String, ByRef lNumdoc As Integer, _
                                             ByRef dttArt As DataTable, ByRef bDocCreato As Boolean, _
                                             ByVal strData As Date, _
                                             ByVal nCodmaga As Integer, ByVal lCodconto As Integer, _
                                             ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, _
                                             ByVal nPartita As Integer, _
                                             ByVal nCodcausaleScarico As Integer) As Boolean

    ' Same sequence as GeneraDocMag, but the document type is the literal "Z" instead of
    ' PDB_TipoDocCaricoUVA, both for the existence check and for NuovoDocumento.
    Dim bOk As Boolean = False
    Dim i As Integer = 0
    Dim nCntDtr As Integer = -1
    Dim bHavingAddedRows As Boolean = False

    bDocCreato = False

    Try

      '--- Se stiamo per creare un doc sullo stesso numdoc di uno già esistente, va su di uno ---
      If oCldMoca.EsisteDoc(strDittaCorrente, "Z", nAnno, strSerie, lNumdoc) Then
        lNumdoc = lNumdoc + 1
      End If

      If oCleBoll.NuovoDocumento(strDittaCorrente, "Z", nAnno, strSerie, lNumdoc, "") Then
        '
        CType(oCleBoll, CLEMGDOCU).bInNuovoDocSilent = True
        If GeneraDocMag_SettaTestata(strData.ToShortDateString, nCodmaga, lCodconto, nCodtpbf, nCodcausale, nPartita, nCodcausaleScarico) Then
          '--- 14/05/2009 Setta bInCreaDocDaGnor = True
          ' In modo che non vengano chiamati gli eventi BeforeColUpdate (per render_cliefo e checkprezz).
          CType(oCleBoll, CLEMGDOCU).bInCreaDocDaGnor = True
          'Controlli e settaggio per warning da NON visualizzare in creazione batch
          CType(oCleBoll, CLEMGDOCU).strTestSottoCosto = "N"
          CType(oCleBoll, CLEMGDOCU).strTestEsist = "N"
          CType(oCleBoll, CLEMGDOCU).bTestEsistPerComm = False
          CType(oCleBoll, CLEMGDOCU).strTestScomin = "N"
          CType(oCleBoll, CLEMGDOCU).strTestEsist = "N"
          '---
          'Disabilita controllo date anteriori
          CType(oCleBoll, CLEMGDOCU).bDisabilitaCheckDateAnteriori = True
          '
          'RIGHE DOCUMENTO
          For i = 0 To dttArt.Rows.Count - 1
            bHavingAddedRows = False
            nCntDtr = nCntDtr + 1
            ' Rows go straight to the five-argument writer with False.
            GeneraDocMag_ScriviRigaDoc(i, dttArt.Rows(i), nCodmaga, nCodcausale, False)
          Next
          '
          GeneraDocMag_SettaPiede() 'azzera i dati del piede
          '
          If oCleBoll.SalvaDocumento("N") Then
            bDocCreato = True
            bOk = True
          End If

        End If
        '
      End If

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      bOk = False

    End Try

    Return bOk

  End Function

  'Prende l'entity di MOVA e setta i valori della testata, crea il documento automatico
  Public Overridable Function GeneraDocMag_SettaTestata(ByVal strDatainv As String, _
                                               ByVal nCodmaga As Integer, ByVal lCodconto As Integer, _
                                               ByVal nCodtpbf As Integer, ByVal nCodcausale As Integer, _
                                               ByVal nPartita As Integer, ByVal nCodcausaleScarico As Integer) As Boolean
    '
    Try
      '

      CType(oCleBoll, CLEMGDOCU).bDocEmesso = False

      '
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_conto") = lCodconto
      ' et_conto is written while bDocEmesso is False, and the flag is set to True right after;
      ' the header is always dttET.Rows(0).
      CType(oCleBoll, CLEMGDOCU).bDocEmesso = True
      '
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_tipobf") = nCodtpbf
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_causale") = nCodcausale
      ' et_causcap receives the discharge causale, which is 0 for load documents because of the
      ' short GeneraDocMag overload.
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_causcap") = nCodcausaleScarico
      '
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_magaz") = nCodmaga
      ' The date columns receive the short-date text, which the entity's table converts on
      ' assignment; et_dtiniz repeats the document date.
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_datdoc") = strDatainv
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_dtiniz") = strDatainv
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_ultagg") = Now
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_opnome") = oApp.User.Nome
      '
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_numpar") = nPartita
      ' The partita year is the document's own et_anno, so all production documents of one article
      ' share partita number and year.
      CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_annpar") = CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_anno")
      '
      '-Gestione TCO
      If (ModuliDittaDitt(strDittaCorrente) And 4) <> 0 Then
        ' Runs only when the bit with value 4 is set in ModuliDittaDitt for the company; AnnoTCO
        ' and StagioneTCO then come from the BSMGINVF options, with "0" as the default passed.
        CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_annotco") = CLN__STD.NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "AnnoTCO", "0", " ", "0"))
        CType(oCleBoll, CLEMGDOCU).dttET.Rows(0)("et_codstag") = CLN__STD.NTSCInt(oCldMoca.GetSettingBus("BSMGINVF", "OPZIONI", ".", "StagioneTCO", "0", " ", "0"))
      End If
      '

      Return True

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      Return False

    End Try

  End Function

  'Prende l'entity di MOVA e scrive le righe sul documento automatico
  Public Overridable Function GeneraDocMag_ScriviRigaDoc(ByVal i As Integer, ByVal dtrArt As DataRow, _
                                                ByVal nCodmaga As Integer, ByVal nCodcausale As Integer) As Boolean
    '
    Return GeneraDocMag_ScriviRigaDoc(i, dtrArt, nCodmaga, nCodcausale, False)
    '
  End Function

  'Prende l'entity di MOVA e scrive le righe sul documento automatico
  '25/02/2009 Si specifica il Magazzino e la causale sulla singola riga
  Public Overridable Function GeneraDocMag_ScriviRigaDoc(ByVal i As Integer, ByVal dtrArt As DataRow, _
                                                         ByVal nCodmaga As Integer, ByVal nCodcausale As Integer, _
                                                         ByVal RigaScaricoProduzione As Boolean) As Boolean
    '

    Dim bOK As Boolean = False
    ' Appends one row to the entity's dttEC from a buffer row and saves it with RecordSalva; the
    ' row's causale comes from the buffer's tt_causale.
    Dim strCombo As String = ""
    Dim nRiga As Integer = 0
    Dim nQuant As Decimal = 0
    Dim nSconto As Decimal = 0
    Dim nPrezzo As Decimal = 0
    Dim nCodcausale_RG As Integer = 0
    Dim nCodice As String = ""
    Dim funCombo As String = ""
    Dim nIdiva As Integer = 0
    Dim drrCombo() As DataRow = Nothing

    Try


      '--- Variabili di riga --- 
      nRiga = i + 1
      '
      nQuant = CLN__STD.NTSCDec(dtrArt("tt_quant"))
      ' Prices on these rows are always 0.
      nPrezzo = 0
      nCodcausale_RG = nCodcausale
      '

      '-Mi comporto come si trattasse degli Ordini siamo in Creadocda Gnor
      '
      '---------------------------------------------------

      CType(oCleBoll, CLEMGDOCU).bInImportRigheOrd = True
      ' The new row is appended and then addressed as the last row by index in every later step,
      ' including its deletion on failure.
      CType(oCleBoll, CLEMGDOCU).dttEC.Rows.Add(CType(oCleBoll, CLEMGDOCU).dttEC.NewRow)
      With CType(oCleBoll, CLEMGDOCU).dttEC.Rows(CType(oCleBoll, CLEMGDOCU).dttEC.Rows.Count - 1)

        .Item("codditt") = "."
        .Item("codditt") = strDittaCorrente
        .Item("ec_riga") = nRiga
        '
        .Item("ec_magaz") = nCodmaga
        .Item("ec_causale") = dtrArt("tt_causale")
        ' tt_idtel goes into ec_hhrifrigatpbf, and tt_lotto, tt_massavol, tt_ubicaz and tt_vasca
        ' into the matching ec_ fields, so the buffer column names must stay as GeneraDocumentiMag
        ' defines them.
        .Item("ec_hhrifrigatpbf") = dtrArt("tt_idtel")

        '
        .Item("ec_codart") = dtrArt("tt_codart")
        .Item("ec_fase") = 0
        .Item("ec_quant") = nQuant
        '
        .Item("ec_prezzo") = nPrezzo
        '
        .Item("ec_lotto") = dtrArt("tt_lotto")
        .Item("ec_hhmassavol") = dtrArt("tt_massavol")
        .Item("ec_ubicaz") = dtrArt("tt_ubicaz")
        .Item("ec_hhvasca") = dtrArt("tt_vasca")
        .Item("ec_commeca") = 0
        '
        If CLN__STD.NTSCInt(.Item("ec_codiva")) = 0 Then
          .Item("ec_codiva") = nCodivaStd
        End If
        If CLN__STD.NTSCInt(.Item("ec_controp")) = 0 Then
          .Item("ec_controp") = nContropStd
        End If
        '


      End With

      'Gestione personalizzata (eventuale) della riga in scrittura
      If Not GeneraDocMagScriviRigaDoc_Pers(CType(oCleBoll, CLEMGDOCU).dttEC.Rows(CType(oCleBoll, CLEMGDOCU).dttEC.Rows.Count - 1), dtrArt) Then
        'Se ho riscontrato problemi do' l'errore
        CType(oCleBoll, CLEMGDOCU).dttEC.Rows(CType(oCleBoll, CLEMGDOCU).dttEC.Rows.Count - 1).Delete()
        ' When the customisation hook rejects the row it is deleted, so no unsaved row from this
        ' call stays in dttEC.
        bOK = False
      Else

        'Scrive il record
        If Not CType(oCleBoll, CLEMGDOCU).RecordSalva(CType(oCleBoll, CLEMGDOCU).dttEC.Rows.Count - 1, False, Nothing) Then
          ' RecordSalva gets the index of the new row; if it fails the row is removed in the same
          ' way.
          CType(oCleBoll, CLEMGDOCU).dttEC.Rows(CType(oCleBoll, CLEMGDOCU).dttEC.Rows.Count - 1).Delete()
          bOK = False
        Else
          bOK = True
        End If
      End If

    Catch ex As Exception

      CType(oCleBoll, CLEMGDOCU).dttEC.Rows(CType(oCleBoll, CLEMGDOCU).dttEC.Rows.Count - 1).Delete()

      CLN__STD.GestErr(ex, Me, "")
      bOK = False

    Finally

      CType(oCleBoll, CLEMGDOCU).bInImportRigheOrd = False

    End Try

    Return bOK

  End Function

  '--- Routine che permette la sovrapposizione del contenuto del dataset delle righe nella riga del documento, prima della scrittura
  Public Overridable Function GeneraDocMagScriviRigaDoc_Pers(ByRef dtrNew As DataRow, ByRef dtrOld As DataRow) As Boolean

    ' Customisation hook called with the entity row and the buffer row before RecordSalva; it
    ' returns True here, and an override that returns False makes the caller delete the row.
    Dim bOk As Boolean = False

    Try

      bOk = True

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      bOk = False

    End Try

    Return bOk

  End Function

  'Setta il piede 
  Public Overridable Function GeneraDocMag_SettaPiede() As Boolean

    ' Recalculates the document totals through CalcolaTotali before the save; returns False only
    ' if that call throws.
    Dim bOk As Boolean = False

    Try

      CType(oCleBoll, CLEMGDOCU).CalcolaTotali()
      bOk = True

    Catch ex As Exception

      CLN__STD.GestErr(ex, Me, "")
      bOk = False

    End Try

    Return bOk

  End Function


End Class
