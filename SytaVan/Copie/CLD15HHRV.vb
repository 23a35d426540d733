''' <summary>
''' Builds a per-run work set for a register print, tagged with a run id (instid), from either
''' MOVHHCANT or the warehouse movements in keymag/movmag/testmag. Each builder copies the detail
''' rows into TTHHSTVI, creates one TTHHSTVR row per article, then adds the balance before the start
''' date and the loads and unloads within the range. Only a "DEF" run marks the sources as printed
''' and advances the progressive in TABHHDIBE. GetCampoTabella supplies the single-value lookups,
''' returning "0" when nothing is found, and SbloccaMovimenti clears the printed flag on warehouse
''' movements again.
''' </summary>
Public Class CLD15HHRV
    Inherits CLD__BASE

    ''' <summary>
    ''' Deletes every row whose column sTTID equals lIITTid, such as a run's rows before rebuilding
    ''' it. Table and column names go into the SQL text unchanged, and on failure the statement text
    ''' is handed to GestError.
    ''' </summary>
    Public Overridable Sub ResetTable(ByVal NomeTabella As String, ByVal sTTID As String, ByVal lIITTid As Integer)
        Try
            Execute("DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid)
        Catch ex As Exception
            Throw New NTSException(GestError(ex, (Me), "DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid, (Me).oApp.InfoError))
        End Try
    End Sub

    ''' <summary>
    ''' Fills the run lIITTstvr from MOVHHCANT. articoli receives the number of articles in TTHHSTVR
    ''' for the run. trattati is ByRef and never reset, so it adds one per article update to
    ''' whatever the caller passed in. Returns True when either total query found rows or when
    ''' trattati ends above 1.
    ''' </summary>
    Public Overridable Function InserDatiMovCan(ByVal lIITTstvr As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal anno As Integer, ByVal datini As String, ByVal datfin As String, ByRef articoli As Integer, ByRef trattati As Integer) As Boolean
        Dim ris As Integer = 0
        Dim sSql As String = ""
        Dim dtartinv As New DataTable
        Dim dtgiacenze As New DataTable
        Dim progReg As Integer = 0
        Dim InsEsito As Boolean = False

        Try
            ' Copies only unprinted (mc_stampato = 'N') movements of the year within
            ' datini..datfin, with mc_tipo forced to a blank and mc_lotto to 0.
            sSql = "INSERT INTO TTHHSTVI (codditt, instid, mc_anno, mc_numreg, mc_tipo, mc_datareg, mc_numpar, mc_codart, mc_lotto, mc_causale, mc_quant, mc_tipodoc, mc_datadoc, mc_numdoc, mc_massavol, mc_coduva)"
            sSql &= " SELECT MOVHHCANT.codditt, " & lIITTstvr & ", mc_anno, mc_numreg, ' ', mc_datareg, mc_numpar, mc_codart, 0, mc_causale, mc_quant, mc_tipodoc, mc_datadoc, mc_numdoc, mc_massavol, mc_coduva"
            sSql &= " FROM MOVHHCANT"
            sSql &= " WHERE MOVHHCANT.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND MOVHHCANT.mc_stampato = 'N' AND mc_anno=" & anno & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            ris = Execute(sSql)

            ' One row per article moved in the year, with no date or printed filter, so articles
            ' with only earlier or already printed movements still get a row.
            sSql = "INSERT INTO TTHHSTVR (codditt, instid, tt_codart)"
            sSql &= " SELECT codditt, " & lIITTstvr & ", MOVHHCANT.mc_codart"
            sSql &= " FROM MOVHHCANT"
            sSql &= " WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND mc_anno = " & anno
            sSql &= " GROUP BY codditt, MOVHHCANT.mc_codart"
            ris = Execute(sSql)

            articoli = NTSCInt(GetCampoTabella("TTHHSTVR", "count(tt_codart)", "codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr))

            ' Opening balance: the signed sum of all movements of the year dated before datini,
            ' printed or not.
            sSql = "SELECT MOVHHCANT.mc_codart, SUM(MOVHHCANT.mc_quant) AS Carico "
            sSql &= " FROM MOVHHCANT "
            sSql &= " WHERE MOVHHCANT.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND mc_anno=" & anno & " AND mc_datareg < " & CDataSQL(datini)
            sSql &= " GROUP BY MOVHHCANT.mc_codart"

            dtartinv = OpenRecordset(sSql)
            If dtartinv.Rows.Count > 0 Then
                For Each r As DataRow In dtartinv.Rows
                    InsEsito = True
                    ' GetCampoTabella returns "0" when the article has no TTHHSTVR row for this
                    ' run, so only articles created above are updated.
                    If CLN__STD.NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CLN__STD.CStrSQL(r("mc_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati = trattati + 1
                        sSql = "UPDATE TTHHSTVR SET tt_precedente=tt_precedente + " & CDblSQL(CLN__STD.NTSCDec(r("Carico"))) & " WHERE tt_codart=" & CLN__STD.CStrSQL(r("mc_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        ris = Execute(sSql)
                    End If
                Next
            End If

            ' Splits the unprinted movements in the range by sign, e.g. quantities 5, -3, 2 give
            ' Carico 7 and Scarico -3.
            sSql = "SELECT MOVHHCANT.mc_codart, SUM(CASE WHEN MOVHHCANT.mc_quant > 0 THEN MOVHHCANT.mc_quant ELSE 0 END) AS Carico, SUM(CASE WHEN MOVHHCANT.mc_quant < 0 THEN MOVHHCANT.mc_quant ELSE 0 END) AS Scarico "
            sSql &= " FROM MOVHHCANT "
            sSql &= " WHERE MOVHHCANT.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND MOVHHCANT.mc_stampato = 'N' AND mc_anno=" & anno & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            sSql &= " GROUP BY mc_codart"

            dtartinv = OpenRecordset(sSql)
            If dtartinv.Rows.Count > 0 Then
                For Each riga As DataRow In dtartinv.Rows
                    InsEsito = True
                    If CLN__STD.NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CLN__STD.CStrSQL(riga("mc_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati = trattati + 1
                        ' Scarico is negative, so Abs stores it as a positive amount; in the
                        ' example tt_carico grows by 7 and tt_scarico by 3.
                        sSql = "UPDATE TTHHSTVR SET tt_carico=tt_carico + " & CDblSQL(CLN__STD.NTSCDec(riga("Carico"))) & ", tt_scarico=tt_scarico + " & CDblSQL(System.Math.Abs(CLN__STD.NTSCDec(riga("Scarico")))) & " WHERE tt_codart=" & CLN__STD.CStrSQL(riga("mc_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        ris = Execute(sSql)
                    End If
                Next
            End If

            If trattati > 1 Then InsEsito = True

            'aggiorno progregvinif e l'imp a stampato
            If TipoStampa = "DEF" Then
                Dim c As Integer = 0
                ' Counts the copied rows of this run in the range; the filter has no codditt term,
                ' since instid alone identifies the run.
                c = NTSCInt(GetCampoTabella("TTHHSTVI", "Count(mc_codart)", "instid = " & lIITTstvr.ToString & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin) & " AND mc_anno = " & anno))

                ' Current progressive of the TABHHDIBE record with tb_coddibe = 1 for the company;
                ' 0 if missing.
                progReg = NTSCInt(GetCampoTabella("TABHHDIBE", "tb_progregvinif", "codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_coddibe=1"))


                ' Must run after both the copy and the totals query, because both select only rows
                ' still flagged 'N'; once marked, these movements drop out of later runs.
                sSql = "UPDATE MOVHHCANT SET mc_stampato = 'S'"
                sSql &= " FROM MOVHHCANT "
                sSql &= " WHERE MOVHHCANT.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND MOVHHCANT.mc_stampato = 'N' AND mc_anno=" & anno & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
                ris = Execute(sSql)

                ' Advances the progressive by the rows printed now, e.g. 120 + 15 gives 135, and
                ' records datfin as the date of the last definitive print.
                sSql = "UPDATE TABHHDIBE SET tb_progregvinif=" & CInt(progReg + c) & ", tb_progdatavinif=" & CDataSQL(datfin) & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_coddibe=1"
                ris = Execute(sSql)
            End If

            Return InsEsito
        Catch ex As Exception
            Throw New NTSException(GestError(ex, (Me), sSql, (Me).oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Same flow as InserDatiMovCan but reads warehouse movements whose causal has tb_hhstvinif =
    ''' 'S'. Unprinted means movmag.mm_hhstarvin = 'N', and the ByRef counters behave the same way.
    ''' </summary>
    Public Overridable Function InserDatiTTHH0(ByVal lIITTstvr As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal anno As Integer, ByVal datini As String, ByVal datfin As String, ByRef articoli As Integer, ByRef trattati As Integer) As Boolean
        Dim ris As Integer = 0
        Dim sSql As String = ""
        Dim dtartinv As New DataTable
        Dim dtgiacenze As New DataTable
        Dim progReg As Integer = 0
        Dim InsEsito As Boolean = False

        Try
            sSql = "INSERT INTO TTHHSTVI (codditt, instid, mc_anno, mc_numreg, mc_tipo, mc_datareg, mc_numpar, mc_codart, mc_lotto, mc_causale, mc_quant, mc_tipodoc, mc_datadoc, mc_numdoc, mc_massavol, mc_coduva)"
            ' The register number is built as document number times 1000 plus row, e.g. document
            ' 42 row 7 gives 42007. The quantity is signed by km_carscar, and the document type
            ' falls back to an empty string when no tabhhtd row matches.
            sSql &= " SELECT keymag.codditt, " & lIITTstvr & ", km_anno, (km_numdoc * 1000) + km_riga, km_tipork, km_aammgg, tm_numpar, km_codart, km_lotto, km_causale, mm_quant * km_carscar, ISNULL(tb_deshhtd, ''), km_aammgg, km_numdoc, mm_hhmassavol, ''"
            sSql &= " FROM keymag"
            sSql &= " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            sSql &= " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSql &= " INNER JOIN testmag ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            sSql &= " LEFT JOIN tabhhtd ON tm_codhhtd = tb_codhhtd"
            sSql &= " WHERE keymag.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND movmag.mm_hhstarvin = 'N' AND km_anno=" & anno & " AND km_aammgg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            ris = Execute(sSql)

            ' Articles come from keymag and tabcaum only, without the movmag join or the
            ' mm_hhstarvin filter.
            sSql = "INSERT INTO TTHHSTVR (codditt, instid, tt_codart)"
            sSql &= " SELECT codditt, " & lIITTstvr & ", keymag.km_codart"
            sSql &= " FROM keymag"
            sSql &= " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            sSql &= " WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND km_anno = " & anno
            sSql &= " GROUP BY codditt, keymag.km_codart"
            ris = Execute(sSql)

            articoli = NTSCInt(GetCampoTabella("TTHHSTVR", "count(tt_codart)", "codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr))

            ' Opening balance before datini uses signed quantities and includes movements already
            ' printed.
            sSql = "SELECT keymag.km_codart, SUM(movmag.mm_quant * keymag.km_carscar) AS Carico "
            sSql &= " FROM keymag "
            sSql &= " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            sSql &= " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSql &= " WHERE keymag.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND km_anno=" & anno & " AND km_aammgg < " & CDataSQL(datini)
            sSql &= " GROUP BY keymag.km_codart"

            dtartinv = OpenRecordset(sSql)
            If dtartinv.Rows.Count > 0 Then
                For Each r As DataRow In dtartinv.Rows
                    InsEsito = True
                    If CLN__STD.NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CLN__STD.CStrSQL(r("km_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati = trattati + 1
                        sSql = "UPDATE TTHHSTVR SET tt_precedente=tt_precedente + " & CDblSQL(CLN__STD.NTSCDec(r("Carico"))) & " WHERE tt_codart=" & CLN__STD.CStrSQL(r("km_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        ris = Execute(sSql)
                    End If
                Next
            End If

            ' Separates loads (km_carscar = 1) from unloads (km_carscar = -1) using the unsigned
            ' mm_quant; rows with any other km_carscar value count in neither sum.
            sSql = "SELECT keymag.km_codart, SUM(CASE WHEN km_carscar = 1 THEN movmag.mm_quant ELSE 0 END) AS Carico, SUM(CASE WHEN km_carscar = -1 THEN movmag.mm_quant ELSE 0 END) AS Scarico "
            sSql &= " FROM keymag "
            sSql &= " INNER JOIN tabcaum ON km_causale = tb_codcaum"
            sSql &= " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
            sSql &= " WHERE keymag.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND movmag.mm_hhstarvin = 'N' AND km_anno=" & anno & " AND km_aammgg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
            sSql &= " GROUP BY km_codart"

            dtartinv = OpenRecordset(sSql)
            If dtartinv.Rows.Count > 0 Then
                For Each riga As DataRow In dtartinv.Rows
                    InsEsito = True
                    If CLN__STD.NTSCStr(GetCampoTabella("TTHHSTVR", "tt_codart", "tt_codart=" & CLN__STD.CStrSQL(riga("km_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr)) <> "0" Then
                        trattati = trattati + 1
                        ' Abs keeps tt_scarico positive regardless of the sign stored in mm_quant.
                        sSql = "UPDATE TTHHSTVR SET tt_carico=tt_carico + " & CDblSQL(CLN__STD.NTSCDec(riga("Carico"))) & ", tt_scarico=tt_scarico + " & CDblSQL(System.Math.Abs(CLN__STD.NTSCDec(riga("Scarico")))) & " WHERE tt_codart=" & CLN__STD.CStrSQL(riga("km_codart")) & " and codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & lIITTstvr
                        ris = Execute(sSql)
                    End If
                Next
            End If

            If trattati > 1 Then InsEsito = True

            'aggiorno progregvinif e l'imp a stampato
            If TipoStampa = "DEF" Then
                Dim c As Integer = 0
                ' Counts this run's copied rows in the range to advance the progressive below.
                c = NTSCInt(GetCampoTabella("TTHHSTVI", "Count(mc_codart)", "instid = " & lIITTstvr.ToString & " AND mc_datareg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin) & " AND mc_anno = " & anno))

                progReg = NTSCInt(GetCampoTabella("TABHHDIBE", "tb_progregvinif", "codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_coddibe=1"))

                ' Uses the same joins and filter as the detail copy, so exactly the rows copied
                ' into TTHHSTVI are flagged 'S'; SbloccaMovimenti can set them back to 'N'.
                sSql = "UPDATE movmag SET mm_hhstarvin = 'S'"
                sSql &= " FROM keymag "
                sSql &= " INNER JOIN tabcaum ON km_causale = tb_codcaum"
                sSql &= " INNER JOIN movmag ON keymag.codditt = movmag.codditt AND km_tipork = mm_tipork AND km_anno = mm_anno AND km_serie = mm_serie AND km_numdoc = mm_numdoc AND km_riga = mm_riga AND km_magaz = mm_magaz"
                sSql &= " WHERE keymag.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_hhstvinif = 'S' AND movmag.mm_hhstarvin = 'N' AND km_anno=" & anno & " AND km_aammgg BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin)
                ris = Execute(sSql)

                sSql = "UPDATE TABHHDIBE SET tb_progregvinif=" & CInt(progReg + c) & ", tb_progdatavinif=" & CDataSQL(datfin) & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tb_coddibe=1"
                ris = Execute(sSql)
            End If

            Return InsEsito
        Catch ex As Exception
            Throw New NTSException(GestError(ex, (Me), sSql, (Me).oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of "SELECT NomeCampo AS ValoreCampo" as text. NomeCampo may be an
    ''' aggregate such as count(...). The result is "0" when there is no row or the value is DBNull,
    ''' and callers rely on that to test for absence and to convert counts with NTSCInt.
    ''' </summary>
    Public Overridable Function GetCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String) As String
        Dim sSql As String = ""
        Dim dt As New DataTable
        Dim myCon As System.Data.Common.DbConnection = Nothing
        Dim sRit As String = "0"
        Try
            myCon = Me.ApriDB()
            ' Each lookup opens its own connection and transaction and closes both before
            ' returning, so it can be called inside the loops of the builders.
            Me.ApriTrans(myCon)

            sSql = "SELECT " & NomeCampo & " AS ValoreCampo FROM " & NomeTabella & " WHERE " & ClausolaWhere
            dt = OpenRecordset(sSql)

            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0).Item("ValoreCampo")) Then sRit = dt.Rows(0).Item("ValoreCampo").ToString
            End If

            dt.Clear()

            ChiudiTrans()
            myCon.Close()

            Return sRit
        Catch ex As Exception
            ' On error the transaction is rolled back only if still open and the connection closed
            ' before the error is wrapped with the query text.
            If Me.IsInTrans Then AnnullaTrans()
            If Not myCon Is Nothing Then myCon.Close()
            Throw New NTSException(GestError(ex, (Me), sSql, (Me).oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Sets mm_hhstarvin back to 'N' for the company's movmag rows whose document date (tm_datdoc
    ''' in testmag) is on or after DataSblocco, so InserDatiTTHH0 picks them up again. Returns True
    ''' when the update does not report -1.
    ''' </summary>
    Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As DateTime) As Boolean
        Dim bRes As Boolean = False
        Dim ris As Integer = 0
        Dim sSql As String
        Try
            sSql = ""
            sSql = "UPDATE movmag"
            sSql &= " SET mm_hhstarvin = 'N'"
            sSql &= " FROM movmag"
            sSql &= " INNER JOIN testmag ON testmag.codditt = movmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            sSql &= String.Format(" WHERE movmag.codditt = {0} AND mm_hhstarvin = 'S' AND tm_datdoc >= {1}", CStrSQL(strDitta), CDataSQL(DataSblocco))

            ris = Execute(sSql)
            ' Execute returning -1 is treated as failure. The NTSException thrown here is caught
            ' below and rewrapped by GestError with an empty query text.
            If ris = -1 Then
                Throw New NTSException(oApp.Tr(Me, 1277912213696871213L, "Si è verificato un errore in fase aggiornamento movimenti"))
            End If
            bRes = True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, (Me), "", (Me).oApp.InfoError))
        End Try
        Return bRes
    End Function
End Class
