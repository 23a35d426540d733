' Turns grape deliveries and grower invoices held in company tables into report rows, accounting
' postings and electronic invoice XML files. EseguiElaborazione fills the TTHHKGGR work table for
' one instid. Elabora posts each pending invoice and self-invoice: TestNewDoc guards the partita,
' Wripn writes the PRINOT and MOVIVA lines, and AggScaden writes the SCADEN schedule, all on one
' connection inside one transaction per document type. The settings these steps need are read
' through GetCampoTabella. ElencoDocumenti and AggiornaStatoFattura list invoices and mark one as
' posted, and ElaboraXML sends the same invoices plus tickets through GeneraFatturaXML. Prinot,
' Moviva and Scaden return column lists whose order must match the VALUES text their callers
' build.
Imports System.Data.Common
Imports System.IO
Imports System.Xml.Serialization
Imports SytaVan.CLN__STD
Imports BusinessFile
Imports BusinessFile.FatturaElettronica_1._1

''' <summary>
''' Every public member except GeneraFatturaXML is Overridable, so a derived class can replace one
''' step, such as Wripn or AggScaden, and Elabora will call the replacement because it calls them
''' through the instance.
''' </summary>
Public Class CLD15COFA
    Inherits CLD__BASE

    ''' <summary>
    ''' Fills TTHHKGGR for one instid. Type "1" sums net weight by article, grade and quality over
    ''' accounts ContoDa to ContoA, with account 0 and blank names. Type "2" does the same per
    ''' member over the same accounts. Type "3" works per member and article and stores a
    ''' vineyard area in tt_grado with quality 'O'. Qualita "T" means all qualities and applies only
    ''' to types 1 and 2.
    ''' </summary>
    Public Overridable Sub EseguiElaborazione(ByVal Instid As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String)

        ' Starts empty so the Catch can hand GestErr whichever statement was built last, or
        ' nothing if the failure came first.
        Dim strSQL As String = ""
        ' Counts rows written for this instid across both passes of type 3, so tt_riga runs on
        ' without gaps: 4 delivery rows in the first pass and 2 missing pairs in the second give
        ' rows 1 to 4 and then 5 and 6.
        Dim Riga As Integer = 0
        ' Holds the area written into tt_grado for type 3. Because it is an Integer, the summed
        ' area passes through NTSCInt before it is stored.
        Dim Tipget As Integer
        Dim Res As Integer
        Dim RS As DataTable
        Dim rwTMP As DataRow
        Dim RsArticolo As DataTable
        Dim TxtPrbF As String

        Try

            ' eseguo l'elaborazione del report scelto
            If TipoStampa = "1" Then
                strSQL = "SELECT " & CStr(Instid) & ", 0 AS cu_conto, cu_codart, cu_gradouva, cu_qualitauva, ' ' AS an_descr1, ' ' AS an_descr2, ar_descr, SUM(cu_netto)  AS Netto "
                strSQL = strSQL & "FROM movhhconf, artico "
                strSQL = strSQL & "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND movhhconf.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_codart = ar_codart AND cu_anno = " & CStr(Anno) & " AND cu_conto BETWEEN " & CStr(ContoDa) & " AND " & CStr(ContoA)
                ' Only the exact value "T" drops the quality filter. Any other value, including a
                ' lower-case "t", is compared literally with cu_qualitauva.
                If Qualita <> "T" Then
                    strSQL = strSQL & " AND cu_qualitauva = " & CStrSQL(Qualita)
                End If
                strSQL = strSQL & " GROUP BY cu_codart, cu_gradouva, cu_qualitauva, ar_descr;"
            End If

            ' Type 2 joins anagra through the WHERE clause, so an account in the range with no
            ' anagra row for the company produces no rows at all.
            If TipoStampa = "2" Then
                strSQL = "SELECT " & CStr(Instid) & ", cu_conto, cu_codart, cu_gradouva, cu_qualitauva, an_descr1, an_descr2, ar_descr, SUM(cu_netto) AS Netto "
                strSQL = strSQL & "FROM movhhconf, artico, anagra "
                strSQL = strSQL & "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND movhhconf.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND anagra.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_codart = ar_codart AND cu_conto = an_conto AND cu_anno = " & CStr(Anno) & " AND cu_conto BETWEEN " & CStr(ContoDa) & " AND " & CStr(ContoA)
                If Qualita <> "T" Then
                    strSQL = strSQL & " AND cu_qualitauva = " & CStrSQL(Qualita)
                End If
                strSQL = strSQL & " GROUP BY cu_conto, cu_codart, cu_gradouva, cu_qualitauva, an_descr1, an_descr2, ar_descr;"
            End If

            ' Type 3 groups by member and article only. Grade, quality and the Qualita argument
            ' play no part, because the inserted rows carry an area instead of a grade.
            If TipoStampa = "3" Then
                strSQL = "SELECT " & CStr(Instid) & ", cu_conto, cu_codart, an_descr1, an_descr2, ar_descr, SUM(cu_netto) AS Netto "
                strSQL = strSQL & "FROM movhhconf, artico, anagra "
                strSQL = strSQL & "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND movhhconf.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND anagra.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_codart = ar_codart AND cu_conto = an_conto AND cu_anno = " & CStr(Anno) & " AND cu_conto BETWEEN " & CStr(ContoDa) & " AND " & CStr(ContoA)
                strSQL = strSQL & " GROUP BY cu_conto, cu_codart, an_descr1, an_descr2, ar_descr;"
            End If

            ' The same DataTable variable is reused later in type 3 to hold the work table after
            ' the first pass.
            RS = OpenRecordset(strSQL, )

            If TipoStampa = "3" Then

                ' Each delivery group looks up its article a second time to decide which area
                ' column applies to it.
                For Each rwTMP In RS.Rows

                    strSQL = "SELECT ar_hhgruppouva FROM ARTICO WHERE codditt = " & CStrSQL(strDitta) & " AND ar_codart=" & CStrSQL(rwTMP("cu_codart"))
                    RsArticolo = OpenRecordset(strSQL, )
                    ' A row is written only when exactly one artico row matches. With zero or
                    ' duplicate matches the group is skipped here, although the second pass can
                    ' still add that member and variety with zero weight if it has productive
                    ' plots.
                    If RsArticolo.Rows.Count = 1 Then

                        TxtPrbF = CLN__STD.NTSCStr(RsArticolo.Rows(0)("ar_hhgruppouva"))
                        ' Articles whose ar_hhgruppouva is "C" or "S" take the documented area
                        ' (SupDoc), and every other value, blank included, takes the total
                        ' vineyard area (SupTotale). For example, group "S" with SupDoc 12000 and
                        ' SupTotale 15000 stores 12000.
                        If TxtPrbF = "C" Or TxtPrbF = "S" Then
                            TxtPrbF = "D"
                        Else
                            TxtPrbF = "N"
                        End If

                        strSQL = "SELECT SUM(vs_supvitata) AS SupTotale, SUM(vs_supdoc) AS SupDoc "
                        strSQL = strSQL & "FROM tabhhviso "
                        ' The account is added to the text as a bare number, while the article
                        ' code is quoted, matching how the two columns are compared elsewhere in
                        ' this method.
                        strSQL = strSQL & "WHERE codditt = " & CStrSQL(strDitta) & " AND vs_codiceuva = " & CStrSQL(rwTMP("cu_codart")) & " AND vs_produttivo = 'S' AND vs_conto = " & rwTMP("cu_conto") & ";"

                        RsArticolo = OpenRecordset(strSQL, )
                        ' Reset for each group, so an area from the previous member can never
                        ' carry over.
                        Tipget = 0
                        ' An aggregate with no GROUP BY returns one row even when no plot matches,
                        ' with null sums, so the value stored then depends on how NTSCInt treats
                        ' null.
                        If RsArticolo.Rows.Count > 0 Then
                            If TxtPrbF = "D" Then
                                Tipget = CLN__STD.NTSCInt(RsArticolo.Rows(0)("SupDoc"))
                            Else
                                Tipget = CLN__STD.NTSCInt(RsArticolo.Rows(0)("SupTotale"))
                            End If
                        End If


                        ' The row number goes up only when a row is really inserted, so skipped
                        ' groups leave no gap.
                        Riga = Riga + 1
                        strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                        strSQL = strSQL & "VALUES (" & CStrSQL(strDitta) & ", " & CStr(Instid) & ", " & CStr(Riga) & ", " & rwTMP("cu_conto") & ", " & CStrSQL(rwTMP("cu_codart")) & ", "
                        ' For type 3, tt_grado receives the area and tt_qualita the fixed 'O', and
                        ' tt_netto keeps the delivered weight, so report code must read tt_grado
                        ' as an area for these rows.
                        strSQL = strSQL & CDblSQL(Tipget) & ", 'O', " & CStrSQL(rwTMP("an_descr1")) & ", "
                        strSQL = strSQL & CStrSQL(rwTMP("an_descr2")) & ", " & CStrSQL(rwTMP("ar_descr")) & ", " & CDblSQL(rwTMP("Netto")) & ");"
                        Res = Execute(strSQL, )

                    End If
                Next

                ' The work table is read back after the first pass so that the second pass can
                ' test, in memory, which member and variety pairs already have a row. The filter
                ' on codditt and instid keeps rows from other runs out of the test.
                strSQL = "SELECT * FROM TTHHKGGR WHERE codditt = " & CStrSQL(strDitta) & " AND instid = " & CStr(Instid) & ";"
                RS = OpenRecordset(strSQL, )

                ' The second pass adds a zero-weight row for every vineyard member and variety
                ' pair that has no delivery. Like the first pass, this area sums only the company's
                ' productive plots.
                strSQL = "SELECT DISTINCT TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr, Sum(TABHHVISO.vs_supvitata) AS Area "
                strSQL = strSQL & "FROM (TABHHVISO INNER JOIN anagra ON TABHHVISO.vs_conto = anagra.an_conto) INNER JOIN artico ON TABHHVISO.vs_codiceuva = artico.ar_codart "
                strSQL = strSQL & "WHERE TABHHVISO.codditt = " & CStrSQL(strDitta) & " AND anagra.codditt = " & CStrSQL(strDitta) & " AND artico.codditt = " & CStrSQL(strDitta) & " AND TABHHVISO.vs_produttivo = 'S' "
                strSQL = strSQL & "GROUP BY TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr;"

                Dim RSTabhhviso As DataTable = OpenRecordset(strSQL, )

                ' Each productive member and variety pair is checked against the rows written so
                ' far.
                For Each rwTabhhviso As DataRow In RSTabhhviso.Rows

                    ' The filter is a DataTable expression evaluated on the loaded rows, not sent
                    ' to the database. The code is quoted with CStrSQL so that it compares as a
                    ' string.
                    Dim rwExist() As DataRow = RS.Select("tt_conto = " & rwTabhhviso("vs_conto") & " AND tt_codart = " & CLN__STD.CStrSQL(rwTabhhviso("vs_codiceuva")))

                    ' Only a missing pair gets a row. For example, if member 100 has productive
                    ' plots of varieties A and B but delivered only A, one extra row is written
                    ' for B with its area and zero weight.
                    If rwExist.Length = 0 Then

                        Riga = Riga + 1
                        strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                        strSQL = strSQL & "VALUES (" & CStrSQL(strDitta) & ", " & CStr(Instid) & ", " & CStr(Riga) & ", " & rwTabhhviso("vs_conto") & ", " & CStrSQL(rwTabhhviso("vs_codiceuva")) & ", "
                        strSQL = strSQL & CDblSQL(rwTabhhviso("Area")) & ", 'O', " & CStrSQL(rwTabhhviso("an_descr1")) & ", "
                        ' A zero weight marks a row that comes from the vineyard register alone.
                        strSQL = strSQL & CStrSQL(rwTabhhviso("an_descr2")) & ", " & CStrSQL(rwTabhhviso("ar_descr")) & ", " & CDblSQL(0D) & ");"
                        Res = Execute(strSQL, )

                    End If

                Next

            Else
                ' Every TipoStampa other than "3" reaches this branch and copies each grouped row
                ' as it stands. For type 1 the account column is the constant 0 selected in the
                ' query.
                For Each rwTMP In RS.Rows

                    Riga = Riga + 1

                    strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                    strSQL = strSQL & "VALUES (" & CStrSQL(strDitta) & ", " & CStr(Instid) & ", " & CStr(Riga) & ", " & rwTMP("cu_conto") & ", " & CStrSQL(rwTMP("cu_codart")) & ", "
                    ' The grade goes through CDblSQL because tt_grado is written as a number, and
                    ' the quality is quoted as text.
                    strSQL = strSQL & CDblSQL(rwTMP("cu_gradouva")) & ", " & CStrSQL(rwTMP("cu_qualitauva")) & ", " & CStrSQL(rwTMP("an_descr1")) & ", "
                    strSQL = strSQL & CStrSQL(rwTMP("an_descr2")) & ", " & CStrSQL(rwTMP("ar_descr")) & ", " & CDblSQL(rwTMP("Netto")) & ");"
                    Res = Execute(strSQL, )

                Next
            End If


        Catch ex As Exception
            ' No Throw follows, so unlike GetCampoTabella this method lets the caller continue
            ' after GestErr has run.
            CLN__STD.GestErr(ex, Me, strSQL)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the account it was given unchanged and sends back its an_scaden value through
    ''' strAnscaden. The lookup has no codditt condition, so the first anagra row returned for that
    ''' account number is used, whichever company it belongs to.
    ''' </summary>
    Public Overridable Function RitornaContoPrimaRiga(ByVal lTmconto As Integer, ByRef strAnscaden As String, ByVal dbConn As DbConnection) As Integer
        ' This default is overwritten on the next line, so a missing anagra row yields NTSCStr of
        ' GetCampoTabella's empty result, not "S".
        strAnscaden = "S"
        strAnscaden = CLN__STD.NTSCStr(GetCampoTabella("ANAGRA", "an_scaden", "an_conto=" & lTmconto, dbConn))
        Return lTmconto
    End Function

    ''' <summary>
    ''' Returns the first value of NomeCampo as text, or "" when there are no rows or the value is
    ''' null. An error is passed on to the caller. All three arguments are pasted into the SQL
    ''' text unchanged.
    ''' </summary>
    Public Overridable Function GetCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String, ByVal dbConn As DbConnection) As String
        Dim StrSQL As String = ""
        Dim rs As New DataTable
        Dim sTMP As String = ""

        Try
            ' The field is aliased to ValoreCampo so the reading code stays the same whatever
            ' NomeCampo holds, even an expression.
            StrSQL = "SELECT " & NomeCampo & " as ValoreCampo from " & NomeTabella & " where " & ClausolaWhere
            rs = OpenRecordset(StrSQL, )
            ' Only the first returned row counts. With several matches, which one is first is up
            ' to the database.
            If rs.Rows.Count > 0 Then
                If Not (IsDBNull(rs.Rows(0)("ValoreCampo"))) Then
                    sTMP = rs.Rows(0)("ValoreCampo").ToString
                End If
            End If
            rs.Clear()

            GetCampoTabella = sTMP

        Catch ex As Exception
            ' A failed lookup rolls back whatever transaction the caller has open, not just this
            ' query, so the caller must stop too.
            If IsInTrans Then AnnullaTrans()
            ' GestErr runs first so the failing statement is recorded, and then the bare Throw
            ' passes the same exception on with its stack trace intact, to be caught by callers
            ' such as Wripn and AggScaden.
            CLN__STD.GestErr(ex, Me, StrSQL)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns False when the account manages schedules (an_scaden "S") and scaden already holds
    ''' rows with sc_integr 'N' for the same year, series and number of the partita. Accounts
    ''' without schedule management always pass. An error also returns False.
    ''' </summary>
    Public Overridable Function TestNewDoc(ByVal strDitta As String, ByVal lConto As Integer, ByVal nAnnpar As Integer,
                        ByVal lNumpar As Integer, ByVal strAlfpar As String, ByVal dbConn As DbConnection) As Boolean
        Dim strSQL As String = ""
        Dim lTmconto As Integer
        Dim strAnscaden As String = "S"
        Dim rsScaden As DataTable

        ' Starts True, so only a matching schedule or an error can turn the result False.
        TestNewDoc = True

        Try
            ' RitornaContoPrimaRiga returns lConto unchanged, so the schedules are searched under
            ' the invoice's own account.
            lTmconto = RitornaContoPrimaRiga(lConto, strAnscaden, dbConn)
            If strAnscaden = "S" Then
                ' The long column list is fetched but only the row count is used.
                strSQL = "SELECT SCADEN.sc_conto, SCADEN.sc_annpar, SCADEN.sc_alfpar, SCADEN.sc_numpar, SCADEN.sc_numrata, SCADEN.sc_datsca, SCADEN.sc_causale, SCADEN.sc_descr, SCADEN.sc_darave, SCADEN.sc_importo, SCADEN.sc_importoda, SCADEN.sc_datdoc, SCADEN.sc_alfdoc, SCADEN.sc_numdoc, SCADEN.sc_insolu, SCADEN.sc_codpaga,"
                strSQL += " SCADEN.sc_tippaga, SCADEN.sc_codbanc, SCADEN.sc_sollec, SCADEN.sc_codvalu, SCADEN.sc_impval, SCADEN.sc_impvalda, SCADEN.sc_codcage, SCADEN.sc_abi, SCADEN.sc_cab, SCADEN.sc_numcc, SCADEN.sc_controp, SCADEN.sc_cambio, SCADEN.sc_impfat, SCADEN.sc_salcon, SCADEN.sc_banc1, SCADEN.sc_banc2,"
                strSQL += " SCADEN.sc_flsta, SCADEN.sc_fldis, SCADEN.sc_flsaldato, SCADEN.sc_dtdist, SCADEN.sc_opdist, SCADEN.sc_dtsaldato, SCADEN.sc_coddest, SCADEN.sc_bolli, SCADEN.sc_speins, SCADEN.sc_anneff, SCADEN.sc_numeff, SCADEN.sc_anndist, SCADEN.sc_numdist, SCADEN.sc_datreg, SCADEN.sc_numreg, SCADEN.sc_rgsaldato,  SCADEN.sc_integr FROM scaden "
                ' Example: for account 100 and partita year 5, series "A", number 15, a single
                ' existing row with sc_integr 'N' makes the result False. AggScaden writes exactly
                ' such rows, so a partita that has already been posted is refused the second time.
                strSQL += " WHERE codditt = " & CStrSQL(strDitta) & " AND sc_conto=" & lTmconto &
                    " AND sc_annpar = " & nAnnpar & " AND sc_alfpar=" & CStrSQL(strAlfpar) & " " &
                         " AND sc_numpar = " & lNumpar & " AND sc_integr = 'N' "
                ' The search uses the caller's connection, the one Elabora opened and writes on.
                rsScaden = OpenRecordset(strSQL, , dbConn)
                If rsScaden.Rows.Count > 0 Then
                    TestNewDoc = False
                End If
            End If
        Catch ex As Exception
            ' In Elabora an error here has the same effect as an existing schedule: the document
            ' gets the same note and the run stops.
            TestNewDoc = False
            CLN__STD.GestErr(ex, Me, strSQL)
        End Try

        Return TestNewDoc
    End Function

    ''' <summary>
    ''' Returns only the INSERT INTO header. Wripn appends the values by position, so adding,
    ''' removing or moving a column here means changing Wripn to match.
    ''' </summary>
    Public Overridable Function Prinot() As String
        Prinot = "Insert into PRINOT ( codditt, pn_datreg,  pn_numreg,  pn_riga,  pn_conto,  pn_causale,  pn_partite,  pn_darave,  pn_importo,  pn_dare,  pn_avere,  pn_datdoc,  pn_alfdoc,  pn_numdoc,  pn_annpar,  pn_alfpar,  pn_numpar,  pn_descr,  pn_Scadenz,  pn_escomp,  pn_controp,  pn_fllg,  pn_flri,  pn_flst,  pn_contocf,  pn_tregiva,  pn_nregiva,  pn_codiva,  pn_aliqiva,  pn_indetr,  pn_numpro,  pn_imponib,  pn_imponibval,  pn_tipacq,  pn_codvalu,  pn_impval,  pn_dareval,  pn_avereval,  pn_codccos,  pn_ultdesc,  pn_cambio,  pn_integr,  pn_dtcomiva,  pn_dtvaluta,  pn_datini,  pn_datfin,  pn_ultagg,  pn_opnome,  pn_spunta,  pn_chiusecb, pn_flrsm2, pn_rivend, pn_alfpro, pn_rigaiva, pn_descauc, pn_csriga)"
    End Function

    ''' <summary>
    ''' The MOVIVA header used by Wripn. Its values are also appended by position.
    ''' </summary>
    Public Overridable Function Moviva() As String
        Moviva = "INSERT INTO MOVIVA  (codditt, mi_datreg,  mi_numreg,  mi_riga,  mi_conto,  mi_datmast,  mi_alfmast,  mi_nummast,  mi_causale,  mi_tregiva,  mi_nregiva,  mi_datreg3,  mi_alfdoc3,  mi_numpro,  mi_datdoc,  mi_alfdoc,  mi_numdoc,  mi_alfpar,  mi_numpar,  mi_escomp,  mi_contocf,  mi_darave,  mi_importo,  mi_codiva,  mi_aliqiva,  mi_indetr,  mi_imponib,  mi_prodef,  mi_dtorael,  mi_controp,  mi_tipacq,  mi_codvalu,  mi_impval,  mi_cambio,  mi_imponibval,  mi_annpar,  mi_integr, mi_dtcomiva, mi_dtcomplaf, mi_ultagg,mi_flrsm2, mi_rivend, mi_alfpro) "
    End Function

    ''' <summary>
    ''' The SCADEN header used by AggScaden. Its VALUES list follows this order, ending with
    ''' sc_integr, sc_numprot, sc_ultagg and sc_opnome.
    ''' </summary>
    Public Overridable Function Scaden() As String
        Scaden = "Insert into Scaden (codditt, sc_conto,  sc_annpar,  sc_alfpar,  sc_numpar,  sc_numrata,  sc_datsca,  sc_causale,  sc_descr,  sc_darave,  sc_importo,  sc_importoda,  sc_datdoc,  sc_alfdoc,  sc_numdoc,  sc_insolu,  sc_codpaga,  sc_tippaga,  sc_codbanc,  sc_sollec,  sc_codvalu,  sc_impval,  sc_impvalda,  sc_codcage,  sc_abi,  sc_cab,  sc_numcc,  sc_controp,  sc_cambio,  sc_impfat,  sc_salcon,  sc_banc1,  sc_banc2,  sc_flsta,  sc_fldis,  sc_flsaldato,  sc_dtdist,  sc_opdist,  sc_dtsaldato,  sc_coddest,  sc_bolli,  sc_speins,  sc_anneff,  sc_numeff,  sc_anndist , sc_numdist, sc_datreg, sc_numreg, sc_integr,  sc_numprot,  sc_ultagg, sc_opnome) "
    End Function

    ''' <summary>
    ''' Writes one PRINOT journal line and, when strTregiva is not blank, the matching MOVIVA line,
    ''' both through dbConn. Returns True on success. Any lookup or insert error ends in False, and
    ''' by then GetCampoTabella may already have rolled back the caller's transaction.
    ''' </summary>
    Public Overridable Function Wripn(ByVal DataReg As Date, ByVal Numreg As Integer, ByVal lRiga As Integer,
                       ByVal lConto As Integer, ByVal strDescr As String, ByVal nCausale As Integer,
                       ByVal dImporto As Decimal, ByVal strDarave As String, ByVal nNregiva As Integer,
                       ByVal strTregiva As String, ByVal nCodIva As Integer, ByVal dImponib As Decimal,
                       ByVal lNumprot As Integer, ByVal dImpVal As Decimal, ByVal dImponibval As Decimal,
                       ByVal lControp As Integer, ByVal AnnPar As Integer, ByVal AlfPar As String, ByVal NumPar As Integer,
                       ByVal strDatDoc As Date, ByVal AlfDoc As String,
                       ByVal NumDoc As Integer, ByVal dbConn As DbConnection) As Boolean

        Dim strSQL As String = ""
        Dim strPartite As String
        Dim strAnscadden As String
        Dim strTipacq As String
        Dim strDescauc As String

        Wripn = True

        Try
            ' These four lookups have no codditt condition, so they read the first matching row
            ' for the account, VAT code and causal whatever its company.
            strPartite = CLN__STD.NTSCStr(GetCampoTabella("ANAGRA", "an_partite", "an_conto=" & lConto, dbConn))
            strAnscadden = CLN__STD.NTSCStr(GetCampoTabella("ANAGRA", "an_scaden", "an_conto=" & lConto, dbConn))

            ' Called with nCodIva 0 on lines that carry no VAT, where the result is whatever the
            ' code-0 row holds, or empty text when there is none.
            strTipacq = CLN__STD.NTSCStr(GetCampoTabella("TABCIVA", "tb_tipacq", "tb_codciva=" & nCodIva, dbConn))

            strDescauc = CLN__STD.NTSCStr(GetCampoTabella("TABCAUC", "tb_descauc", "tb_codcauc=" & nCausale, dbConn))

            ' The company written is oApp.Ditta, not the strDitta that Elabora works with, so the
            ' two must be the same company.
            strSQL = Prinot() & " VALUES (" & CLN__STD.CStrSQL(oApp.Ditta) & "," &
                CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) & "," &
                Numreg & "," &
                lRiga & "," &
                lConto & "," &
                nCausale & "," &
                CLN__STD.CStrSQL(strPartite) & ","

            ' Sign rule: for "D" the amount goes into pn_importo and pn_dare as a positive value,
            ' with pn_avere 0. Any other side stores a negated pn_importo, pn_dare 0 and the
            ' positive amount in pn_avere. For example, 122.00 on "A" gives -122, 0 and 122.
            If strDarave = "D" Then
                strSQL = strSQL & CLN__STD.CStrSQL(strDarave) & "," &
                    CLN__STD.CDblSQL(dImporto) & "," &
                    CLN__STD.CDblSQL(dImporto) & "," &
                    CLN__STD.CDblSQL(0D)
            Else
                strSQL = strSQL & CLN__STD.CStrSQL(strDarave) & "," &
                    CLN__STD.CDblSQL(dImporto * -1) & "," &
                    CLN__STD.CDblSQL(0D) & "," &
                    CLN__STD.CDblSQL(dImporto)
            End If

            ' Document and partita fields follow. pn_Scadenz takes the account's an_scaden,
            ' pn_escomp takes the registration year, and three blank flags close the group.
            strSQL = strSQL &
                "," & CLN__STD.CDataSQL(strDatDoc) &
                "," & CLN__STD.CStrSQL(AlfDoc) &
                "," & NumDoc &
                "," & AnnPar &
                "," & CLN__STD.CStrSQL(AlfPar) &
                "," & NumPar &
                "," & CLN__STD.CStrSQL(strDescr) &
                "," & CLN__STD.CStrSQL(strAnscadden) &
                "," & DataReg.Year &
                "," & lControp &
                ",' ',' ',' ',"

            ' pn_contocf receives the counterpart account only on VAT lines (nCodIva other than
            ' 0). Other lines store 0.
            If nCodIva <> 0 Then
                strSQL = strSQL &
                    lControp & ","
            Else
                strSQL = strSQL & "0,"
            End If

            ' The rate comes from AliquotaIva for the same code, so pn_aliqiva always matches
            ' pn_codiva.
            strSQL = strSQL &
                CLN__STD.CStrSQL(strTregiva) &
                "," & nNregiva &
                "," & nCodIva &
                "," & CLN__STD.CDblSQL(AliquotaIva(nCodIva)) &
                ","

            ' pn_imponib follows the same sign as pn_importo. pn_indetr, pn_imponibval and
            ' pn_codvalu are written as 0, and pn_impval as a converted "0".
            If strDarave = "D" Then
                strSQL = strSQL &
                    "0," & lNumprot &
                    "," & CLN__STD.CDblSQL(dImponib) &
                    ",0," & CLN__STD.CStrSQL(strTipacq) &
                    ",0," & CLN__STD.CDblSQL("0") & ","
            Else
                strSQL = strSQL &
                    "0," & lNumprot &
                    "," & CLN__STD.CDblSQL(dImponib * -1) &
                    ",0," & CLN__STD.CStrSQL(strTipacq) &
                    ",0," & CLN__STD.CDblSQL("0") & ","
            End If

            ' The five date columns from pn_dtcomiva to pn_ultagg all take the registration date.
            ' pn_integr is 'N', the flags are 'N', pn_rigaiva is 0, pn_descauc is the causal
            ' description, and pn_csriga is 1.
            strSQL &= CLN__STD.CDblSQL(0D) & ",0,0,' '," & CLN__STD.CDblSQL(0D) &
                ",'N'," & CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) &
                "," & CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) &
                "," & CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) &
                "," & CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) &
                "," & CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) &
                ",'BRISATRA','N','N','N','N',' ',0," & CLN__STD.CStrSQL(strDescauc) & ",1)"

            ' The returned row count is not checked, so only an exception can stop this insert
            ' from counting as success.
            Execute(strSQL, , dbConn)

            ' Elabora passes a single space on its customer and revenue lines, which trims to
            ' nothing, so only its third line, with register type "A", writes MOVIVA.
            If strTregiva.Trim <> "" Then

                ' mi_datmast and mi_datreg3 take the registration date, mi_nummast repeats the
                ' registration number, and mi_numpro takes the protocol. mi_escomp is the
                ' registration year and mi_contocf the counterpart account.
                strSQL = Moviva() & " VALUES (" & CLN__STD.CStrSQL(oApp.Ditta) & "," &
                        CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) &
                        "," & Numreg &
                        "," & lRiga &
                        "," & lConto &
                        "," & CLN__STD.CDataSQL(CLN__STD.NTSCDate(DataReg)) &
                        ",' '," & Numreg &
                        "," & nCausale &
                        "," & CLN__STD.CStrSQL(strTregiva) &
                        "," & nNregiva &
                        "," & CLN__STD.CDataSQL(DataReg) &
                        ",' '," & lNumprot &
                        "," & CLN__STD.CDataSQL(strDatDoc) &
                        "," & CLN__STD.CStrSQL(AlfDoc) &
                        "," & NumDoc &
                        "," & CLN__STD.CStrSQL(AlfPar) &
                        "," & NumPar &
                        "," & DataReg.Year & "," & lControp & ","

                ' MOVIVA follows the same sign rule as PRINOT: positive for "D" and negative
                ' otherwise. mi_importo takes the amount, mi_imponib the imponibile.
                If strDarave = "D" Then
                    ' After the amount come the VAT code and rate, mi_indetr 0, the signed
                    ' imponibile and 'P' in mi_prodef.
                    strSQL = strSQL &
                        CLN__STD.CStrSQL(strDarave) & "," &
                        CLN__STD.CDblSQL(dImporto) & "," &
                        "" & nCodIva & "," &
                        CLN__STD.CDblSQL(AliquotaIva(nCodIva)) & ","
                    strSQL = strSQL &
                        "0," &
                        CLN__STD.CDblSQL(dImponib) & ",'P','',"
                Else
                    strSQL = strSQL &
                        CLN__STD.CStrSQL(strDarave) & "," &
                        CLN__STD.CDblSQL(dImporto * -1) & "," &
                        "" & nCodIva & "," &
                        CLN__STD.CDblSQL(AliquotaIva(nCodIva)) & ","
                    strSQL = strSQL &
                        "0," &
                        CLN__STD.CDblSQL(dImponib * -1) & ",'P','',"
                End If

                ' Unlike PRINOT, mi_controp is 0 here. The counterpart account is stored only in
                ' mi_contocf.
                strSQL = strSQL & "0," &
                    CLN__STD.CStrSQL(strTipacq) & ",0,0,"
                ' mi_annpar takes the partita year and mi_integr 'N'. mi_dtcomiva and mi_dtcomplaf
                ' take the registration date, and mi_ultagg the current date and time.
                strSQL &= "0,0," &
                    AnnPar & ",'N'," &
                    CLN__STD.CDataSQL(DataReg) &
                    "," & CLN__STD.CDataSQL(DataReg) & "," & CLN__STD.CDataOraSQL(DateTime.Now) & ",'N','N',' ')"

                Execute(strSQL, , dbConn)

            End If

        Catch ex As Exception
            ' If the MOVIVA insert fails, the PRINOT row has already been executed on the
            ' connection. Elabora then rolls back the transaction when it sees False.
            Wripn = False
            CLN__STD.GestErr(ex, Me, strSQL)
        End Try

    End Function

    ''' <summary>
    ''' Writes a single installment (sc_numrata 1) for the whole document amount, and only when the
    ''' account's an_scaden is "S". Otherwise nothing is written and the result is True. Returns
    ''' False on any error.
    ''' </summary>
    Public Overridable Function AggScaden(ByVal lConto As Integer, ByVal strDatreg As String,
    ByVal lNumreg As Integer, ByVal nCausale As Integer, ByVal strDatdoc As String, ByVal lNumdoc As Integer,
    ByVal strAlfdoc As String, ByVal nAnnpar As Integer, ByVal strAlfpar As String, ByVal lNumpar As Integer,
    ByVal strDarave As String, ByVal TotDoc As Decimal, ByVal lNumProt As Integer, ByVal dbConn As DbConnection) As Boolean

        Dim strSQL As String = ""
        Dim strAnscanden As String
        Dim nCodPaga As Integer
        Dim nTipPaga As Integer
        Dim nCodBanc As Integer
        Dim strRifRiba As String
        Dim nAgente As Integer
        Dim nCodAbi As Integer
        Dim nCodCab As Integer
        Dim strBanc1 As String
        Dim strBanc2 As String

        AggScaden = True

        Try
            ' Every account and payment lookup runs before the an_scaden test, so an error in any
            ' of them fails the call even for accounts that need no schedule.
            strAnscanden = CLN__STD.NTSCStr(GetCampoTabella("ANAGRA", "an_scaden", "an_conto=" & lConto, dbConn))
            nCodPaga = CLN__STD.NTSCInt(GetCampoTabella("ANAGRA", "an_codpag", "an_conto=" & lConto, dbConn))
            ' The payment type is looked up from the payment code stored on the account.
            nTipPaga = CLN__STD.NTSCInt(GetCampoTabella("TABPAGA", "tb_tippaga", "tb_codpaga=" & nCodPaga, dbConn))
            nCodBanc = CLN__STD.NTSCInt(GetCampoTabella("ANAGRA", "an_codbanc", "an_conto=" & lConto, dbConn))
            strRifRiba = CLN__STD.NTSCStr(GetCampoTabella("ANAGRA", "an_rifriba", "an_conto=" & lConto, dbConn))
            nAgente = CLN__STD.NTSCInt(GetCampoTabella("ANAGRA", "an_agente", "an_conto=" & lConto, dbConn))
            nCodAbi = CLN__STD.NTSCInt(GetCampoTabella("ANAGRA", "an_abi", "an_conto=" & lConto, dbConn))
            nCodCab = CLN__STD.NTSCInt(GetCampoTabella("ANAGRA", "an_cab", "an_conto=" & lConto, dbConn))
            strBanc1 = CLN__STD.NTSCStr(GetCampoTabella("ANAGRA", "an_banc1", "an_conto=" & lConto, dbConn))
            strBanc2 = CLN__STD.NTSCStr(GetCampoTabella("ANAGRA", "an_banc2", "an_conto=" & lConto, dbConn))

            If strAnscanden = "S" Then

                ' sc_datsca takes the registration date passed in, so the due date equals the
                ' registration date.
                strSQL = Scaden() & " VALUES (" & CLN__STD.CStrSQL(oApp.Ditta) &
                    "," & lConto &
                    "," & nAnnpar &
                    "," & CLN__STD.CStrSQL(strAlfpar) &
                    "," & lNumpar &
                    ",1," & CLN__STD.CDataSQL(strDatreg) & ","

                ' sc_importo follows the sign rule, while sc_importoda always holds the positive
                ' total. For example, TotDoc 500 on "A" gives -500 and 500. Elabora always passes
                ' "A", so its schedules are negative.
                If strDarave = "D" Then
                    strSQL = strSQL &
                        nCausale & ", ' '," & CLN__STD.CStrSQL(strDarave) &
                        "," & CLN__STD.CDblSQL(TotDoc) & "," & CLN__STD.CDblSQL(TotDoc) & "," & CLN__STD.CDataSQL(strDatdoc)
                Else
                    strSQL = strSQL &
                        nCausale & ", ' '," & CLN__STD.CStrSQL(strDarave) &
                        "," & CLN__STD.CDblSQL(TotDoc * -1) & "," & CLN__STD.CDblSQL(TotDoc) & "," & CLN__STD.CDataSQL(strDatdoc)
                End If

                ' sc_numcc takes the account's an_rifriba, and sc_impfat the positive total. The
                ' distribution and settlement dates are NULL, the effect and distribution numbers
                ' are 0, and sc_integr is 'N', which is the value TestNewDoc looks for.
                strSQL = strSQL & "," & CLN__STD.CStrSQL(strAlfdoc) & "," & lNumdoc & ", 'N'," &
                    nCodPaga & "," & nTipPaga & "," & nCodBanc & ", 0,0,0,0," &
                    nAgente & "," & nCodAbi & "," & nCodCab & "," & CLN__STD.CStrSQL(strRifRiba) &
                    ",0,0," & CLN__STD.CDblSQL(TotDoc) & ",' '," & CLN__STD.CStrSQL(strBanc1) &
                    "," & CLN__STD.CStrSQL(strBanc2) & ",'N', 'N','N'," &
                    "NULL,'',NULL,0,0,0,0,0," &
                    "0,0," & CLN__STD.CDataSQL(CLN__STD.NTSCDate(strDatreg)) &
                        "," & lNumreg & ",'N'," & lNumProt & "," & CLN__STD.CDataOraSQL(DateTime.Now) & ",'BRISATRA')"
                Execute(strSQL, , dbConn)

            End If

        Catch ex As Exception
            ' The error is recorded by GestErr and returned as False. Elabora then rolls back and
            ' stops.
            AggScaden = False
            CLN__STD.GestErr(ex, Me, strSQL)
        End Try

    End Function

    ''' <summary>
    ''' Posts each pending invoice (ft_tipo 'F') and self-invoice (ft_tipo 'A') as a three-line
    ''' journal entry plus a schedule, then stamps ft_datreg. It returns True only when every
    ''' document is posted. A failing step rolls back that type's transaction and ends in False.
    ''' </summary>
    Public Overridable Function Elabora(ByVal strDitta As String, ByVal Anno As Integer, ByVal CauAuto As Integer,
                                        ByVal CauFat As Integer,
                                        ByVal Sottoconto As Integer, ByVal Acconto As String,
                                        ByVal bAutofatture As Boolean, ByVal bFatture As Boolean,
                                        ByVal DatReg As Date) As Boolean

        Dim strSQL As String = ""
        Dim Res As Boolean = False
        Dim nRetExec As Integer = 0
        Dim numRec As Integer
        Dim Tipget As Integer
        Dim mNumeroProtocollo As Integer
        Dim mNumeroProtocolloNuma As Integer
        Dim mTipoRegistro As String
        Dim mTipoRegistro2 As String
        Dim mNumeroProtocollo2 As Integer
        Dim mGestDataCIVA As String
        Dim RS As DataTable
        Dim RsSocio As DataTable
        Dim RSTabIVA As DataTable
        Dim rowPrbF As DataRow
        Dim TestoNote As String = ""
        Dim DatiNLin As String
        Dim FatComp As String
        Dim ChiaveIVALiq As String
        Dim TotDarave As Double
        Dim TotAvere As Double
        Dim TotImpoFatt As Double
        Dim ScontoFatt As Double
        Dim TottSocio As Integer
        Dim TottarconC As Integer
        Dim TExclus As Integer
        Dim ChiaveIVAData As Integer
        Dim NumProtoc As Integer
        Dim NumRec2 As Integer
        Dim TContiva As Integer
        Dim TContiva2 As Long
        Dim TteNumreg2 As Integer
        Dim SegnoCliente As String
        Dim SegnoConto As String
        Dim SegnoIva As String

        Try
            ' One connection carries every read and write below, so the checks, lookups and
            ' inserts of a document all see the same transaction.
            Dim dbConn As DbConnection
            dbConn = ApriDB()
            Dim TipoReg As String = ""
            Dim TipoDoc As String = ""

            strSQL = "SELECT * FROM TABHHSOCI WHERE codditt = " & CStrSQL(strDitta)
            RsSocio = OpenRecordset(strSQL, , dbConn)


            strSQL = "SELECT * FROM TABCIVA"
            RSTabIVA = OpenRecordset(strSQL, , dbConn)

            If bFatture Then

                ' A document is pending while ft_datreg still equals the fixed date constant in
                ' this condition. The UPDATE at the end of each document replaces it with DatReg,
                ' so a repeated run skips posted rows. Rows with number 0 are never taken.
                strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CStrSQL(strDitta) &
                         " AND ft_anno=" & Anno & " AND ft_acconto=" & CStrSQL(Acconto) & " AND ft_tipo = 'F' " &
                         "AND ft_numdoc > 0 AND ft_datreg = " & CLN__STD.CDataSQL("31/12/2099")

                RS = OpenRecordset(strSQL, , dbConn)

                ' One transaction spans all invoices and is committed only after the loop, so a
                ' failure on any invoice undoes every invoice posted in this run.
                Res = ApriTrans(dbConn)

                For Each rowPrbF In RS.Rows
                    ' The document date is kept as text. The first Wripn converts it with
                    ' NTSCDate, and the later calls rely on VB's implicit conversion to Date.
                    Dim DatDoc As String = CStr(rowPrbF("ft_datdoc"))
                    Dim AlfDoc = CLN__STD.NTSCStr(rowPrbF("ft_serie"))
                    Dim NumDoc = CLN__STD.NTSCInt(rowPrbF("ft_numdoc"))
                    ' The partita year is the Anno argument, not the document's own year. Series
                    ' and number are copied from the document.
                    Dim AnnoDoc As Integer = Anno
                    Dim AlfPar = CLN__STD.NTSCStr(rowPrbF("ft_serie"))
                    Dim NumPar As Integer = CLN__STD.NTSCInt(rowPrbF("ft_numdoc"))
                    'Test di esistenza scadenze
                    Res = TestNewDoc(strDitta, CLN__STD.NTSCInt(rowPrbF("ft_codana")), AnnoDoc, NumPar, AlfPar, dbConn)

                    ' A single document whose partita already has schedules stops the whole run.
                    ' The transaction is rolled back, the jump skips all remaining invoices and
                    ' self-invoices, and the note is shown as the error that makes it return False.
                    If Not Res Then
                        TestoNote = TestoNote & "Documento " & AlfDoc & NumDoc & " non elaborabile/rielaborabile. " &
                                    "Già presenti scadenze e/o saldi di scadenze sulla relativa partita " & vbCrLf
                        If IsInTrans Then AnnullaTrans()
                        GoTo FineElabora
                    End If

                    numRec = LegAggRegcDitt(strDitta, DatReg.ToShortDateString(), dbConn)
                    NumRec2 = 0

                    NumRec2 = NumRec2 + 1

                    ' The causal is CauFat. TipoReg "L" selects the numbering row, and TipoDoc "A"
                    ' is the register type the causal must have. The customer is posted on Avere,
                    ' and revenue and VAT on Dare.
                    Tipget = CauFat
                    TipoReg = "L"
                    TipoDoc = "A"
                    SegnoCliente = "A"
                    SegnoConto = "D"
                    SegnoIva = "D"

                    ' The TABNUMA value for the series and year becomes the protocol series
                    ' number, with 0 or a missing row raised to 1. For example, value 3 with
                    ' register type "A" builds the key "A 003" below.
                    mNumeroProtocollo = CLN__STD.NTSCInt(GetCampoTabella("TABNUMA", "tb_numval", "codditt = " & CStrSQL(strDitta) & " AND tb_numtipo = '" & TipoReg &
                                                                          "' And tb_numserie = " & CStrSQL(AlfDoc) & " and tb_numcodl=" & AnnoDoc, dbConn))
                    If mNumeroProtocollo = 0 Then mNumeroProtocollo = 1

                    'Reperimento dei conti
                    TContiva = CLN__STD.NTSCInt(GetCampoTabella("TABCAUC", "tb_contiva", "tb_codcauc = " & Tipget, dbConn))

                    ' credito IVA
                    TContiva2 = CLN__STD.NTSCInt(GetCampoTabella("TABCAUC", "tb_contiva2", "tb_codcauc = " & Tipget, dbConn))

                    TteNumreg2 = CLN__STD.NTSCInt(GetCampoTabella("TABCAUC", "tb_numregi2", "tb_codcauc = " & Tipget, dbConn))
                    mTipoRegistro = CLN__STD.NTSCStr(GetCampoTabella("TABCAUC", "tb_tipreg", "tb_codcauc = " & Tipget, dbConn))
                    mTipoRegistro2 = CLN__STD.NTSCStr(GetCampoTabella("TABCAUC", "tb_tipreg2", "tb_codcauc = " & Tipget, dbConn))

                    mGestDataCIVA = CLN__STD.NTSCStr(GetCampoTabella("TABCAUC", "tb_gestdtciva", "tb_codcauc = " & Tipget, dbConn))

                    ' A causal whose register type is not "A" stops the run: the transaction is
                    ' rolled back, the connection closed, and the exception reaches the outer
                    ' Catch, which returns False.
                    If mTipoRegistro <> TipoDoc Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If


                    ' The protocol key combines register type and series number. The number
                    ' AggNuma returns is the one written as NumProtoc on all three lines.
                    mNumeroProtocolloNuma = LegNuma(strDitta, "P",
                                                    mTipoRegistro & " " & Format(mNumeroProtocollo, "000"),
                                                    Year(DatReg), True, dbConn)

                    Dim strSQLNuma As String = ""
                    mNumeroProtocollo2 = AggNuma(strDitta, "P",
                                                    mTipoRegistro & " " & Format(mNumeroProtocollo, "000"),
                                                    Year(DatReg), mNumeroProtocolloNuma, True, False, strSQLNuma, dbConn)

                    TottSocio = CLN__STD.NTSCInt(rowPrbF("ft_codana"))
                    DatiNLin = " "
                    TotDarave = CLN__STD.NTSCDec(rowPrbF("ft_totale"))
                    TotAvere = 0
                    FatComp = SegnoCliente
                    TottarconC = 0
                    TotImpoFatt = 0
                    ScontoFatt = 0
                    NumProtoc = mNumeroProtocollo2
                    TExclus = 0
                    ChiaveIVALiq = " "
                    ChiaveIVAData = 0

                    Res = Wripn(DatReg, numRec, NumRec2, TottSocio, DatiNLin, Tipget, TotDarave, FatComp, TExclus, ChiaveIVALiq, ChiaveIVAData, TotImpoFatt, NumProtoc, TotAvere, ScontoFatt, TottarconC, AnnoDoc, AlfPar, NumPar, CLN__STD.NTSCDate(DatDoc), AlfDoc, NumDoc, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    ' Must come before TotDarave is reassigned, because the schedule amount is the
                    ' document total held in it now.
                    Res = AggScaden(rowPrbF("ft_codana"), DatReg, numRec, Tipget, DatDoc, NumDoc, AlfDoc, AnnoDoc, AlfPar, NumPar, SegnoCliente, TotDarave, NumProtoc, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    NumRec2 = NumRec2 + 1

                    TottSocio = Sottoconto
                    DatiNLin = " "
                    TotDarave = CLN__STD.NTSCDec(rowPrbF("ft_imponibile_totale"))
                    TotAvere = 0
                    FatComp = SegnoConto
                    TottarconC = CLN__STD.NTSCInt(rowPrbF("ft_codana"))
                    TotImpoFatt = 0
                    ScontoFatt = 0
                    NumProtoc = mNumeroProtocollo2
                    TExclus = 0
                    ChiaveIVALiq = " "
                    ChiaveIVAData = 0

                    Res = Wripn(DatReg, numRec, NumRec2, TottSocio, DatiNLin, Tipget, TotDarave, FatComp, TExclus, ChiaveIVALiq, ChiaveIVAData, TotImpoFatt, NumProtoc, TotAvere, ScontoFatt, TottarconC, 0, " ", 0, DatDoc, " ", 0, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    NumRec2 = NumRec2 + 1

                    ' iva 
                    TottSocio = TContiva
                    DatiNLin = " "
                    TotDarave = CLN__STD.NTSCDec(rowPrbF("ft_iva"))
                    TotAvere = 0
                    TotImpoFatt = CLN__STD.NTSCDec(rowPrbF("ft_imponibile_totale"))
                    ScontoFatt = 0
                    FatComp = SegnoIva
                    TottarconC = CLN__STD.NTSCInt(rowPrbF("ft_codana"))
                    NumProtoc = mNumeroProtocollo2
                    TExclus = mNumeroProtocollo
                    ChiaveIVALiq = TipoDoc
                    ChiaveIVAData = CLN__STD.NTSCInt(rowPrbF("ft_codiva"))

                    Res = Wripn(DatReg, numRec, NumRec2, TottSocio, DatiNLin, Tipget, TotDarave, FatComp, TExclus, ChiaveIVALiq, ChiaveIVAData, TotImpoFatt, NumProtoc, TotAvere, ScontoFatt, TottarconC, AnnoDoc, AlfPar, NumPar, DatDoc, AlfDoc, NumDoc, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    ' A return of -1 from Execute counts as a failure and stops the run like any
                    ' other failed step.
                    strSQL = "UPDATE HHTESTATAFATTURE SET ft_datreg = " & CLN__STD.CDataSQL(DatReg) & " "
                    strSQL = strSQL & "WHERE ID =" & CLN__STD.NTSCInt(rowPrbF("ID"))
                    nRetExec = Execute(strSQL, , dbConn)
                    If nRetExec = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                Next

            End If
            ' Commits the invoices before the self-invoices open their own transaction, so a later
            ' failure among self-invoices leaves the committed invoices in place.
            ChiudiTrans()

            If bAutofatture Then

                ' The same pending rule as for invoices, applied to self-invoices.
                strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CStrSQL(strDitta) &
                         " AND ft_anno=" & Anno & " AND ft_acconto=" & CStrSQL(Acconto) & " AND ft_tipo = 'A' " &
                         "AND ft_numdoc > 0 AND ft_datreg = " & CLN__STD.CDataSQL("31/12/2099")

                RS = OpenRecordset(strSQL, , dbConn)

                Res = ApriTrans(dbConn)

                For Each rowPrbF In RS.Rows
                    Dim DatDoc As String = CStr(rowPrbF("ft_datdoc"))
                    Dim AlfDoc = CLN__STD.NTSCStr(rowPrbF("ft_serie"))
                    Dim NumDoc = CLN__STD.NTSCInt(rowPrbF("ft_numdoc"))
                    Dim AnnoDoc As Integer = Anno
                    Dim AlfPar = CLN__STD.NTSCStr(rowPrbF("ft_serie"))
                    Dim NumPar As Integer = CLN__STD.NTSCInt(rowPrbF("ft_numdoc"))
                    'Test di esistenza scadenze
                    Res = TestNewDoc(strDitta, CLN__STD.NTSCInt(rowPrbF("ft_codana")), AnnoDoc, NumPar, AlfPar, dbConn)

                    If Not Res Then
                        TestoNote = TestoNote & "Documento " & AlfDoc & NumDoc & " non elaborabile/rielaborabile. " &
                                    "Già presenti scadenze e/o saldi di scadenze sulla relativa partita " & vbCrLf
                        If IsInTrans Then AnnullaTrans()
                        GoTo FineElabora
                    End If

                    numRec = LegAggRegcDitt(strDitta, DatReg.ToShortDateString(), dbConn)
                    NumRec2 = 0

                    NumRec2 = NumRec2 + 1

                    ' Self-invoices differ from invoices only in the causal, CauAuto. Registers,
                    ' signs, lines and schedule are built the same way, so a change in one loop
                    ' needs the same change in the other.
                    Tipget = CauAuto
                    TipoReg = "L"
                    TipoDoc = "A"
                    SegnoCliente = "A"
                    SegnoConto = "D"
                    SegnoIva = "D"

                    mNumeroProtocollo = CLN__STD.NTSCInt(GetCampoTabella("TABNUMA", "tb_numval", "codditt = " & CStrSQL(strDitta) & " AND tb_numtipo = '" & TipoReg &
                                                                          "' And tb_numserie = " & CStrSQL(AlfDoc) & " and tb_numcodl=" & AnnoDoc, dbConn))
                    If mNumeroProtocollo = 0 Then mNumeroProtocollo = 1

                    'Reperimento dei conti
                    TContiva = CLN__STD.NTSCInt(GetCampoTabella("TABCAUC", "tb_contiva", "tb_codcauc = " & Tipget, dbConn))

                    ' credito IVA
                    TContiva2 = CLN__STD.NTSCInt(GetCampoTabella("TABCAUC", "tb_contiva2", "tb_codcauc = " & Tipget, dbConn))

                    TteNumreg2 = CLN__STD.NTSCInt(GetCampoTabella("TABCAUC", "tb_numregi2", "tb_codcauc = " & Tipget, dbConn))
                    mTipoRegistro = CLN__STD.NTSCStr(GetCampoTabella("TABCAUC", "tb_tipreg", "tb_codcauc = " & Tipget, dbConn))
                    mTipoRegistro2 = CLN__STD.NTSCStr(GetCampoTabella("TABCAUC", "tb_tipreg2", "tb_codcauc = " & Tipget, dbConn))

                    mGestDataCIVA = CLN__STD.NTSCStr(GetCampoTabella("TABCAUC", "tb_gestdtciva", "tb_codcauc = " & Tipget, dbConn))

                    ' The causal for self-invoices must also use register type "A", or the run
                    ' stops here.
                    If mTipoRegistro <> TipoDoc Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If


                    mNumeroProtocolloNuma = LegNuma(strDitta, "P",
                                                    mTipoRegistro & " " & Format(mNumeroProtocollo, "000"),
                                                    Year(DatReg), True, dbConn)

                    Dim strSQLNuma As String = ""
                    mNumeroProtocollo2 = AggNuma(strDitta, "P",
                                                    mTipoRegistro & " " & Format(mNumeroProtocollo, "000"),
                                                    Year(DatReg), mNumeroProtocolloNuma, True, False, strSQLNuma, dbConn)

                    TottSocio = CLN__STD.NTSCInt(rowPrbF("ft_codana"))
                    DatiNLin = " "
                    TotDarave = CLN__STD.NTSCDec(rowPrbF("ft_totale"))
                    TotAvere = 0
                    FatComp = SegnoCliente
                    TottarconC = 0
                    TotImpoFatt = 0
                    ScontoFatt = 0
                    NumProtoc = mNumeroProtocollo2
                    TExclus = 0
                    ChiaveIVALiq = " "
                    ChiaveIVAData = 0

                    Res = Wripn(DatReg, numRec, NumRec2, TottSocio, DatiNLin, Tipget, TotDarave, FatComp, TExclus, ChiaveIVALiq, ChiaveIVAData, TotImpoFatt, NumProtoc, TotAvere, ScontoFatt, TottarconC, AnnoDoc, AlfPar, NumPar, CLN__STD.NTSCDate(DatDoc), AlfDoc, NumDoc, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    Res = AggScaden(rowPrbF("ft_codana"), DatReg, numRec, Tipget, DatDoc, NumDoc, AlfDoc, AnnoDoc, AlfPar, NumPar, SegnoCliente, TotDarave, NumProtoc, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    NumRec2 = NumRec2 + 1

                    TottSocio = Sottoconto
                    DatiNLin = " "
                    TotDarave = CLN__STD.NTSCDec(rowPrbF("ft_imponibile_totale"))
                    TotAvere = 0
                    FatComp = SegnoConto
                    TottarconC = CLN__STD.NTSCInt(rowPrbF("ft_codana"))
                    TotImpoFatt = 0
                    ScontoFatt = 0
                    NumProtoc = mNumeroProtocollo2
                    TExclus = 0
                    ChiaveIVALiq = " "
                    ChiaveIVAData = 0

                    Res = Wripn(DatReg, numRec, NumRec2, TottSocio, DatiNLin, Tipget, TotDarave, FatComp, TExclus, ChiaveIVALiq, ChiaveIVAData, TotImpoFatt, NumProtoc, TotAvere, ScontoFatt, TottarconC, 0, " ", 0, DatDoc, " ", 0, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    NumRec2 = NumRec2 + 1

                    ' iva 
                    TottSocio = TContiva
                    DatiNLin = " "
                    TotDarave = CLN__STD.NTSCDec(rowPrbF("ft_iva"))
                    TotAvere = 0
                    TotImpoFatt = CLN__STD.NTSCDec(rowPrbF("ft_imponibile_totale"))
                    ScontoFatt = 0
                    FatComp = SegnoIva
                    TottarconC = CLN__STD.NTSCInt(rowPrbF("ft_codana"))
                    NumProtoc = mNumeroProtocollo2
                    TExclus = mNumeroProtocollo
                    ChiaveIVALiq = TipoDoc
                    ChiaveIVAData = CLN__STD.NTSCInt(rowPrbF("ft_codiva"))

                    Res = Wripn(DatReg, numRec, NumRec2, TottSocio, DatiNLin, Tipget, TotDarave, FatComp, TExclus, ChiaveIVALiq, ChiaveIVAData, TotImpoFatt, NumProtoc, TotAvere, ScontoFatt, TottarconC, AnnoDoc, AlfPar, NumPar, DatDoc, AlfDoc, NumDoc, dbConn)
                    If Not Res Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                    strSQL = "UPDATE HHTESTATAFATTURE SET ft_datreg = " & CLN__STD.CDataSQL(DatReg) & " "
                    strSQL = strSQL & "WHERE ID =" & CLN__STD.NTSCInt(rowPrbF("ID"))
                    nRetExec = Execute(strSQL, , dbConn)
                    If nRetExec = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                    End If

                Next
                ' Commits the self-invoices posted in this run.
                ChiudiTrans()

            End If



            ' The connection is closed on a normal run before the label. The jump from a refused
            ' partita lands on the label and skips this line.
            dbConn.Close()
FineElabora:
            If TestoNote <> "" Then Throw New NTSException(TestoNote)

            Elabora = True

        Catch ex As Exception
            ' The statement passed on is the last one built, which may be a lookup, an insert or
            ' the UPDATE, depending on which step failed.
            CLN__STD.GestErr(ex, Me, strSQL)
            Elabora = False
        End Try

    End Function

    ''' <summary>
    ''' Returns True when HHPENALITA has at least one row for the company and year with pe_conto
    ''' between the two members, both ends included. An error also returns False, the same result as
    ''' finding no rows.
    ''' </summary>
    Public Overridable Function EsistePenalita(ByVal strDitta As String, ByVal Anno As Integer,
                             ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean

        Dim strSQL As String = ""
        Dim Res As Boolean = False
        Dim dbConn As DbConnection = Nothing

        Try
            strSQL = "SELECT * FROM HHPENALITA WHERE codditt = " & CStrSQL(strDitta) &
                     " AND pe_anno=" & Anno.ToString & " AND pe_conto BETWEEN " & DaSocio.ToString &
                     " AND " & ASocio.ToString
            Dim RsPrb = OpenRecordset(strSQL, , dbConn)

            If RsPrb.Rows.Count > 0 Then
                Res = True
            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQL)
            Res = False
        End Try

        Return Res

    End Function

    ''' <summary>
    ''' Loads the members, the VAT codes and the unposted documents into dsDoc under fixed table
    ''' names. Unlike Elabora, it selects by ft_flcontab 'N' and by a document date equal to DatReg.
    ''' When both flags are set, both queries load into the table named HHTESTATAFATTURE.
    ''' </summary>
    Public Overridable Function ElencoDocumenti(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String,
                                        ByVal bAutofatture As Boolean, ByVal bFatture As Boolean,
                                        ByVal DatReg As Date, ByRef dsDoc As DataSet) As Boolean

        Dim strSQL As String = ""
        Dim Res As Boolean = False
        Dim dbConn As DbConnection = Nothing

        Try
            dbConn = ApriDB()

            strSQL = "SELECT * FROM TABHHSOCI WHERE codditt = " & CStrSQL(strDitta)
            ' Each call names its target table in dsDoc, so the caller reads the results by these
            ' names.
            OpenRecordset(strSQL, , "TABHHSOCI", dsDoc, dbConn)

            strSQL = "SELECT * FROM TABCIVA"
            OpenRecordset(strSQL, , "TABCIVA", dsDoc, dbConn)

            If bFatture Then
                strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CStrSQL(strDitta) &
                         " AND ft_anno=" & Anno & " AND ft_acconto=" & CStrSQL(Acconto) & " AND ft_tipo = 'F' " &
                         "AND ft_numdoc > 0 AND ft_flcontab = 'N' AND ft_datdoc = " & CDataSQL(DatReg)

                OpenRecordset(strSQL, , "HHTESTATAFATTURE", dsDoc, dbConn)
            End If


            If bAutofatture Then
                strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CStrSQL(strDitta) &
                         " AND ft_anno=" & Anno & " AND ft_acconto=" & CStrSQL(Acconto) & " AND ft_tipo = 'A' " &
                         "AND ft_numdoc > 0 AND ft_flcontab = 'N' AND ft_datdoc = " & CDataSQL(DatReg)

                OpenRecordset(strSQL, , "HHTESTATAFATTURE", dsDoc, dbConn)
            End If

            Res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQL)
            Res = False
        End Try

        Return Res

    End Function

    ''' <summary>
    ''' Marks one invoice, by ID, as posted: it stamps ft_datreg and sets ft_flcontab 'S', which
    ''' takes it out of ElencoDocumenti's list. It runs outside any transaction, and -1 from Execute
    ''' becomes False through the Catch.
    ''' </summary>
    Public Overridable Function AggiornaStatoFattura(ByVal strDitta As String, ByVal IdFattura As Integer, ByVal DatReg As Date) As Boolean

        Dim strSQL As String = ""
        Dim Res As Boolean = False
        Dim nRetExec As Integer = 0


        Try
            strSQL = "UPDATE HHTESTATAFATTURE SET ft_datreg = " & CLN__STD.CDataSQL(DatReg) & ", ft_flcontab = 'S' "
            strSQL = strSQL & "WHERE ID =" & IdFattura
            nRetExec = Execute(strSQL, )
            If nRetExec = -1 Then
                Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
            End If

            Res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQL)
            Res = False
        End Try

        Return Res

    End Function

    ''' <summary>
    ''' Writes an XML file for every invoice and self-invoice whose document date equals DatReg,
    ''' then stamps ft_datreg, and also writes files for tickets. There is no posted-or-pending
    ''' filter, so a second run writes the files again. The result is True unless an exception
    ''' escapes, even when a document's XML fails.
    ''' </summary>
    Public Overridable Function ElaboraXML(ByVal strDitta As String, ByVal Anno As Integer, ByVal CauAuto As Integer, ByVal CauFat As Integer,
                                        ByVal Sottoconto As Integer, ByVal Acconto As String,
                                        ByVal bAutofatture As Boolean, ByVal bFatture As Boolean, ByVal bTicket As Boolean,
                                        ByVal DatReg As Date, ByVal CartellaXML As String) As Boolean

        Dim strSQL As String = ""
        Dim Res As Boolean = False
        Dim bTrans As Boolean
        Dim nRetExec As Integer = 0
        Dim RS As DataTable
        Dim RsSocio As DataTable
        Dim RSTabIVA As DataTable
        Dim rowPrbF As DataRow


        Try
            Dim dbConn As DbConnection
            dbConn = ApriDB()


            strSQL = "SELECT * FROM TABHHSOCI WHERE codditt = " & CStrSQL(strDitta)

            If bTicket = False Then
                RsSocio = OpenRecordset(strSQL, , dbConn)
            End If

            strSQL = "SELECT * FROM TABCIVA"
            RSTabIVA = OpenRecordset(strSQL, , dbConn)

            If bFatture Then

                strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CStrSQL(strDitta) &
                         " AND ft_anno=" & Anno & " AND ft_acconto=" & CStrSQL(Acconto) & " AND ft_tipo = 'F' " &
                         "AND ft_numdoc > 0 AND ft_datdoc = " & CDataSQL(DatReg)

                RS = OpenRecordset(strSQL, , dbConn)

                ' The transaction covers only the UPDATEs. A rollback cannot remove XML files
                ' already written to disk.
                bTrans = ApriTrans(dbConn)

                For Each rowPrbF In RS.Rows

                    Res = GeneraFatturaXML(rowPrbF, "F", dbConn, strDitta, CartellaXML, Acconto)

                    If Res Then

                        strSQL = "UPDATE HHTESTATAFATTURE SET ft_datreg = " & CLN__STD.CDataSQL(DatReg) & " "
                        strSQL = strSQL & "WHERE ID =" & CLN__STD.NTSCInt(rowPrbF("ID"))
                        nRetExec = Execute(strSQL, , dbConn)
                        If nRetExec = -1 Then
                            If IsInTrans Then AnnullaTrans()
                            dbConn.Close()
                            Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                        End If

                    Else
                        ' The first failed XML ends this document type: the stamps made so far are
                        ' committed just below, and the self-invoices and tickets still run.
                        Exit For

                    End If

                Next

            End If
            ' Commits the invoice stamps before the self-invoices start.
            If IsInTrans Then ChiudiTrans()

            If bAutofatture Then

                strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CStrSQL(strDitta) &
                         " AND ft_anno=" & Anno & " AND ft_acconto=" & CStrSQL(Acconto) & " AND ft_tipo = 'A' " &
                         "AND ft_numdoc > 0 AND ft_datdoc = " & CDataSQL(DatReg)

                RS = OpenRecordset(strSQL, , dbConn)

                ' Self-invoices repeat the invoice steps, with "A" passed to GeneraFatturaXML.
                bTrans = ApriTrans(dbConn)

                For Each rowPrbF In RS.Rows

                    Res = GeneraFatturaXML(rowPrbF, "A", dbConn, strDitta, CartellaXML, Acconto)

                    If Res Then

                        strSQL = "UPDATE HHTESTATAFATTURE SET ft_datreg = " & CLN__STD.CDataSQL(DatReg) & " "
                        strSQL = strSQL & "WHERE ID =" & CLN__STD.NTSCInt(rowPrbF("ID"))
                        nRetExec = Execute(strSQL, , dbConn)
                        If nRetExec = -1 Then
                            If IsInTrans Then AnnullaTrans()
                            dbConn.Close()
                            Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
                        End If
                    Else
                        Exit For

                    End If

                Next

            End If
            If IsInTrans Then ChiudiTrans()

            If bTicket Then

                ' Tickets are testmag rows with tm_tipork 'L' and series 'T' for the year and
                ' date. They are only written as XML and are never stamped.
                strSQL = "SELECT * FROM testmag WHERE codditt = " & CStrSQL(strDitta) &
                         " AND tm_tipork = 'L' AND tm_anno=" & Anno & " AND tm_serie = 'T' " &
                         "AND tm_numdoc > 0 AND tm_datdoc = " & CDataSQL(DatReg)

                RS = OpenRecordset(strSQL, , dbConn)

                bTrans = ApriTrans(dbConn)

                For Each rowPrbF In RS.Rows

                    ' The ticket result is not checked, so one failed file neither stops the loop
                    ' nor changes the return value.
                    Res = GeneraFatturaXML(rowPrbF, "T", dbConn, strDitta, CartellaXML, Acconto)

                Next

            End If
            If IsInTrans Then ChiudiTrans()

            dbConn.Close()

            ' Set after all three types, so a document that failed and ended its loop early still
            ' leaves True here.
            Res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQL)
            Res = False
        End Try

        Return Res

    End Function

    ''' <summary>
    ''' Fills a Fattura from one document row and writes it as XML. Tickets ("T") read tm_* columns
    ''' and everything else reads ft_* columns. Returns ScriviXML's result, or False on any error,
    ''' including a missing FE_Parametri row for the company or a missing anagra row for the member.
    ''' </summary>
    Public Function GeneraFatturaXML(rw As DataRow, TipoDoc As String, dbConn As DbConnection, strDitta As String, CartellaXML As String, Acconto As String) As Boolean
        Dim bRes As Boolean = False
        Dim strSQL As String = ""
        Dim rsParam As New DataTable
        Dim rsSocio As New DataTable

        Try
            ' The company's electronic-invoice parameters are read from row 0. With no row, the
            ' first Rows(0) access below throws and the Catch returns False.
            strSQL = String.Format("SELECT * FROM BusinessFile.dbo.FE_Parametri WHERE DittaImprontaInf = {0}", CStrSQL(strDitta))
            rsParam = OpenRecordset(strSQL, , dbConn)


            If TipoDoc = "T" Then
                strSQL = String.Format("SELECT * FROM anagra WHERE codditt = {0} AND an_conto = {1}", CStrSQL(strDitta), CLN__STD.NTSCInt(rw("tm_conto")))

            Else
                ' The member account is tm_conto for tickets and ft_codana for invoices and
                ' self-invoices.
                strSQL = String.Format("SELECT * FROM anagra WHERE codditt = {0} AND an_conto = {1}", CStrSQL(strDitta), CLN__STD.NTSCInt(rw("ft_codana")))

            End If

            rsSocio = OpenRecordset(strSQL, , dbConn)

            ' popola l'oggetto Fattura
            Dim fatt As New Fattura

            ' Every kind of document, tickets included, is sent as TD01.
            fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.TipoDocumento = TipoDocumentoEnum.TD01
            Dim nnn As String = ""
            Dim nnn2 As String = ""
            ' Tickets build their Numero from the partita: tm_numpar, then "/" and tm_alfpar when
            ' it is not blank, then tm_annpar less 2000, then the account. For example, partita 45
            ' without series for account 1201 gives "45/<year less 2000>/1201".
            If TipoDoc = "T" Then
                fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.DataFattura = CLN__STD.NTSCDate(rw("tm_datdoc"))
                nnn = CLN__STD.NTSCInt(rw("tm_numdoc")).ToString
                If CLN__STD.NTSCStr(rw("tm_serie")).Trim > "" Then nnn &= "/" & CLN__STD.NTSCStr(rw("tm_serie"))
                nnn2 = CLN__STD.NTSCInt(rw("tm_numpar")).ToString
                If TipoDoc = "T" Then
                    If CLN__STD.NTSCStr(rw("tm_alfpar")).Trim > "" Then nnn2 &= "/" & CLN__STD.NTSCStr(rw("tm_alfpar"))
                    nnn2 &= "/" & (rw("tm_annpar") - 2000)
                    nnn2 &= "/" & rw("tm_conto")
                Else
                    nnn2 = nnn
                End If

            Else
                fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.DataFattura = CLN__STD.NTSCDate(rw("ft_datdoc"))
                ' Invoices use the document number, with "/series" added when the series is not
                ' blank, both as Numero and in the transmission number.
                nnn = CLN__STD.NTSCInt(rw("ft_numdoc")).ToString
                If CLN__STD.NTSCStr(rw("ft_serie")).Trim > "" Then nnn &= "/" & CLN__STD.NTSCStr(rw("ft_serie"))
                nnn2 = nnn
            End If

            fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.Numero = nnn2
            ' The transmission number is the type letter, the document year less 2000, and the
            ' number. For example, invoice 12 of series B dated in a year whose value less 2000 is
            ' 24 gives "F2412/B".
            fatt.DatiTrasmissioneFT.ProgressivoInvio = TipoDoc & (fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.DataFattura.Year - 2000).ToString & nnn

            ' The transmitter code and the destination code come from the company parameters. The
            ' PEC address is left empty.
            fatt.DatiTrasmissioneFT.IdTrasmittente.IdCodice = CLN__STD.NTSCStr(rsParam.Rows(0)("Tramisttente_IdCodice"))
            fatt.DatiTrasmissioneFT.CodiceDestinatario = CLN__STD.NTSCStr(rsParam.Rows(0)("Passive_CodDest"))
            fatt.DatiTrasmissioneFT.PECDestinatario = ""

            ' On a self-invoice the company parameters fill the seller. On invoices and tickets
            ' the member's anagra row does, with RegimeFiscale RF01, house number "0" and no
            ' IdPaese set.
            If TipoDoc = "A" Then
                fatt.CedentePrestatoreFT.DatiAnagrafici.IdFiscaleIVA.IdPaese = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_IdPaese"))
                fatt.CedentePrestatoreFT.DatiAnagrafici.IdFiscaleIVA.IdCodice = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_IdCodice"))
                fatt.CedentePrestatoreFT.DatiAnagrafici.CodiceFiscale = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_CodiceFiscale"))
                fatt.CedentePrestatoreFT.DatiAnagrafici.Denominazione = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Denominazione"))

                fatt.CedentePrestatoreFT.Sede.Indirizzo = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Indirizzo"))
                fatt.CedentePrestatoreFT.Sede.NumeroCivico = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_NumeroCivico"))
                fatt.CedentePrestatoreFT.Sede.CAP = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Cap"))
                fatt.CedentePrestatoreFT.Sede.Comune = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Comune"))
                fatt.CedentePrestatoreFT.Sede.Provincia = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Provincia"))
                fatt.CedentePrestatoreFT.Sede.Nazione = "IT"

            Else
                fatt.CedentePrestatoreFT.DatiAnagrafici.IdFiscaleIVA.IdCodice = CLN__STD.NTSCStr(rsSocio.Rows(0)("an_pariva"))
                fatt.CedentePrestatoreFT.DatiAnagrafici.CodiceFiscale = CLN__STD.NTSCStr(rsSocio.Rows(0)("an_codfis"))
                fatt.CedentePrestatoreFT.DatiAnagrafici.Denominazione = CLN__STD.NTSCStr(rsSocio.Rows(0)("an_descr1"))
                fatt.CedentePrestatoreFT.DatiAnagrafici.RegimeFiscale = RegimeFiscaleEnum.RF01

                fatt.CedentePrestatoreFT.Sede.Indirizzo = CLN__STD.NTSCStr(rsSocio.Rows(0)("an_indir"))
                fatt.CedentePrestatoreFT.Sede.NumeroCivico = "0"
                fatt.CedentePrestatoreFT.Sede.CAP = CLN__STD.NTSCStr(rsSocio.Rows(0)("an_cap"))
                fatt.CedentePrestatoreFT.Sede.Comune = CLN__STD.NTSCStr(rsSocio.Rows(0)("an_citta"))
                fatt.CedentePrestatoreFT.Sede.Provincia = CLN__STD.NTSCStr(rsSocio.Rows(0)("an_prov"))
                fatt.CedentePrestatoreFT.Sede.Nazione = "IT"
            End If

            ' The company parameters always fill the buyer side, so a self-invoice carries the
            ' company on both sides.
            fatt.CessionarioCommittenteFT.DatiAnagrafici.IdFiscaleIVA.IdPaese = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_IdPaese"))
            fatt.CessionarioCommittenteFT.DatiAnagrafici.IdFiscaleIVA.IdCodice = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_IdCodice"))
            fatt.CessionarioCommittenteFT.DatiAnagrafici.CodiceFiscale = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_CodiceFiscale"))
            fatt.CessionarioCommittenteFT.DatiAnagrafici.Denominazione = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Denominazione"))

            fatt.CessionarioCommittenteFT.Sede.Indirizzo = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Indirizzo"))
            fatt.CessionarioCommittenteFT.Sede.NumeroCivico = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_NumeroCivico"))
            fatt.CessionarioCommittenteFT.Sede.CAP = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Cap"))
            fatt.CessionarioCommittenteFT.Sede.Comune = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Comune"))
            fatt.CessionarioCommittenteFT.Sede.Provincia = CLN__STD.NTSCStr(rsParam.Rows(0)("Cedente_Provincia"))
            fatt.CessionarioCommittenteFT.Sede.Nazione = "IT"

            ' SoggettoEmittente "CC" is set on invoices and tickets and left unset on
            ' self-invoices.
            If TipoDoc <> "A" Then
                fatt.SoggettoEmittente = "CC"
            End If
            ' dettaglio
            Dim strDescrLinea As String = "TICKET"
            If TipoDoc <> "T" Then
                strDescrLinea = "Acconto: " & Acconto
            End If

            ' Tickets always use a 10 rate with tm_imponib_1 and tm_imposta_1. Payment entry 0 is
            ' read directly, so the new Fattura must already hold a payment block, or the access
            ' throws into the Catch.
            If TipoDoc = "T" Then
                fatt.DatiBeniServiziFT.DettaglioLineeFT.Add(New BusinessFile.FatturaElettronica_1._1.DettaglioFattura With {
                                                   .NumeroLinea = 1,
                                                   .Descrizione = strDescrLinea,
                                                   .Quantita = 1,
                                                   .PrezzoUnitario = CLN__STD.NTSCDec(rw("tm_imponib_1")),
                                                   .AliquotaIVA = CLN__STD.NTSCDec(10)})

                ' riepilogo
                fatt.DatiBeniServiziFT.DatiRiepilogoFT.Add(New BusinessFile.FatturaElettronica_1._1.DatiRiepilogo With {
                                                      .AliquotaIVA = CLN__STD.NTSCDec(10),
                                                      .ImponibileImporto = CLN__STD.NTSCDec(rw("tm_imponib_1")),
                                                      .Imposta = CLN__STD.NTSCDec(rw("tm_imposta_1")),
                                                      .EsigibilitaIVA = "I"})

                fatt.DatiPagamentoFT(0).CondizioniPagamento = "TP02"
                fatt.DatiPagamentoFT(0).DettaglioPagamento(0).ModalitaPagamento = ModalitaPagamentoEnum.MP04

                fatt.DatiPagamentoFT(0).DettaglioPagamento(0).ImportoPagamento = CLN__STD.NTSCDec(rw("tm_totdoc"))

                fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.ImportoTotaleDocumento = CLN__STD.NTSCDec(rw("tm_totdoc"))

            Else
                ' Invoices use ft_imponibile, not the ft_imponibile_totale that Elabora posts,
                ' together with ft_aliquota, ft_iva and ft_totale, so one line and one summary
                ' describe the whole document.
                fatt.DatiBeniServiziFT.DettaglioLineeFT.Add(New BusinessFile.FatturaElettronica_1._1.DettaglioFattura With {
                                                         .NumeroLinea = 1,
                                                         .Descrizione = strDescrLinea,
                                                         .Quantita = 1,
                                                         .PrezzoUnitario = CLN__STD.NTSCDec(rw("ft_imponibile")),
                                                         .AliquotaIVA = CLN__STD.NTSCDec(rw("ft_aliquota"))})

                ' riepilogo
                fatt.DatiBeniServiziFT.DatiRiepilogoFT.Add(New BusinessFile.FatturaElettronica_1._1.DatiRiepilogo With {
                                                      .AliquotaIVA = CLN__STD.NTSCDec(rw("ft_aliquota")),
                                                      .ImponibileImporto = CLN__STD.NTSCDec(rw("ft_imponibile")),
                                                      .Imposta = CLN__STD.NTSCDec(rw("ft_iva")),
                                                      .EsigibilitaIVA = "I"})

                fatt.DatiPagamentoFT(0).CondizioniPagamento = "TP02"
                fatt.DatiPagamentoFT(0).DettaglioPagamento(0).ModalitaPagamento = ModalitaPagamentoEnum.MP04

                fatt.DatiPagamentoFT(0).DettaglioPagamento(0).ImportoPagamento = CLN__STD.NTSCDec(rw("ft_totale"))

                fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.ImportoTotaleDocumento = CLN__STD.NTSCDec(rw("ft_totale"))

            End If

            ' dizionario causali
            If TipoDoc = "A" Then
                fatt.DatiGeneraliFT.DatiGeneraliDocumentoFT.Causale.Add(
                    String.Format("Uve conferite alla cooperativa dal socio: {0} P.IVA: {1} Indirizzo: {2} {3} {4} {5}",
                    CLN__STD.NTSCStr(rsSocio.Rows(0)("an_descr1")),
                    CLN__STD.NTSCStr(rsSocio.Rows(0)("an_pariva")),
                    CLN__STD.NTSCStr(rsSocio.Rows(0)("an_indir")),
                    CLN__STD.NTSCStr(rsSocio.Rows(0)("an_cap")),
                    CLN__STD.NTSCStr(rsSocio.Rows(0)("an_citta")),
                    CLN__STD.NTSCStr(rsSocio.Rows(0)("an_prov"))))
            End If


            If TipoDoc = "T" Then
                ' File name: transmitter country and code, "_", the type letter, and the number
                ' padded to four digits. Number 7 ends in "_F0007.xml", and a number of five or
                ' more digits is kept whole. The same document always maps to the same name.
                Dim NomeFile As String = System.IO.Path.Combine(CartellaXML, String.Format("{0}{1}_{2}{3}.xml", fatt.DatiTrasmissioneFT.IdTrasmittente.IdPaese, fatt.DatiTrasmissioneFT.IdTrasmittente.IdCodice, "T", CLN__STD.NTSCInt(rw("tm_numdoc")).ToString.PadLeft(4, "0"c)))
                bRes = fatt.ScriviXML(NomeFile)
            Else
                Dim NomeFile As String = System.IO.Path.Combine(CartellaXML, String.Format("{0}{1}_{2}{3}.xml", fatt.DatiTrasmissioneFT.IdTrasmittente.IdPaese, fatt.DatiTrasmissioneFT.IdTrasmittente.IdCodice, TipoDoc, CLN__STD.NTSCInt(rw("ft_numdoc")).ToString.PadLeft(4, "0"c)))
                bRes = fatt.ScriviXML(NomeFile)
            End If

        Catch ex As Exception
            ' A missing parameter or member row and a failed write all end here as False, which
            ' makes ElaboraXML stop that type.
            CLN__STD.GestErr(ex, Me, strSQL)
            bRes = False
        End Try

        Return bRes

    End Function

    ''' <summary>
    ''' Registers an XML file in BusinessFile.[dbo].[P_Fatture Elettroniche] for an invoice row,
    ''' giving it the next IdCampo for the company. Only ft_* fields, the file path and the company
    ''' come from the inputs. The other columns are constants or server timestamps.
    ''' </summary>
    Private Function ScriviFatturaBF(rw As DataRow, dbConn As DbConnection, strDitta As String, tipoDoc As String, FileXML As String) As Boolean
        Dim bRes As Boolean = False
        Dim strSQL As String = ""
        Dim nRetExec As Integer = 0

        Try

            ' Declaring, computing and inserting in one batch lets the server derive IdCampo just
            ' before the insert. ISNULL makes 1 the first id for a company with no rows, and a
            ' maximum of 41 gives 42.
            strSQL = "DECLARE @IdCampo int"
            strSQL &= String.Format(" SELECT @IdCampo = ISNULL(MAX(IdCampo), 0) + 1 FROM BusinessFile.[dbo].[P_Fatture Elettroniche] WHERE CodiceDitta = {0}", CStrSQL(strDitta))

            strSQL &= " INSERT INTO BusinessFile.[dbo].[P_Fatture Elettroniche]"
            strSQL &= " ([E!Anno]"
            strSQL &= " ,[E!Serie documento]"
            strSQL &= " ,[E!Numero documento]"
            strSQL &= " ,[E!Data documento]"
            strSQL &= " ,[Clienti!Conto_0]"
            strSQL &= " ,[Clienti!Descrizione 1_0]"
            strSQL &= " ,[Clienti!Cod. Fiscale_0]"
            strSQL &= " ,[Clienti!Partita IVA_0]"
            strSQL &= " ,[Clienti!Città_0]"
            strSQL &= " ,[Clienti!Provincia_0]"
            strSQL &= " ,[E!Registro IVA]"
            strSQL &= " ,[E!Numero protocollo IVA]"
            strSQL &= " ,[E!Serie protocollo IVA]"
            strSQL &= " ,[E!Data registrazione]"
            strSQL &= " ,[E!Numero registrazione]"
            strSQL &= " ,[E!Tipo doc. business]"
            strSQL &= " ,[PathFile]"
            strSQL &= " ,[ModalitaVisualizzazione]"
            strSQL &= " ,[ID oggetto doceasy]"
            strSQL &= " ,[ID stato doceasy]"
            strSQL &= " ,[FirmaDigitale]"
            strSQL &= " ,[OperatoreCreatore]"
            strSQL &= " ,[ID email]"
            strSQL &= " ,[UtenteFileEstratto]"
            strSQL &= " ,[DataCreazione]"
            strSQL &= " ,[OperatoreUltimaModifica]"
            strSQL &= " ,[DataFileEstratto]"
            strSQL &= " ,[PathFileEstratto]"
            strSQL &= " ,[DataUltimaModifica]"
            strSQL &= " ,[BarcodeNTSP]"
            strSQL &= " ,[Storicizzato]"
            strSQL &= " ,[Storicizzabile]"
            strSQL &= " ,[NomeFileOriginale]"
            strSQL &= " ,[IdCampo]"
            strSQL &= " ,[Codice backup]"
            strSQL &= " ,[Tipo Protocollo]"
            strSQL &= " ,[CodiceDitta]"
            strSQL &= " ,[Ultima Revisione]"
            strSQL &= " ,[Serie Protocollo]"
            strSQL &= " ,[Numero Protocollo]"
            strSQL &= " ,[Numero Revisione]"
            strSQL &= " ,[Padre Revisione]"
            strSQL &= " ,[Data scadenza certificato]"
            strSQL &= " ,[Documento Criptato]"
            strSQL &= " ,[Numero pagine])"
            strSQL &= " VALUES"
            ' The values follow the column list by position, so adding a column means adding its
            ' value at the same place.
            strSQL &= String.Format(" ({0}", CLN__STD.NTSCInt(rw("ft_anno")))
            strSQL &= String.Format(" ,{0}", CStrSQL(CLN__STD.NTSCStr(rw("ft_serie"))))
            strSQL &= String.Format(" ,{0}", CLN__STD.NTSCInt(rw("ft_numdoc")))
            strSQL &= String.Format(" ,{0}", CDataSQL(CLN__STD.NTSCDate(rw("ft_datdoc"))))
            strSQL &= String.Format(" ,{0}", CLN__STD.NTSCInt(rw("ft_codana")))
            strSQL &= " ,' '"
            strSQL &= " ,' '"
            strSQL &= " ,' '"
            strSQL &= " ,' '"
            strSQL &= " ,' '"
            strSQL &= " ,0"
            strSQL &= " ,0"
            strSQL &= " ,' '"
            strSQL &= String.Format(" ,{0}", CDataSQL("01/01/1900"))
            strSQL &= " ,0"
            strSQL &= " ,'A'"
            ' PathFile keeps the full path, and NomeFileOriginale further down keeps only the file
            ' name taken from it with Path.GetFileName.
            strSQL &= String.Format(" ,{0}", CStrSQL(FileXML))
            strSQL &= " ,3"
            strSQL &= " ,' '"
            strSQL &= " ,' '"
            strSQL &= " ,'N'"
            strSQL &= " ,'ADMIN'"
            strSQL &= " ,' '"
            strSQL &= " ,' '"
            ' GETDATE uses the database server's clock for DataCreazione and DataUltimaModifica.
            strSQL &= " ,GETDATE()"
            strSQL &= " ,'ADMIN'"
            strSQL &= String.Format(" ,{0}", CDataSQL("01/01/1900"))
            strSQL &= " ,' '"
            strSQL &= " ,GETDATE()"
            strSQL &= " ,' '"
            strSQL &= " ,'N'"
            strSQL &= " ,'S'"
            strSQL &= String.Format(" ,{0}", CStrSQL(System.IO.Path.GetFileName(FileXML)))
            strSQL &= " ,8"
            strSQL &= " ,' '"
            strSQL &= " ,' '"
            strSQL &= String.Format(" ,{0}", CStrSQL(strDitta))
            strSQL &= " ,'S'"
            strSQL &= " ,' '"
            strSQL &= " ,0"
            strSQL &= " ,0"
            strSQL &= " ,0"
            strSQL &= String.Format(" ,{0}", CDataSQL("31/12/2099"))
            strSQL &= " ,'N'"
            strSQL &= " ,0)"

            nRetExec = Execute(strSQL, , dbConn)

            ' A return of -1 rolls back the caller's transaction, if one is open, before throwing
            ' into the local Catch.
            If nRetExec = -1 Then
                If IsInTrans Then AnnullaTrans()
                Throw New NTSException(oApp.Tr(Me, 1277912213085947621, "Si è verificato un errore in fase di inserimento fattura: Elaborazione interrotta."))
            End If


        Catch ex As Exception
            ' The error is recorded by GestErr and turned into False. Nothing is rethrown to the
            ' caller.
            CLN__STD.GestErr(ex, Me, strSQL)
            bRes = False
        End Try

        Return bRes

    End Function

End Class
