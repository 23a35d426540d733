' Groups articles that share the same telematic attributes and gives each group one shared
' telematic id, then turns unsent warehouse movement lines into the data for a telematic file.
' GeneraMovimentiTelematico rebuilds the class-level lists (subjects, vessels, vineyards, lots,
' batches, products, operations) from the selected lines and fills a summary table. When
' Visualizza is False it then calls GeneraFileTelematico, which passes those lists to
' cTelematicoXml. GeneraFileTelematico reads those lists without creating them, so
' GeneraMovimentiTelematico must have run first on the same instance. Messages collect in esiti
' and ScriviLog writes them out, using the file name that RaggruppaArticoli sets. SbloccaMovimenti
' sets the sent flag of already-sent movement lines back to 'N' so they can be selected again.
Imports System.Data.Common
Imports System.IO

Public Class CLD15TELE
    Inherits CLD__BASE

    ''' <summary>
    ''' These lists are created empty at the start of each GeneraMovimentiTelematico call and filled
    ''' while it walks the movement lines. GeneraFileTelematico then reads them, so they hold only
    ''' the data of the most recent generation.
    ''' </summary>
    Private Soggetti As List(Of cSoggetto)
    Private VasiVinari As List(Of cVasoVinario)
    Private Vigne As List(Of cVigna)
    Private AnagraficaProdotti As List(Of cAnagraficaProdotto)
    Private Operazioni As List(Of cOperazione)
    Private Partite As List(Of cAnagraficaPartita)
    Private Lotti As List(Of cAnagraficaLotto)
    ''' <summary>
    ''' Set only by RaggruppaArticoli. On an instance where that method has not run, the log written
    ''' from GeneraFileTelematico gets an empty file name.
    ''' </summary>
    Private FileEsiti As String = ""
    ''' <summary>
    ''' Created once with the instance. RaggruppaArticoli only appends to it, so repeated calls on
    ''' the same instance accumulate messages. GeneraFileTelematico replaces it with a new list,
    ''' which drops any earlier warnings before the XML errors are added.
    ''' </summary>
    Private esiti As New List(Of String)
    ''' <summary>
    ''' One entry per selected movement line. After the loop, entries are merged into tthhregistri
    ''' by operation number and article.
    ''' </summary>
    Private stampa As List(Of Stampe)
    ''' <summary>
    ''' Record for one movement line in the summary table. Exactly one of Carico and Scarico
    ''' receives the converted quantity, and the other is set to zero. NumOperazione is the running
    ''' document counter that groups lines of the same document.
    ''' </summary>
    Private Structure Stampe
        Dim Conto As Integer
        Dim Articolo As String
        Dim TipoDocumento As String
        Dim Carico As Decimal
        Dim Scarico As Decimal
        Dim Documento As String
        Dim CategoriaArticolo As String
        Dim Posizione As Integer
        Dim NumOperazione As Integer
    End Structure

    ''' <summary>
    ''' Builds a composite key for every article with a non-blank category and groups articles whose
    ''' keys are identical. The first article of each group keeps its id, and the later ones take
    ''' that first article's code as their ar_hhidtelematico. It then stores the key on each article
    ''' so the next run can detect changes, and writes any warnings to the log file.
    ''' </summary>
    Public Overridable Sub RaggruppaArticoli(ditta As String)
        Dim sSQL As String = ""
        ' Maps each composite key to the codes of the articles that produced it, in the order they
        ' were read. Element 0 is the article whose code becomes the group's id.
        Dim articoliPerChiave As New Dictionary(Of String, List(Of String))
        Dim dizionarioChiavi As New Dictionary(Of String, String)
        Dim dtArticoli As New DataTable
        Dim dtPap As New DataTable
        Dim dtVa As New DataTable
        Dim dtPe As New DataTable
        Dim dtMe As New DataTable

        Try

            ' The log name carries today's day, month and four-digit year with no separators, so a
            ' second run on the same day deletes and rewrites the same file.
            FileEsiti = "EsitiTelematico__" & Today.ToString("ddMMyyyy") & ".TXT"

            'svuota le chiavi telematiche inutilizzate
            sSQL = "Update artico set  ar_hhchiavetelematico = ' ' " +
               "from artico " +
               "where codditt=" & CLN__STD.CStrSQL(ditta) & " and  ar_codart not in " +
               "(select mm_codart from movmag where codditt=" & CLN__STD.CStrSQL(ditta) & " and mm_hhfltelematico='S')"
            ' An article that appears in no movement flagged 'S' loses its stored key here. The
            ' change check further down therefore only fires for articles already present in sent
            ' movements, because a cleared key is a single space and trims to empty.
            Execute(sSQL)

            ' Articles with a blank or null category take no part in grouping, and their id and
            ' key are left untouched.
            sSQL = "Select * from artico where codditt=" & CLN__STD.CStrSQL(ditta) & " and rtrim(isnull(ar_hhcodcategoria, ' '))<>''"

            dtArticoli = OpenRecordset(sSQL)
            If dtArticoli.Rows.Count > 0 Then
                For Each ar As DataRow In dtArticoli.Rows
                    ' The key is nineteen article fields, each trimmed and followed by '|'. An
                    ' article with category "VI" and every other field empty starts as "VI|"
                    ' followed by eighteen more '|'. Two articles fall into the same group only if
                    ' every field matches exactly after trimming.
                    Dim chiaveTelematica As String = CLN__STD.NTSCStr(ar.Item("ar_hhcodcategoria")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhattocert")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodclassificazione")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodDOPIGP")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodebacchus")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhprovenienza")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhorigineuve")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodzonaviticola")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhaltrevarieta")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodsottozona")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodvigna")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodcolore")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodbiologico")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhannata")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhpercannata")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhmassavolumica")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhcodstatofisico")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhdatacertDOP")).Trim & "|"
                    chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(ar.Item("ar_hhnumcertDOP")).Trim & "|"
                    'gestione tabelle mulyivalore
                    sSQL = String.Format("SELECT * FROM tabhhpapr WHERE codditt = {0} AND pp_codart = {1}", CLN__STD.CStrSQL(ditta), CLN__STD.CStrSQL(ar.Item("ar_codart")))
                    ' The country codes are appended in the order the query returns them, with ';'
                    ' after each, because the query has no ORDER BY. The same set of codes read in
                    ' a different order gives a different key.
                    dtPap = OpenRecordset(sSQL)
                    For Each pap As DataRow In dtPap.Rows
                        chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(pap.Item("pp_codhhpp")).Trim & ";"
                    Next
                    ' Each of the four child-table sections is closed with '|' even when it has no
                    ' rows. An article with one country code "P1", no varieties, no practices and
                    ' one mention "M1" ends with "P1;|||M1;|".
                    chiaveTelematica = chiaveTelematica & "|"

                    sSQL = String.Format("SELECT * FROM tabhhvari WHERE codditt = {0} AND vr_codart = {1}", CLN__STD.CStrSQL(ditta), CLN__STD.CStrSQL(ar.Item("ar_codart")))
                    dtVa = OpenRecordset(sSQL)
                    For Each va As DataRow In dtVa.Rows
                        ' Each variety is written as code@percentage followed by ';', so two
                        ' articles with the same varieties but different percentages get different
                        ' keys.
                        chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(va.Item("vr_codhhvr")).Trim & "@"
                        chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(va.Item("vr_percentuale")).Trim & ";"
                    Next
                    chiaveTelematica = chiaveTelematica & "|"
                    sSQL = String.Format("SELECT * FROM tabhhpren WHERE codditt = {0} AND pe_codart = {1}", CLN__STD.CStrSQL(ditta), CLN__STD.CStrSQL(ar.Item("ar_codart")))
                    ' Practice codes are appended the same way as the country codes, each followed
                    ' by ';'.
                    dtPe = OpenRecordset(sSQL)
                    For Each pe As DataRow In dtPe.Rows
                        chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr(pe.Item("pe_codhhpe")).Trim & ";"
                    Next
                    chiaveTelematica = chiaveTelematica & "|"

                    sSQL = String.Format("SELECT * FROM tabhhmetr WHERE codditt = {0} AND mt_codart = {1}", CLN__STD.CStrSQL(ditta), CLN__STD.CStrSQL(ar.Item("ar_codart")))
                    ' Mention codes follow, each followed by ';'. The loop variable is bracketed
                    ' because Me is a keyword.
                    dtMe = OpenRecordset(sSQL)
                    For Each [me] As DataRow In dtMe.Rows
                        chiaveTelematica = chiaveTelematica & CLN__STD.NTSCStr([me].Item("mt_codhhmt")).Trim & ";"
                    Next
                    chiaveTelematica = chiaveTelematica & "|"

                    '2.    chiave
                    '2.1.    Il cliente registra l’articolo con un suo codice
                    '3 		Id Telematico
                    '3.1 	Id Telematico=Chiave del file
                    '3.2     Se la chiave del file è RAGGRUPPAMENTI E ORIGINALE, ID TELEMATICO = id telematico della chiave originale
                    '3.3     Se la chiave del file è RAGGRUPPAMENTO (Le chiavi originali sono più di una), ID TELEMATICO = il nuovo id telematico associato automaticamente alla chiave
                    If CLN__STD.NTSCStr(ar.Item("ar_hhchiavetelematico")).Trim <> "" AndAlso chiaveTelematica <> CLN__STD.NTSCStr(ar.Item("ar_hhchiavetelematico")) Then esiti.Add("Attenzione: sull'articolo " & CLN__STD.NTSCStr(ar.Item("ar_codart")) & " " & CLN__STD.NTSCStr(ar.Item("ar_descr")) & " è stata variata la chiave telematica")
                    ' An article with no id gets its own code as its id. If the article later
                    ' proves to be a non-first member of a group, the update below overwrites this
                    ' id with the first article's code.
                    If CLN__STD.NTSCStr(ar.Item("ar_hhidtelematico")).Trim = "" Then
                        sSQL = String.Format("Update artico set ar_hhidtelematico = {0} " +
                                                                "from artico " +
                                                                "where codditt={1} AND ar_codart = {2}",
                                                                CLN__STD.CStrSQL(ar.Item("ar_codart")).Trim,
                                                                CLN__STD.CStrSQL(ditta),
                                                                CLN__STD.CStrSQL(ar.Item("ar_codart")))
                        Execute(sSQL)
                    End If
                    ' The first article that yields a given key opens the group and keeps its own
                    ' id. Every later article with the same key gets ar_hhidtelematico set to the
                    ' first article's code, which is articoliPerChiave(key)(0), not that article's id. For
                    ' example, if A1 and A2 share a key, A2's id becomes 'A1'. Which article comes
                    ' first depends on the row order the query returns, because it has no ORDER
                    ' BY.
                    If Not articoliPerChiave.ContainsKey(chiaveTelematica) Then
                        ' The list starts empty. The article's code is added just after the If, so
                        ' the first article of a key becomes element 0.
                        articoliPerChiave.Add(chiaveTelematica, New List(Of String))
                    Else
                        sSQL = String.Format("Update artico set ar_hhidtelematico = {0} " +
                                                                "from artico " +
                                                                "where codditt={1} AND ar_codart = {2}",
                                                                CLN__STD.CStrSQL(articoliPerChiave(chiaveTelematica)(0)).Trim,
                                                                CLN__STD.CStrSQL(ditta),
                                                                CLN__STD.CStrSQL(ar.Item("ar_codart")))
                        Execute(sSQL)
                    End If
                    ' Every article is added, including the first one of its key. The lists
                    ' therefore hold all group members for the key-writing pass below.
                    articoliPerChiave(chiaveTelematica).Add(CLN__STD.NTSCStr(ar.Item("ar_codart")))
                Next

                ' Second pass: writes the full key into ar_hhchiavetelematico for every grouped
                ' article. This is the value the next run compares against.
                For Each el In articoliPerChiave
                    For Each art In articoliPerChiave(el.Key)
                        sSQL = "Update artico set ar_hhchiavetelematico=" & CLN__STD.CStrSQL(el.Key) &
                        " where codditt=" & CLN__STD.CStrSQL(ditta) & " and ar_codart=" & CLN__STD.CStrSQL(art)
                        Execute(sSQL)
                    Next
                Next
            End If
            ' The closing line is appended only when at least one warning exists. ScriviLog then
            ' returns True and opens the file.
            If esiti.Count > 0 Then esiti.Add("Il file telematico non verrà generato")
            ' Always called. With no messages, the file gets only its header and ScriviLog returns
            ' False without opening it.
            ScriviLog(oApp.Dir & "/ASC/Registri/", FileEsiti)
        Catch ex As Exception
            ' sSQL holds the last statement built before the failure, so the error report shows
            ' the query that was running.
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try
    End Sub
    ''' <summary>
    ''' Creates the folder if needed, replaces the file, and writes a header, a blank line and then
    ''' each message followed by a space and a line break. The result is True only when esiti holds
    ''' at least one message. In that case Notepad is started on the file.
    ''' </summary>
    Public Overridable Function ScriviLog(Percorso As String, NomeFile As String) As Boolean
        Dim percorsoFile As String = ""
        Dim ret As Boolean = False
        Dim resProc As Integer = 0
        Dim streamRet As Integer = 0
        Try
            If Not Directory.Exists(Percorso) Then
                Directory.CreateDirectory(Percorso)
            End If
            percorsoFile = Path.Combine(Percorso, NomeFile)
            ' The file is deleted first, so each call leaves only the current messages in it.
            If File.Exists(percorsoFile) Then File.Delete(percorsoFile)
            Dim swEsiti As New StreamWriter(percorsoFile)
            swEsiti.Write("ESITO TRASMISSIONI" & vbNewLine)
            swEsiti.Write(" " & vbNewLine)
            ' ret becomes True on the first message, which is what later decides whether the file
            ' is opened.
            For Each el As String In esiti
                ret = True
                swEsiti.Write(el)
                swEsiti.Write(" " & vbNewLine)
            Next
            ' The writer is closed before Notepad is started, so the file content is flushed by
            ' the time it is shown.
            swEsiti.Close()
            If ret Then
                ' Shell starts Notepad with the file path appended to its command line and gives
                ' it normal focus. The returned process id is kept in resProc.
                resProc = Shell("C:\Windows\system32\notepad.exe " & percorsoFile, AppWinStyle.NormalFocus)
            End If
            Return ret
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        End Try

    End Function
    ''' <summary>
    ''' Selects the movements already sent (the generator's filters, flag 'S'), then resets each by
    ''' its own keys. Tipobf 0 means the datini to datfin range. Any other value means only the day datini
    ''' together with that document type. Magazzino 0 means all warehouses.
    ''' </summary>
    Public Overridable Sub SbloccaMovimenti(Magazzino As Integer, Tipobf As Integer, datini As String, datfin As String)
        ' Holds the last statement built, so a failure is reported with the select or the update
        ' that was running.
        Dim sSQL As String = ""
        Dim dtDatiMovMag As New DataTable
        Try
            ' Four variants differ only in their filters. A Magazzino other than zero adds
            ' km_magaz, and a Tipobf other than zero replaces the date range with an exact
            ' tm_datdoc equal to datini plus tm_tipobf. None of them filters on company, so
            ' matching lines of every company are selected.
            If Tipobf = 0 Then
                If Magazzino = 0 Then
                    ' The selected tm_tipork and mm_riga are altered: 'U' rows report tm_tipork
                    ' 'T', and rows whose stored type is 'T' report mm_riga plus 1000, so riga 3
                    ' shows as 1003. These aliases cannot address the stored row, which is why the
                    ' update uses km_tipork and km_riga.
                    sSQL = "Select tb_destpbf,tm_codhhod,tm_note, " _
                        + "case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_anno, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, " _
                            + "tb_hhcodope, tm_numpar, tm_datpar, tm_serie, mm_lotto, " _
                            + "case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, mm_codart, mm_ump, mm_descr, " _
                            + "mm_quant, tb_esist, km_causale As mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, km_tipork, km_riga, artico.* " _
                            + " FROM  movmag INNER JOIN " _
                            + " keymag On movmag.mm_numdoc = keymag.km_numdoc And movmag.mm_anno = keymag.km_anno And movmag.mm_serie = keymag.km_serie And movmag.mm_tipork = keymag.km_tipork And " _
                            + " movmag.mm_riga = keymag.km_riga And movmag.codditt = keymag.codditt INNER JOIN " _
                            + " tabcaum On keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                            + " artico On movmag.codditt = artico.codditt And movmag.mm_codart = artico.ar_codart INNER JOIN " _
                            + " testmag On movmag.codditt = testmag.codditt And movmag.mm_tipork = testmag.tm_tipork And movmag.mm_anno = testmag.tm_anno And movmag.mm_serie = testmag.tm_serie And " _
                            + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                            + " tabtpbf On testmag.tm_tipobf = tabtpbf.tb_codtpbf " _
                            + " and testmag.codditt = tabtpbf.codditt " _
                        + " where mm_quant<>0 And mm_hhfltelematico='S' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc>=" + CLN__STD.CDataSQL(datini) + " and tm_datdoc<=" + CLN__STD.CDataSQL(datfin) _
                        + " order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                Else
                    ' Same query as the range variant, restricted to one warehouse through
                    ' keymag.km_magaz. Magazzino is concatenated as an integer.
                    sSQL = "Select tb_destpbf,tm_codhhod,tm_note, " _
                            + "case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_anno, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, " _
                            + "tb_hhcodope, tm_numpar, tm_datpar, tm_serie, mm_lotto, " _
                            + "case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, mm_codart, mm_ump, mm_descr, " _
                            + "mm_quant, tb_esist, km_causale As mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, km_tipork, km_riga, artico.* " _
                            + " FROM  movmag INNER JOIN " _
                            + " keymag On movmag.mm_numdoc = keymag.km_numdoc And movmag.mm_anno = keymag.km_anno And movmag.mm_serie = keymag.km_serie And movmag.mm_tipork = keymag.km_tipork And " _
                            + " movmag.mm_riga = keymag.km_riga And movmag.codditt = keymag.codditt INNER JOIN " _
                            + " tabcaum On keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                            + " artico On movmag.codditt = artico.codditt And movmag.mm_codart = artico.ar_codart INNER JOIN " _
                            + " testmag On movmag.codditt = testmag.codditt And movmag.mm_tipork = testmag.tm_tipork And movmag.mm_anno = testmag.tm_anno And movmag.mm_serie = testmag.tm_serie And " _
                            + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                            + " tabtpbf On testmag.tm_tipobf = tabtpbf.tb_codtpbf " _
                            + " and testmag.codditt = tabtpbf.codditt " _
                        + " where km_magaz=" & Magazzino & " and mm_quant<>0 And mm_hhfltelematico='S' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc>=" + CLN__STD.CDataSQL(datini) + " and tm_datdoc<=" + CLN__STD.CDataSQL(datfin) _
                        + " order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                End If
            Else
                If Magazzino = 0 Then
                    ' Single-day variant: tm_datdoc must equal datini and the document type must
                    ' equal Tipobf. The datfin argument is not used in this branch.
                    sSQL = "Select tb_destpbf, case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_codhhod,tm_anno, tm_note, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, tb_hhcodope, " _
                            + "tm_numpar, tm_datpar, tm_serie,case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, " _
                            + " mm_lotto, mm_codart, mm_descr, mm_quant, mm_ump, tb_esist, km_causale as mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, km_tipork, km_riga, artico.* " _
                            + " FROM  movmag INNER JOIN " _
                            + " keymag ON movmag.mm_numdoc = keymag.km_numdoc AND movmag.mm_anno = keymag.km_anno AND movmag.mm_serie = keymag.km_serie AND movmag.mm_tipork = keymag.km_tipork AND " _
                            + " movmag.mm_riga = keymag.km_riga AND movmag.codditt = keymag.codditt INNER JOIN " _
                            + " tabcaum ON keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                            + " artico ON movmag.codditt = artico.codditt AND movmag.mm_codart = artico.ar_codart INNER JOIN " _
                            + " testmag ON movmag.codditt = testmag.codditt AND movmag.mm_tipork = testmag.tm_tipork AND movmag.mm_anno = testmag.tm_anno AND movmag.mm_serie = testmag.tm_serie AND " _
                            + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                            + " tabtpbf ON testmag.tm_tipobf = tabtpbf.tb_codtpbf " _
                            + " and testmag.codditt = tabtpbf.codditt" _
                        + " where mm_quant<>0 and mm_hhfltelematico='S' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc=" + CLN__STD.CDataSQL(datini) + " and tm_tipobf=" & Tipobf & " " _
                        + "order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                Else
                    ' Single-day, single-warehouse variant combining both extra filters.
                    sSQL = "Select tb_destpbf, case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_codhhod,tm_anno, tm_note, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, tb_hhcodope, " _
                           + "tm_numpar, tm_datpar, tm_serie,case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, " _
                           + " mm_lotto, mm_codart, mm_descr, mm_quant, mm_ump, tb_esist, km_causale as mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, km_tipork, km_riga, artico.* " _
                           + " FROM  movmag INNER JOIN " _
                           + " keymag ON movmag.mm_numdoc = keymag.km_numdoc AND movmag.mm_anno = keymag.km_anno AND movmag.mm_serie = keymag.km_serie AND movmag.mm_tipork = keymag.km_tipork AND " _
                           + " movmag.mm_riga = keymag.km_riga AND movmag.codditt = keymag.codditt INNER JOIN " _
                           + " tabcaum ON keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                           + " artico ON movmag.codditt = artico.codditt AND movmag.mm_codart = artico.ar_codart INNER JOIN " _
                           + " testmag ON movmag.codditt = testmag.codditt AND movmag.mm_tipork = testmag.tm_tipork AND movmag.mm_anno = testmag.tm_anno AND movmag.mm_serie = testmag.tm_serie AND " _
                           + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                           + " tabtpbf ON testmag.tm_tipobf = tabtpbf.tb_codtpbf " _
                           + " and testmag.codditt = tabtpbf.codditt" _
                       + " where  km_magaz=" & Magazzino & " and mm_quant<>0 and mm_hhfltelematico='S' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc=" + CLN__STD.CDataSQL(datini) + " and tm_tipobf=" & Tipobf & " " _
                       + "order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                End If
            End If


            ' A Nothing result skips the loop, so no line is reset and no error is raised.
            dtDatiMovMag = OpenRecordset(sSQL)
            If Not dtDatiMovMag Is Nothing Then
                For Each r As DataRow In dtDatiMovMag.Rows
                    ' The line's own keys: km_tipork and km_riga as stored, the company from artico.*.
                    sSQL = "Update movmag set mm_hhfltelematico='N' " _
                        + " where codditt=" + CLN__STD.CStrSQL(r.Item("codditt")) + " and mm_tipork=" + CLN__STD.CStrSQL(r.Item("km_tipork")) + " and mm_anno=" & CLN__STD.NTSCInt(r.Item("tm_anno")) & " and mm_serie=" + CLN__STD.CStrSQL(r.Item("tm_serie")) + " and mm_numdoc=" & CLN__STD.NTSCInt(r.Item("tm_numdoc")) & " and mm_riga=" & CLN__STD.NTSCInt(r.Item("km_riga"))
                    Execute(sSQL)
                Next
            End If
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try
    End Sub

    ''' <summary>
    ''' ListaOperazioni and strDitta's sibling ditta are not read here, and strDitta selects the
    ''' company codes and movements. Selection rules follow the same Tipobf and Magazzino meaning as
    ''' SbloccaMovimenti.
    ''' </summary>
    Public Overridable Function GeneraMovimentiTelematico(strDitta As String, Percorso As String, Visualizza As Boolean, ditta As String, _
                                                          NomeFile As String, Magazzino As Integer, Tipobf As Integer, datini As String, _
                                                          datfin As String, ByRef ListaOperazioni As List(Of String)) As Boolean

        ' Never changed, so the function returns True whenever it does not throw.
        Dim ret As Boolean = True
        Dim sSQL As String = ""
        Dim dtDatiMovMag As New DataTable
        Dim dtDatiMovMag1 As New DataTable
        Dim rigaStampa As Stampe
        Dim Soggetto As cSoggetto
        Dim VasoVinario As cVasoVinario
        Dim Vigna As cVigna
        Dim Partita As cAnagraficaPartita
        Dim Prodotto As cAnagraficaProdotto
        Dim Lotto As cAnagraficaLotto
        Dim cProdottoScarico As cProdotto
        Dim Operazione As cOperazione

        Dim dtAnagra As New DataTable
        Dim dtVasoVin As New DataTable
        Dim dtLotto As New DataTable
        Dim dtAnaPap As New DataTable
        Dim dtAnaPe As New DataTable
        Dim dtAnaMetr As New DataTable
        Dim dtAnaVari As New DataTable
        Dim dtOperazioni As New DataTable
        ' Counts TAGL lines whose mm_hhrifrigatpbf is 1 within the current document. It restarts
        ' at 0 on each new document.
        Dim OrdineArticolo As Integer = 0
        ' Incremented once per document change in the sorted rows. It groups lines in the summary
        ' table and is stored on each Stampe entry.
        Dim NumOperazione As Integer = 0
        ' Position of the line inside the current document. It restarts at 1 per document and is
        ' reset again by GIIN and USSD rows.
        Dim posizione As Integer = 0
        Dim PosizioneQuiete As Integer = 0
        ' Together with SerieCur, TipodocumentoCorrente and NdocCur, this holds the key of the
        ' document being processed. The start values of 0 and empty make the first row open a new
        ' document.
        Dim annoCur As Integer = 0
        Dim SerieCur As String = ""
        Dim TipodocumentoCorrente As String = ""
        Dim NdocCur As Integer = 0
        Dim DesLotto As String = ""
        Dim unmisTab As String = ""
        Dim unmisArtico As String = ""
        Dim qtaconfArtico As String = ""
        Dim unmisArtico2 As String = ""
        Dim Quantita As Decimal = 0
        Dim trovato As Boolean = True
        Dim dtComun As New DataTable
        Dim codfisAzienda As String = ""
        Dim pivaAzienda As String = ""
        ' True when the document's party has the company's own tax code or VAT number. In that
        ' case CodFornitore is left unset on the operation.
        Dim esisteSoggetto As Boolean = False

        Try


            ' Replacing the lists discards anything from a previous call, so GeneraFileTelematico
            ' writes only this call's data.
            Soggetti = New List(Of cSoggetto)
            VasiVinari = New List(Of cVasoVinario)
            Vigne = New List(Of cVigna)
            Lotti = New List(Of cAnagraficaLotto)
            Partite = New List(Of cAnagraficaPartita)
            AnagraficaProdotti = New List(Of cAnagraficaProdotto)
            Operazioni = New List(Of cOperazione)
            stampa = New List(Of Stampe)

            ' The company's tax code and VAT number are read only when exactly one tabanaz row
            ' matches. Otherwise both stay empty.
            sSQL = "SELECT tb_azcodf, tb_azpiva FROM tabanaz WHERE codditt=" & CLN__STD.CStrSQL(strDitta)
            Dim dtAzienda As DataTable = OpenRecordset(sSQL)
            If dtAzienda.Rows.Count = 1 Then
                pivaAzienda = CLN__STD.NTSCStr(dtAzienda.Rows(0).Item("tb_azpiva"))
                codfisAzienda = CLN__STD.NTSCStr(dtAzienda.Rows(0).Item("tb_azcodf"))
            End If

            ' Same four filter variants as SbloccaMovimenti, but restricted to strDitta and to
            ' lines still flagged 'N'. They also select tm_hhcommittente and mm_hhrifrigatpbf. The
            ' ORDER BY keeps the lines of one document adjacent, which the change detection below
            ' needs.
            If Tipobf = 0 Then
                If Magazzino = 0 Then
                    sSQL = "Select  tm_hhcommittente, tb_destpbf,tm_codhhod,tm_note, " _
                        + "case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_anno, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, " _
                            + "tb_hhcodope, tm_numpar, tm_datpar, tm_serie, mm_lotto, " _
                            + "case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, mm_codart, mm_ump, mm_descr, " _
                            + " mm_quant, " _
                            + " tb_esist, km_causale As mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, mm_hhrifrigatpbf, artico.* " _
                            + " FROM  movmag INNER JOIN " _
                            + " keymag On movmag.mm_numdoc = keymag.km_numdoc And movmag.mm_anno = keymag.km_anno And movmag.mm_serie = keymag.km_serie And movmag.mm_tipork = keymag.km_tipork And " _
                            + " movmag.mm_riga = keymag.km_riga And movmag.codditt = keymag.codditt INNER JOIN " _
                            + " tabcaum On keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                            + " artico On movmag.codditt = artico.codditt And movmag.mm_codart = artico.ar_codart INNER JOIN " _
                            + " testmag On movmag.codditt = testmag.codditt And movmag.mm_tipork = testmag.tm_tipork And movmag.mm_anno = testmag.tm_anno And movmag.mm_serie = testmag.tm_serie And " _
                            + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                            + " tabtpbf On testmag.tm_tipobf = tabtpbf.tb_codtpbf And testmag.codditt = tabtpbf.codditt " _
                        + " where movmag.codditt=" & CLN__STD.CStrSQL(strDitta) & " and mm_quant<>0 And mm_hhfltelematico='N' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc>=" + CLN__STD.CDataSQL(datini) + " and tm_datdoc<=" + CLN__STD.CDataSQL(datfin) + " " _
                        + " order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                Else
                    sSQL = "Select tm_hhcommittente, tb_destpbf,tm_codhhod,tm_note, " _
                            + "case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_anno, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, " _
                            + "tb_hhcodope, tm_numpar, tm_datpar, tm_serie, mm_lotto, " _
                            + "case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, mm_codart, mm_ump, mm_descr, " _
                            + " mm_quant, " _
                            + "tb_esist, km_causale As mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, mm_hhrifrigatpbf, artico.* " _
                            + " FROM  movmag INNER JOIN " _
                            + " keymag On movmag.mm_numdoc = keymag.km_numdoc And movmag.mm_anno = keymag.km_anno And movmag.mm_serie = keymag.km_serie And movmag.mm_tipork = keymag.km_tipork And " _
                            + " movmag.mm_riga = keymag.km_riga And movmag.codditt = keymag.codditt INNER JOIN " _
                            + " tabcaum On keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                            + " artico On movmag.codditt = artico.codditt And movmag.mm_codart = artico.ar_codart INNER JOIN " _
                            + " testmag On movmag.codditt = testmag.codditt And movmag.mm_tipork = testmag.tm_tipork And movmag.mm_anno = testmag.tm_anno And movmag.mm_serie = testmag.tm_serie And " _
                            + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                            + " tabtpbf On testmag.tm_tipobf = tabtpbf.tb_codtpbf " _
                            + " and testmag.codditt = tabtpbf.codditt " _
                        + " where movmag.codditt=" & CLN__STD.CStrSQL(strDitta) & " and km_magaz=" & Magazzino & " and mm_quant<>0 And mm_hhfltelematico='N' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc>=" + CLN__STD.CDataSQL(datini) + " and tm_datdoc<=" + CLN__STD.CDataSQL(datfin) + " " _
                        + " order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                End If
            Else
                If Magazzino = 0 Then
                    sSQL = "Select tm_hhcommittente, tb_destpbf, case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_codhhod,tm_anno, tm_note, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, tb_hhcodope, " _
                            + "tm_numpar, tm_datpar, tm_serie,case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, " _
                            + " mm_lotto, mm_codart, mm_descr, mm_quant, mm_ump, " _
                            + "tb_esist, km_causale as mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, mm_hhrifrigatpbf, artico.* " _
                            + " FROM  movmag INNER JOIN " _
                            + " keymag ON  movmag.mm_numdoc = keymag.km_numdoc AND movmag.mm_anno = keymag.km_anno AND movmag.mm_serie = keymag.km_serie AND movmag.mm_tipork = keymag.km_tipork AND " _
                            + " movmag.mm_riga = keymag.km_riga AND movmag.codditt = keymag.codditt INNER JOIN " _
                            + " tabcaum ON keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                            + " artico ON movmag.codditt = artico.codditt AND movmag.mm_codart = artico.ar_codart INNER JOIN " _
                            + " testmag ON movmag.codditt = testmag.codditt AND movmag.mm_tipork = testmag.tm_tipork AND movmag.mm_anno = testmag.tm_anno AND movmag.mm_serie = testmag.tm_serie AND " _
                            + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                            + " tabtpbf ON testmag.tm_tipobf = tabtpbf.tb_codtpbf " _
                            + " and testmag.codditt = tabtpbf.codditt " _
                        + " where movmag.codditt=" & CLN__STD.CStrSQL(strDitta) & " and mm_quant<>0 and mm_hhfltelematico='N' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc=" + CLN__STD.CDataSQL(datini) + " and tm_tipobf=" & Tipobf & " " _
                        + "order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                Else
                    sSQL = "Select tm_hhcommittente, tb_destpbf, case when tm_tipork='U' then 'T' else tm_tipork end as tm_tipork, tm_codhhod,tm_anno, tm_note, tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, tb_hhcodope, " _
                           + "tm_numpar, tm_datpar, tm_serie,case when tm_tipork='T' then mm_riga+1000 else mm_riga end as mm_riga, " _
                           + " mm_lotto, mm_codart, mm_descr, mm_quant, mm_ump, " _
                           + "tb_esist, km_causale as mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, mm_hhrifrigatpbf, artico.* " _
                           + " FROM  movmag INNER JOIN " _
                           + " keymag ON movmag.mm_numdoc = keymag.km_numdoc AND movmag.mm_anno = keymag.km_anno AND movmag.mm_serie = keymag.km_serie AND movmag.mm_tipork = keymag.km_tipork AND " _
                           + " movmag.mm_riga = keymag.km_riga AND movmag.codditt = keymag.codditt INNER JOIN " _
                           + " tabcaum ON keymag.km_causale = tabcaum.tb_codcaum INNER JOIN " _
                           + " artico ON movmag.codditt = artico.codditt AND movmag.mm_codart = artico.ar_codart INNER JOIN " _
                           + " testmag ON movmag.codditt = testmag.codditt AND movmag.mm_tipork = testmag.tm_tipork AND movmag.mm_anno = testmag.tm_anno AND movmag.mm_serie = testmag.tm_serie AND " _
                           + " movmag.mm_numdoc = testmag.tm_numdoc INNER JOIN " _
                           + " tabtpbf ON testmag.tm_tipobf = tabtpbf.tb_codtpbf " _
                           + " and testmag.codditt = tabtpbf.codditt " _
                       + " where movmag.codditt=" & CLN__STD.CStrSQL(strDitta) & " and  km_magaz=" & Magazzino & " and mm_quant<>0 and mm_hhfltelematico='N' and tb_hhcodope<>' ' and ar_hhcodcategoria<>' ' and tm_datdoc=" + CLN__STD.CDataSQL(datini) + " and tm_tipobf=" & Tipobf & " " _
                       + "order by tm_datdoc, tm_tipork, tm_serie, tm_numdoc, mm_riga"
                End If
            End If

            dtDatiMovMag = OpenRecordset(sSQL)
            If Not dtDatiMovMag Is Nothing Then
                For Each r As DataRow In dtDatiMovMag.Rows
                    ' A new document is detected by comparing year, series, type and number with
                    ' the previous row only. Because 'U' is reported as 'T', a 'U' and a 'T'
                    ' document with the same year, series and number that end up adjacent are
                    ' treated as one document.
                    If Not (annoCur = CLN__STD.NTSCInt(r.Item("tm_anno")) And _
                            SerieCur = CLN__STD.NTSCStr(r.Item("tm_serie")) And _
                            TipodocumentoCorrente = CLN__STD.NTSCStr(r.Item("tm_tipork")) And _
                            NdocCur = CLN__STD.NTSCInt(r.Item("tm_numdoc"))) Then
                        NumOperazione += 1
                        annoCur = CLN__STD.NTSCInt(r.Item("tm_anno"))
                        SerieCur = CLN__STD.NTSCStr(r.Item("tm_serie"))
                        TipodocumentoCorrente = CLN__STD.NTSCStr(r.Item("tm_tipork"))
                        NdocCur = CLN__STD.NTSCInt(r.Item("tm_numdoc"))
                        ' Each new document restarts the position at 1, the TAGL order at 0 and
                        ' the own-company flag at False before the party is read.
                        posizione = 1
                        OrdineArticolo = 0
                        esisteSoggetto = False
                        Soggetto = New cSoggetto

                        ' The party is looked up by an_conto alone, with no company filter, and
                        ' only the first returned row is used. If no row exists, no subject is
                        ' added but the line is still processed.
                        sSQL = "SELECT * FROM anagra WHERE an_conto=" & CLN__STD.NTSCInt(r.Item("tm_conto"))
                        dtAnagra = OpenRecordset(sSQL)
                        If dtAnagra.Rows.Count > 0 Then
                            With dtAnagra.Rows(0)
                                Soggetto.CodiceSoggetto = CLN__STD.NTSCStr(dtAnagra.Rows(0).Item("an_conto"))
                                ' Appending "X" turns a null or empty value into plain "X". Values
                                ' "I", "IT" and "ITA" (trimmed) take the domestic branch, as does
                                ' an empty one. Any other value, such as "FR", takes the foreign
                                ' branch and reads tb_siglaiso from TABSTAT. The first test is not
                                ' trimmed, so a value of only spaces goes to the foreign branch.
                                If CLN__STD.NTSCStr(.Item("an_stato")) & "X" <> "X" AndAlso
                                        CLN__STD.NTSCStr(.Item("an_stato")).Trim & "X" <> "IX" AndAlso
                                        CLN__STD.NTSCStr(.Item("an_stato")).Trim & "X" <> "ITX" AndAlso
                                        CLN__STD.NTSCStr(.Item("an_stato")).Trim & "X" <> "ITAX" Then
                                    ' When no TABSTAT row matches, GetCampoTabella returns "0",
                                    ' which becomes the state.
                                    Soggetto.Stato = CLN__STD.NTSCStr(GetCampoTabella("TABSTAT", "tb_siglaiso", _
                                                                                      "tb_codstat=" & CLN__STD.CStrSQL(.Item("an_stato"))))
                                    Soggetto.TipoSoggetto = "EU"
                                Else
                                    ' The literal "380" marks a domestic subject, and the
                                    ' legal-person branch below tests it to choose the VAT number.
                                    Soggetto.Stato = "380"
                                    Soggetto.TipoSoggetto = "IT"
                                End If
                                ' Persons flagged "F" carry name, surname and tax code. Others
                                ' carry the company name plus the VAT number when domestic, or the
                                ' tax code when foreign.
                                If CLN__STD.NTSCStr(.Item("an_persfg")) = "F" Then
                                    Soggetto.Nome = CLN__STD.NTSCStr(.Item("an_nome"))
                                    Soggetto.Cognome = CLN__STD.NTSCStr(.Item("an_cognome"))
                                    Soggetto.PersonaFisica = CLN__STD.NTSCStr(.Item("an_codfis"))
                                Else
                                    If Soggetto.Stato = "380" Then
                                        Soggetto.PersonaGiuridica = CLN__STD.NTSCStr(.Item("an_pariva"))
                                    Else
                                        Soggetto.PersonaGiuridica = CLN__STD.NTSCStr(.Item("an_codfis"))
                                    End If
                                    Soggetto.Ragionesociale = CLN__STD.NTSCStr(.Item("an_descr1"))
                                End If
                                Soggetto.Indirizzo = CLN__STD.NTSCStr(.Item("an_indir"))
                                Soggetto.Comune = CLN__STD.NTSCStr(.Item("an_citta"))
                                ' Matching either the tax code or the VAT number is enough to
                                ' treat the party as the company itself.
                                If codfisAzienda = CLN__STD.NTSCStr(.Item("an_codfis")) OrElse pivaAzienda = CLN__STD.NTSCStr(.Item("an_pariva")) Then esisteSoggetto = True
                                ' Deduplication depends on cSoggetto's Equals, because
                                ' List.Contains calls it.
                                If Soggetti.Contains(Soggetto) Then
                                Else
                                    Soggetti.Add(Soggetto)
                                End If
                            End With
                        End If
                    End If
                    rigaStampa = New Stampe
                    rigaStampa.Conto = CLN__STD.NTSCInt(r.Item("tm_conto"))
                    rigaStampa.NumOperazione = NumOperazione

                    ' Vessel data is read only when mm_hhvasca is not zero. Materiale comes from a
                    ' second lookup on the same table through GetCampoTabella, which opens its own
                    ' connection.
                    If CLN__STD.NTSCInt(r.Item("mm_hhvasca")) <> 0 Then
                        VasoVinario = New cVasoVinario
                        sSQL = "Select * from TABHHVA where tb_codhhva=" & CLN__STD.NTSCInt(r.Item("mm_hhvasca"))
                        dtVasoVin = OpenRecordset(sSQL)
                        If dtVasoVin.Rows.Count > 0 Then
                            With dtVasoVin.Rows(0)
                                VasoVinario.CodVaso = CLN__STD.NTSCStr(.Item("tb_codhhva"))
                                VasoVinario.Descrizione = CLN__STD.NTSCStr(.Item("tb_deshhva"))
                                VasoVinario.Materiale = CLN__STD.NTSCStr(GetCampoTabella("TABHHVA", "tb_tipovaso", "tb_codhhva=" & CLN__STD.CStrSQL(.Item("tb_codhhva"))))
                                VasoVinario.Volume = CLN__STD.NTSCInt(.Item("tb_capacita"))
                                If VasiVinari.Contains(VasoVinario) Then
                                Else
                                    VasiVinari.Add(VasoVinario)
                                End If
                            End With
                        End If
                    End If
                    ' A vineyard entry comes from the article's vineyard code. A missing TABHHVG
                    ' row gives the description "0".
                    If Not CLN__STD.NTSCStr(r.Item("ar_hhcodvigna")).Trim = "" Then
                        Vigna = New cVigna
                        With r
                            Vigna.CodiceVigna = CLN__STD.NTSCStr(.Item("ar_hhcodvigna"))
                            Vigna.DescrizioneVigna = CLN__STD.NTSCStr(GetCampoTabella("TABHHVG", "tb_deshhvg", _
                                                                                      "tb_codhhvg=" & CLN__STD.CStrSQL(.Item("ar_hhcodvigna"))))
                            If Vigne.Contains(Vigna) Then
                            Else
                                Vigne.Add(Vigna)
                            End If
                        End With
                    End If
                    ' Reset on every row because componilotto sets it only when the lot has a
                    ' certificate number. Without the reset, the previous row's description would
                    ' be reused.
                    DesLotto = ""
                    ' analotti is queried here only to confirm the lot exists. componilotto then
                    ' queries it again to build the code.
                    If CLN__STD.NTSCInt(r.Item("mm_lotto")) <> 0 Then
                        sSQL = "Select * from analotti where alo_lotto=" & CLN__STD.NTSCInt(r.Item("mm_lotto")) & " and alo_codart=" & CLN__STD.CStrSQL(r.Item("mm_codart"))
                        dtLotto = OpenRecordset(sSQL)
                        If dtLotto.Rows.Count > 0 Then
                            Lotto = New cAnagraficaLotto
                            With r
                                ' The lot code is the article code, with the certificate number
                                ' appended when there is one, so two lots of the same article
                                ' without certificates share one code.
                                Lotto.CODICE = componilotto(CLN__STD.NTSCStr(.Item("mm_codart")), CLN__STD.NTSCInt(.Item("mm_lotto")), DesLotto)
                                Lotto.DESCRIZIONE = DesLotto
                                If Lotti.Contains(Lotto) Then
                                Else
                                    Lotti.Add(Lotto)
                                End If

                                Partita = New cAnagraficaPartita
                                ' With more than one unit per package, counts and volumes are
                                ' split per unit. For example, quantity 10, ar_qtacon2 6 and
                                ' ar_conver 4.5 give NumConf 60 and VolNominale 0.75. Otherwise
                                ' the quantity and ar_conver are used as they are. The quantity
                                ' goes through NTSCInt, so it is handled as an integer.
                                If CLN__STD.NTSCDec(.Item("ar_qtacon2")) > 1 Then
                                    Partita.NumConf = CLN__STD.NTSCInt(.Item("mm_quant")) * CLN__STD.NTSCInt(.Item("ar_qtacon2"))
                                    Partita.VolNominale = CLN__STD.NTSCDec(.Item("ar_conver")) / CLN__STD.NTSCInt(.Item("ar_qtacon2"))
                                Else
                                    Partita.NumConf = CLN__STD.NTSCInt(.Item("mm_quant"))
                                    Partita.VolNominale = CLN__STD.NTSCDec(.Item("ar_conver"))
                                End If
                                ' Seal series and the start and end of the seal number range come
                                ' from the lot row found above.
                                Partita.NumSerie = CLN__STD.NTSCStr(dtLotto.Rows(0).Item("alo_hhseriecontr"))
                                Partita.NumIniContr = CLN__STD.NTSCStr(dtLotto.Rows(0).Item("alo_hhnuminicontr"))
                                Partita.NumFinContr = CLN__STD.NTSCStr(dtLotto.Rows(0).Item("alo_hhnumfincontr"))
                                ' Category is always the literal "TipoPartita", and Cod_lotto
                                ' links the batch to the lot code just built.
                                Partita.Category = "TipoPartita"
                                Partita.Cod_lotto = Lotto.CODICE
                                If Partite.Contains(Partita) Then
                                Else
                                    Partite.Add(Partita)
                                End If
                            End With

                        End If

                    End If
                    ' The product id is the article's ar_hhidtelematico, with the lot's
                    ' certificate number appended when present. For example, id "A1" and
                    ' certificate "123" give "A1123". Lots of one article with different
                    ' certificates therefore become separate products.
                    Dim idtelematico As String = componiIdTelematico(CLN__STD.NTSCStr(r.Item("ar_hhidtelematico")).Trim, CLN__STD.NTSCInt(r.Item("mm_lotto")), CLN__STD.NTSCStr(r.Item("mm_codart"))).Trim

                    Dim prodottoPresente As Boolean = False
                    Dim prodCercato As New cAnagraficaProdotto
                    ' Only the id is set on the probe. The check finds a stored product only if
                    ' cAnagraficaProdotto's Equals treats an object carrying just this id as equal
                    ' to it.
                    prodCercato.id = idtelematico.Trim
                    If AnagraficaProdotti.Contains(prodCercato) Then
                        prodottoPresente = True
                    End If
                    If Not prodottoPresente Then

                        Prodotto = New cAnagraficaProdotto
                        With r
                            ' Recomputes the same id as idtelematico, which costs one more
                            ' analotti query per new product.
                            Prodotto.id = componiIdTelematico(CLN__STD.NTSCStr(r.Item("ar_hhidtelematico")).Trim, CLN__STD.NTSCInt(r.Item("mm_lotto")), CLN__STD.NTSCStr(r.Item("mm_codart"))).Trim
                            Prodotto.Category = CLN__STD.NTSCStr(.Item("ar_hhcodcategoria"))
                            Prodotto.AttoCert = CLN__STD.NTSCStr(.Item("ar_hhattocert"))
                            Prodotto.CodClassificazione = CLN__STD.NTSCStr(.Item("ar_hhcodclassificazione"))
                            Prodotto.CodDopIgp = CLN__STD.NTSCStr(.Item("ar_hhcodDopigp"))
                            Prodotto.PercIgp = CLN__STD.NTSCDec(.Item("ar_hhpercIgp"))
                            Prodotto.CodEbacchus = CLN__STD.NTSCStr(.Item("ar_hhcodEbacchus"))
                            Prodotto.OrigineUve = CLN__STD.NTSCStr(.Item("ar_hhorigineuve"))
                            Prodotto.Provenienza = CLN__STD.NTSCStr(.Item("ar_hhprovenienza"))
                            ' The child tables are filtered by the row's own codditt taken from
                            ' artico.*, and by the movement's article code.
                            sSQL = "select * from TABHHPAPR where codditt=" & CLN__STD.CStrSQL(.Item("codditt")) & " and pp_codart=" & CLN__STD.CStrSQL(.Item("mm_codart"))
                            dtAnaPap = OpenRecordset(sSQL)
                            If dtAnaPap.Rows.Count > 0 Then
                                For Each rpap As DataRow In dtAnaPap.Rows
                                    Prodotto.PaesiProvenienza.Add(CLN__STD.NTSCStr(rpap.Item("pp_codhhpp")))
                                Next
                            Else
                                ' With no country rows, the single code "380" is used instead.
                                Prodotto.PaesiProvenienza.Add("380")
                            End If
                            Prodotto.CodZonaViticola = CLN__STD.NTSCStr(.Item("ar_hhcodzonaviticola"))
                            sSQL = "select * from TABHHVARI where codditt=" & CLN__STD.CStrSQL(.Item("codditt")) & " and vr_codart=" & CLN__STD.CStrSQL(.Item("mm_codart"))
                            dtAnaVari = OpenRecordset(sSQL)
                            If dtAnaVari.Rows.Count > 0 Then
                                For Each rVa As DataRow In dtAnaVari.Rows
                                    Dim Va As New cVarieta
                                    Va.Codice = CLN__STD.NTSCStr(rVa.Item("vr_codhhvr"))
                                    Va.Percentuale = CLN__STD.NTSCDec(rVa.Item("vr_percentuale"))
                                    ' Each variety carries its code and percentage as separate
                                    ' values, unlike the '@' form used in the grouping key.
                                    Prodotto.Varieta.Add(Va)
                                Next
                            End If
                            Prodotto.AltreVarieta = CLN__STD.NTSCStr(.Item("ar_hhaltrevarieta"))
                            Prodotto.CodSottozona = CLN__STD.NTSCStr(.Item("ar_hhcodsottozona"))
                            Prodotto.CodVigna = CLN__STD.NTSCStr(.Item("ar_hhcodvigna"))
                            Prodotto.CodColore = CLN__STD.NTSCStr(.Item("ar_hhcodcolore"))
                            sSQL = "select * from TABHHMETR where codditt=" & CLN__STD.CStrSQL(.Item("codditt")) & " and mt_codart=" & CLN__STD.CStrSQL(.Item("mm_codart"))
                            dtAnaMetr = OpenRecordset(sSQL)
                            If dtAnaMetr.Rows.Count > 0 Then
                                For Each rme As DataRow In dtAnaMetr.Rows
                                    Prodotto.Menzioni.Add(CLN__STD.NTSCStr(rme.Item("mt_codhhmt")))
                                Next
                            End If
                            Prodotto.Biologico = CLN__STD.NTSCStr(.Item("ar_hhcodbiologico"))
                            Prodotto.CodTenoreZucch = CLN__STD.NTSCStr(.Item("ar_hhcodtenorezucchero"))
                            sSQL = "select * from TABHHPREN where codditt=" & CLN__STD.CStrSQL(.Item("codditt")) & " and pe_codart=" & CLN__STD.CStrSQL(.Item("mm_codart"))
                            dtAnaPe = OpenRecordset(sSQL)
                            If dtAnaPe.Rows.Count > 0 Then
                                For Each rpe As DataRow In dtAnaPe.Rows
                                    Prodotto.PraticheEnologiche.Add(CLN__STD.NTSCStr(rpe.Item("pe_codhhpe")))
                                Next
                            Else
                                ' With no practice rows, the single code "00" is used instead.
                                Prodotto.PraticheEnologiche.Add("00")
                            End If
                            Prodotto.AnnataCodice = CLN__STD.NTSCInt(.Item("ar_hhannata"))
                            Prodotto.AnnataPercentuale = CLN__STD.NTSCDec(.Item("ar_hhpercannata"))
                            Prodotto.MassaVolumica = CLN__STD.NTSCDec(.Item("ar_hhmassavolumica"))
                            Prodotto.CodStatoFisico = CLN__STD.NTSCStr(.Item("ar_hhcodstatofisico"))
                            ' Adds the certificate date and number from the lot when it has a
                            ' certificate number.
                            CercaIdoneita(Prodotto, CLN__STD.NTSCStr(.Item("mm_codart")), CLN__STD.NTSCInt(.Item("mm_lotto")))

                            Prodotto.MetodoPE = CLN__STD.NTSCStr(.Item("ar_hhmetodoPE"))
                            Prodotto.Trattamenti = CLN__STD.NTSCStr(.Item("ar_hhtrattamento"))
                            ' A second Contains check guards against adding the same product
                            ' twice.
                            If AnagraficaProdotti.Contains(Prodotto) Then
                            Else
                                AnagraficaProdotti.Add(Prodotto)
                            End If
                        End With
                    End If


                    ' The label prefix depends on the document type. Types not listed leave
                    ' Documento empty, so the label then starts with the number.
                    Select Case CLN__STD.NTSCStr(r.Item("tm_tipork"))
                        Case "B" : rigaStampa.Documento = "DDT emesso n.  "
                        Case "A" : rigaStampa.Documento = "Fatt.emessa n. "
                        Case "N" : rigaStampa.Documento = "Nota cred. n.  "
                        Case "Z" : rigaStampa.Documento = "Mov.int. n.    "
                        Case "L" : rigaStampa.Documento = "Fatt.ric. n.   "
                        Case "M" : rigaStampa.Documento = "DDT ric. n.    "
                        Case "T" : rigaStampa.Documento = "Car.prod. n.   "
                        Case "U" : rigaStampa.Documento = "Scar.prod. n.  "
                    End Select

                    ' A blank series gives "15 del " plus the date, and series "B" gives "15/B del
                    ' " plus the date. ToShortDateString uses the current culture's short date
                    ' format.
                    If CLN__STD.NTSCStr(r.Item("tm_serie")).Trim & "X" = "X" Then
                        rigaStampa.Documento &= CLN__STD.NTSCStr(r.Item("tm_numdoc")) & " del " & CLN__STD.NTSCDate(r.Item("tm_datdoc")).ToShortDateString
                    Else
                        rigaStampa.Documento &= CLN__STD.NTSCStr(r.Item("tm_numdoc")) & "/" & CLN__STD.NTSCStr(r.Item("tm_serie")) & " del " & CLN__STD.NTSCDate(r.Item("tm_datdoc")).ToShortDateString
                    End If
                    rigaStampa.Articolo = CLN__STD.NTSCStr(r.Item("mm_codart"))
                    ' Built as the category code, ": " and its TABHHCT description, with "0" when
                    ' none is found. It is cut to 30 characters when written to the summary table.
                    rigaStampa.CategoriaArticolo = CLN__STD.NTSCStr(r.Item("ar_hhcodcategoria")) & ": " & CLN__STD.NTSCStr(GetCampoTabella("TABHHCT", "tb_deshhct", _
                                                                                                                                    "tb_codhhct=" & CLN__STD.CStrSQL(r.Item("ar_hhcodcategoria"))))
                    ' Shows the operation code and the document type description.
                    rigaStampa.TipoDocumento = CLN__STD.NTSCStr(r.Item("tb_hhcodope")) & ": " & CLN__STD.NTSCStr(r.Item("tb_destpbf"))

                    'determinazione unità di misura movimento
                    'controllo se nei movimenti c'è una variazione della unità di misura

                    ' unità di misura movimento
                    unmisTab = CLN__STD.NTSCStr(r.Item("mm_ump")).ToUpper
                    'unità di misura magazzino
                    unmisArtico = CLN__STD.NTSCStr(r.Item("ar_unmis")).ToUpper
                    ' quantità del confezionamento
                    qtaconfArtico = CLN__STD.NTSCStr(r.Item("ar_confez2")).ToUpper
                    ' unità di misura del confezionamento
                    unmisArtico2 = CLN__STD.NTSCStr(r.Item("ar_unmis2")).ToUpper
                    ' unità di misura prevista per il  telematico
                    Dim uniTelem As String = CLN__STD.NTSCStr(GetCampoTabella("TABHHCT", "tb_unmis", "tb_codhhct=" & CLN__STD.CStrSQL(r.Item("ar_hhcodcategoria")))).ToUpper
                    ' Liter spellings are normalised to "L" so they match the telematic unit. "L."
                    ' and "LT" are handled for the movement and stock units, and "LT" and "LT."
                    ' for the two packaging fields.
                    If unmisTab = "L." Then unmisTab = "L"
                    If unmisTab = "LT" Then unmisTab = "L"
                    If unmisArtico = "LT" Then unmisArtico = "L"
                    If unmisArtico = "L." Then unmisArtico = "L"
                    If qtaconfArtico = "LT" Then qtaconfArtico = "L"
                    If unmisArtico2 = "LT" Then unmisArtico2 = "L"
                    If qtaconfArtico = "LT." Then qtaconfArtico = "L"
                    If unmisArtico2 = "LT." Then unmisArtico2 = "L"
                    ' Conversion into the category's unit. A movement already in that unit is kept
                    ' as is. If ar_confez2 matches, the quantity is divided by ar_qtacon2; if
                    ' ar_unmis2 matches, it is multiplied by ar_conver. For example, 12 units with
                    ' ar_unmis2 "L" and ar_conver 0.75 give 9. When both match, both steps apply,
                    ' and when neither matches, the raw quantity is used.
                    trovato = False
                    Quantita = CLN__STD.NTSCDec(r.Item("mm_quant"))
                    If unmisTab = uniTelem Then
                        Quantita = CLN__STD.NTSCDec(r.Item("mm_quant"))
                        trovato = True
                    End If
                    If unmisTab <> uniTelem And qtaconfArtico = uniTelem Then
                        ' An ar_qtacon2 of zero makes this Decimal division throw, and the error
                        ' is rethrown as NTSException, which stops the whole generation.
                        Quantita /= CLN__STD.NTSCDec(r.Item("ar_qtacon2"))
                        trovato = True
                    End If
                    If unmisTab <> uniTelem And unmisArtico2 = uniTelem Then
                        Quantita *= CLN__STD.NTSCDec(r.Item("ar_conver"))
                        trovato = True
                    End If
                    If Not trovato Then
                        ' manca la conversione no si fa niente
                    End If
                    ' A tb_esist of 0 or 1 puts the quantity in Carico. Any other value, such as
                    ' -1, puts it in Scarico.
                    If CLN__STD.NTSCInt(r.Item("tb_esist")) = 1 Or CLN__STD.NTSCInt(r.Item("tb_esist")) = 0 Then
                        rigaStampa.Scarico = 0
                        rigaStampa.Carico = Quantita
                    Else
                        rigaStampa.Scarico = Quantita
                        rigaStampa.Carico = 0
                    End If
                    Operazione = New cOperazione
                    Operazione.OperationType = CLN__STD.NTSCStr(r.Item("tb_hhcodope"))
                    Select Case Operazione.OperationType
                        Case "GIIN"
                            Operazione.NumeroOperazioneEsterno = CLN__STD.NTSCStr(r.Item("tm_serie")).Trim & CLN__STD.NTSCStr(r.Item("tm_numdoc")) & CLN__STD.NTSCStr(r.Item("mm_riga"))
                            posizione = 1
                        Case "USSD"
                            ' USSD lines of type 'C' get no external number and position 1. Other
                            ' USSD lines, like all other operation codes, use series plus document
                            ' number.
                            If CLN__STD.NTSCStr(r.Item("tm_tipork")) = "C" Then
                                posizione = 1
                            Else
                                Operazione.NumeroOperazioneEsterno = CLN__STD.NTSCStr(r.Item("tm_serie")).Trim & CLN__STD.NTSCStr(r.Item("tm_numdoc"))
                            End If
                        Case Else
                            Operazione.NumeroOperazioneEsterno = CLN__STD.NTSCStr(r.Item("tm_serie")).Trim & CLN__STD.NTSCStr(r.Item("tm_numdoc"))
                    End Select

                    Operazione.DataOperazione = CLN__STD.NTSCDate(r.Item("tm_datdoc"))
                    Dim nuovaOperazione As Boolean = True
                    ' When an equal operation is already listed, this row's product is appended to
                    ' that stored instance instead of being added as a new operation. nuovaOperazione =
                    ' False stops both the re-creation of its product list and a second Add. Which
                    ' operations count as equal is decided by cOperazione's Equals, because
                    ' List.Contains and IndexOf use it.
                    If Operazioni.Contains(Operazione) Then
                        Operazione = Operazioni(Operazioni.IndexOf(Operazione))
                        nuovaOperazione = False
                    End If
                    ' These fields are set on every row. When the operation was found in the list,
                    ' the current row's values replace the stored ones, so the last line of the
                    ' document wins.
                    Operazione.EsoneroDeroga = CLN__STD.NTSCStr(r.Item("tm_codhhod")).Trim
                    ' A nonzero tm_numpar supplies the supporting document's number and date.
                    ' Otherwise series plus number and the document date are used.
                    If CLN__STD.NTSCInt(r.Item("tm_numpar")) <> 0 Then
                        Operazione.NumGiustificativo = CLN__STD.NTSCStr(r.Item("tm_numpar"))
                        Operazione.DataGiustificativo = CLN__STD.NTSCDate(r.Item("tm_datpar"))
                    Else
                        Operazione.NumGiustificativo = CLN__STD.NTSCStr(r.Item("tm_serie")).Trim & CLN__STD.NTSCStr(r.Item("tm_numdoc"))
                        Operazione.DataGiustificativo = CLN__STD.NTSCDate(r.Item("tm_datdoc"))
                    End If
                    If Not esisteSoggetto Then Operazione.CodFornitore = CLN__STD.NTSCStr(r.Item("tm_conto"))
                    ' The party becomes the principal only when tm_hhcommittente is "S". Otherwise
                    ' an empty code is stored.
                    If CLN__STD.NTSCStr(r.Item("tm_hhcommittente")) = "S" Then
                        Operazione.CodCommittente = CLN__STD.NTSCStr(r.Item("tm_conto"))
                    Else
                        Operazione.CodCommittente = ""
                    End If
                    Operazione.soggettoNonAnagrafico = ""
                    Operazione.Note = CLN__STD.NTSCStr(r.Item("tm_note"))
                    ' Only a new operation gets a fresh product list. A found one keeps its list
                    ' so this line's product is appended to it.
                    If nuovaOperazione Then Operazione.Prodotto = New List(Of cProdotto)
                    cProdottoScarico = New cProdotto
                    cProdottoScarico.Partita = New List(Of String)
                    cProdottoScarico.CodRecipiente = New List(Of String)

                    ' Each line becomes one product entry carrying the product id, the converted
                    ' quantity, the optional lot code and vessel code, and the alcohol and density
                    ' values from the article.
                    cProdottoScarico.Articolo = idtelematico.Trim
                    cProdottoScarico.Quantita = Quantita
                    ' The batch reference uses the same code as Lotto.CODICE. Lot numbers of zero
                    ' or less add none.
                    If CLN__STD.NTSCInt(r.Item("mm_lotto")) > 0 Then cProdottoScarico.Partita.Add(componilotto(CLN__STD.NTSCStr(r.Item("mm_codart")),
                                                                                                                CLN__STD.NTSCInt(r.Item("mm_lotto")), ""))
                    If CLN__STD.NTSCInt(r.Item("mm_hhvasca")) > 0 Then cProdottoScarico.CodRecipiente.Add(CLN__STD.NTSCStr(r.Item("mm_hhvasca")))

                    cProdottoScarico.TitoloAlcolPot = CLN__STD.NTSCDec(r.Item("ar_hhgradalcpot"))
                    cProdottoScarico.TitoloAlcolEff = CLN__STD.NTSCDec(r.Item("ar_hhgradalc"))
                    cProdottoScarico.TitoloAlcoTot = CLN__STD.NTSCDec(r.Item("ar_hhgradalctot"))
                    cProdottoScarico.MassaVolumica = CLN__STD.NTSCDec(r.Item("ar_hhmassavolumica"))
                    ' The default position is the line's position in the document. For TAGL the
                    ' position comes from mm_hhrifrigatpbf instead.
                    cProdottoScarico.Posizione = posizione
                    Select Case Operazione.OperationType
                        Case "TAGL"
                            cProdottoScarico.Posizione = CLN__STD.NTSCInt(r.Item("mm_hhrifrigatpbf"))
                            ' Only TAGL lines whose reference is 1 get an order number, numbered
                            ' 0, 1, 2 and so on within the document.
                            If CLN__STD.NTSCInt(r.Item("mm_hhrifrigatpbf")) = 1 Then
                                cProdottoScarico.OrdineArticolo = OrdineArticolo
                                OrdineArticolo += 1
                            End If
                        Case Else
                    End Select


                    Operazione.Prodotto.Add(cProdottoScarico)
                    If nuovaOperazione Then Operazioni.Add(Operazione)
                    stampa.Add(rigaStampa)
                    ' Advanced after every line, so the next line of the same document gets the
                    ' next position.
                    posizione += 1
                Next
                ' With Visualizza True, no file is written and only the summary table is
                ' refreshed.
                If Not Visualizza Then
                    GeneraFileTelematico(Percorso, NomeFile)
                End If

                ' Empties the whole summary table, with no filter, so it holds only this run's
                ' lines.
                Execute("delete from tthhregistri")
                For Each st In stampa
                    ' Lines with the same operation number and article are summed into one row.
                    ' Two lines of one document with Carico 6 and 4 for article X give one row
                    ' with 10. Conto, Documento and the other text columns keep the values of the
                    ' first line inserted.
                    sSQL = "Select * from tthhregistri where tb_numoperazione=" & st.NumOperazione & " and tb_codart=" & CLN__STD.CStrSQL(st.Articolo)
                    dtComun = OpenRecordset(sSQL)
                    If dtComun.Rows.Count > 0 Then
                        sSQL = "Update TTHHREGISTRI set tb_carico=tb_carico + " & CLN__STD.CDblSQL(st.Carico) & ", " _
                        + "tb_scarico = tb_scarico + " & CLN__STD.CDblSQL(st.Scarico) & " where tb_numoperazione=" & st.NumOperazione & " and tb_codart=" & CLN__STD.CStrSQL(st.Articolo)
                    Else
                        ' Category texts longer than 30 characters are cut to their first 30, and
                        ' shorter ones are inserted whole.
                        If st.CategoriaArticolo.Length > 30 Then
                            sSQL = "Insert into TTHHREGISTRI (tb_numoperazione, tb_conto, tb_documento, tb_codart, tb_categoriaarticolo, tb_tipodocumento, tb_carico, tb_scarico ) " _
                                    + "Values (" & st.NumOperazione & "," & st.Conto & "," & CLN__STD.CStrSQL(st.Documento) & "," & CLN__STD.CStrSQL(st.Articolo) & "," & CLN__STD.CStrSQL(st.CategoriaArticolo.Substring(0, 30)) & "," & CLN__STD.CStrSQL(st.TipoDocumento) & "," & CLN__STD.CDblSQL(st.Carico) & "," & CLN__STD.CDblSQL(st.Scarico) & ")"
                        Else
                            sSQL = "Insert into TTHHREGISTRI (tb_numoperazione, tb_conto, tb_documento, tb_codart, tb_categoriaarticolo, tb_tipodocumento, tb_carico, tb_scarico ) " _
                                    + "Values (" & st.NumOperazione & "," & st.Conto & "," & CLN__STD.CStrSQL(st.Documento) & "," & CLN__STD.CStrSQL(st.Articolo) & "," & CLN__STD.CStrSQL(st.CategoriaArticolo) & "," & CLN__STD.CStrSQL(st.TipoDocumento) & "," & CLN__STD.CDblSQL(st.Carico) & "," & CLN__STD.CDblSQL(st.Scarico) & ")"
                        End If
                    End If
                    Execute(sSQL)
                Next
            End If
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try

        ' Reached only without an exception, and ret is still True.
        Return ret
    End Function
    ''' <summary>
    ''' Copies the DOP certificate date and number of the lot onto the product, but only when the
    ''' lot has a non-blank certificate number. Lot number 0 is queried as alo_lotto=0 like any
    ''' other.
    ''' </summary>
    Private Sub CercaIdoneita(prod As cAnagraficaProdotto, codart As String, lotto As Integer)
        Dim sSQL As String = ""
        Dim dt As New DataTable


        Try
            sSQL = "Select * from analotti where alo_lotto=" & lotto & " and alo_codart=" & CLN__STD.CStrSQL(codart)
            dt = OpenRecordset(sSQL)
            ' Only the first matching lot row is read, and the product is left unchanged when none
            ' exists.
            If dt.Rows.Count > 0 Then
                If CLN__STD.NTSCStr(dt.Rows(0).Item("alo_hhnumcertdop")).Trim <> "" Then
                    prod.DataCertDOP = CLN__STD.NTSCDate(dt.Rows(0).Item("alo_hhdatacertdop"))
                    prod.NumCertDOP = CLN__STD.NTSCStr(dt.Rows(0).Item("alo_hhnumcertdop"))
                End If
            End If
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        End Try
    End Sub

    ''' <summary>
    ''' Returns the given id unchanged when the lot is missing or has a blank certificate number.
    ''' Otherwise it returns the trimmed id followed by the trimmed certificate number. Callers trim
    ''' the result.
    ''' </summary>
    Private Function componiIdTelematico(idTelematico As String, lotto As Integer, codart As String) As String
        Dim ret As String = ""
        Dim sSQL As String = ""
        Dim dt As New DataTable

        ret = idTelematico
        Try
            sSQL = "Select * from analotti where alo_lotto=" & lotto & " and alo_codart=" & CLN__STD.CStrSQL(codart)
            dt = OpenRecordset(sSQL)
            If dt.Rows.Count > 0 Then
                If CLN__STD.NTSCStr(dt.Rows(0).Item("alo_hhnumcertdop")).Trim <> "" Then
                    ret = idTelematico.Trim & CLN__STD.NTSCStr(dt.Rows(0).Item("alo_hhnumcertdop")).Trim
                End If
            End If
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Returns the article code, with the lot's certificate number appended when present. In that
    ''' case deslotto receives the number, " - " and the certificate date in short date form, and
    ''' otherwise deslotto is left as the caller set it.
    ''' </summary>
    Private Function componilotto(codart As String, lotto As Integer, ByRef deslotto As String) As String
        Dim ret As String = ""
        Dim sSQL As String = ""
        Dim dt As New DataTable

        ret = codart
        Try
            sSQL = "Select * from analotti where alo_lotto=" & lotto & " and alo_codart=" & CLN__STD.CStrSQL(codart)
            dt = OpenRecordset(sSQL)
            If dt.Rows.Count > 0 Then
                ' Unlike CercaIdoneita and componiIdTelematico, the value is not trimmed here, so
                ' a number made only of spaces still counts as present and is appended.
                If CLN__STD.NTSCStr(dt.Rows(0).Item("alo_hhnumcertDOP")) > "" Then
                    ret &= CLN__STD.NTSCStr(dt.Rows(0).Item("alo_hhnumcertDOP"))
                    deslotto = CLN__STD.NTSCStr(dt.Rows(0).Item("alo_hhnumcertDOP")) & " - " & CLN__STD.NTSCDate(dt.Rows(0).Item("alo_hhdatacertDOP")).ToShortDateString
                End If
            End If
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        End Try
        Return ret
    End Function


    ''' <summary>
    ''' Writes the XML file from the lists GeneraMovimentiTelematico filled. It returns True
    ''' whenever no exception is raised, even when the XML has errors.
    ''' </summary>
    Public Overridable Function GeneraFileTelematico(Percorso As String, Nomefile As String) As Boolean
        Dim ret As Boolean = True
        Dim sSQL As String = ""
        ' The folder is created and any old file deleted before the Try, so failures in these
        ' steps are not wrapped in NTSException.
        Nomefile = Path.Combine(Percorso, Nomefile)
        If Not Directory.Exists(Percorso) Then Directory.CreateDirectory(Percorso)
        If File.Exists(Nomefile) Then File.Delete(Nomefile)

        Dim cTel As New cTelematicoXml(Nomefile)
        cTel.percorsoBus = oApp.Dir
        cTel.erroreInfo = oApp.InfoError
        Try
            ' Replaces the message list, so only the XML errors of this run reach the log.
            esiti = New List(Of String)
            ' The seven lists are passed in the order subjects, vessels, vineyards, products,
            ' lots, batches, operations.
            cTel.GeneraXML(Soggetti, VasiVinari, Vigne, AnagraficaProdotti, Lotti, Partite, Operazioni)
            ' Errors found while building the XML are written as one message followed by a line
            ' saying the file is not valid. The log then opens in Notepad. The log name is the one
            ' set by RaggruppaArticoli.
            If cTel.ErroriXml.Length > 0 Then
                esiti.Add(cTel.ErroriXml.ToString)
                esiti.Add("Il file telematico non è valido")
                ScriviLog(oApp.Dir & "\ASC\Registri\", FileEsiti)
            End If
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Returns the first row's value of one column from the given table and filter, as text. When
    ''' no row matches or the value is null, it returns "0". For example, a missing vineyard code
    ''' gives the description "0". The caller's filter is inserted as it is.
    ''' </summary>
    Public Overridable Function GetCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String) As String

        Dim sSQL As String = ""
        Dim dtTabella As New DataTable()
        Dim DbTmp As DbConnection = Nothing
        Dim Valore As String = "0"

        Try

            ' A connection and transaction are opened around the read and closed before returning.
            ' On failure the transaction is rolled back if one is open and the connection is
            ' closed before rethrowing.
            DbTmp = ApriDB()
            ApriTrans(DbTmp)

            sSQL = "SELECT " & NomeCampo & " as ValoreCampo from " & NomeTabella & " where " & ClausolaWhere
            dtTabella = OpenRecordset(sSQL)

            If dtTabella.Rows.Count > 0 Then
                If Not IsDBNull(dtTabella.Rows(0).Item("ValoreCampo")) Then
                    Valore = dtTabella.Rows(0).Item("ValoreCampo").ToString
                End If
            End If
            dtTabella.Clear()
            ChiudiTrans()
            DbTmp.Close()

            Return Valore

        Catch ex As Exception
            If IsInTrans Then AnnullaTrans()
            If DbTmp IsNot Nothing Then DbTmp.Close()
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try


    End Function
End Class
