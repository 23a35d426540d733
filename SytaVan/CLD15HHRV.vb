' Builds the work tables for a wine register print run and, on a final run, marks the source stock
' movements as printed and advances the register's progressive counter. Each InserDati method
' reads one source for one company, year and date range. It inserts one detail row per movement
' into TTHHSTVI and one row per article into TTHHSTVR under the given instid, then adds to each
' article row a net balance from before the range and the range's loads and unloads. Every lookup
' goes through GetCampoTabella, whose "0" default is what the callers test against.
' SbloccaMovimenti undoes the printed flag from a date onward, so those movements are picked up
' again by a later run.
Imports BasicElabClient
Imports BasicFunc
Imports BasicGen
Imports System.Data.Common
Imports System.Runtime.CompilerServices

''' <summary>
''' Declares no fields, so no state survives between calls. The methods below work only through the
''' database and the shared helpers Execute, OpenRecordset, GestErr and the transaction calls.
''' </summary>
Public Class CLD15HHRV
    Inherits CLD__BASE

    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Deletes every row of the named table whose given column equals the id. The InserDati methods
    ''' only insert, so a work table must be emptied this way before the same instid is filled
    ''' again. Otherwise detail rows are duplicated, and duplicated article rows each receive the
    ''' same increments.
    ''' </summary>
    Overridable Sub ResetTable(NomeTabella As String, sTTID As String, lIITTid As Integer)
        Try

            ' The table and column names go into the statement as plain text, so they must be
            ' valid identifiers. The id is an Integer and cannot alter the statement's shape.
            Execute("DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid)

        Catch ex As Exception
            ' The error goes to GestErr with an empty SQL text, because the statement is not kept
            ' in a variable here.
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the work tables from MOVHHCANT, the only source here that carries its own printed flag
    ''' (mc_stampato). The article counters are passed ByRef: articoli is overwritten, while
    ''' trattati is only incremented, so the caller's starting value carries through. On a "DEF" run
    ''' the range's movements are flagged as printed and the progressive in TABHHDIBE is moved
    ''' forward.
    ''' </summary>
    Overridable Function InserDatiMovCan(lIITTstvr As Integer, strDitta As String, TipoStampa As String, anno As Integer, datini As String, datfin As String,
                                         ByRef articoli As Integer, ByRef trattati As Integer) As Boolean

        Dim Progressivo As Integer = 0
        Dim chiave As Integer = 0
        Dim sSQL As String = ""
        Dim qRec As New DataTable
        Dim myrec As New DataTable
        Dim LastNumReg As Integer = 0
        ' Becomes True as soon as either aggregate query returns at least one row, and that value
        ' is what the method returns. It stays False only when both queries come back empty and
        ' trattati ends at 1 or less.
        Dim altriError As Boolean = False

        Try

            ' Copies only unprinted movements whose mc_datareg falls inside the range, bounds
            ' included. mc_tipo is set to a blank, mc_lotto to 0, and the instid column to
            ' lIITTstvr, which ties these rows to this run.
            sSQL = "INSERT INTO TTHHSTVI (codditt, instid, mc_anno, mc_numreg, mc_tipo, mc_datareg, mc_numpar, mc_codart, mc_lotto, mc_causale, mc_quant, mc_tipodoc, mc_datadoc, mc_numdoc, mc_massavol, mc_coduva)"
            sSQL += " SELECT MOVHHCANT.codditt, " & lIITTstvr & ", mc_anno, mc_numreg, ' ', mc_datareg, mc_numpar, mc_codart, 0, mc_causale, mc_quant, mc_tipodoc, mc_datadoc, mc_numdoc, mc_massavol, mc_coduva"
            sSQL += " FROM MOVHHCANT"
            sSQL += " WHERE MOVHHCANT.codditt = " & CStrSQL(strDitta) & " AND MOVHHCANT.mc_stampato = 'N' AND mc_anno=" & anno & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            Execute(sSQL)

            ' Lists every article moved in the year with no date or printed filter, so an article
            ' with no movement in the range still gets a row and carries its earlier balance.
            sSQL = "INSERT INTO TTHHSTVR (codditt, instid, tt_codart)"
            sSQL += " SELECT codditt, " & lIITTstvr & ", MOVHHCANT.mc_codart"
            sSQL += " FROM MOVHHCANT"
            sSQL += " WHERE codditt = " & CStrSQL(strDitta) & " AND mc_anno = " & anno
            sSQL += " GROUP BY codditt, MOVHHCANT.mc_codart"
            Execute(sSQL)

            ' Counts all article rows of this company and instid, including any rows left from an
            ' earlier fill that was not reset.
            articoli = NTSCInt(GetCampoTabella("TTHHSTVR", "count(tt_codart)", "codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr))

            ' Sums the signed quantities dated before datini in the same year, printed or not,
            ' giving a net opening balance per article. For example, +200 and -80 give 120 in
            ' tt_precedente.
            sSQL = "SELECT MOVHHCANT.mc_codart, SUM(MOVHHCANT.mc_quant) AS Carico "
            sSQL += " FROM MOVHHCANT "
            sSQL += " WHERE MOVHHCANT.codditt = " & CStrSQL(strDitta) & " AND mc_anno=" & anno & " AND mc_datareg < " & CDataSQL(datini)
            sSQL += " GROUP BY MOVHHCANT.mc_codart"

            qRec = OpenRecordset(sSQL)
            'INSERIMENTO DEI MOVIMENTI PRECEDENTI
            If qRec.Rows.Count > 0 Then
                For Each qRec1 As DataRow In qRec.Rows
                    altriError = True
                    'EVITO CHE IL MOVIMENTO NON FACCIA PARTE DEL VINICOLA
                    If NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CStrSQL(qRec1("mc_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        ' Counts each UPDATE issued, not each distinct article. An article updated
                        ' in both loops adds 2.
                        trattati += 1
                        sSQL = "UPDATE TTHHSTVR SET tt_precedente=tt_precedente + " & CDblSQL(NTSCDec(qRec1("Carico"))) & " WHERE tt_codart=" & CStrSQL(qRec1("mc_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        Execute(sSQL)
                    End If
                Next

            End If

            'INSERISCO I MOVIMENTI DEL MESE CALCOLATO
            sSQL = "SELECT MOVHHCANT.mc_codart, SUM(CASE WHEN MOVHHCANT.mc_quant > 0 THEN MOVHHCANT.mc_quant ELSE 0 END) AS Carico, SUM(CASE WHEN MOVHHCANT.mc_quant < 0 THEN MOVHHCANT.mc_quant ELSE 0 END) AS Scarico "
            sSQL += " FROM MOVHHCANT "
            sSQL += " WHERE MOVHHCANT.codditt = " & CStrSQL(strDitta) & " AND MOVHHCANT.mc_stampato = 'N' AND mc_anno=" & anno & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            sSQL += " GROUP BY mc_codart"

            qRec = OpenRecordset(sSQL)
            'INSERIMENTO DEI MOVIMENTI DEL MESE
            If qRec.Rows.Count > 0 Then
                For Each qRec1 As DataRow In qRec.Rows
                    altriError = True
                    'EVITO CHE IL MOVIMENTO NON FACCIA PARTE DEL VINICOLA
                    If NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CStrSQL(qRec1("mc_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati += 1
                        ' Scarico is a sum of negative values, so Math.Abs turns -30 into 30
                        ' before it is added to tt_scarico, which then holds a positive unload
                        ' total.
                        sSQL = "UPDATE TTHHSTVR SET tt_carico=tt_carico + " & CDblSQL(NTSCDec(qRec1("Carico"))) & ", tt_scarico=tt_scarico + " & CDblSQL(Math.Abs(NTSCDec(qRec1("Scarico")))) & " WHERE tt_codart=" & CStrSQL(qRec1("mc_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        Execute(sSQL)
                    End If
                Next
            End If

            'CONTROLLO PER CAPIRE SE POSSO PROCEDERE
            If trattati > 1 Then altriError = True

            ' Any other TipoStampa value leaves the source flags and the progressive unchanged, so
            ' the run can be repeated.
            If TipoStampa = "DEF" Then
                Dim prgVin As Integer = 0
                ' Counts this instid's detail rows in the range. The count is taken before
                ' anything is flagged, and it is the amount the register progressive advances by.
                prgVin = NTSCInt(GetCampoTabella("TTHHSTVI", "Count(mc_codart)", "instid = " & lIITTstvr.ToString & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " &
                                                 CDataSQL(datfin) & " AND mc_anno = " & anno))
                ' Reads the current progressive for register code 1 of the company before it is
                ' overwritten. GetCampoTabella yields "0" when no row matches.
                Progressivo = NTSCInt(GetCampoTabella("TABHHDIBE", "tb_progregvinif", "codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"))

                ' Uses the same filter as the detail insert, so exactly the copied movements
                ' become 'S'. A later run over the same range skips them because it selects only
                ' 'N'.
                sSQL = "UPDATE MOVHHCANT SET mc_stampato = 'S'"
                sSQL += " FROM MOVHHCANT "
                sSQL += " WHERE MOVHHCANT.codditt = " & CStrSQL(strDitta) & " AND MOVHHCANT.mc_stampato = 'N' AND mc_anno=" & anno & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
                Execute(sSQL)

                ' Stores the old progressive plus the counted rows, for example 120 + 35 = 155,
                ' and records datfin as the date reached.
                sSQL = "UPDATE TABHHDIBE SET tb_progregvinif=" & Progressivo + prgVin & ", tb_progdatavinif=" & CDataSQL(datfin) & " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"
                Execute(sSQL)
            End If

            Return altriError

        Catch ex As Exception
            ' After GestErr the function ends without a Return, so Visual Basic gives back False,
            ' the default for Boolean.
            GestErr(ex, Me, sSQL)
        End Try
    End Function
    ''' <summary>
    ''' Does the same work as InserDatiMovCan from keymag and movmag, limited to rows whose
    ''' operation code is in PDB_OperazioniTelematico and whose article has a non-blank category.
    ''' That list is placed unquoted inside IN (...), so the caller must pass it already formatted
    ''' as SQL literals separated by commas. The method also writes a composed description into both
    ''' work tables.
    ''' </summary>
    Overridable Function InserDatiTelematico(lIITTstvr As Integer, strDitta As String, TipoStampa As String, anno As Integer, datini As String, datfin As String,
                                             ByRef articoli As Integer, ByRef trattati As Integer, PDB_OperazioniTelematico As String) As Boolean

        Dim Progressivo As Integer = 0
        Dim chiave As Integer = 0
        Dim sSQL As String = ""
        Dim qRec As New DataTable
        Dim myrec As New DataTable
        Dim LastNumReg As Integer = 0
        Dim altriError As Boolean = False

        Try

            sSQL = "INSERT INTO TTHHSTVI (codditt, instid, mc_anno, mc_serie, mc_numreg, mc_tipo, mc_datareg, mc_numpar, mc_codart, mc_lotto, mc_causale, mc_quant, mc_tipodoc, mc_datadoc, mc_numdoc, mc_massavol, mc_coduva)"
            ' Builds mc_numreg from the document number and row as km_numdoc * 1000 + km_riga. For
            ' example, document 45 row 3 gives 45003, which stays distinct per document only while
            ' km_riga is below 1000. The quantity is signed through km_carscar (1 or -1), and
            ' mc_tipodoc takes the operation description, or '' when it is null.
            sSQL += " SELECT keymag.codditt, " & lIITTstvr & ", km_anno, km_serie, (km_numdoc * 1000) + km_riga, km_tipork, km_aammgg, tm_numpar, km_codart, km_lotto, km_causale, mm_quant * km_carscar, ISNULL(tb_deshhop, ''), km_aammgg, km_numdoc, mm_hhmassavol, ''"
            sSQL += " FROM keymag"
            sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSQL += " INNER JOIN testmag ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            sSQL += " INNER JOIN tabtpbf ON tm_tipobf = tb_codtpbf"
            sSQL += " INNER JOIN tabhhop ON tb_codhhop = tb_hhcodope"
            sSQL += " INNER JOIN artico ON keymag.codditt = artico.codditt AND km_codart = ar_codart"
            ' Only movements still flagged 'N' in mm_hhstarvin are copied. The category test drops
            ' articles whose category code is null, empty or blank.
            sSQL += $" WHERE keymag.codditt = {CStrSQL(strDitta)} AND tb_hhcodope IN ({PDB_OperazioniTelematico}) AND movmag.mm_hhstarvin = 'N' AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > ''" &
                    $" AND km_anno={anno.ToString} AND km_aammgg BETWEEN {CDataSQL(datini)} AND {CDataSQL(datfin)}"
            Execute(sSQL)

            sSQL = "INSERT INTO TTHHSTVR (codditt, instid, tt_codart)"
            sSQL += " SELECT keymag.codditt, " & lIITTstvr & ", keymag.km_codart"
            sSQL += " FROM keymag"
            sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSQL += " INNER JOIN testmag ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            sSQL += " INNER JOIN tabtpbf ON tm_tipobf = tb_codtpbf"
            sSQL += " INNER JOIN tabhhop ON tb_codhhop = tb_hhcodope"
            sSQL += " INNER JOIN artico ON keymag.codditt = artico.codditt AND km_codart = ar_codart"
            ' Applies the same joins and filters as the detail insert, but without the date range
            ' or the printed flag, so any article moved in the year under these operations gets a
            ' row.
            sSQL += $" WHERE keymag.codditt = {CStrSQL(strDitta)} AND tb_hhcodope IN ({PDB_OperazioniTelematico}) AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > '' AND km_anno={anno.ToString}"
            sSQL += " GROUP BY keymag.codditt, keymag.km_codart"
            Execute(sSQL)

            articoli = NTSCInt(GetCampoTabella("TTHHSTVR", "count(tt_codart)", "codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr))

            ' Multiplies each quantity by km_carscar, so loads add and unloads subtract, giving a
            ' net balance before datini that ignores the printed flag.
            sSQL = "SELECT keymag.km_codart, SUM(movmag.mm_quant * keymag.km_carscar) AS Carico "
            sSQL += " FROM keymag "
            sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSQL += " INNER JOIN testmag ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            sSQL += " INNER JOIN tabtpbf ON tm_tipobf = tb_codtpbf"
            sSQL += " INNER JOIN tabhhop ON tb_codhhop = tb_hhcodope"
            sSQL += " INNER JOIN artico ON keymag.codditt = artico.codditt AND km_codart = ar_codart"
            sSQL += $" WHERE keymag.codditt = {CStrSQL(strDitta)} AND tb_hhcodope IN ({PDB_OperazioniTelematico}) AND " &
                    $"RTRIM(ISNULL(ar_hhcodcategoria, '')) > '' AND km_anno={anno.ToString} AND km_aammgg < {CDataSQL(datini)}"
            sSQL += " GROUP BY keymag.km_codart"

            qRec = OpenRecordset(sSQL)
            'INSERIMENTO DEI MOVIMENTI PRECEDENTI
            If qRec.Rows.Count > 0 Then
                For Each qRec1 As DataRow In qRec.Rows
                    altriError = True
                    'EVITO CHE IL MOVIMENTO NON FACCIA PARTE DEL VINICOLA
                    If NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati += 1
                        sSQL = "UPDATE TTHHSTVR SET tt_precedente=tt_precedente + " & CDblSQL(NTSCDec(qRec1("Carico"))) & " WHERE tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        Execute(sSQL)
                    End If
                Next

            End If

            'INSERISCO I MOVIMENTI DEL MESE CALCOLATO
            sSQL = "SELECT keymag.km_codart, SUM(CASE WHEN km_carscar = 1 THEN movmag.mm_quant ELSE 0 END) AS Carico, SUM(CASE WHEN km_carscar = -1 THEN movmag.mm_quant ELSE 0 END) AS Scarico "
            sSQL += " FROM keymag "
            sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSQL += " INNER JOIN testmag ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            sSQL += " INNER JOIN tabtpbf ON tm_tipobf = tb_codtpbf"
            sSQL += " INNER JOIN tabhhop ON tb_codhhop = tb_hhcodope"
            sSQL += " INNER JOIN artico ON keymag.codditt = artico.codditt AND km_codart = ar_codart"
            sSQL += $" WHERE keymag.codditt = {CStrSQL(strDitta)} AND tb_hhcodope IN ({PDB_OperazioniTelematico}) AND movmag.mm_hhstarvin = 'N' AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > ''" &
                    $" AND km_anno={anno.ToString} AND km_aammgg BETWEEN {CDataSQL(datini)} AND {CDataSQL(datfin)}"
            sSQL += " GROUP BY km_codart"

            qRec = OpenRecordset(sSQL)
            'INSERIMENTO DEI MOVIMENTI DEL MESE
            If qRec.Rows.Count > 0 Then
                For Each qRec1 As DataRow In qRec.Rows
                    altriError = True
                    'EVITO CHE IL MOVIMENTO NON FACCIA PARTE DEL VINICOLA
                    If NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati += 1
                        sSQL = "UPDATE TTHHSTVR SET tt_carico=tt_carico + " & CDblSQL(NTSCDec(qRec1("Carico"))) & ", tt_scarico=tt_scarico + " & CDblSQL(Math.Abs(NTSCDec(qRec1("Scarico")))) & " WHERE tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        Execute(sSQL)
                    End If
                Next
            End If

            ' Composes the detail description from the category text, then " - " and each optional
            ' part that is not blank, in a fixed order, cut to 500 characters.
            sSQL = "UPDATE tthhstvi"
            sSQL += " SET mc_destelematico = LEFT(tb_deshhct"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhac, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhac, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhcl, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhcl, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhdi, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhdi, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhsz, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhsz, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhvi, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhvi, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(Descrizione, '')) > '' THEN ' - ' + RTRIM(ISNULL(Descrizione, '')) ELSE '' END"
            ' The vintage year is added only when it is above zero, cast to at most four
            ' characters.
            sSQL += " + CASE WHEN ar_hhannata > 0 THEN ' - ' + CAST(ar_hhannata AS varchar(4)) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhsf, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhsf, '')) ELSE '' END, 500)"
            sSQL += " from tthhstvi"
            sSQL += " INNER JOIN artico ON tthhstvi.codditt = artico.codditt AND mc_codart = ar_codart"
            ' The category join is INNER, so rows whose category code has no match in tabhhct keep
            ' their description unchanged. The other tables are LEFT joins and add nothing when
            ' missing.
            sSQL += " INNER JOIN tabhhct On ar_hhcodcategoria = tb_codhhct"
            sSQL += " LEFT JOIN tabhhac ON ar_hhattocert = tb_codhhac"
            sSQL += " LEFT JOIN tabhhcl On ar_hhcodclassificazione = tb_codhhcl"
            sSQL += " LEFT JOIN tabhhdi ON ar_hhcodDOPIGP = tb_codhhdi"
            sSQL += " LEFT JOIN tabhhsz On ar_hhcodsottozona = tb_codhhsz"
            sSQL += " LEFT JOIN tabhhvi ON ar_hhcodvigna = tb_codhhvi"
            sSQL += " LEFT JOIN tabhhsf ON ar_hhcodstatofisico = tb_codhhsf"
            ' For each article, FOR XML PATH('') joins all of its tabhhvr descriptions into one
            ' string, each trimmed and followed by two spaces. The outer RTRIM removes the
            ' trailing spaces.
            sSQL += " LEFT JOIN (Select  VS.codditt, VS.vr_codart, (Select RTRIM(tb_deshhvr) + '  ' FROM tabhhvr INNER JOIN tabhhvari V ON tb_codhhvr = V.vr_codhhvr WHERE VS.vr_codart = V.vr_codart FOR XML PATH('')) AS Descrizione" &
                    " FROM tabhhvari VS GROUP BY VS.codditt, VS.vr_codart) VR ON artico.codditt = VR.codditt AND ar_codart = VR.vr_codart"
            Execute(sSQL)

            ' Applies the same description composition to the per-article rows, joined on
            ' tt_codart instead of mc_codart.
            sSQL = "UPDATE tthhstvr"
            sSQL += " SET tt_destelematico = LEFT(tb_deshhct"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhac, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhac, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhcl, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhcl, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhdi, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhdi, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhsz, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhsz, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhvi, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhvi, '')) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(Descrizione, '')) > '' THEN ' - ' + RTRIM(ISNULL(Descrizione, '')) ELSE '' END"
            sSQL += " + CASE WHEN ar_hhannata > 0 THEN ' - ' + CAST(ar_hhannata AS varchar(4)) ELSE '' END"
            sSQL += " + CASE WHEN RTRIM(ISNULL(tb_deshhsf, '')) > '' THEN ' - ' + RTRIM(ISNULL(tb_deshhsf, '')) ELSE '' END, 500)"
            sSQL += " from tthhstvr"
            sSQL += " INNER JOIN artico ON tthhstvr.codditt = artico.codditt AND tt_codart = ar_codart"
            sSQL += " INNER JOIN tabhhct On ar_hhcodcategoria = tb_codhhct"
            sSQL += " LEFT JOIN tabhhac ON ar_hhattocert = tb_codhhac"
            sSQL += " LEFT JOIN tabhhcl On ar_hhcodclassificazione = tb_codhhcl"
            sSQL += " LEFT JOIN tabhhdi ON ar_hhcodDOPIGP = tb_codhhdi"
            sSQL += " LEFT JOIN tabhhsz On ar_hhcodsottozona = tb_codhhsz"
            sSQL += " LEFT JOIN tabhhvi ON ar_hhcodvigna = tb_codhhvi"
            sSQL += " LEFT JOIN tabhhsf ON ar_hhcodstatofisico = tb_codhhsf"
            sSQL += " LEFT JOIN (Select  VS.codditt, VS.vr_codart, (Select RTRIM(tb_deshhvr) + '  ' FROM tabhhvr INNER JOIN tabhhvari V ON tb_codhhvr = V.vr_codhhvr WHERE VS.vr_codart = V.vr_codart FOR XML PATH('')) AS Descrizione" &
                    " FROM tabhhvari VS GROUP BY VS.codditt, VS.vr_codart) VR ON artico.codditt = VR.codditt AND ar_codart = VR.vr_codart"
            Execute(sSQL)

            'CONTROLLO PER CAPIRE SE POSSO PROCEDERE
            If trattati > 1 Then altriError = True

            ' The final run counts and reads the progressive first. It then flags the movements
            ' that the detail insert copied, using the same joins and filters, and stores the new
            ' progressive and datfin.
            If TipoStampa = "DEF" Then
                Dim prgVin As Integer = 0
                prgVin = NTSCInt(GetCampoTabella("TTHHSTVI", "Count(mc_codart)", "instid = " & lIITTstvr.ToString & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " &
                                CDataSQL(datfin) & " AND mc_anno = " & anno))
                Progressivo = NTSCInt(GetCampoTabella("TABHHDIBE", "tb_progregvinif", "codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"))

                sSQL = "UPDATE movmag SET mm_hhstarvin = 'S'"
                sSQL += " FROM keymag "
                sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
                sSQL += " INNER JOIN testmag ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
                sSQL += " INNER JOIN tabtpbf ON tm_tipobf = tb_codtpbf"
                sSQL += " INNER JOIN tabhhop ON tb_codhhop = tb_hhcodope"
                sSQL += " INNER JOIN artico ON keymag.codditt = artico.codditt AND km_codart = ar_codart"
                sSQL += $" WHERE keymag.codditt = {CStrSQL(strDitta)} AND tb_hhcodope IN ({PDB_OperazioniTelematico}) AND movmag.mm_hhstarvin = 'N'" &
                        $" AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > '' AND km_anno={anno.ToString} AND km_aammgg BETWEEN {CDataSQL(datini)} AND {CDataSQL(datfin)}"
                Execute(sSQL)

                sSQL = "UPDATE TABHHDIBE SET tb_progregvinif=" & Progressivo + prgVin & ", tb_progdatavinif=" & CDataSQL(datfin) & " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"
                Execute(sSQL)
            End If

            Return altriError

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
        End Try
    End Function
    ''' <summary>
    ''' Does the same work as InserDatiMovCan from keymag and movmag, selecting movements whose
    ''' causal code is flagged tb_hhstvinif = 'S' in tabcaum instead of using an operation list. The
    ''' same ByRef counter rules, return value and final-run steps apply.
    ''' </summary>
    Overridable Function InserDatiTTHH0(lIITTstvr As Integer, strDitta As String, TipoStampa As String, anno As Integer, datini As String, datfin As String,
                                         ByRef articoli As Integer, ByRef trattati As Integer) As Boolean

        Dim Progressivo As Integer = 0
        Dim chiave As Integer = 0
        Dim sSQL As String = ""
        Dim qRec As New DataTable
        Dim myrec As New DataTable
        Dim LastNumReg As Integer = 0
        Dim altriError As Boolean = False

        Try

            sSQL = "INSERT INTO TTHHSTVI (codditt, instid, mc_anno, mc_numreg, mc_tipo, mc_datareg, mc_numpar, mc_codart, mc_lotto, mc_causale, mc_quant, mc_tipodoc, mc_datadoc, mc_numdoc, mc_massavol, mc_coduva)"
            ' mc_numreg uses the same km_numdoc * 1000 + km_riga scheme. The LEFT JOIN on tabhhtd
            ' gives '' for the document type when the header has no matching code.
            sSQL += " SELECT keymag.codditt, " & lIITTstvr & ", km_anno, (km_numdoc * 1000) + km_riga, km_tipork, km_aammgg, tm_numpar, km_codart, km_lotto, km_causale, mm_quant * km_carscar, ISNULL(tb_deshhtd, ''), km_aammgg, km_numdoc, mm_hhmassavol, ''"
            sSQL += " FROM keymag"
            sSQL += " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSQL += " INNER JOIN testmag ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            sSQL += " LEFT JOIN tabhhtd ON tm_codhhtd = tb_codhhtd"
            ' Copies only movements still flagged 'N' whose date falls inside the range, bounds
            ' included.
            sSQL += " WHERE keymag.codditt = " & CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND movmag.mm_hhstarvin = 'N' AND km_anno=" & anno & " AND km_aammgg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            Execute(sSQL)

            sSQL = "INSERT INTO TTHHSTVR (codditt, instid, tt_codart)"
            sSQL += " SELECT codditt, " & lIITTstvr & ", keymag.km_codart"
            sSQL += " FROM keymag"
            sSQL += " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            ' Builds the article list from keymag and tabcaum alone, without the movmag join or
            ' the printed flag, so it covers every article with a flagged causal code in the year.
            sSQL += " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND km_anno = " & anno
            sSQL += " GROUP BY codditt, keymag.km_codart"
            Execute(sSQL)

            articoli = NTSCInt(GetCampoTabella("TTHHSTVR", "count(tt_codart)", "codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr))

            ' Computes the net balance before datini through the causal flag, without joining
            ' testmag, and regardless of the printed flag.
            sSQL = "SELECT keymag.km_codart, SUM(movmag.mm_quant * keymag.km_carscar) AS Carico "
            sSQL += " FROM keymag "
            sSQL += " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSQL += " WHERE keymag.codditt = " & CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND km_anno=" & anno & " AND km_aammgg < " & CDataSQL(datini)
            sSQL += " GROUP BY keymag.km_codart"

            qRec = OpenRecordset(sSQL)
            'INSERIMENTO DEI MOVIMENTI PRECEDENTI
            If qRec.Rows.Count > 0 Then
                For Each qRec1 As DataRow In qRec.Rows
                    altriError = True
                    'EVITO CHE IL MOVIMENTO NON FACCIA PARTE DEL VINICOLA
                    If NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati += 1
                        sSQL = "UPDATE TTHHSTVR SET tt_precedente=tt_precedente + " & CDblSQL(NTSCDec(qRec1("Carico"))) & " WHERE tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        Execute(sSQL)
                    End If
                Next

            End If

            'INSERISCO I MOVIMENTI DEL MESE CALCOLATO
            sSQL = "SELECT keymag.km_codart, SUM(CASE WHEN km_carscar = 1 THEN movmag.mm_quant ELSE 0 END) AS Carico, SUM(CASE WHEN km_carscar = -1 THEN movmag.mm_quant ELSE 0 END) AS Scarico "
            sSQL += " FROM keymag "
            sSQL += " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSQL += " WHERE keymag.codditt = " & CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND movmag.mm_hhstarvin = 'N' AND km_anno=" & anno & " AND km_aammgg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            sSQL += " GROUP BY km_codart"

            qRec = OpenRecordset(sSQL)
            'INSERIMENTO DEI MOVIMENTI DEL MESE
            If qRec.Rows.Count > 0 Then
                For Each qRec1 As DataRow In qRec.Rows
                    altriError = True
                    'EVITO CHE IL MOVIMENTO NON FACCIA PARTE DEL VINICOLA
                    If NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati += 1
                        sSQL = "UPDATE TTHHSTVR SET tt_carico=tt_carico + " & CDblSQL(NTSCDec(qRec1("Carico"))) & ", tt_scarico=tt_scarico + " & CDblSQL(Math.Abs(NTSCDec(qRec1("Scarico")))) & " WHERE tt_codart=" & CStrSQL(qRec1("km_codart")) & " and codditt = " & CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        Execute(sSQL)
                    End If
                Next
            End If

            'CONTROLLO PER CAPIRE SE POSSO PROCEDERE
            If trattati > 1 Then altriError = True

            ' The steps follow the same order as the other methods: count this run's detail rows,
            ' read the old progressive, flag the copied movements as 'S', then save old plus count
            ' and datfin.
            If TipoStampa = "DEF" Then
                Dim prgVin As Integer = 0
                prgVin = NTSCInt(GetCampoTabella("TTHHSTVI", "Count(mc_codart)", "instid = " & lIITTstvr.ToString & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin) & " AND mc_anno = " & anno))
                Progressivo = NTSCInt(GetCampoTabella("TABHHDIBE", "tb_progregvinif", "codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"))

                sSQL = "UPDATE movmag SET mm_hhstarvin = 'S'"
                sSQL += " FROM keymag "
                sSQL += " INNER JOIN tabcaum ON km_causale = tb_codcaum"
                sSQL += " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
                sSQL += " WHERE keymag.codditt = " & CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND movmag.mm_hhstarvin = 'N' AND km_anno=" & anno & " AND km_aammgg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
                Execute(sSQL)

                sSQL = "UPDATE TABHHDIBE SET tb_progregvinif=" & Progressivo + prgVin & ", tb_progdatavinif=" & CDataSQL(datfin) & " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"
                Execute(sSQL)
            End If

            Return altriError

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
        End Try
    End Function
    ''' <summary>
    ''' Returns the first row's value of one expression as a string, for example a count such as "5"
    ''' or an article code. Table, field and where clause are placed into the statement as given, so
    ''' callers must pass valid SQL with literals already quoted.
    ''' </summary>
    Overridable Function GetCampoTabella(NomeTabella As String, NomeCampo As String, ClausolaWhere As String) As String
        Dim sSQL As String = ""
        Dim rec As New DataTable
        Dim db As DbConnection = Nothing
        ' Stays "0" when there are no rows or the value is null. The InserDati methods depend on
        ' this to tell a missing article row apart.
        Dim risposta As String = "0"

        Try
            db = ApriDB()
            ' A connection and a transaction are opened around the read and closed on success.
            ' Only the first row is used when several match.
            ApriTrans(db)

            sSQL = "SELECT " & NomeCampo & " AS ValoreCampo FROM " & NomeTabella & " WHERE " & ClausolaWhere

            rec = OpenRecordset(sSQL)

            If rec.Rows.Count > 0 Then
                If Not IsDBNull(rec.Rows(0)("ValoreCampo")) Then
                    risposta = rec.Rows(0)("ValoreCampo").ToString
                End If
            End If

            rec.Clear()

            ChiudiTrans()
            db.Close()

            Return risposta

        Catch ex As Exception
            ' On failure the open transaction is rolled back and the connection closed before
            ' GestErr is called, so no transaction stays open.
            If IsInTrans Then
                AnnullaTrans()
            End If
            If db IsNot Nothing Then db.Close()
            GestErr(ex, Me, sSQL)
            ' Returns an empty string rather than "0" on error, which the callers' "<> '0'" test
            ' treats as a found article.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Resets the printed flag to 'N' on movmag rows whose document header date is on or after
    ''' DataSblocco, so a later InserDatiTelematico or InserDatiTTHH0 run includes them again. It
    ''' does not touch MOVHHCANT or the progressive in TABHHDIBE.
    ''' </summary>
    Overridable Function SbloccaMovimenti(strDitta As String, DataSblocco As Date) As Boolean
        Dim esito As Boolean = False
        Dim aggiornamento As Integer = 0

        Try
            Dim sSQL As String = ""

            sSQL = ""
            sSQL = "UPDATE movmag"
            sSQL += " SET mm_hhstarvin = 'N'"
            sSQL += " FROM movmag"
            sSQL += " INNER JOIN testmag ON testmag.codditt = movmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            ' The date test uses the header's tm_datdoc, not the movement date used when the rows
            ' were flagged.
            sSQL += $" WHERE movmag.codditt = {CStrSQL(strDitta)} AND mm_hhstarvin = 'S' AND tm_datdoc >= {CDataSQL(DataSblocco)}"

            aggiornamento = Execute(sSQL)

            ' Only -1 from Execute counts as failure. An update that matches no rows returns 0 and
            ' is still reported as success.
            If aggiornamento = -1 Then
                Throw New NTSException(oApp.Tr(Me, 1277912213696871213, "Si è verificato un errore in fase aggiornamento movimenti"))
            Else
                esito = True
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
            ' The thrown exception is caught here as well, so every failure path returns False
            ' after GestErr.
            esito = False
        End Try
        Return esito
    End Function
End Class
