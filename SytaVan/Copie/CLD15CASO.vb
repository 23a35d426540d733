' Builds a per-run report table of delivered grape weights and computes and posts members' yearly
' capital quotas. EseguiElaborazione reads net weights from movhhconf and writes numbered rows
' into TTHHKGGR, tagged with the company and Instid. For print type 3 it puts vineyard surface
' from tabhhviso into the grade column, then adds rows for vineyards with area but no deliveries.
' ElaboraQuote rebuilds the hhcapitalesociale rows for a year and account range. AggiornaStorico
' reads those rows back to update TABHHSOCI. Each of these two methods runs on its own connection
' and transaction.
Imports SytaVan.CLN__STD
Imports SytaVan.CLU_STRINGS
Imports System.Data.Common
Public Class CLD15CASO
    Inherits CLD__BASE

    ''' <summary>
    ''' TipoStampa picks one of three aggregations ("1", "2" or "3"). Riga numbers the inserted rows
    ''' from 1 within this call, so tt_riga is unique only per call and Instid.
    ''' </summary>
    Public Overridable Sub EseguiElaborazione(ByVal Instid As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String)
        Dim strSQL As String = ""
        Dim TempArea As Integer
        Dim Riga As Integer = 0
        Dim ret As Integer
        Dim Gradouva As String

        Try
            ' Type 1 totals by article, grade and quality across every account in the range.
            ' anagra is not joined, so the account is the constant 0 and the descriptions are
            ' blanks. These aliases keep the column names identical to type 2, so both types can
            ' share the insert loop further down.
            If TipoStampa = "1" Then
                strSQL = "SELECT " & Instid & ", 0 AS " _
                    & "cu_conto" & ", cu_codart, cu_gradouva, cu_qualitauva, ' ' AS an_descr1, ' ' AS an_descr2" & ", ar_descr, SUM(cu_netto) " & " AS Netto " _
                    & "FROM movhhconf, artico " _
                    & "WHERE artico.codditt = " & CStrSQL(strDitta) _
                    & " AND movhhconf.codditt = " & CStrSQL(strDitta) _
                    & " AND " & "cu_codart" & " = ar_codart" _
                    & " AND cu_anno = " & Anno & " AND " & "cu_conto" & " BETWEEN " & ContoDa & " AND " & ContoA
                ' "T" selects every quality; any other code filters on that exact cu_qualitauva
                ' value.
                If Qualita <> "T" Then
                    strSQL = strSQL & " AND cu_qualitauva = " & CStrSQL(Qualita)
                End If
                strSQL = strSQL & " GROUP BY cu_codart, cu_gradouva, cu_qualitauva, ar_descr;"
            End If
            'Estratto per cliente
            If TipoStampa = "2" Then
                ' Type 2 adds the account to the grouping and joins anagra for the member
                ' descriptions, so each member gets its own subtotal per article, grade and
                ' quality.
                strSQL = "SELECT " & Instid & ", cu_conto, cu_codart, cu_gradouva, cu_qualitauva, an_descr1, an_descr2, ar_descr, SUM(cu_netto)" & " AS Netto " _
                    & "FROM movhhconf, artico, anagra " _
                    & "WHERE artico.codditt = " & CStrSQL(strDitta) _
                    & " AND movhhconf.codditt = " & CStrSQL(strDitta) _
                    & " AND anagra.codditt = " & CStrSQL(strDitta) _
                    & " AND " & "cu_codart" & " = ar_codart" _
                    & " AND " & "cu_conto" & " = an_conto" _
                    & " AND cu_anno = " & Anno & " AND " & "cu_conto" & " BETWEEN " & ContoDa & " AND " & ContoA
                If Qualita <> "T" Then
                    strSQL = strSQL & " AND cu_qualitauva = " & CStrSQL(Qualita)
                End If
                strSQL = strSQL & " GROUP BY cu_conto, cu_codart, cu_gradouva, cu_qualitauva, " & "an_descr1, an_descr2" & ", ar_descr;"
            End If
            If TipoStampa = "3" Then
                ' Type 3 groups only by account and article, so grade and quality are summed
                ' together and Qualita is not applied. It selects no cu_gradouva or cu_qualitauva,
                ' which is why it needs its own insert logic below.
                strSQL = "SELECT " & Instid & ", cu_conto, cu_codart" & ", an_descr1, an_descr2, ar_descr" & ", SUM(cu_netto) " & "AS Netto " _
                    & "FROM movhhconf, artico, anagra " _
                    & "WHERE artico.codditt = " & CStrSQL(strDitta) _
                    & " AND movhhconf.codditt = " & CStrSQL(strDitta) _
                    & " AND anagra.codditt = " & CStrSQL(strDitta) _
                    & " AND " & "cu_codart" & " = ar_codart" _
                    & " AND " & "cu_conto" & " = an_conto" _
                    & " AND cu_anno = " & Anno & " AND " & "cu_conto" & " BETWEEN " & ContoDa & " AND " & ContoA
                strSQL = strSQL & " GROUP BY cu_conto, cu_codart, an_descr1, an_descr2, ar_descr;"
            End If
            Dim dtblMovimenti As DataTable = OpenRecordset(strSQL)

            ' Type 3 fills tt_grado with an area in square units instead of a grade, and always
            ' writes 'O' as the quality.
            If TipoStampa = "3" Then
                For Each Rowx As DataRow In dtblMovimenti.Rows
                    ' Looks up the article's grape group to decide which surface figure applies.
                    strSQL = "SELECT ar_hhgruppouva FROM ARTICO WHERE codditt = " & CStrSQL(strDitta) & " AND ar_codart=" & CStrSQL(Rowx("cu_codart"))
                    Dim tb As DataTable = OpenRecordset(strSQL)
                    ' An article that does not match exactly one ARTICO row is skipped, and its
                    ' weight is not written for this account.
                    If tb.Rows.Count = 1 Then


                        Gradouva = NTSCStr(tb.Rows(0).Item("ar_hhgruppouva"))
                        ' Groups C and S use the documented surface (SupDoc); every other group
                        ' uses the total planted surface (SupTotale).
                        If Gradouva = "C" Or Gradouva = "S" Then
                            Gradouva = "D"
                        Else
                            Gradouva = "N"
                        End If

                        strSQL = "SELECT SUM(vs_supvitata) AS SupTotale, SUM(vs_supdoc) AS SupDoc "
                        strSQL = strSQL & "FROM tabhhviso "
                        ' Sums only productive vineyards ('S') for this account and article. The
                        ' account is concatenated as a number, not quoted.
                        strSQL = strSQL & "WHERE codditt = " & CStrSQL(strDitta) & " AND vs_codiceuva = " & CStrSQL(Rowx("cu_codart")) & " AND vs_produttivo = 'S' AND vs_conto = " & Rowx("cu_conto") & ";"

                        tb = OpenRecordset(strSQL)

                        ' TempArea is an Integer and stays 0 when the query returns no rows.
                        TempArea = 0
                        If tb.Rows.Count > 0 Then
                            If Gradouva = "D" Then
                                TempArea = NTSCInt(tb.Rows(0).Item("SupDoc"))
                            Else
                                TempArea = NTSCInt(tb.Rows(0).Item("SupTotale"))
                            End If
                        End If


                        Riga = Riga + 1
                        strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                        strSQL = strSQL & "VALUES (" & CStrSQL(strDitta) & ", " & Instid & ", " & Riga & ", " & Rowx("cu_conto") & ", " & CStrSQL(Rowx("cu_codart")) & ", "
                        ' Example: an article in group C with SupDoc 1200 and Netto 5400 gives
                        ' tt_grado 1200, tt_qualita 'O' and tt_netto 5400.
                        strSQL = strSQL & CDblSQL(CDec(TempArea)) & ", 'O', " & CStrSQL(Rowx("an_descr1")) & ", " & CStrSQL(Rowx("an_descr2")) & ", " & CStrSQL(Rowx("ar_descr")) & ", " & CDblSQL(Rowx("Netto")) & ");"
                        ret = Execute(strSQL)
                    End If
                Next

                ' Reloads the rows just inserted for this Instid so the next step can tell which
                ' account/article pairs already have a row.
                strSQL = "SELECT * FROM TTHHKGGR WHERE codditt = " & CStrSQL(strDitta) & " AND instid = " & Instid & ";"
                Dim dtblMovimenti_2 As DataTable = OpenRecordset(strSQL)

                ' Area per account and article for every productive vineyard of the company. This
                ' query is not limited by Anno or by ContoDa..ContoA, and it always uses
                ' vs_supvitata whatever the grape group.
                strSQL = "SELECT DISTINCT TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr, Sum(TABHHVISO.vs_supvitata) AS Area "
                strSQL = strSQL & "FROM (TABHHVISO INNER JOIN anagra ON TABHHVISO.vs_conto = anagra.an_conto) INNER JOIN artico ON TABHHVISO.vs_codiceuva = artico.ar_codart "
                strSQL = strSQL & "WHERE TABHHVISO.codditt = " & CStrSQL(strDitta) & " AND anagra.codditt = " & CStrSQL(strDitta) & " AND artico.codditt = " & CStrSQL(strDitta) & " AND TABHHVISO.vs_produttivo = 'S' "
                strSQL = strSQL & "GROUP BY TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr;"
                Dim dtblAree As DataTable = OpenRecordset(strSQL)

                For Each Rowx As DataRow In dtblAree.Rows
                    Dim Righe() As DataRow
                    ' DataTable.Select filter: tt_conto is compared as a number and tt_codart as a
                    ' quoted string. A match means the pair already came from the movements.
                    Righe = dtblMovimenti_2.Select("tt_conto = " & Rowx("vs_conto") & " AND tt_codart = " & CStrSQL(Rowx("vs_codiceuva")))
                    ' Pairs with planted area but no deliveries get a row with netto 0. Riga
                    ' continues from the last number used above.
                    If Righe.Length = 0 Then
                        Riga = Riga + 1
                        strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                        strSQL = strSQL & "VALUES (" & CStrSQL(strDitta) & ", " & Instid & ", " & Riga & ", " & Rowx("vs_conto") & ", " & CStrSQL(Rowx("vs_codiceuva")) & ", "
                        strSQL = strSQL & CDblSQL(Rowx("Area")) & ", 'O', " & CStrSQL(Rowx("an_descr1")) & ", "
                        strSQL = strSQL & CStrSQL(Rowx("an_descr2")) & ", " & CStrSQL(Rowx("ar_descr")) & ", " & CDblSQL(0D) & ");"
                        ret = Execute(strSQL)
                    End If



                Next
            Else

                ' Types 1 and 2 insert each aggregated row as is. cu_gradouva goes through CDblSQL
                ' into tt_grado, so the grade is written as a number.
                For Each Rowx As DataRow In dtblMovimenti.Rows
                    Riga = Riga + 1
                    strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                    strSQL = strSQL & "VALUES (" & CStrSQL(strDitta) & ", " & Instid & ", " & Riga & ", " & Rowx("cu_conto") & ", " & CStrSQL(Rowx("cu_codart")) & ", "
                    strSQL = strSQL & CDblSQL(Rowx("cu_gradouva")) & ", " & CStrSQL(Rowx("cu_qualitauva")) & ", " & CStrSQL(Rowx("an_descr1")) & ", "
                    strSQL = strSQL & CStrSQL(Rowx("an_descr2")) & ", " & CStrSQL(Rowx("ar_descr")) & ", " & CDblSQL(Rowx("Netto")) & ");"
                    ret = Execute(strSQL)

                Next
            End If

        Catch ex As Exception
            ' Wraps any failure, adding the last SQL text built, so the error shows the statement
            ' that was running.
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub


    ''' <summary>
    ''' For each member in TABHHSOCI within DaSocio..ASocio, sums the year's cu_netto and multiplies
    ''' it by EuroKG. It inserts one hhcapitalesociale row per member, all in one transaction on cn.
    ''' </summary>
    Public Overridable Function ElaboraQuote(ByVal strDitta As String,
                                             ByVal Anno As Integer,
                                             ByVal DaSocio As Integer,
                                             ByVal ASocio As Integer,
                                             ByVal Sottoconto As Integer,
                                             ByVal EuroKG As Decimal) As Boolean
        Dim bRet As Boolean = False
        Dim nRet As Integer = 0
        Dim strSQL As String = ""
        Dim dtbl As DataTable
        Dim res As DataTable
        Dim ImportoQuota As Decimal = 0
        Dim QuotaTotale As Decimal = 0
        Dim cn As DbConnection = Nothing


        Try
            cn = ApriDB()
            ApriTrans(cn)

            ' Deleting the year and range first makes a rerun replace the earlier quotas instead
            ' of adding duplicates.
            strSQL = "DELETE FROM hhcapitalesociale " &
                                "WHERE codditt = " & CStrSQL(strDitta) & " AND cs_anno=" & Anno.ToString &
                                " AND cs_conto BETWEEN " & DaSocio.ToString &
                                " AND " & ASocio.ToString
            nRet = Execute(strSQL, , cn)
            ' Execute signals failure with -1. The transaction is rolled back and the connection
            ' closed before throwing; the Catch below repeats the cleanup guarded by IsInTrans and
            ' Nothing checks.
            If nRet = -1 Then
                If IsInTrans Then
                    AnnullaTrans()
                End If
                cn.Close()
                Throw New NTSException(oApp.Tr(Me, 1277912213085941212L, "Si è verificato un errore in fase di cancellazione quote capitale sociale: Elaborazione interrotta."))
            End If

            strSQL = "SELECT * FROM TABHHSOCI WHERE codditt = " & CStrSQL(strDitta) &
                                " AND an_conto BETWEEN " & DaSocio.ToString &
                                " AND " & ASocio.ToString

            dtbl = OpenRecordset(strSQL, , cn)
            ' A member with no movements still gets a row, with kg 0 and quota 0.
            For Each rowsoc As DataRow In dtbl.Rows
                strSQL = "SELECT * FROM movhhconf WHERE codditt = " & CStrSQL(strDitta) &
                                " AND cu_anno=" & Anno.ToString &
                                " and cu_conto=" & NTSCInt(rowsoc.Item("an_conto")).ToString &
                                " ORDER BY cu_codart"
                res = OpenRecordset(strSQL, , cn)


                QuotaTotale = 0
                ' The ORDER BY has no effect on the total; only the sum of cu_netto is used.
                For Each row As DataRow In res.Rows
                    QuotaTotale = QuotaTotale + NTSCDec(row.Item("cu_netto"))
                Next

                ' Rounds to cents with halves away from zero. For example, 10 kg at 0.1245 gives
                ' 1.245, stored as 1.25, where banker's rounding would give 1.24.
                ImportoQuota = Math.Round(QuotaTotale * EuroKG, 2, MidpointRounding.AwayFromZero)

                strSQL = "INSERT INTO hhcapitalesociale (codditt, cs_conto, cs_anno, cs_kg, cs_eurokg, cs_quota, cs_codsc)"
                strSQL = strSQL & "VALUES (" & CStrSQL(strDitta)
                strSQL = strSQL & ", " & NTSCInt(rowsoc.Item("an_conto")).ToString
                strSQL = strSQL & ", " & Anno.ToString
                strSQL = strSQL & ", " & CDblSQL(QuotaTotale)
                strSQL = strSQL & ", " & CDblSQL(EuroKG)
                strSQL = strSQL & ", " & CDblSQL(ImportoQuota)
                ' The same Sottoconto goes into cs_codsc for every member processed.
                strSQL = strSQL & ", " & Sottoconto.ToString
                strSQL = strSQL & ")"


                nRet = Execute(strSQL, , cn)
                If nRet = -1 Then
                    If IsInTrans Then
                        AnnullaTrans()
                    End If
                    cn.Close()
                    Throw New NTSException(oApp.Tr(Me, 1277912213085941221L, "Si è verificato un errore in fase di inserimento quota capitale sociale: Elaborazione interrotta."))
                End If

            Next
            ' Commits only after every member's row is inserted, so a failure leaves the earlier
            ' quotas for this range untouched.
            ChiudiTrans()
            cn.Close()
            ' Every failure path throws, so a call that returns gives True.
            bRet = True
        Catch ex As Exception
            If IsInTrans Then
                AnnullaTrans()
            End If
            If cn IsNot Nothing Then
                cn.Close()
            End If
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Copies each hhcapitalesociale quota for the year and range onto the member's TABHHSOCI
    ''' record. Sottoconto and EuroKG are not used here.
    ''' </summary>
    Public Overridable Function AggiornaStorico(ByVal strDitta As String,
                                                ByVal Anno As Integer,
                                                ByVal DaSocio As Integer,
                                                ByVal ASocio As Integer,
                                                ByVal Sottoconto As Integer,
                                                ByVal EuroKG As Decimal) As Boolean
        Dim bRet As Boolean = False
        Dim nRet As Integer = 0
        Dim strSQL As String = ""
        Dim res As DataTable
        Dim cn As DbConnection = Nothing


        Try
            cn = ApriDB()
            ApriTrans(cn)

            strSQL = "SELECT * FROM HHCAPITALESOCIALE " &
                                "WHERE codditt = " & CStrSQL(strDitta) & " AND cs_anno=" & Anno.ToString &
                                " AND cs_conto BETWEEN " & DaSocio.ToString &
                                " AND " & ASocio.ToString
            res = OpenRecordset(strSQL, , cn)

            For Each rowc As DataRow In res.Rows

                strSQL = "UPDATE TABHHSOCI "
                ' an_quotaanno is overwritten with the year's quota.
                strSQL = strSQL & "SET an_quotaanno = " & CDblSQL(NTSCDec(rowc.Item("cs_quota")))
                ' an_capsoc accumulates: ISNULL treats a missing total as 0, and each run adds the
                ' quota again. Running this twice for the same year adds it twice; for example,
                ' 100 plus a quota of 46.29 becomes 192.58 after two runs.
                strSQL = strSQL & ", an_capsoc = ISNULL(an_capsoc, 0) + " & CDblSQL(NTSCDec(rowc.Item("cs_quota")))
                strSQL = strSQL & " WHERE codditt = " & CStrSQL(strDitta)
                ' Matches the member by the account stored in cs_conto.
                strSQL = strSQL & " AND an_conto = " & NTSCDec(rowc.Item("cs_conto")).ToString

                nRet = Execute(strSQL, , cn)

                ' A -1 from Execute rolls back every update made so far in this run before the
                ' error is raised.
                If nRet = -1 Then
                    If IsInTrans Then
                        AnnullaTrans()
                    End If
                    cn.Close()
                    Throw New NTSException(oApp.Tr(Me, 1277912213085941227L, "Si è verificato un errore in fase di aggiornamento quota capitale sociale: Elaborazione interrotta."))
                End If
            Next

            ' Commits all member updates together after the loop completes.
            ChiudiTrans()
            cn.Close()
            bRet = True
        Catch ex As Exception
            If IsInTrans Then
                AnnullaTrans()
            End If
            If cn IsNot Nothing Then
                cn.Close()
            End If
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try

        Return bRet
    End Function

End Class
