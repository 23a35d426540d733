Imports System.Text
Imports SytaVan.CLN__STD

''' <summary>
''' Builds and runs the SQL behind the telematic wine-register procedure. It covers three areas.
''' First, it groups articles by a composite key and assigns shared ids (RaggruppaArticoli). Second,
''' it reads and flags warehouse movements through a family of ComponiQuery builders that are
''' concatenated as SELECT, WHERE, filters and ORDER BY. Third, it fills and post-processes the
''' TTHHREGISTRI print table keyed by codditt and instid. Most database methods catch exceptions and
''' pass them to CLN__STD.GestErr together with the SQL text last built.
''' </summary>
Public Class CLD15TELE
    Inherits CLD__BASE

    ''' <summary>
    ''' Raised by InserisciSegnalazione whenever a message is added with Asterisco True; nothing in
    ''' this class clears it again, so it stays set for the life of the instance once any flagged
    ''' message was recorded.
    ''' </summary>
    Private Segnalazione As Boolean = False

    ''' <summary>
    ''' Short form that always passes Asterisco = True, so every message added this way also raises
    ''' the Segnalazione flag.
    ''' </summary>
    Public Overridable Sub InserisciSegnalazione(Messaggio As String, ByRef esiti As List(Of String))

        InserisciSegnalazione(Messaggio, True, esiti)

    End Sub


    Public Overridable Sub InserisciSegnalazione(Messaggio As String, Asterisco As Boolean, ByRef esiti As List(Of String))

        ' The message is appended to the list the caller passed in, so RaggruppaArticoli's
        ' messages end up in its own freshly created esiti list.
        esiti.Add(Messaggio)

        ' Only flagged messages raise Segnalazione; passing False records the text without marking
        ' the run as having warnings.
        If Asterisco Then
            Segnalazione = True
        End If

    End Sub
    ''' <summary>
    ''' Computes a composite key for each article with a category from its own hh fields plus its
    ''' countries, varieties, oenological practices and traditional mentions. Articles sharing the
    ''' same key are grouped, and articles without an id take the id of their group. The key is then
    ''' written back to every article. Warnings (changed key, failed validation) go into esiti.
    ''' </summary>
    Public Overridable Sub RaggruppaArticoli(ditta As String, NomeLog As String, ByRef esiti As List(Of String))
        Dim sql As String = ""
        Dim dict As New Dictionary(Of String, List(Of String))

        Dim rwA As DataRow
        Dim rwM As DataRow
        Dim rwV As DataRow
        Dim rwP As DataRow
        Dim dttA As New DataTable
        Dim dttM As New DataTable
        Dim dttV As New DataTable
        Dim dttP As New DataTable
        Dim dttMt As New DataTable
        Try

            ' esiti is ByRef, so the caller's variable is replaced by this new list and only
            ' messages from this run are returned.
            esiti = New List(Of String)

            ' Blanks the stored key for every article of the company that has no movement flagged
            ' 'S'. Only articles already transmitted keep their old key, so only they can trigger
            ' the "key changed" warning further down.
            sql = "UPDATE artico " &
                      "SET ar_hhchiavetelematico = ' ' " &
                      "FROM artico " &
                      "WHERE codditt=" & CStrSQL(ditta) & " AND ar_codart NOT IN (" &
                                "SELECT mm_codart FROM movmag " &
                                "WHERE codditt=" & CStrSQL(ditta) & " AND mm_hhfltelematico='S')"

            Execute(sql)


            ' In DESC order, articles that already have a non-blank id come first, and blank or
            ' NULL ids come last (SQL Server sorts NULL lowest). A group is therefore usually
            ' opened by an article that already carries an id.
            sql = "SELECT * " &
                  "FROM artico " &
                  "WHERE codditt=" & CStrSQL(ditta) & " AND RTRIM(ISNULL(ar_hhcodcategoria, ' ')) <> '' " &
                  "ORDER BY ar_hhidtelematico DESC"
            dttA = OpenRecordset(sql)

            If dttA.Rows.Count > 0 Then
                For Each rwA In dttA.Rows
                    ' The key is 22 trimmed article fields, each followed by "|". For example,
                    ' category "01" with every other field empty gives "01|" followed by 21 more
                    ' "|" before the list sections are appended.
                    Dim cHH As String = NTSCStr(rwA.Item("ar_hhcodcategoria")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhattocert")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodclassificazione")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodDOPIGP")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodebacchus")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhprovenienza")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhorigineuve")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodzonaviticola")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhaltrevarieta")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodsottozona")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodvigna")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodcolore")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodbiologico")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhannata")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhpercannata")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhmassavolumica")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodstatofisico")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhdatacertDOP")).Trim & "|"
                    ' Only the DOP certificate number is upper-cased, so values differing only in
                    ' letter case produce the same key and fall into the same group.
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhnumcertDOP")).Trim.ToUpper() & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhcodpartita")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhtrattamento")).Trim & "|"
                    cHH = cHH & NTSCStr(rwA.Item("ar_hhmetodope")).Trim & "|"

                    sql = String.Format("SELECT * FROM tabhhpapr WHERE codditt = {0} AND pp_codart = {1}", CStrSQL(ditta), CStrSQL(rwA.Item("ar_codart")))
                    dttP = OpenRecordset(sql)
                    ' Each country code is followed by ";", and the section is closed by "|"
                    ' below. An article with no countries contributes just "|".
                    For Each rwP In dttP.Rows
                        cHH = cHH & NTSCStr(rwP.Item("pp_codhhpp")).Trim & ";"
                    Next

                    cHH = cHH & "|"

                    sql = String.Format("SELECT * FROM tabhhvari WHERE codditt = {0} AND vr_codart = {1}", CStrSQL(ditta), CStrSQL(rwA.Item("ar_codart")))
                    dttV = OpenRecordset(sql)
                    ' Each variety adds its code, "@", its percentage text and ";". Two varieties
                    ' therefore become "code1@pct1;code2@pct2;" before the closing "|".
                    For Each rwV In dttV.Rows
                        cHH = cHH & NTSCStr(rwV.Item("vr_codhhvr")).Trim & "@"
                        cHH = cHH & NTSCStr(rwV.Item("vr_percentuale")).Trim & ";"
                    Next

                    cHH = cHH & "|"

                    sql = String.Format("SELECT * FROM tabhhpren WHERE codditt = {0} AND pe_codart = {1}", CStrSQL(ditta), CStrSQL(rwA.Item("ar_codart")))
                    dttM = OpenRecordset(sql)
                    ' Oenological practice codes from TABHHPREN become the third list section,
                    ' each terminated by ";".
                    For Each rwP In dttM.Rows
                        cHH = cHH & NTSCStr(rwP.Item("pe_codhhpe")).Trim & ";"
                    Next

                    cHH = cHH & "|"

                    sql = String.Format("SELECT * FROM tabhhmetr WHERE codditt = {0} AND mt_codart = {1}", CStrSQL(ditta), CStrSQL(rwA.Item("ar_codart")))
                    dttMt = OpenRecordset(sql)
                    ' Traditional mention codes from TABHHMETR form the last section. After the
                    ' final "|" the key is complete.
                    For Each rwM In dttMt.Rows
                        cHH = cHH & NTSCStr(rwM.Item("mt_codhhmt")).Trim & ";"
                    Next

                    cHH = cHH & "|"

                    ' A stored key is non-blank only for articles whose movements were already
                    ' flagged 'S' (the others were blanked above). The comparison is against the
                    ' untrimmed stored value, and a mismatch only adds a warning; grouping
                    ' continues with the new key.
                    If NTSCStr(rwA.Item("ar_hhchiavetelematico")).Trim <> "" Then
                        If cHH <> NTSCStr(rwA.Item("ar_hhchiavetelematico")) Then
                            InserisciSegnalazione("Attenzione: sull'articolo " & NTSCStr(rwA.Item("ar_codart")) & " " & NTSCStr(rwA.Item("ar_descr")) & " è stata variata la chiave telematica", esiti)
                        End If
                    End If

                    ' First article seen with this key opens a new group. If it has no id yet, its
                    ' own article code becomes its id, so every group has at least one member with
                    ' an id.
                    If Not dict.ContainsKey(cHH) Then
                        dict.Add(cHH, New List(Of String))
                        'Caso di un articolo aggiunto e che non ha una chiave telmatica
                        If NTSCStr(rwA.Item("ar_hhidtelematico")).Trim = "" Then
                            Dim idTel As String = NTSCStr(rwA.Item("ar_codart")).Trim
                            sql = String.Format("UPDATE artico " &
                                                "SET ar_hhidtelematico = {0} " &
                                                "FROM artico " &
                                                "WHERE codditt={1} AND ar_codart = {2}", CStrSQL(idTel), CStrSQL(ditta), CStrSQL(rwA.Item("ar_codart")))

                            Execute(sql)
                        End If
                    Else
                        ' The key already exists, so the article joins an existing group. If it
                        ' has no id, it copies one from an article already in the group.
                        If NTSCStr(rwA.Item("ar_hhidtelematico")).Trim = "" Then
                            Dim stringaCodArt As String = ""
                            ' Builds a comma list of the group's article codes, e.g. codes A and B
                            ' become the two CStrSQL values joined by ", ". The trailing ", " is
                            ' then cut off. The current article is not in the list yet because it
                            ' is added only after this block.
                            For Each codART As String In dict(cHH)
                                stringaCodArt &= CStrSQL(codART) & ", "
                            Next
                            If stringaCodArt.Length > 2 Then stringaCodArt = stringaCodArt.Substring(0, stringaCodArt.Length - 2)

                            If stringaCodArt.Trim() > "" Then
                                sql = "DECLARE @IdTelematico varchar(30); "
                                ' The variable assignment reads ar_hhidtelematico from the group's
                                ' rows; ids set earlier in this same loop are already committed
                                ' and visible. The second statement then copies that value onto
                                ' the current article in the same batch.
                                sql &= String.Format("SELECT @IdTelematico = ar_hhidtelematico FROM artico WHERE codditt={1} AND ar_codart IN ({0}); ", stringaCodArt, CStrSQL(ditta))
                                sql &= String.Format("UPDATE artico SET ar_hhidtelematico = @IdTelematico " &
                                                     "FROM artico WHERE codditt={0} AND ar_codart = {1}",
                                                     CStrSQL(ditta), CStrSQL(rwA.Item("ar_codart")))
                                Execute(sql)
                            Else
                                InserisciSegnalazione("Attenzione: sull'articolo " & NTSCStr(rwA.Item("ar_codart")) & "  non è stato possibile inserire l'id telematico.", esiti)
                            End If
                        End If
                    End If
                    ' Adding here, after the id handling, keeps the current article out of the
                    ' list it was just compared with, and lets later articles with the same key
                    ' find it.
                    dict(cHH).Add(NTSCStr(rwA.Item("ar_codart")))

                    Dim message As String = ""
                    ' Warns only when the stored procedure ran without error and returned a
                    ' non-empty message. A failed call is logged by ValidazioneArticolo itself and
                    ' produces no warning here.
                    If ValidazioneArticolo(ditta, NTSCStr(rwA.Item("ar_codart")), message) Then
                        If message.Trim() > "" Then
                            InserisciSegnalazione("Attenzione: articolo " & NTSCStr(rwA.Item("ar_codart")) & "  ERRATO: " & message, esiti)
                        End If
                    End If

                Next

                'ORA AGGIORNO IL CAMPO CHIAVE
                For Each el As KeyValuePair(Of String, List(Of String)) In dict
                    ' Every article of every group gets the key computed in this run, so the next
                    ' run compares against these values at the "key changed" check.
                    For Each codArt As String In dict(el.Key)
                        sql = "UPDATE artico " &
                               "SET ar_hhchiavetelematico=" & CStrSQL(el.Key) & " " &
                               "WHERE codditt=" & CStrSQL(ditta) & " " &
                               "AND ar_codart=" & CStrSQL(codArt)
                        Execute(sql)
                    Next
                Next
            End If

        Catch ex As Exception
            ' Statements run one by one without a transaction opened here, so updates executed
            ' before an error remain in place when the error is logged.
            CLN__STD.GestErr(ex, Me, sql)
        End Try


    End Sub

    ''' <summary>
    ''' Sets ar_xcheck10 to 'S'. ComponiQueryWhereControllo selects only articles with 'N', so a
    ''' marked article no longer appears in ControllaArticoli results.
    ''' </summary>
    Public Overridable Sub MarcaArticolo(strDitta As String, strCodart As String)
        Dim strSQLerr As String = ""

        Try
            strSQLerr = String.Format("UPDATE artico SET ar_xcheck10='S' " &
                                      "WHERE codditt = {0} AND ar_codart= {1}", CStrSQL(strDitta), CStrSQL(strCodart))
            Execute(strSQLerr)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

    End Sub

    Public Overridable Function ValidazioneArticolo(strDitta As String, strCodart As String, ByRef Ref1 As String) As Boolean
        Dim isValid As Boolean = False
        Dim strSQLerr As String = ""
        Dim ris As Integer = 0

        Dim SP As System.Data.Common.DbProviderFactory = Nothing
        Dim cmd As System.Data.Common.DbCommand = Nothing
        Try

            SP = GetFactory(CLE__APP.DBTIPO.BASEDATI)
            cmd = SP.CreateCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "spValidazioneArticoloTel"

            cmd.Parameters.Add(CreateParam(SP, "@codditt", DbType.AnsiStringFixedLength, 12, strDitta))
            cmd.Parameters.Add(CreateParam(SP, "@codart", DbType.AnsiStringFixedLength, 50, strCodart))
            Dim param As System.Data.Common.DbParameter = CreateParam(SP, "@risultato", DbType.AnsiString, 8000, "")
            param.Direction = ParameterDirection.InputOutput
            cmd.Parameters.Add(param)
            ris = ExecuteSP(cmd)
            ' Read after execution so the procedure's output value, not the initial empty string,
            ' is returned to the caller.
            Ref1 = NTSCStr(param.Value)

            isValid = True
        Catch ex As Exception
            isValid = False
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return isValid

    End Function

    ''' <summary>
    ''' Reads the company's tax code and VAT number from tabanaz. The ByRef outputs are written only
    ''' when exactly one row matches; with zero or several rows the caller's values are left as they
    ''' were.
    ''' </summary>
    Public Overridable Sub LeggeAnagraficaDitta(strDitta As String, ByRef aziendaPiva As String, ByRef aziendaCodFisc As String)
        Dim strSQL As String = ""
        Dim cTmpDS As DataTable

        Try
            strSQL = String.Format("SELECT tb_azcodf, tb_azpiva FROM tabanaz WHERE codditt = {0}", CStrSQL(strDitta))

            cTmpDS = OpenRecordset(strSQL)

            If cTmpDS.Rows.Count = 1 Then
                aziendaPiva = NTSCStr(cTmpDS.Rows(0).Item("tb_azpiva"))
                aziendaCodFisc = NTSCStr(cTmpDS.Rows(0).Item("tb_azcodf"))
            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQL)
        End Try

    End Sub

    ''' <summary>
    ''' Removes every TTHHREGISTRI row of the company regardless of instid, emptying the print table
    ''' before a new computation fills it.
    ''' </summary>
    Public Overridable Sub CancellaTabellaStampa(strDitta As String)
        Dim strSQLerr As String = ""

        Try
            strSQLerr = String.Format("DELETE tthhregistri WHERE codditt = {0}", CStrSQL(strDitta))
            Execute(strSQLerr)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

    End Sub

    ''' <summary>
    ''' Returns movements in the period whose article has no category and has not been marked by
    ''' MarcaArticolo. If the query fails, the empty DataTable created here is returned instead.
    ''' </summary>
    Public Overridable Function ControllaArticoli(strDitta As String, Magazzino As Integer, Tipobf As Integer, _
                             datini As String, datfin As String, FamigliaConfezioni As String) As DataTable
        Dim strSQLerr As String = ""
        Dim cTmpDT As New DataTable

        Try
            strSQLerr = ComponiQueryControllo(strDitta, Magazzino, Tipobf, datini, datfin, FamigliaConfezioni)
            cTmpDT = OpenRecordset(strSQLerr)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return cTmpDT

    End Function

    ''' <summary>
    ''' Loads into the "MOVMAG" table of dsOper the movements still to be sent. These are the direct
    ''' rows, plus, when families are given, component rows one and two levels down in movdis.
    ''' FamigliaConfezioni is inserted verbatim inside IN (...), so it must already be a formatted
    ''' SQL list.
    ''' </summary>
    Public Overridable Function LeggiMovimenti(strDitta As String, magazzino As Integer, tipobf As Integer, datini As String, datfin As String, famigliaConfezioni As String, ByRef dsOper As DataSet) As Boolean
        Dim res As Boolean = False
        Dim sql As New StringBuilder(8000)

        Try

            sql.AppendLine(ComponiQueryMovimenti(strDitta, magazzino, tipobf, datini, datfin))

            If Not String.IsNullOrWhiteSpace(famigliaConfezioni) Then
                ' UNION (not UNION ALL) drops identical rows. The encoded mm_riga values keep
                ' component rows of the same document line distinct from each other.
                sql.AppendLine("UNION")
                sql.AppendLine(ComponiQueryMovimentiConfLivello1(strDitta, magazzino, tipobf, datini, datfin, famigliaConfezioni))

                sql.AppendLine("UNION")
                sql.AppendLine(ComponiQueryMovimentiConfLivello2(strDitta, magazzino, tipobf, datini, datfin, famigliaConfezioni))

            End If

            ' The parts are built without ORDER BY, so a single ordering appended once at the end
            ' sorts the whole union.
            sql.AppendLine(ComponiQueryOrder())

            dsOper = OpenRecordset(sql.ToString, CLE__APP.DBTIPO.BASEDATI, "MOVMAG")
            res = True

        Catch ex As Exception
            res = False
            CLN__STD.GestErr(ex, Me, sql.ToString)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Undoes AggiornaMovDefinitivo for the period: every movement flagged 'S' that matches the
    ''' filters is set back to 'N', one row at a time by its document key. After that,
    ''' LeggiMovimenti picks the rows up again.
    ''' </summary>
    Public Overridable Sub SbloccaMovimenti(Magazzino As Integer, Tipobf As Integer, datini As String, datfin As String, strDitta As String, FamigliaConfezioni As String)
        Dim strSQLerr As String = ""
        Dim cTmpDT As New DataTable

        Try


            strSQLerr = ComponiQuerySbloccaMovimenti(strDitta, Magazzino, Tipobf, datini, datfin, FamigliaConfezioni)
            cTmpDT = OpenRecordset(strSQLerr)

            If cTmpDT.Rows.Count > 0 Then
                For Each rw As DataRow In cTmpDT.Rows

                    ' The key values come from the ComponiQuerySelect(0) columns, so tm_tipork,
                    ' tm_anno, tm_serie, tm_numdoc and mm_riga are the ones exposed by that
                    ' select.
                    strSQLerr = "UPDATE movmag " &
                                "SET mm_hhfltelematico='N' " &
                                "WHERE movmag.codditt=" & CStrSQL(strDitta) & " AND  mm_tipork=" & CStrSQL(rw!tm_tipork) & " AND " & _
                                "mm_anno=" & NTSCInt(rw!tm_anno) & " AND mm_serie=" & CStrSQL(rw!tm_serie) & " AND mm_numdoc=" & NTSCInt(rw!tm_numdoc) & " and mm_riga=" & NTSCInt(rw!mm_riga)
                    Execute(strSQLerr)

                Next

            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

    End Sub

    ''' <summary>
    ''' Ensures a TABHHIT row exists for the id, creating it with tb_idinterno equal to the id
    ''' itself and the given description. It then returns that row in the same batch.
    ''' AggiungeProdotti joins through this table, so an id missing here keeps its articles out of
    ''' the register.
    ''' </summary>
    Public Overridable Function LeggiTabhhit(strDitta As String, idTelematico As String, DescrizioneProdotto As String) As DataTable
        Dim SQL As String = ""
        Dim cTmpDT As New DataTable

        Try

            SQL = String.Format("IF NOT EXISTS(SELECT tb_codhhit FROM TABHHIT WHERE codditt = {0} AND tb_codhhit = {1}) " &
                                "INSERT INTO TABHHIT " &
                                "(codditt, tb_codhhit, tb_deshhit, tb_idinterno) VALUES ({2}, {3}, {4}, {5});",
                                CLN__STD.CStrSQL(strDitta), CLN__STD.CStrSQL(idTelematico),
                                CLN__STD.CStrSQL(strDitta), CStrSQL(idTelematico), CLN__STD.CStrSQL(DescrizioneProdotto), CLN__STD.CStrSQL(idTelematico))
            SQL &= String.Format(" SELECT * FROM TABHHIT WHERE codditt = {0} AND tb_codhhit = {1}", CStrSQL(strDitta), CStrSQL(idTelematico))

            cTmpDT = OpenRecordset(SQL)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, SQL)
        End Try

        Return cTmpDT

    End Function

    ''' <summary>
    ''' Adds the article's practice codes to prod.PraticheEnologiche. When the article has none and
    ''' its category is in the listed set, the single code "00" is added. Other categories get an
    ''' empty list.
    ''' </summary>
    Public Overridable Sub ProdottoPraticheEnologiche(strDitta As String, Codart As String, ByRef prod As cAnagraficaProdotto)
        Dim SQL As String = ""
        Dim cTmpDT As DataTable
        Dim rw As DataRow

        Try
            SQL = "SELECT * FROM TABHHPREN WHERE codditt=" & CStrSQL(strDitta) & " AND pe_codart=" & CStrSQL(Codart)
            cTmpDT = OpenRecordset(SQL)

            If cTmpDT.Rows.Count > 0 Then
                For Each rw In cTmpDT.Rows
                    prod.PraticheEnologiche.Add(NTSCStr(rw!pe_codhhpe))
                Next rw
            Else
                'LOGICA PER AGGIUNTA DI UNA PRATICA SE NON PRESENTE
                Select Case prod.Category
                    Case "01", "02", "03", "04", "07", "08", "09", "12", "13", "14", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"
                        prod.PraticheEnologiche.Add("00")
                End Select
            End If
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, SQL)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the article's traditional mention codes to prod.Menzioni. Unlike practices and
    ''' countries, no default is added when there are none.
    ''' </summary>
    Public Overridable Sub ProdottoMenzioniTradizionali(strDitta As String, Codart As String, ByRef prod As cAnagraficaProdotto)
        Dim SQL As String = ""
        Dim cTmpDT As DataTable
        Dim rw As DataRow

        Try
            SQL = "SELECT * FROM TABHHMETR WHERE codditt=" & CStrSQL(strDitta) & " AND mt_codart=" & CStrSQL(Codart)
            cTmpDT = OpenRecordset(SQL)

            If cTmpDT.Rows.Count > 0 Then
                For Each rw In cTmpDT.Rows
                    prod.Menzioni.Add(NTSCStr(rw!mt_codhhmt))
                Next rw
            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, SQL)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one cVarieta per TABHHVARI row, with the code as a string and the percentage
    ''' converted to Decimal. Nothing is added when the article has no varieties.
    ''' </summary>
    Public Overridable Sub ProdottoVarieta(strDitta As String, Codart As String, ByRef prod As cAnagraficaProdotto)
        Dim SQL As String = ""
        Dim cTmpDT As DataTable
        Dim rw As DataRow
        Dim cVar As cVarieta

        Try
            SQL = "SELECT * FROM TABHHVARI WHERE codditt=" & CStrSQL(strDitta) & " AND vr_codart=" & CStrSQL(Codart)
            cTmpDT = OpenRecordset(SQL)

            If cTmpDT.Rows.Count > 0 Then
                For Each rw In cTmpDT.Rows
                    cVar = New cVarieta
                    cVar.Codice = CLN__STD.NTSCStr(rw.Item("vr_codhhvr"))
                    cVar.Percentuale = CLN__STD.NTSCDec(rw.Item("vr_percentuale"))
                    prod.Varieta.Add(cVar)
                Next rw
            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, SQL)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the article's country codes to prod.PaesiProvenienza. When none are stored, the fixed
    ''' code "380" is added, so the list is never left empty after a successful query.
    ''' </summary>
    Public Overridable Sub ProdottoPaesiProvenienza(strDitta As String, Codart As String, ByRef prod As cAnagraficaProdotto)
        Dim SQL As String = ""
        Dim cTmpDT As DataTable
        Dim rw As DataRow

        Try
            SQL = "SELECT * FROM TABHHPAPR WHERE codditt=" & CStrSQL(strDitta) & " AND pp_codart=" & CStrSQL(Codart)
            cTmpDT = OpenRecordset(SQL)

            If cTmpDT.Rows.Count > 0 Then
                For Each rw In cTmpDT.Rows
                    prod.PaesiProvenienza.Add(NTSCStr(rw!pp_codhhpp))
                Next rw
            Else
                prod.PaesiProvenienza.Add("380")
            End If
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, SQL)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the shared SELECT ... FROM with its joins but no WHERE. Livello 0 reads the moved
    ''' article itself. Livello 1 explodes it through movdis into components. Livello 2 explodes
    ''' those components again. Callers must append a WHERE clause before ComponiQueryFiltri, whose
    ''' text starts with " AND".
    ''' </summary>
    Public Overridable Function ComponiQuerySelect(Livello As Integer) As String
        Dim sql As New StringBuilder(3000)

        ' Documents of type 'U' are reported as 'T'. For type 'C', tm_conto is forced to 0.
        sql.AppendLine("SELECT tm_hhcommittente, tm_hhcontocommit, tb_destpbf, tm_codhhod, tm_note, CASE WHEN tm_tipork='U' THEN 'T' ELSE tm_tipork END AS tm_tipork, tm_anno,")
        sql.AppendLine(" CASE WHEN tm_tipork = 'C' THEN 0 ELSE tm_conto END AS tm_conto, tm_datdoc, tm_numdoc, tm_tipobf, tb_hhcodope, tm_numpar, tm_datpar, tm_alfpar, tm_serie, mm_lotto, ")

        If Livello = 1 Then
            sql.AppendLine(" CASE WHEN tm_tipork='U' THEN mm_prriga * (-1) ELSE mm_riga * 100 + md_riga END AS mm_riga, ")
            sql.AppendLine(" md_codfigli AS mm_codart, ")
            sql.AppendLine(" md_ump AS mm_ump, ")
            sql.AppendLine(" artico.ar_descr AS mm_descr, ")
            ' The component quantity is the parent quantity times the bill ratio, e.g. 10 parents
            ' × 6 per parent = 60.
            sql.AppendLine(" mm_quant * md_quantump AS mm_quant, ")
        ElseIf Livello = 2 Then
            sql.AppendLine(" CASE WHEN tm_tipork='U' THEN mm_prriga * (-1) ELSE mm_riga * 10000 + movdis.md_riga * 100 + movdis2.md_riga END AS mm_riga, ")
            sql.AppendLine(" movdis2.md_codfigli AS mm_codart, ")
            sql.AppendLine(" movdis2.md_ump AS mm_ump, ")
            sql.AppendLine(" artico.ar_descr AS mm_descr, ")
            ' Both ratios multiply, e.g. 10 × 6 × 0.75 = 45 units of the second-level component.
            sql.AppendLine(" mm_quant * movdis.md_quantump * movdis2.md_quantump AS mm_quant, ")
        Else
            sql.AppendLine(" CASE WHEN tm_tipork='U' THEN mm_prriga * (-1) ELSE mm_riga END AS mm_riga, mm_codart, mm_ump, mm_descr, mm_quant,")
        End If

        sql.AppendLine(" tb_esist, km_causale As mm_causale, mm_lotto, mm_note, mm_hhvasca, mm_hhfltelematico, mm_hhrifrigatpbf, [mm_hhelencovasi], [mm_hhalcolpot], [mm_hhalcoleff], [mm_hhalcoltot], [mm_hhmassavol], ")
        ' artico.* refers to the article actually reported: the moved article at level 0, the
        ' component at levels 1 and 2. NumeroArc and NumeroGiustificativo fall back to '' when the
        ' value is missing.
        sql.AppendLine(" artico.*, ISNULL(testhhdaa.tm_hhnumeroarc, '') AS NumeroArc, ISNULL(testmag.tm_hhnumerogiustificativo, '') AS NumeroGiustificativo, tabhhop.tb_ordine ")
        sql.AppendLine(" FROM movmag")
        sql.AppendLine(" INNER JOIN keymag ON movmag.mm_numdoc = keymag.km_numdoc AND movmag.mm_anno = keymag.km_anno AND movmag.mm_serie = keymag.km_serie AND movmag.mm_tipork = keymag.km_tipork AND movmag.mm_riga = keymag.km_riga AND movmag.codditt = keymag.codditt")
        sql.AppendLine(" INNER JOIN tabcaum ON keymag.km_causale = tabcaum.tb_codcaum")

        If Livello = 1 Then
            ' A component is used only when the movement date km_aammgg falls inside its validity
            ' range md_dtinval..md_dtfival.
            sql.AppendLine(" INNER JOIN movdis ON keymag.codditt = movdis.codditt AND keymag.km_codart = movdis.md_coddb AND keymag.km_aammgg BETWEEN movdis.md_dtinval AND movdis.md_dtfival")
            ' articocf is the moved (parent) article; the WHERE for levels 1 and 2 tests its
            ' family, while artico is the component.
            sql.AppendLine(" INNER JOIN artico articocf ON movmag.codditt = articocf.codditt And movmag.mm_codart = articocf.ar_codart")
            sql.AppendLine(" INNER JOIN artico ON movdis.codditt = artico.codditt And movdis.md_codfigli = artico.ar_codart")
        ElseIf Livello = 2 Then
            sql.AppendLine(" INNER JOIN movdis ON keymag.codditt = movdis.codditt AND keymag.km_codart = movdis.md_coddb AND keymag.km_aammgg BETWEEN movdis.md_dtinval AND movdis.md_dtfival")
            ' The second movdis alias explodes each first-level component, with the same
            ' date-validity test against the movement date.
            sql.AppendLine(" INNER JOIN movdis movdis2 ON movdis2.codditt = movdis.codditt AND movdis2.md_coddb = movdis.md_codfigli AND keymag.km_aammgg BETWEEN movdis2.md_dtinval AND movdis2.md_dtfival")
            sql.AppendLine(" INNER JOIN artico articocf ON movmag.codditt = articocf.codditt And movmag.mm_codart = articocf.ar_codart")
            sql.AppendLine(" INNER JOIN artico articocf2 ON movdis.codditt = articocf2.codditt AND movdis.md_codfigli = articocf2.ar_codart")
            sql.AppendLine(" INNER JOIN artico ON movdis2.codditt = artico.codditt AND movdis2.md_codfigli = artico.ar_codart")
        Else
            sql.AppendLine(" INNER JOIN artico ON movmag.codditt = artico.codditt AND movmag.mm_codart = artico.ar_codart")
        End If

        sql.AppendLine(" INNER JOIN testmag ON movmag.codditt = testmag.codditt AND movmag.mm_tipork = testmag.tm_tipork AND movmag.mm_anno = testmag.tm_anno AND movmag.mm_serie = testmag.tm_serie AND movmag.mm_numdoc = testmag.tm_numdoc")
        sql.AppendLine(" INNER JOIN tabtpbf ON testmag.tm_tipobf = tabtpbf.tb_codtpbf AND testmag.codditt = tabtpbf.codditt")
        sql.AppendLine(" INNER JOIN tabhhop ON tabhhop.tb_codhhop = tabtpbf.tb_hhcodope")
        ' LEFT JOIN keeps movements that have no testhhdaa row; for those NumeroArc becomes ''.
        sql.AppendLine(" LEFT JOIN testhhdaa ON movmag.mm_numdoc = testhhdaa.tm_hhnumdoc AND movmag.mm_anno = testhhdaa.tm_hhanno AND movmag.mm_serie = testhhdaa.tm_hhserie AND movmag.mm_tipork = testhhdaa.tm_hhtipork AND movmag.codditt = testhhdaa.codditt")


        Return sql.ToString()

    End Function

    ''' <summary>
    ''' The parameter is ignored. The clause selects movements of articles that are not yet marked
    ''' and have a blank category, i.e. the articles that still need a category.
    ''' </summary>
    Public Overridable Function ComponiQueryWhereControllo(FamigliaConfezioni As String) As String

        Return " WHERE ar_xcheck10 = 'N' AND RTRIM(ISNULL(ar_hhcodcategoria, '')) = ''"

    End Function

    Public Overridable Function ComponiQueryWhereMovimenti(Livello As Integer, FamigliaConfezioni As String) As String
        ' Common rules: non-zero quantity, not yet sent ('N') and an operation code set on the
        ' document type.
        Dim sql As String = " WHERE mm_quant <> 0 AND mm_hhfltelematico = 'N' AND tb_hhcodope <> ' '"

        If Livello = 1 Then
            ' At level 1 the parent must belong to one of the families and the component must have
            ' a category.
            sql &= String.Format(" AND RTRIM(ISNULL(articocf.ar_famprod, '')) IN ({0}) AND RTRIM(ISNULL(artico.ar_hhcodcategoria, '')) > ''", FamigliaConfezioni)
        ElseIf Livello = 2 Then
            ' At level 2 both the parent and the intermediate component must be in the families,
            ' and the final component must have a category.
            sql &= String.Format(" AND RTRIM(ISNULL(articocf.ar_famprod, '')) IN ({0}) AND RTRIM(ISNULL(articocf2.ar_famprod, '')) IN ({1}) AND RTRIM(ISNULL(artico.ar_hhcodcategoria, '')) > ''", FamigliaConfezioni, FamigliaConfezioni)
        Else
            sql &= " AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > ''"
        End If

        Return sql

    End Function

    ''' <summary>
    ''' Selects rows already flagged 'S'. With families given, it also includes articles in those
    ''' families even when they lack a category, covering parent articles whose components were
    ''' sent.
    ''' </summary>
    Public Overridable Function ComponiQueryWhereSbloccaMovimenti(FamigliaConfezioni As String) As String
        Dim sql As String = " WHERE mm_quant <> 0 AND mm_hhfltelematico = 'S' AND tb_hhcodope <> ' '"

        If String.IsNullOrWhiteSpace(FamigliaConfezioni) Then
            sql &= " AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > ''"
        Else
            sql &= String.Format(" AND (RTRIM(ISNULL(ar_hhcodcategoria, '')) > '' OR RTRIM(ISNULL(ar_famprod, '')) IN ({0}))", FamigliaConfezioni)
        End If

        Return sql

    End Function

    ''' <summary>
    ''' A value of 0 for Tipobf or Magazzino means "no filter". For example, Magazzino 2 with Tipobf
    ''' 0 adds the company, km_magaz = 2 and the tm_datdoc range, but no tm_tipobf test.
    ''' </summary>
    Public Overridable Function ComponiQueryFiltri(strDitta As String, Magazzino As Integer, Tipobf As Integer, _
                                              datini As String, datfin As String) As String
        Dim sql As String = String.Format(" AND movmag.codditt={0}", CStrSQL(strDitta))

        If Tipobf = 0 Then
            If Magazzino = 0 Then
                sql &= String.Format(" AND tm_datdoc BETWEEN {0} AND {1}", CDataSQL(datini), CDataSQL(datfin))
            Else
                sql &= String.Format(" AND km_magaz = {0} AND tm_datdoc BETWEEN {1} AND {2}", Magazzino, CDataSQL(datini), CDataSQL(datfin))
            End If
        Else
            If Magazzino = 0 Then
                sql &= String.Format(" AND tm_datdoc BETWEEN {0} AND {1} AND tm_tipobf = {2}", CDataSQL(datini), CDataSQL(datfin), Tipobf)
            Else
                sql &= String.Format(" AND km_magaz = {0} AND tm_datdoc BETWEEN {1} AND {2} AND tm_tipobf = {3}", Magazzino, CDataSQL(datini), CDataSQL(datfin), Tipobf)
            End If
        End If

        Return sql

    End Function

    ''' <summary>
    ''' Within a day, rows are ordered by the operation's tb_ordine from tabhhop before document
    ''' type, series, number and line.
    ''' </summary>
    Public Overridable Function ComponiQueryOrder() As String

        Return " ORDER BY tm_datdoc, tabhhop.tb_ordine, tm_tipork, tm_serie, tm_numdoc, mm_riga"

    End Function

    ''' <summary>
    ''' Full query for ControllaArticoli: select at level 0, missing-category clause, period filters
    ''' and ordering.
    ''' </summary>
    Public Overridable Function ComponiQueryControllo(strDitta As String, Magazzino As Integer, Tipobf As Integer, _
                                              datini As String, datfin As String, FamigliaConfezioni As String) As String
        Dim sql As New StringBuilder(5000)

        sql.AppendLine(ComponiQuerySelect(0))
        sql.AppendLine(ComponiQueryWhereControllo(FamigliaConfezioni))
        sql.AppendLine(ComponiQueryFiltri(strDitta, Magazzino, Tipobf, datini, datfin))
        sql.AppendLine(ComponiQueryOrder())

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Level 0 movements without ORDER BY, so LeggiMovimenti can append UNION parts before its
    ''' single ordering.
    ''' </summary>
    Public Overridable Function ComponiQueryMovimenti(strDitta As String, Magazzino As Integer, Tipobf As Integer, _
                                              datini As String, datfin As String) As String
        Dim sql As New StringBuilder(5000)

        sql.AppendLine(ComponiQuerySelect(0))
        sql.AppendLine(ComponiQueryWhereMovimenti(0, ""))
        sql.AppendLine(ComponiQueryFiltri(strDitta, Magazzino, Tipobf, datini, datfin))

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Level 1 component part of the union; it shares the same filters, so every part covers the
    ''' same period, warehouse and document type.
    ''' </summary>
    Public Overridable Function ComponiQueryMovimentiConfLivello1(strDitta As String, Magazzino As Integer, Tipobf As Integer, _
                                              datini As String, datfin As String, FamigliaConfezioni As String) As String
        Dim sql As New StringBuilder(5000)

        sql.AppendLine(ComponiQuerySelect(1))
        sql.AppendLine(ComponiQueryWhereMovimenti(1, FamigliaConfezioni))
        sql.AppendLine(ComponiQueryFiltri(strDitta, Magazzino, Tipobf, datini, datfin))

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Level 2 component part of the union, built the same way as level 1.
    ''' </summary>
    Public Overridable Function ComponiQueryMovimentiConfLivello2(strDitta As String, Magazzino As Integer, Tipobf As Integer, _
                                              datini As String, datfin As String, FamigliaConfezioni As String) As String
        Dim sql As New StringBuilder(5000)

        sql.AppendLine(ComponiQuerySelect(2))
        sql.AppendLine(ComponiQueryWhereMovimenti(2, FamigliaConfezioni))
        sql.AppendLine(ComponiQueryFiltri(strDitta, Magazzino, Tipobf, datini, datfin))

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Query for SbloccaMovimenti: rows already flagged 'S' in the period, ordered like the other
    ''' readers.
    ''' </summary>
    Public Overridable Function ComponiQuerySbloccaMovimenti(strDitta As String, Magazzino As Integer, Tipobf As Integer, _
                                               datini As String, datfin As String, FamigliaConfezioni As String) As String
        Dim sql As New StringBuilder(5000)

        sql.AppendLine(ComponiQuerySelect(0))
        sql.AppendLine(ComponiQueryWhereSbloccaMovimenti(FamigliaConfezioni))
        sql.AppendLine(ComponiQueryFiltri(strDitta, Magazzino, Tipobf, datini, datfin))
        sql.AppendLine(ComponiQueryOrder())

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Runs a free SELECT of one expression and returns the first row's value as text. It returns
    ''' "0" when no row matches or the value is NULL, and "" when the query fails.
    ''' </summary>
    Public Overridable Function GetCampoTabella(NomeTabella As String, NomeCampo As String, ClausolaWhere As String) As String
        Dim strSQLerr As String = ""
        Dim cTmpDT As DataTable
        Dim strValCampo As String = "0"

        Try
            strSQLerr = "SELECT " & NomeCampo & " AS ValoreCampo FROM " & NomeTabella & " WHERE " & ClausolaWhere

            cTmpDT = OpenRecordset(strSQLerr)
            If cTmpDT.Rows.Count > 0 Then
                If Not IsDBNull(cTmpDT.Rows(0).Item("ValoreCampo")) Then
                    strValCampo = cTmpDT.Rows(0).Item("ValoreCampo").ToString()
                End If
            End If
            cTmpDT.Clear()

        Catch ex As Exception
            strValCampo = ""
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return strValCampo

    End Function

    ''' <summary>
    ''' Returns the first row's value as a Date. It returns 1/1/1900 when no row matches, the value
    ''' is NULL or the query fails; CalcolaSaldiPrecedenti treats that year as "no date".
    ''' </summary>
    Public Overridable Function GetCampoTabellaData(NomeTabella As String, NomeCampo As String, ClausolaWhere As String) As Date
        Dim strSQLerr As String = ""
        Dim cTmpDT As DataTable
        Dim dtVal As Date = New DateTime(1900, 1, 1)

        Try
            strSQLerr = "SELECT " & NomeCampo & " AS ValoreCampo FROM " & NomeTabella & " WHERE " & ClausolaWhere

            cTmpDT = OpenRecordset(strSQLerr)
            'leggo la data
            If cTmpDT.Rows.Count > 0 Then
                If Not IsDBNull(cTmpDT.Rows(0).Item("ValoreCampo")) Then
                    dtVal = NTSCDate(cTmpDT.Rows(0).Item("ValoreCampo"))
                End If
            End If
            cTmpDT.Clear()

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return dtVal

    End Function

    ''' <summary>
    ''' Clears tb_conto on every row of the given instid, so the print shows no counterparty on
    ''' those rows.
    ''' </summary>
    Public Overridable Sub OmetteNominativi(strDitta As String, instid As Integer)
        Dim strSQLerr As String = ""

        Try
            strSQLerr = String.Format("UPDATE TTHHREGISTRI SET tb_conto = 0 " &
                                      "WHERE codditt = {0} AND instid = {1}", CStrSQL(strDitta), instid.ToString)
            Execute(strSQLerr)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the rows of instid into instid2, one row per article, category, ids, certificate and
    ''' lot, with summed loads and unloads. For example, two lot-0 rows of article A with loads 10
    ''' and 5 become one instid2 row with 15. The source rows are left untouched.
    ''' </summary>
    Public Overridable Function CalcolaSaldiPeriodo(strDitta As String, instid As Integer, instid2 As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "INSERT INTO TTHHREGISTRI (codditt, instid, tb_codart, tb_categoriaarticolo, tb_carico, tb_scarico, tb_idtelematico, tb_idtelematicocert, tb_numcertificato, tb_numlotto, tb_lotto)"
            strSQLerr &= String.Format(" SELECT codditt, {0}, tb_codart, tb_categoriaarticolo, SUM(tb_carico), SUM(tb_scarico), tb_idtelematico, tb_idtelematicocert, tb_numcertificato, tb_numlotto, tb_lotto", instid2)
            strSQLerr &= " FROM TTHHREGISTRI"
            strSQLerr &= String.Format(" WHERE codditt = {0} AND instid = {1}", CStrSQL(strDitta), instid)
            strSQLerr &= " GROUP BY codditt, tb_codart, tb_categoriaarticolo, tb_idtelematico, tb_idtelematicocert, tb_numcertificato, tb_numlotto, tb_lotto"
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    Public Overridable Function CalcolaSaldiPeriodoCampagna(strDitta As String, instid As Integer, instid2 As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "INSERT INTO TTHHREGISTRI (codditt, instid, tb_codart, tb_categoriaarticolo, tb_carico, tb_scarico, tb_idtelematico, tb_idtelematicocert, tb_numcertificato)"
            ' The first insert gives one total row per article. tb_idtelematicocert is left empty
            ' and the colour description (or '') is stored as tb_numcertificato.
            strSQLerr &= String.Format(" SELECT T.codditt, {0}, tb_codart, tb_categoriaarticolo, SUM(tb_carico), SUM(tb_scarico), tb_idtelematico, '', ISNULL(C.tb_deshhco, '')", instid2)
            strSQLerr &= " FROM TTHHREGISTRI T"
            strSQLerr &= " INNER JOIN artico A ON T.codditt = A.codditt AND tb_codart = ar_codart"
            strSQLerr &= " LEFT JOIN TABHHCO C ON C.tb_codhhco = ar_hhcodcolore"
            strSQLerr &= String.Format(" WHERE T.codditt = {0} AND instid = {1}", CStrSQL(strDitta), instid)
            strSQLerr &= " GROUP BY T.codditt, tb_codart, tb_categoriaarticolo, tb_idtelematico, ar_descr, c.tb_deshhco"
            Execute(strSQLerr)

            strSQLerr = "INSERT INTO TTHHREGISTRI (codditt, instid, tb_codart, tb_categoriaarticolo, tb_carico, tb_scarico, tb_idtelematico, tb_tipodocumento, tb_numoperazione)"
            ' The second insert adds one row per article and per first four characters of
            ' tb_tipodocumento, numbered 1, 2, … per article into tb_numoperazione.
            ' ToglieRigheZeroCampagna later zeroes the balances of these rows because their
            ' tb_tipodocumento is non-blank.
            strSQLerr &= String.Format(" SELECT T.codditt, {0}, tb_codart, tb_categoriaarticolo, SUM(tb_carico), SUM(tb_scarico), tb_idtelematico, LEFT(tb_tipodocumento, 4), ROW_NUMBER() OVER (PARTITION BY tb_codart ORDER BY tb_codart) ", instid2)
            strSQLerr &= " FROM TTHHREGISTRI T"
            strSQLerr &= " INNER JOIN artico A ON T.codditt = A.codditt AND tb_codart = ar_codart"
            strSQLerr &= String.Format(" WHERE T.codditt = {0} AND instid = {1}", CStrSQL(strDitta), instid)
            ' Grouping on LEFT(…, 4) merges document types sharing their first four characters,
            ' e.g. "VEND A" and "VEND B" add into one "VEND" row.
            strSQLerr &= " GROUP BY T.codditt, tb_codart, tb_categoriaarticolo, tb_idtelematico, LEFT(tb_tipodocumento, 4)"
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Adds register rows for every article with a category and a TABHHIT entry that is not yet in
    ''' instid. This gives a lot-0 row per article and one row per lot above 0. The LEFT JOIN … IS
    ''' NULL test skips rows already present, so it can run after movements were loaded without
    ''' duplicating them.
    ''' </summary>
    Public Overridable Function AggiungeProdotti(strDitta As String, instid As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "INSERT INTO TTHHREGISTRI (codditt, instid, tb_codart, tb_categoriaarticolo, tb_idtelematico, tb_idtelematicocert, tb_numcertificato, tb_numlotto, tb_lotto)"
            strSQLerr &= String.Format(" SELECT artico.codditt, {0}, ar_codart, ar_hhcodcategoria, tb_idinterno, tb_idinterno, '', '', 0", instid)
            strSQLerr &= " FROM artico"
            strSQLerr &= " INNER JOIN TABHHIT ON tabhhit.codditt = artico.codditt AND tb_codhhit = ar_hhidtelematico"
            strSQLerr &= String.Format(" LEFT JOIN TTHHREGISTRI TT ON TT.codditt = artico.codditt AND TT.tb_codart = ar_codart AND TT.tb_lotto = 0 AND TT.instid = {0}", instid)
            strSQLerr &= String.Format(" WHERE artico.codditt = {0} AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > '' AND TT.tb_codart IS NULL", CStrSQL(strDitta))
            Execute(strSQLerr)

            strSQLerr = "INSERT INTO TTHHREGISTRI (codditt, instid, tb_codart, tb_categoriaarticolo, tb_idtelematico, tb_idtelematicocert, tb_numcertificato, tb_numlotto, tb_lotto)"
            ' For lot rows, the certificate id is tb_idinterno followed by the trimmed DOP number.
            ' The lot label is alo_codalf when set, otherwise alo_lottox.
            strSQLerr &= String.Format(" SELECT artico.codditt, {0}, ar_codart, ar_hhcodcategoria, tb_idinterno, tb_idinterno + RTRIM(ISNULL(alo_hhnumcertDOP, '')), ISNULL(alo_hhnumcertDOP, ''), CASE WHEN ISNULL(alo_codalf, '') > '' THEN alo_codalf ELSE alo_lottox END, alo_lotto", instid)
            strSQLerr &= " FROM artico"
            strSQLerr &= " INNER JOIN TABHHIT ON tabhhit.codditt = artico.codditt AND tb_codhhit = ar_hhidtelematico"
            strSQLerr &= " INNER JOIN analotti ON analotti.codditt = artico.codditt AND alo_codart = ar_codart AND alo_lotto > 0"
            strSQLerr &= String.Format(" LEFT JOIN TTHHREGISTRI TT ON TT.codditt = artico.codditt AND TT.tb_codart = ar_codart AND TT.tb_lotto = alo_lotto AND TT.instid = {0}", instid)
            strSQLerr &= String.Format(" WHERE artico.codditt = {0} AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > '' AND TT.tb_codart IS NULL", CStrSQL(strDitta))
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Adds one row per article with a category and a TABHHIT entry that has no row yet in instid,
    ''' without lots. The colour description fills tb_numcertificato.
    ''' </summary>
    Public Overridable Function AggiungeProdottiCampagna(strDitta As String, instid As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "INSERT INTO TTHHREGISTRI (codditt, instid, tb_codart, tb_categoriaarticolo, tb_idtelematico, tb_idtelematicocert, tb_numcertificato)"
            strSQLerr &= String.Format(" SELECT artico.codditt, {0}, ar_codart, ar_hhcodcategoria, tb_idinterno, '', C.tb_deshhco", instid)
            strSQLerr &= " FROM artico"
            strSQLerr &= " INNER JOIN TABHHIT ON tabhhit.codditt = artico.codditt AND tb_codhhit = ar_hhidtelematico"
            strSQLerr &= String.Format(" LEFT JOIN TTHHREGISTRI TT ON TT.codditt = artico.codditt AND TT.tb_codart = ar_codart AND TT.instid = {0}", instid)
            strSQLerr &= " LEFT JOIN TABHHCO C ON C.tb_codhhco = ar_hhcodcolore"
            strSQLerr &= String.Format(" WHERE artico.codditt = {0} AND RTRIM(ISNULL(ar_hhcodcategoria, '')) > '' AND TT.tb_codart IS NULL", CStrSQL(strDitta))
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Computes tb_precedente for every instid row. It is the stock at the last closing (tb_dtulap)
    ''' plus the movements from the following day up to the day before DataInizio. Stock is taken
    ''' from artdef or lotcdef for one warehouse, or from artdefx or summed lotcdef when Magazzino
    ''' is 0.
    ''' </summary>
    Public Overridable Function CalcolaSaldiPrecedenti(strDitta As String, instid As Integer, Magazzino As Integer, DataInizio As String) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False
        Dim ultaladi As Date
        Dim dataprec As Date

        ' Computed before the Try, so an unconvertible DataInizio is not handled by the GestErr
        ' branch below.
        dataprec = NTSCDate(DataInizio).AddDays(-1)

        Try
            ultaladi = GetCampoTabellaData("TABANAZ", "tb_dtulap", String.Format("codditt= {0}", CStrSQL(strDitta)))
            ' The movement range starts the day after the closing. With no closing date the
            ' sentinel becomes 1/2/1900, which fails the test below and makes the range cover all
            ' earlier movements.
            ultaladi = ultaladi.AddDays(1)

            ' Only a real closing date seeds tb_precedente from stored stock; otherwise the
            ' movement sum is added to the value the rows already have.
            If ultaladi.Year > 1900 Then
                If Magazzino > 0 Then
                    strSQLerr = "UPDATE TTHHREGISTRI"
                    ' Articles not managed by lot (ar_geslotti = 'N') take the warehouse stock
                    ' ad_esist.
                    strSQLerr &= " SET tb_precedente = ad_esist"
                    strSQLerr &= " FROM TTHHREGISTRI TT"
                    strSQLerr &= " INNER JOIN artico ON ar_codart = tb_codart AND artico.codditt = TT.codditt"
                    strSQLerr &= String.Format(" INNER JOIN artdef ON tb_codart = ad_codart AND ad_magaz = {0} AND artdef.codditt = TT.codditt", Magazzino)
                    strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1} AND ar_geslotti = 'N' ", CStrSQL(strDitta), instid)
                    Execute(strSQLerr)

                    strSQLerr = "UPDATE TTHHREGISTRI"
                    ' Lot-managed articles take the quantity of the lot matching tb_lotto in that
                    ' warehouse.
                    strSQLerr &= " SET tb_precedente = ld_quant"
                    strSQLerr &= " FROM TTHHREGISTRI TT"
                    strSQLerr &= " INNER JOIN artico ON ar_codart = tb_codart AND artico.codditt = TT.codditt"
                    strSQLerr &= String.Format(" INNER JOIN lotcdef ON tb_codart = ld_codart AND ld_magaz = {0} AND ld_lotto = TT.tb_lotto AND lotcdef.codditt = TT.codditt", Magazzino)
                    strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1} AND ar_geslotti = 'S' ", CStrSQL(strDitta), instid)
                    Execute(strSQLerr)

                Else
                    strSQLerr = "UPDATE TTHHREGISTRI"
                    strSQLerr &= " SET tb_precedente = adx_esist"
                    strSQLerr &= " FROM TTHHREGISTRI TT"
                    strSQLerr &= " INNER JOIN artico ON ar_codart = tb_codart AND artico.codditt = TT.codditt"
                    strSQLerr &= " INNER JOIN artdefx ON tb_codart = adx_codart AND artdefx.codditt = TT.codditt"
                    strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1} AND ar_geslotti = 'N' ", CStrSQL(strDitta), instid)
                    Execute(strSQLerr)

                    strSQLerr = "UPDATE TTHHREGISTRI"
                    strSQLerr &= " SET tb_precedente = ld_quant"
                    strSQLerr &= " FROM TTHHREGISTRI TT"
                    strSQLerr &= " INNER JOIN artico ON ar_codart = tb_codart AND artico.codditt = TT.codditt"
                    ' Across all warehouses, lot quantities are first summed per article and lot,
                    ' so each register row matches at most one aggregated value.
                    strSQLerr &= " INNER JOIN (SELECT codditt, ld_codart, ld_lotto, SUM(ld_quant) AS ld_quant FROM lotcdef WHERE ld_lotto > 0 GROUP BY codditt, ld_codart, ld_lotto) lotcdef ON tb_codart = ld_codart AND ld_lotto = TT.tb_lotto AND lotcdef.codditt = TT.codditt"
                    strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1} AND ar_geslotti = 'S' ", CStrSQL(strDitta), instid)
                    Execute(strSQLerr)

                End If

            End If

            If Magazzino > 0 Then
                strSQLerr = ";WITH saldi AS ("
                ' Movements are summed weighted by km_carscar. For example, if it is 1 for a load
                ' of 30 and -1 for an unload of 12, the sum is 18, so a stock of 100 becomes 118.
                strSQLerr &= " SELECT keymag.codditt, km_codart, km_lotto, SUM(km_carscar * mm_quant) AS mm_quant"
                strSQLerr &= " FROM keymag"
                strSQLerr &= " INNER JOIN movmag ON km_numdoc = mm_numdoc AND km_anno = mm_anno AND km_serie = mm_serie AND km_tipork = mm_tipork AND km_riga = mm_riga AND keymag.codditt = movmag.codditt"
                strSQLerr &= " INNER JOIN artico ON km_codart = ar_codart AND keymag.codditt = artico.codditt"
                strSQLerr &= String.Format(" WHERE km_magaz = {0} AND km_aammgg BETWEEN {1} AND {2} AND keymag.codditt = {3}",
                                    Magazzino, CDataSQL(ultaladi), CDataSQL(dataprec), CStrSQL(strDitta))
                strSQLerr &= " GROUP BY keymag.codditt, km_codart, km_lotto)"
                strSQLerr &= " UPDATE TTHHREGISTRI"
                strSQLerr &= " SET tb_precedente = tb_precedente + mm_quant"
                strSQLerr &= " FROM TTHHREGISTRI TT"
                ' Rows are matched by article and lot, so each lot row receives only its own lot's
                ' movements.
                strSQLerr &= " INNER JOIN saldi ON km_codart = tb_codart AND km_lotto = tb_lotto AND TT.codditt = saldi.codditt"
                strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1}", CStrSQL(strDitta), instid)
                Execute(strSQLerr)

            Else
                strSQLerr = ";WITH saldi AS ("
                strSQLerr &= " SELECT keymag.codditt, km_codart, km_lotto, SUM(km_carscar * mm_quant) AS mm_quant"
                strSQLerr &= " FROM keymag"
                strSQLerr &= " INNER JOIN movmag ON km_numdoc = mm_numdoc AND km_anno = mm_anno AND km_serie = mm_serie AND km_tipork = mm_tipork AND km_riga = mm_riga AND keymag.codditt = movmag.codditt"
                strSQLerr &= " INNER JOIN artico ON km_codart = ar_codart AND keymag.codditt = artico.codditt"
                strSQLerr &= String.Format(" WHERE km_aammgg BETWEEN {0} AND {1} AND keymag.codditt = {2}",
                                           CDataSQL(ultaladi), CDataSQL(dataprec), CStrSQL(strDitta))
                strSQLerr &= " GROUP BY keymag.codditt, km_codart, km_lotto)"
                strSQLerr &= " UPDATE TTHHREGISTRI"
                strSQLerr &= " SET tb_precedente = tb_precedente + mm_quant"
                strSQLerr &= " FROM TTHHREGISTRI TT"
                strSQLerr &= " INNER JOIN saldi ON km_codart = tb_codart AND km_lotto = tb_lotto AND TT.codditt = saldi.codditt"
                strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1}", CStrSQL(strDitta), instid)
                Execute(strSQLerr)

            End If

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Same opening-balance calculation as CalcolaSaldiPrecedenti but per article only. There is no
    ''' lot split or ar_geslotti test, and movements are summed over all lots and matched by article
    ''' code alone.
    ''' </summary>
    Public Overridable Function CalcolaSaldiPrecedentiCampagna(strDitta As String, instid As Integer, Magazzino As Integer, DataInizio As String) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False
        Dim ultaladi As Date
        Dim dataprec As Date

        dataprec = NTSCDate(DataInizio).AddDays(-1)

        Try
            ultaladi = GetCampoTabellaData("TABANAZ", "tb_dtulap", String.Format("codditt= {0}", CStrSQL(strDitta)))
            ultaladi = ultaladi.AddDays(1)

            If ultaladi.Year > 1900 Then
                If Magazzino > 0 Then
                    strSQLerr = "UPDATE TTHHREGISTRI"
                    strSQLerr &= " SET tb_precedente = ad_esist"
                    strSQLerr &= " FROM TTHHREGISTRI TT"
                    strSQLerr &= " INNER JOIN artico ON ar_codart = tb_codart AND artico.codditt = TT.codditt"
                    strSQLerr &= String.Format(" INNER JOIN artdef ON tb_codart = ad_codart AND ad_magaz = {0} AND artdef.codditt = TT.codditt", Magazzino)
                    strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1} ", CStrSQL(strDitta), instid)
                    Execute(strSQLerr)

                Else
                    strSQLerr = "UPDATE TTHHREGISTRI"
                    strSQLerr &= " SET tb_precedente = adx_esist"
                    strSQLerr &= " FROM TTHHREGISTRI TT"
                    strSQLerr &= " INNER JOIN artico ON ar_codart = tb_codart AND artico.codditt = TT.codditt"
                    strSQLerr &= " INNER JOIN artdefx ON tb_codart = adx_codart AND artdefx.codditt = TT.codditt"
                    strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1} ", CStrSQL(strDitta), instid)
                    Execute(strSQLerr)

                End If

            End If

            If Magazzino > 0 Then
                strSQLerr = ";WITH saldi AS ("
                ' Without km_lotto in the grouping, every instid row of an article gets the
                ' article's whole movement total, including the per-document-type rows later
                ' zeroed by ToglieRigheZeroCampagna.
                strSQLerr &= " SELECT keymag.codditt, km_codart, SUM(km_carscar * mm_quant) AS mm_quant"
                strSQLerr &= " FROM keymag"
                strSQLerr &= " INNER JOIN movmag ON km_numdoc = mm_numdoc AND km_anno = mm_anno AND km_serie = mm_serie AND km_tipork = mm_tipork AND km_riga = mm_riga AND keymag.codditt = movmag.codditt"
                strSQLerr &= " INNER JOIN artico ON km_codart = ar_codart AND keymag.codditt = artico.codditt"
                strSQLerr &= String.Format(" WHERE km_magaz = {0} AND km_aammgg BETWEEN {1} AND {2} AND keymag.codditt = {3}",
                                    Magazzino, CDataSQL(ultaladi), CDataSQL(dataprec), CStrSQL(strDitta))
                strSQLerr &= " GROUP BY keymag.codditt, km_codart)"
                strSQLerr &= " UPDATE TTHHREGISTRI"
                strSQLerr &= " SET tb_precedente = tb_precedente + mm_quant"
                strSQLerr &= " FROM TTHHREGISTRI TT"
                strSQLerr &= " INNER JOIN saldi ON km_codart = tb_codart AND TT.codditt = saldi.codditt"
                strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1}", CStrSQL(strDitta), instid)
                Execute(strSQLerr)

            Else
                strSQLerr = ";WITH saldi AS ("
                strSQLerr &= " SELECT keymag.codditt, km_codart, SUM(km_carscar * mm_quant) AS mm_quant"
                strSQLerr &= " FROM keymag"
                strSQLerr &= " INNER JOIN movmag ON km_numdoc = mm_numdoc AND km_anno = mm_anno AND km_serie = mm_serie AND km_tipork = mm_tipork AND km_riga = mm_riga AND keymag.codditt = movmag.codditt"
                strSQLerr &= " INNER JOIN artico ON km_codart = ar_codart AND keymag.codditt = artico.codditt"
                strSQLerr &= String.Format(" WHERE km_aammgg BETWEEN {0} AND {1} AND keymag.codditt = {2}",
                                           CDataSQL(ultaladi), CDataSQL(dataprec), CStrSQL(strDitta))
                strSQLerr &= " GROUP BY keymag.codditt, km_codart)"
                strSQLerr &= " UPDATE TTHHREGISTRI"
                strSQLerr &= " SET tb_precedente = tb_precedente + mm_quant"
                strSQLerr &= " FROM TTHHREGISTRI TT"
                strSQLerr &= " INNER JOIN saldi ON km_codart = tb_codart AND TT.codditt = saldi.codditt"
                strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND TT.instid = {1}", CStrSQL(strDitta), instid)
                Execute(strSQLerr)

            End If

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Converts only tb_precedente by ar_conver, rounded to three decimals. For example, 120 × 0.75
    ''' = 90.000. Articles with ar_conver of 0 or less keep their value unchanged.
    ''' </summary>
    Public Overridable Function CalcolaSaldiLitri(strDitta As String, instid As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "UPDATE TTHHREGISTRI"
            strSQLerr &= " SET tb_precedente = ROUND(tb_precedente * ar_conver, 3)"
            strSQLerr &= " FROM TTHHREGISTRI TT"
            strSQLerr &= " INNER JOIN artico ON TT.codditt = artico.codditt AND tb_codart = ar_codart"
            strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND instid = {1} AND ar_conver > 0", CStrSQL(strDitta), instid)
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Closing balance = opening + loads − unloads, e.g. 118 + 50 − 20 = 148. It must run after the
    ''' opening balances and the load and unload totals are filled.
    ''' </summary>
    Public Overridable Function CalcolaGiacenzaAttuale(strDitta As String, instid As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "UPDATE TTHHREGISTRI"
            strSQLerr &= " SET tb_saldo = tb_precedente + tb_carico - tb_scarico"
            strSQLerr &= " FROM TTHHREGISTRI TT"
            strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND instid = {1}", CStrSQL(strDitta), instid)
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Removes rows with no opening balance and no movements, so unmoved articles added by
    ''' AggiungeProdotti do not appear when they have nothing to show.
    ''' </summary>
    Public Overridable Function ToglieRigheZero(strDitta As String, instid As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "DELETE TTHHREGISTRI"
            strSQLerr &= " FROM TTHHREGISTRI TT"
            strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND instid = {1} AND tb_precedente = 0 AND tb_carico = 0 AND tb_scarico = 0", CStrSQL(strDitta), instid)
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Deletes empty rows like ToglieRigheZero, then zeroes the opening and closing balances on
    ''' rows with a document type. This leaves balances only on the per-article total rows.
    ''' </summary>
    Public Overridable Function ToglieRigheZeroCampagna(strDitta As String, instid As Integer) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean = False

        Try
            strSQLerr = "DELETE TTHHREGISTRI"
            strSQLerr &= " FROM TTHHREGISTRI TT"
            strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND instid = {1} AND tb_precedente = 0 AND tb_carico = 0 AND tb_scarico = 0", CStrSQL(strDitta), instid)
            Execute(strSQLerr)

            res = True

            strSQLerr = "UPDATE TTHHREGISTRI"
            strSQLerr &= " SET tb_precedente = 0, tb_saldo = 0"
            strSQLerr &= " FROM TTHHREGISTRI TT"
            strSQLerr &= String.Format(" WHERE TT.codditt = {0} AND instid = {1} AND tb_tipodocumento > ''", CStrSQL(strDitta), instid)
            Execute(strSQLerr)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Loads two regedit rows from the PERSONALE database into one DataSet. "ACTKEY" holds the
    ''' entry for this PC and profile, and "ACTKEY15" holds the profile entry stored under the PC
    ''' name '*'. The second call receives dsChiave so both tables end up together. The result is
    ''' False if either query fails.
    ''' </summary>
    Public Function GetActkey(NomeProfilo As String, NomePC As String, ByRef dsChiave As DataSet) As Boolean
        Dim strSQLerr As String = ""
        Dim res As Boolean

        Try
            strSQLerr = String.Format("SELECT * FROM regedit WHERE re_pc = {0} AND re_profil = {1} AND re_detail = 'ActKey'",
                                     CStrSQL(NomePC), CStrSQL(NomeProfilo))
            dsChiave = OpenRecordset(strSQLerr, CLE__APP.DBTIPO.PERSONALE, "ACTKEY")

            strSQLerr = String.Format("SELECT * FROM regedit WHERE re_pc = '*' AND re_profil = {0} AND re_detail = 'ActKey15gradi'",
                                     CStrSQL(NomeProfilo))
            dsChiave = OpenRecordset(strSQLerr, CLE__APP.DBTIPO.PERSONALE, "ACTKEY15", dsChiave)

            res = True

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, strSQLerr)
        End Try

        Return res

    End Function

    ''' <summary>
    ''' Flags one movement row as sent ('S') using the key columns of a row read by LeggiMovimenti.
    ''' Flagged rows drop out of ComponiQueryWhereMovimenti and keep their article's stored key in
    ''' RaggruppaArticoli.
    ''' </summary>
    Public Overridable Sub AggiornaMovDefinitivo(strDitta As String, rwO As DataRow)
        Dim SQL As String = ""

        Try
            SQL = String.Format("UPDATE movmag SET mm_hhfltelematico = 'S' WHERE codditt = {0} AND mm_tipork={1} AND mm_anno={2} AND mm_serie={3} AND mm_numdoc={4} AND mm_riga={5}", CStrSQL(strDitta), CStrSQL(rwO!tm_tipork), NTSCInt(rwO!tm_anno), CStrSQL(rwO!tm_serie), NTSCInt(rwO!tm_numdoc), NTSCInt(rwO!mm_riga))
            Execute(SQL)
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, SQL)
        End Try

    End Sub

    ''' <summary>
    ''' Merges print entries into TTHHREGISTRI. An entry matching an existing row by instid,
    ''' operation number, article and lot adds its load and unload to it; otherwise a new row is
    ''' inserted. For example, two entries for operation 7, article A, lot 0 with loads 10 and 5 end
    ''' as one row with load 15.
    ''' </summary>
    Public Overridable Sub RigheStampa(strDitta As String, instid As Integer, stampa As List(Of CLE15TELE.Stampe))
        Dim SQL As String = ""
        Dim dtResult As DataTable

        Try
            For Each rwS As CLE15TELE.Stampe In stampa
                SQL = String.Format("SELECT * FROM tthhregistri WHERE instid = {0} AND tb_numoperazione={1} AND tb_codart={2} AND tb_lotto = {3}", instid, rwS.NumOperazione, CStrSQL(rwS.Articolo), rwS.Lotto)
                dtResult = OpenRecordset(SQL)
                If dtResult.Rows.Count > 0 Then
                    ' Quantities are added to the existing values, so running the same entries
                    ' twice doubles the totals.
                    SQL = "UPDATE TTHHREGISTRI SET tb_carico = tb_carico + " & CDblSQL(rwS.Carico) & ", tb_scarico = tb_scarico + " & CDblSQL(rwS.Scarico) & " WHERE codditt=" & CStrSQL(strDitta) & " AND instid=" & instid.ToString & " AND  tb_numoperazione=" & rwS.NumOperazione & " AND tb_codart=" & CStrSQL(rwS.Articolo) & " AND tb_lotto=" & rwS.Lotto.ToString
                Else
                    SQL = "INSERT INTO TTHHREGISTRI (instid, codditt, tb_numoperazione, tb_rigaoperazione, tb_conto, tb_documento, tb_codart, tb_categoriaarticolo, tb_tipodocumento, tb_carico, tb_scarico, tb_idtelematico, tb_idtelematicocert, tb_numcertificato, tb_numlotto, tb_lotto, tb_elencovasi) "
                    ' Category and document type are cut to 30 and 100 characters before
                    ' insertion, changing the entry's own properties.
                    If rwS.CategoriaArticolo.Length > 30 Then rwS.CategoriaArticolo = rwS.CategoriaArticolo.Substring(0, 30)
                    If rwS.TipoDocumento.Length > 100 Then rwS.TipoDocumento = rwS.TipoDocumento.Substring(0, 100)
                    SQL &= String.Format("VALUES ({0}, {1}, {2}, {3}, {4}, {5}, {6}, {7}, {8}, {9}, {10}, {11}, {12}, {13}, {14}, {15}, {16})", instid, CStrSQL(strDitta), rwS.NumOperazione, rwS.RigaOperazione, rwS.Conto, CStrSQL(rwS.Documento), CStrSQL(rwS.Articolo), CStrSQL(rwS.CategoriaArticolo), CStrSQL(rwS.TipoDocumento), CDblSQL(rwS.Carico), CDblSQL(rwS.Scarico), CStrSQL(rwS.IdTelematico), CStrSQL(rwS.IdTelematicoCert), CStrSQL(rwS.NumCertificato), CStrSQL(rwS.NumLotto), rwS.Lotto, CStrSQL(rwS.ElencoVasi))
                End If
                Execute(SQL)
            Next

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, SQL)
        End Try

    End Sub

End Class
