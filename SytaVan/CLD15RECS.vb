' Produces a register print for one warehouse and register. A stored procedure runs inside a
' transaction, then the work rows tagged with an instance id are summed into a summary table and,
' depending on the print type, the vine counters in TABHHVI are rolled forward. EseguiElaborazione
' drives the flow and passes its open connection to every helper, so all writes share one
' transaction; a helper that fails rolls back and returns False, and the caller then skips the
' commit. For print type "D", SalvaProgressivi copies TABHHVI into TABHHVISTO before any counter
' changes, and RipristinaProgressivi can later write a chosen copy back. TABHHVI counters are kept
' at 100 times the scale of the work-table quantities.
Imports System.Data.Common

Public Class CLD15RECS
    Inherits CLD__BASE

    ''' <summary>
    ''' Reads the description of register nCodice for the given warehouse and company. It returns
    ''' True only when exactly one row matches, so zero or several matches, and any exception, give
    ''' False with sDescrizione left empty.
    ''' </summary>
    Public Overridable Function LeggiRmaf(ByVal sDitta As String, ByVal nCodice As Short, ByVal nMagazzino As Short, ByRef sDescrizione As String) As Boolean
        Dim sSQL As String = ""
        Dim rec As DataSet
        LeggiRmaf = True

        ' Cleared first so a caller never keeps a stale description when the lookup fails.
        sDescrizione = ""

        Try
            ' Creazione del comando SQL
            sSQL = String.Format("SELECT tb_deshhrm FROM tabhhrm WHERE tb_codhhrm = {0} AND tb_codmaga = {1} AND codditt = {2}", nCodice, nMagazzino, CStrSQL(sDitta))
            rec = Me.OpenRecordset(sSQL, , "TABHHRM")

            If rec.Tables("TABHHRM").Rows.Count = 1 Then
                sDescrizione = NTSCStr(rec.Tables("TABHHRM").Rows(0)("tb_deshhrm"))
                LeggiRmaf = True
            Else
                LeggiRmaf = False
            End If
        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            LeggiRmaf = False
        End Try

    End Function

    ''' <summary>
    ''' Loads every column of the matching TABHHRM row into dttOut; EseguiElaborazione reads
    ''' tb_progdata and tb_progreg from it. The return value reports only whether the query raised,
    ''' not whether a row was found.
    ''' </summary>
    Public Overridable Function GetDatiRmaf(ByVal sDitta As String, ByVal nCodice As Short, ByVal nMagazzino As Short, ByRef dttOut As DataTable) As Boolean
        Dim sSQL As String = ""
        GetDatiRmaf = True

        Try
            ' Assigned before the query so that, if the query throws, dttOut is still an empty
            ' table rather than Nothing, and a caller's Rows.Count check sees 0.
            dttOut = New DataTable
            ' Creazione del comando SQL
            sSQL = String.Format("SELECT * FROM tabhhrm WHERE tb_codhhrm = {0} AND tb_codmaga = {1} AND codditt = {2}", nCodice, nMagazzino, CStrSQL(sDitta))
            dttOut = Me.OpenRecordset(sSQL)
            GetDatiRmaf = True
        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            GetDatiRmaf = False
        End Try

    End Function

    ''' <summary>
    ''' Runs the whole print in one transaction on its own connection. It calls the print procedure,
    ''' returns in dttOut the obsolete vines that appear in the work rows, and then builds the
    ''' summary and balance rows. For TipoStampa "D" it also snapshots and rolls forward the vine
    ''' counters. It returns False, with the transaction rolled back, when any step fails.
    ''' </summary>
    Public Function EseguiElaborazione(ByVal lIITTrecs As Integer, ByVal sDitta As String, ByVal DataInizio As DateTime, ByVal DataFine As DateTime, ByVal nMagazzino As Short, ByVal nRegistro As Short, ByVal sOrdinamento As String, _
                                       ByVal DaCodNum As Short, ByVal ACodNum As Short, ByVal DaCodAlf As String, ByVal ACodAlf As String, ByVal TipoStampa As String, ByVal NoteRegistro As String, ByVal StampaMovimentiPeriodo As Boolean, ByVal StampaRiepilogoFinale As Boolean, _
                                       ByVal StampaTuttiSaldi As Boolean, ByVal StampaVitigniObsoleti As Boolean, ByVal ConsideraSaldiGiacenza As Boolean, ByVal ProceduraPersonalizzata As String, ByRef dttOut As DataTable) As Boolean
        Dim sSQL As String = ""
        Dim lRecs As Integer = 0
        Dim dbconn As DbConnection = Nothing
        ' Defaults used when the register row is missing or unreadable: the snapshot taken for a
        ' "D" print is then tagged 1900-01-01 with row 0.
        Dim datadefin As Date = New Date(1900, 1, 1)
        Dim ultrigain As Integer = 0
        Dim dtRmaf As DataTable

        EseguiElaborazione = True

        Try

            dtRmaf = New DataTable
            ' The result is not checked; on failure dtRmaf stays empty, so the defaults above are
            ' kept.
            GetDatiRmaf(sDitta, nRegistro, nMagazzino, dtRmaf)

            If dtRmaf.Rows.Count = 1 Then
                datadefin = NTSCDate(dtRmaf.Rows(0)("tb_progdata"))
                ultrigain = NTSCInt(dtRmaf.Rows(0)("tb_progreg"))
            End If

            ' The same connection goes to every helper, so their writes join this transaction and
            ' a rollback in any of them undoes the whole print.
            dbconn = ApriDB()
            ApriTrans(dbconn)

            ' "S" selects the customised procedure; both receive the same positional argument list
            ' built below.
            If ProceduraPersonalizzata = "S" Then
                sSQL = "spStampaMafAr "
            Else
                sSQL = "spStampaMaf "
            End If
            ' Argument order: company, start and end dates, warehouse, register, ordering, numeric
            ' code range, alphanumeric code range and instance id, followed by the print type code
            ' and the notes code.
            sSQL = sSQL & CStrSQL(sDitta)
            sSQL = sSQL & ", " & CDataSQL(DataInizio)
            sSQL = sSQL & ", " & CDataSQL(DataFine)
            sSQL = sSQL & ", " & nMagazzino.ToString
            sSQL = sSQL & ", " & nRegistro.ToString
            sSQL = sSQL & ", " & CStrSQL(sOrdinamento)
            sSQL = sSQL & ", " & DaCodNum.ToString
            sSQL = sSQL & ", " & ACodNum.ToString
            sSQL = sSQL & ", " & CStrSQL(DaCodAlf)
            sSQL = sSQL & ", " & CStrSQL(ACodAlf)
            sSQL = sSQL & ", " & lIITTrecs.ToString
            ' The print type is passed as a number: "P" gives 0, "D" gives 1, and any other value,
            ' including "G", gives 2.
            If TipoStampa = "P" Then
                sSQL = sSQL & ", 0"
            Else
                If TipoStampa = "D" Then
                    sSQL = sSQL & ", 1"
                Else
                    sSQL = sSQL & ", 2"
                End If
            End If
            ' The notes choice is coded the same way: "R" gives 0, "C" gives 1, and anything else
            ' gives 2. For example, TipoStampa "D" with NoteRegistro "C" ends the call with ", 1,
            ' 1".
            If NoteRegistro = "R" Then
                sSQL = sSQL & ", 0"
            Else
                If NoteRegistro = "C" Then
                    sSQL = sSQL & ", 1"
                Else
                    sSQL = sSQL & ", 2"
                End If
            End If

            ' Only a result of exactly -1 lets the print continue. Any other value rolls back and
            ' raises, and the Catch below turns that into a False return.
            lRecs = Me.Execute(sSQL,, dbconn)
            If lRecs <> -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                EseguiElaborazione = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666018, "Si è verificato un errore in fase di elaborazione movimenti: Stampa interrotta."))
            End If

            If EseguiElaborazione Then
                dttOut = New DataTable
                ' Lists each distinct obsolete vine that appears in the work rows for this
                ' instance and company, joined on both vine code and warehouse; this table is what
                ' dttOut returns.
                sSQL = "SELECT T.tt_codviti, V.tb_deshhvi"
                sSQL = sSQL & " FROM TTHHSTMP T"
                sSQL = sSQL & " INNER JOIN TABHHVI V ON T.tt_codviti = V.tb_codhhvi AND T.tt_codmaga = V.tb_codmaga"
                sSQL = sSQL & " WHERE V.tb_obsoleto = 'S' AND T.instid = " & lIITTrecs.ToString & " AND T.codditt = " & CStrSQL(sDitta)
                sSQL = sSQL & " GROUP BY T.tt_codviti, V.tb_deshhvi"

                dttOut = Me.OpenRecordset(sSQL,, dbconn)

                ' "P" and "G" take identical steps and pass 0, so TABHHVI is only read. "D" passes
                ' 1, so the counters are moved. Any other print type does nothing more here.
                If TipoStampa = "P" Then
                    If StampaRiepilogoFinale Then
                        EseguiElaborazione = CreazioneTabellaRiepilogo(lIITTrecs, sDitta, 0, dbconn)
                    End If
                    If EseguiElaborazione Then
                        If StampaTuttiSaldi Then
                            EseguiElaborazione = CreazioneTabellaSaldi(lIITTrecs, sDitta, 0, nMagazzino, nRegistro, sOrdinamento, DaCodNum, ACodNum, DaCodAlf, ACodAlf, StampaVitigniObsoleti, dbconn)
                        End If
                    End If
                Else
                    If TipoStampa = "D" Then
                        ' The snapshot must be taken before any counter changes, so that
                        ' TABHHVISTO holds the values RipristinaProgressivi can later write back,
                        ' tagged with the previous print date datadefin and row ultrigain.
                        EseguiElaborazione = SalvaProgressivi(sDitta, DataInizio, nMagazzino, nRegistro, datadefin, ultrigain, dbconn)

                        ' With the final summary, the period counters and this print's totals are
                        ' folded into the progressive counters, and the period counters are
                        ' zeroed.
                        If EseguiElaborazione AndAlso StampaRiepilogoFinale Then
                            EseguiElaborazione = CreazioneTabellaRiepilogo(lIITTrecs, sDitta, 1, dbconn)
                        ElseIf EseguiElaborazione Then
                            EseguiElaborazione = CreazioneTabellaRiepilogo(lIITTrecs, sDitta, 0, dbconn)
                            If EseguiElaborazione Then
                                EseguiElaborazione = AggiornaParzialiVitigni(lIITTrecs, sDitta, dbconn)
                            End If
                        End If
                        ' Balances run after the summary, so vines already summarised are skipped
                        ' there and not counted twice.
                        If EseguiElaborazione Then
                            If StampaTuttiSaldi Then
                                EseguiElaborazione = CreazioneTabellaSaldi(lIITTrecs, sDitta, 1, nMagazzino, nRegistro, sOrdinamento, DaCodNum, ACodNum, DaCodAlf, ACodAlf, StampaVitigniObsoleti, dbconn)
                            End If
                        End If

                    Else
                        If TipoStampa = "G" Then
                            If StampaRiepilogoFinale Then
                                EseguiElaborazione = CreazioneTabellaRiepilogo(lIITTrecs, sDitta, 0, dbconn)
                            End If
                            If EseguiElaborazione Then
                                If StampaTuttiSaldi Then
                                    EseguiElaborazione = CreazioneTabellaSaldi(lIITTrecs, sDitta, 0, nMagazzino, nRegistro, sOrdinamento, DaCodNum, ACodNum, DaCodAlf, ACodAlf, StampaVitigniObsoleti, dbconn)
                                End If
                            End If
                        End If
                    End If
                End If

            End If

            ' Commits only when every step succeeded; otherwise the Finally below rolls back.
            If EseguiElaborazione Then
                ChiudiTrans()
                dbconn.Close()
            End If

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            EseguiElaborazione = False
        Finally
            ' Runs on every exit path, including after the throws above: any transaction still
            ' open is rolled back, and the connection is closed.
            If Me.IsInTrans Then
                AnnullaTrans()
            End If
            If dbconn IsNot Nothing Then
                dbconn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Sums carico and scarico of the work rows for this instance and company into one TTHHSTMR row
    ''' per vine and warehouse. With nTipo 1 it then moves those sums, scaled by 100, into the
    ''' progressive counters of TABHHVI; with any other nTipo, TABHHVI is left alone.
    ''' </summary>
    Public Function CreazioneTabellaRiepilogo(ByVal lIITTrecs As Integer, ByVal sDitta As String, ByVal nTipo As Integer, ByVal dbconn As DbConnection) As Boolean
        Dim sSQL As String = ""
        Dim lRecs As Integer = 0
        CreazioneTabellaRiepilogo = True

        Try
            sSQL = "INSERT INTO TTHHSTMR (codditt, instid, tt_codviti, tt_carico, tt_scarico, tt_codmaga)"
            sSQL = sSQL & " SELECT TTHHSTMP.codditt, TTHHSTMP.instid, TTHHSTMP.tt_codviti, Sum(TTHHSTMP.tt_carico) AS SommaDitt_carico, Sum(TTHHSTMP.tt_scarico)" & _
                    " AS SommaDitt_scarico, TTHHSTMP.tt_codmaga "
            sSQL = sSQL & " FROM TTHHSTMP"
            sSQL = sSQL & " WHERE instid = " & lIITTrecs.ToString & " AND codditt = " & CStrSQL(sDitta)
            sSQL = sSQL & " GROUP BY TTHHSTMP.codditt, TTHHSTMP.instid, TTHHSTMP.tt_codviti, TTHHSTMP.tt_codmaga"

            ' Only -1 is treated as failure here, so inserting zero rows is accepted.
            lRecs = Me.Execute(sSQL,, dbconn)
            If lRecs = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                CreazioneTabellaRiepilogo = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
            End If

            If CreazioneTabellaRiepilogo = True Then
                ' Example: tb_carper 500, tb_carprog 10000 and tt_carico 3 give tb_carprog 500 +
                ' 10000 + 300 = 10800 and tb_carper 0; scarico is handled the same way. The join
                ' matches company, vine and warehouse, and the instance filter limits the update
                ' to this print's summary rows.
                If nTipo = 1 Then
                    sSQL = "UPDATE TABHHVI SET TABHHVI.tb_carprog = tabhhvi.tb_carper + tabhhvi.tb_carprog + tthhstmr.tt_carico * 100,"
                    sSQL = sSQL & " TABHHVI.tb_scarprog = tabhhvi.tb_scarper + tabhhvi.tb_scarprog + tthhstmr.tt_scarico * 100,"
                    sSQL = sSQL & " TABHHVI.tb_carper = 0, TABHHVI.tb_scarper = 0"
                    sSQL = sSQL & " FROM TABHHVI"
                    sSQL = sSQL & " INNER JOIN TTHHSTMR ON TABHHVI.tb_codhhvi = TTHHSTMR.tt_codviti and TABHHVI.tb_codmaga = TTHHSTMR.tt_codmaga and TABHHVI.codditt = TTHHSTMR.codditt"
                    sSQL = sSQL & " WHERE instid = " & lIITTrecs.ToString & " AND TTHHSTMR.codditt = " & CStrSQL(sDitta)

                    lRecs = Me.Execute(sSQL,, dbconn)
                    If lRecs = -1 Then
                        If Me.IsInTrans Then
                            AnnullaTrans()
                        End If
                        CreazioneTabellaRiepilogo = False
                        Throw New NTSException(oApp.Tr(Me, 128735426945666020, "Si è verificato un errore in fase di aggiornamento progressivi: Stampa interrotta."))
                    End If
                End If
            End If

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            CreazioneTabellaRiepilogo = False
        End Try


    End Function

    ''' <summary>
    ''' Adds to the summary the vines of this register and warehouse that have a non-zero counter
    ''' but no summary row yet, using their period counters divided by 100. This gives a balance for
    ''' every active vine, not only for vines moved in the period. With nTipo 1, each added vine
    ''' also has its period counters moved into the progressive ones.
    ''' </summary>
    Public Function CreazioneTabellaSaldi(ByVal lIITTrecs As Integer, ByVal sDitta As String, ByVal nTipo As Integer, ByVal nMagazzino As Short, ByVal nRegistro As Short, ByVal sOrdinamento As String, ByVal DaCodNum As Short, _
                                          ByVal ACodNum As Short, ByVal DaCodAlf As String, ByVal ACodAlf As String, ByVal StampaVitigniObsoleti As Boolean, ByVal dbconn As DbConnection) As Boolean
        Dim sSQL As String = ""
        Dim rec As DataTable
        Dim rigarec As DataRow
        Dim rec1 As DataTable
        Dim lRecs As Integer = 0
        CreazioneTabellaSaldi = True

        Try
            sSQL = "SELECT * FROM TABHHVI WHERE codditt = " & CStrSQL(sDitta) & " AND tb_codrmaf=" & nRegistro.ToString & " AND tb_codmaga=" & nMagazzino.ToString & " AND (tb_carper <> 0 OR tb_scarper <> 0 OR tb_carprog <> 0 OR tb_scarprog <> 0)"
            ' "N" filters on the numeric code range, and any other ordering filters on the
            ' extended alphanumeric code range; BETWEEN includes both bounds.
            If sOrdinamento = "N" Then
                sSQL = sSQL & " AND tb_codhhvi BETWEEN " & DaCodNum.ToString & " AND " & ACodNum.ToString
            Else
                sSQL = sSQL & " AND tb_codesteso BETWEEN " & CStrSQL(DaCodAlf) & " AND " & CStrSQL(ACodAlf)
            End If

            ' Obsolete vines are left out unless the caller asks for them.
            If Not StampaVitigniObsoleti Then
                sSQL = sSQL & " AND tb_obsoleto = 'N'"
            End If

            rec = Me.OpenRecordset(sSQL,, dbconn)
            ' Each vine needs one lookup and at most two statements, all on the shared connection
            ' inside the caller's transaction.
            For Each rigarec In rec.Rows
                sSQL = "SELECT tt_codviti FROM TTHHSTMR WHERE instid = " & lIITTrecs.ToString & " AND codditt = " & CStrSQL(sDitta) & " AND tt_codviti=" & rigarec.Item("tb_codhhvi").ToString & " and tt_codmaga=" & rigarec.Item("tb_codmaga").ToString
                rec1 = Me.OpenRecordset(sSQL,, dbconn)

                ' Vines already summarised for this instance are skipped. This keeps one row per
                ' vine and leaves their counters as the summary step set them.
                If rec1.Rows.Count = 0 Then

                    sSQL = "INSERT INTO TTHHSTMR (codditt, instid, tt_codviti, tt_carico, tt_scarico, tt_codmaga)"
                    ' Period counters are divided by 100 to match the work-table scale, so a
                    ' tb_carper of 1250 becomes 12.5. The warehouse written is nMagazzino, which
                    ' equals the row's own warehouse because the query filtered on it.
                    sSQL = sSQL & " VALUES (" & CStrSQL(sDitta) & ", " & lIITTrecs.ToString & "," & rigarec.Item("tb_codhhvi").ToString & "," & CDblSQL(NTSCDec(rigarec.Item("tb_carper")) / 100) & "," & CDblSQL(NTSCDec(rigarec.Item("tb_scarper")) / 100) & "," & nMagazzino.ToString & ")"

                    lRecs = Me.Execute(sSQL,, dbconn)
                    If lRecs = -1 Then
                        If Me.IsInTrans Then
                            AnnullaTrans()
                        End If
                        CreazioneTabellaSaldi = False
                        Throw New NTSException(oApp.Tr(Me, 128735426945666016, "Si è verificato un errore in fase di creazione tabella saldi: Stampa interrotta."))
                    End If

                    If CreazioneTabellaSaldi = True Then

                        ' Unlike the summary update, no work-table totals are added here. For
                        ' example, tb_carper 200 and tb_carprog 900 become 0 and 1100.
                        If nTipo = 1 Then
                            sSQL = "UPDATE TABHHVI SET tb_carprog = tb_carper + tb_carprog, tb_scarprog = tb_scarper + tb_scarprog" & _
                                    ", tb_carper=0, tb_scarper = 0"
                            sSQL = sSQL & " WHERE codditt = " & CStrSQL(sDitta) & " And tb_codrmaf = " & nRegistro.ToString & " And tb_codmaga = " & nMagazzino.ToString & " AND tb_codhhvi = " & rigarec.Item("tb_codhhvi").ToString

                            lRecs = Me.Execute(sSQL,, dbconn)
                            If lRecs = -1 Then
                                If Me.IsInTrans Then
                                    AnnullaTrans()
                                End If
                                CreazioneTabellaSaldi = False
                                Throw New NTSException(oApp.Tr(Me, 128735426945666017, "Si è verificato un errore in fase di aggiornamento progressivi totali: Stampa interrotta."))
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            CreazioneTabellaSaldi = False
        End Try


    End Function

    ''' <summary>
    ''' Adds this print's summary totals, times 100, to the period counters of each matching vine
    ''' and leaves the progressive counters unchanged. For example, tt_carico 2.5 on a tb_carper of
    ''' 100 gives 350. It is used for a "D" print without the final summary.
    ''' </summary>
    Public Function AggiornaParzialiVitigni(ByVal lIITTrecs As Integer, ByVal sDitta As String, ByVal dbconn As DbConnection) As Boolean
        Dim sSQL As String = ""
        Dim lRecs As Integer = 0
        AggiornaParzialiVitigni = True

        Try
            sSQL = "UPDATE TABHHVI SET TABHHVI.tb_carper = tabhhvi.tb_carper + tthhstmr.tt_carico * 100, TABHHVI.tb_scarper = tabhhvi.tb_scarper + tthhstmr.tt_scarico * 100"
            sSQL = sSQL & " FROM TABHHVI"
            sSQL = sSQL & " INNER JOIN TTHHSTMR ON TABHHVI.tb_codhhvi = TTHHSTMR.tt_codviti and TABHHVI.tb_codmaga = TTHHSTMR.tt_codmaga and TABHHVI.codditt = TTHHSTMR.codditt"
            sSQL = sSQL & " WHERE instid = " & lIITTrecs.ToString & " AND TABHHVI.codditt = " & CStrSQL(sDitta)

            lRecs = Me.Execute(sSQL,, dbconn)
            If lRecs = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                AggiornaParzialiVitigni = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666015, "Si è verificato un errore in fase di aggiornamento progressivi parziali: Stampa interrotta."))
            End If

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            AggiornaParzialiVitigni = False
        End Try

    End Function

    ''' <summary>
    ''' Fills Elenco with the saved snapshot points for this warehouse and register, newest date
    ''' first. Each value is a text holding the date and the last row. Elenco is created fresh, so
    ''' when there are no snapshots it is empty and True is returned.
    ''' </summary>
    Public Overridable Function PuntiRipristino(ByVal sDitta As String, ByVal nMagazzino As Short, ByVal nRegistro As Short, ByRef Elenco As Dictionary(Of Integer, String)) As Boolean

        Dim sSQL As String = ""
        Dim dtr As New DataTable
        Dim indice As Integer = 0
        Dim valore As String = ""

        PuntiRipristino = True

        Try
            Elenco = New Dictionary(Of Integer, String)

            sSQL = "SELECT tb_codmaga, tb_datadef, tb_ultriga"
            sSQL = sSQL & " FROM TABHHVISTO"
            ' Grouping collapses the per-vine snapshot rows into one entry per date and last row,
            ' so two snapshots with the same date but different rows appear as separate entries.
            sSQL = sSQL & " WHERE codditt = " & CStrSQL(sDitta) & " AND tb_codmaga = " & nMagazzino & " AND tb_codrmaf = " & nRegistro
            sSQL = sSQL & " GROUP BY tb_codmaga, tb_datadef, tb_ultriga"
            sSQL = sSQL & " ORDER BY tb_codmaga, tb_datadef DESC"

            dtr = Me.OpenRecordset(sSQL, )

            ' Keys are positions in this ordering, 1, 2, 3 and so on, not stored values; key 1 is
            ' the most recent date.
            For Each rigadtr As DataRow In dtr.Rows
                indice += 1
                valore = "Data: " & NTSCDate(rigadtr("tb_datadef")).ToShortDateString & " - Riga: " & NTSCInt(rigadtr("tb_ultriga")).ToString
                Elenco.Add(indice, valore)
            Next

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            PuntiRipristino = False
        End Try

    End Function

    ''' <summary>
    ''' Restores a snapshot in one transaction. The register's last print date and row are set back
    ''' to DataDef and UltRiga, and the vine counters and obsolete flag are overwritten from the
    ''' TABHHVISTO copy with that date. Movements of this warehouse dated after DataDef get their
    ''' print flags set back to 'N'. A failure in any of the four updates rolls all of them back.
    ''' </summary>
    Public Overridable Function RipristinaProgressivi(ByVal sDitta As String, ByVal nMagazzino As Short, ByVal nRegistro As Short, ByVal DataDef As Date, ByVal UltRiga As Integer) As Boolean

        Dim sSQL As String = ""
        Dim lRecs As Integer = 0
        Dim dbConn As DbConnection = Nothing
        RipristinaProgressivi = True

        Try
            dbConn = ApriDB()
            ApriTrans(dbConn)

            sSQL = "UPDATE TABHHRM SET tb_progdata = " & CDataSQL(DataDef)
            sSQL = sSQL & ", tb_progreg = " & UltRiga.ToString
            sSQL = sSQL & " WHERE codditt = " & CStrSQL(sDitta) & " AND tb_codmaga = " & nMagazzino & " AND tb_codhhrm = " & nRegistro

            'ESEGUE AGGIORNAMENTO ULTIMA STAMPA
            lRecs = Me.Execute(sSQL,, dbConn)
            If lRecs = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                RipristinaProgressivi = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666115, "Si è verificato un errore in fase di ripristino progressivi registro: Procedura interrotta."))
            End If

            ' Only vines present in the snapshot are touched; vines missing from it keep their
            ' current counters and flag.
            sSQL = "UPDATE TABHHVI SET tb_obsoleto = S.tb_obsoleto, tb_carper = S.tb_carper, tb_scarper = S.tb_scarper, tb_carprog = S.tb_carprog, tb_scarprog = S.tb_scarprog"
            sSQL = sSQL & " FROM TABHHVI T "
            sSQL = sSQL & " INNER JOIN TABHHVISTO S ON S.codditt = T.codditt AND S.tb_codhhvi = T.tb_codhhvi AND S.tb_codmaga = T.tb_codmaga "
            sSQL = sSQL & " WHERE S.codditt = " & CStrSQL(sDitta) & " AND S.tb_codmaga = " & nMagazzino.ToString & " AND S.tb_codrmaf = " & nRegistro.ToString & " AND S.tb_datadef = " & CDataSQL(DataDef)

            lRecs = Me.Execute(sSQL,, dbConn)
            If lRecs = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                RipristinaProgressivi = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666116, "Si è verificato un errore in fase di ripristino progressivi vitigni: Procedura interrotta."))
            End If

            ' Resets the flag for movements where this warehouse is the first warehouse; the next
            ' statement does the same for the second warehouse through mm_hhstarmaf2. The
            ' comparison is strictly greater, so movements dated on DataDef itself keep their
            ' flag.
            sSQL = "UPDATE MOVMAG SET mm_hhstarmaf = 'N'"
            sSQL = sSQL & " FROM MOVMAG "
            sSQL = sSQL & " INNER JOIN TESTMAG ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc "
            sSQL = sSQL & " WHERE movmag.codditt = " & CStrSQL(sDitta) & " AND mm_magaz = " & nMagazzino.ToString & " AND tm_datdoc > " & CDataSQL(DataDef)

            lRecs = Me.Execute(sSQL,, dbConn)
            If lRecs = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                RipristinaProgressivi = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666117, "Si è verificato un errore in fase di ripristino movimenti: Procedura interrotta."))
            End If

            sSQL = "UPDATE MOVMAG SET mm_hhstarmaf2 = 'N'"
            sSQL = sSQL & " FROM MOVMAG "
            sSQL = sSQL & " INNER JOIN TESTMAG ON movmag.codditt = testmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc "
            sSQL = sSQL & " WHERE movmag.codditt = " & CStrSQL(sDitta) & " AND mm_magaz2 = " & nMagazzino.ToString & " AND tm_datdoc > " & CDataSQL(DataDef)

            lRecs = Me.Execute(sSQL,, dbConn)
            If lRecs = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                RipristinaProgressivi = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666118, "Si è verificato un errore in fase di ripristino movimenti (2): Procedura interrotta."))
            End If

            ' Commits only if all four updates passed. The Finally rolls back otherwise and closes
            ' the connection in both cases.
            If RipristinaProgressivi = True Then
                ChiudiTrans()
                dbConn.Close()
            End If

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            RipristinaProgressivi = False
        Finally
            If Me.IsInTrans Then
                AnnullaTrans()
            End If
            If dbConn IsNot Nothing Then
                dbConn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Copies the current counters and obsolete flag of every vine in this register and warehouse
    ''' into TABHHVISTO, tagged with UltData and UltRiga, so RipristinaProgressivi can restore them
    ''' later. It runs on the caller's connection and transaction.
    ''' </summary>
    Public Overridable Function SalvaProgressivi(ByVal sDitta As String, ByVal DataInizio As Date, ByVal nMagazzino As Short, ByVal nRegistro As Short, ByVal UltData As Date, ByVal UltRiga As Integer, ByVal dbConn As DbConnection) As Boolean

        Dim sSQL As String = ""
        Dim lRecs As Integer = 0
        SalvaProgressivi = True

        Try
            ' An existing copy with the same date is deleted first, so repeating a print for the
            ' same date replaces the copy instead of adding a second one.
            sSQL = "IF EXISTS (SELECT tb_ultriga FROM TABHHVISTO WHERE codditt = " & CStrSQL(sDitta) & " AND tb_codmaga = " & nMagazzino.ToString & " AND tb_datadef = " & CDataSQL(UltData) & ")"
            sSQL = sSQL & " DELETE TABHHVISTO "
            sSQL = sSQL & " WHERE codditt = " & CStrSQL(sDitta) & " AND tb_codmaga = " & nMagazzino & " AND tb_codrmaf = " & nRegistro & " AND tb_datadef = " & CDataSQL(UltData)
            lRecs = Me.Execute(sSQL,, dbConn)

            ' One snapshot row is written per vine. The date and row are the same literals on
            ' every row, which is how PuntiRipristino groups them into one entry.
            sSQL = "INSERT INTO TABHHVISTO ([codditt], [tb_codhhvi], [tb_codmaga], [tb_codrmaf], [tb_datadef], [tb_ultriga], [tb_carper], [tb_scarper], [tb_carprog], [tb_scarprog], [tb_obsoleto])"
            sSQL = sSQL & " SELECT [codditt], [tb_codhhvi], [tb_codmaga], [tb_codrmaf], " & CDataSQL(UltData) & ", " & UltRiga.ToString
            sSQL = sSQL & ", [tb_carper], [tb_scarper], [tb_carprog], [tb_scarprog], [tb_obsoleto]"
            sSQL = sSQL & " FROM TABHHVI"
            sSQL = sSQL & " WHERE codditt = " & CStrSQL(sDitta) & " AND tb_codmaga = " & nMagazzino.ToString & " AND tb_codrmaf = " & nRegistro.ToString

            lRecs = Me.Execute(sSQL,, dbConn)
            If lRecs = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                SalvaProgressivi = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666216, "Si è verificato un errore in fase di salvataggio progressivi precedenti (2): Stampa interrotta."))
            End If

        Catch ex As Exception
            GestErr(ex, Me, sSQL)
            SalvaProgressivi = False
        End Try
    End Function

End Class
