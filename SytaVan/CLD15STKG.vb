''' <summary>
''' Builds a summary of net quantities (cu_netto) into the work table TTHHKGGR, tagging every row
''' with Instid, in one of three layouts chosen by TipoStampa. A grouped SELECT over movhhconf
''' joined to artico (and to anagra for layouts "2" and "3") is filtered by company, year, account
''' range, date range and article range, and optionally by grade and quality. Each result row is
''' then inserted with a running row number. Layout "3" stores a surface from tabhhviso in tt_grado
''' and adds zero-quantity rows for surfaces with no movements. Layouts "1" and "2" may afterwards
''' delete groups whose weighted average grade falls outside DaGrado..AGrado.
''' </summary>
Public Class CLD15STKG
    Inherits CLD__BASE

    ''' <summary>
    ''' GradoMedio "N" filters each movement by its own grade in SQL, while "S" and "C" load all
    ''' grades and filter on weighted averages after insertion; any other value applies no grade
    ''' filter.
    ''' </summary>
    Public Overridable Sub EseguiElaborazione(ByVal Instid As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String,
                               ByVal DaGrado As Decimal, ByVal AGrado As Decimal, ByVal GradoMedio As String, ByVal DaUva As String, ByVal AUva As String, ByVal DataInizio As Date, ByVal DataFine As Date)

        Dim strSQL As String = ""
        ' Incremented once per inserted row, so tt_riga runs 1, 2, 3… across both insert loops of
        ' layout "3".
        Dim NumRiga As Integer = 0
        Dim Grad As Integer
        Dim TipoRacc As String
        Dim NRec As Integer
        Dim DT As DataTable
        Dim DTArtico As DataTable

        Try
            If TipoStampa = "1" Then
                ' Layout "1" groups only by article, grade and quality, so the account is the
                ' literal 0 and the account descriptions are single blanks, keeping the same
                ' columns that the shared insert loop reads.
                strSQL = "SELECT " & Instid & ", 0 AS cu_conto, cu_codart, cu_gradouva, cu_qualitauva, ' ' AS an_descr1, ' ' AS an_descr2, ar_descr, SUM(cu_netto) " &
                                " AS Netto "
                strSQL &= "FROM movhhconf "
                strSQL &= "INNER JOIN artico ON movhhconf.codditt = artico.codditt AND cu_codart = ar_codart "
                strSQL &= "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_anno = " & Anno _
                & " AND cu_conto BETWEEN " & ContoDa & " AND " & ContoA
                strSQL &= String.Format(" AND cu_datareg BETWEEN {0} AND {1}", CLN__STD.CDataSQL(DataInizio), CLN__STD.CDataSQL(DataFine))
                strSQL &= String.Format(" AND cu_codart BETWEEN {0} AND {1}", CLN__STD.CStrSQL(DaUva), CLN__STD.CStrSQL(AUva))
                ' Only in "N" mode is the grade range applied per movement; the averaging modes
                ' must see every grade to weight them correctly.
                If GradoMedio = "N" Then
                    strSQL &= String.Format(" AND cu_gradouva BETWEEN {0} AND {1}", CLN__STD.CDblSQL(DaGrado), CLN__STD.CDblSQL(AGrado))
                End If
                ' Qualita "T" disables the quality filter.
                If Qualita <> "T" Then
                    strSQL &= " AND cu_qualitauva = " & CLN__STD.CStrSQL(Qualita)
                End If
                strSQL &= " GROUP BY cu_codart, cu_gradouva, cu_qualitauva, ar_descr;"

            End If
            If TipoStampa = "2" Then
                ' Layout "2" adds the account and its anagra descriptions; the inner join drops
                ' movements whose account has no anagra row.
                strSQL = "SELECT " & Instid & ", cu_conto, cu_codart, cu_gradouva, cu_qualitauva, an_descr1, an_descr2, ar_descr, SUM(cu_netto) AS Netto "
                strSQL &= "FROM movhhconf "
                strSQL &= "INNER JOIN artico ON movhhconf.codditt = artico.codditt AND cu_codart = ar_codart "
                strSQL &= "INNER JOIN anagra ON movhhconf.codditt = anagra.codditt AND cu_conto = an_conto "
                strSQL &= "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & "AND cu_anno = " & Anno _
                & " AND cu_conto BETWEEN " & ContoDa & " AND " & ContoA
                strSQL &= String.Format(" AND cu_datareg BETWEEN {0} AND {1}", CLN__STD.CDataSQL(DataInizio), CLN__STD.CDataSQL(DataFine))
                strSQL &= String.Format(" AND cu_codart BETWEEN {0} AND {1}", CLN__STD.CStrSQL(DaUva), CLN__STD.CStrSQL(AUva))
                If GradoMedio = "N" Then
                    strSQL &= String.Format(" AND cu_gradouva BETWEEN {0} AND {1}", CLN__STD.CDblSQL(DaGrado), CLN__STD.CDblSQL(AGrado))
                End If
                If Qualita <> "T" Then
                    strSQL &= " AND cu_qualitauva = " & CLN__STD.CStrSQL(Qualita)
                End If
                strSQL &= " GROUP BY cu_conto, cu_codart, cu_gradouva, cu_qualitauva, an_descr1, an_descr2, ar_descr;"
            End If
            If TipoStampa = "3" Then
                ' Layout "3" omits grade and quality from the grouping, so each row is one total
                ' per account and article, and it never filters by quality.
                strSQL = "SELECT " & Instid & ", cu_conto, cu_codart, an_descr1, an_descr2, ar_descr, SUM(cu_netto) AS Netto "
                strSQL &= "FROM movhhconf "
                strSQL &= "INNER JOIN artico ON movhhconf.codditt = artico.codditt AND cu_codart = ar_codart "
                strSQL &= "INNER JOIN anagra ON movhhconf.codditt = anagra.codditt AND cu_conto = an_conto "
                strSQL &= "WHERE artico.codditt = " & CLN__STD.CStrSQL(strDitta) & "AND cu_anno = " & Anno _
                & " AND cu_conto BETWEEN " & ContoDa & " AND " & ContoA
                strSQL &= String.Format(" AND cu_datareg BETWEEN {0} AND {1}", CLN__STD.CDataSQL(DataInizio), CLN__STD.CDataSQL(DataFine))
                strSQL &= String.Format(" AND cu_codart BETWEEN {0} AND {1}", CLN__STD.CStrSQL(DaUva), CLN__STD.CStrSQL(AUva))
                If GradoMedio = "N" Then
                    strSQL &= String.Format(" AND cu_gradouva BETWEEN {0} AND {1}", CLN__STD.CDblSQL(DaGrado), CLN__STD.CDblSQL(AGrado))
                End If
                strSQL &= " GROUP BY cu_conto, cu_codart, an_descr1, an_descr2, ar_descr;"
            End If

            DT = OpenRecordset(strSQL)

            ' VERSIONE PER RACCOLTA PER GRUPPO VITIGNO
            If TipoStampa = "3" Then
                ' For each account/article total, the article's ar_hhgruppouva decides which
                ' surface column is used; a row whose article lookup does not return exactly one
                ' row gets no insert.
                For Each riga As DataRow In DT.Rows

                    strSQL = "SELECT ar_hhgruppouva FROM ARTICO WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " And ar_codart=" & CLN__STD.CStrSQL(riga("cu_codart"))
                    DTArtico = OpenRecordset(strSQL)

                    If DTArtico.Rows.Count = 1 Then
                        TipoRacc = NTSCStr(DTArtico.Rows(0)("ar_hhgruppouva"))

                        ' Group codes "C" and "S" select vs_supdoc; every other code, including
                        ' blank, selects vs_supvitata.
                        If TipoRacc = "C" Or TipoRacc = "S" Then
                            TipoRacc = "D"
                        Else
                            TipoRacc = "N"
                        End If
                        strSQL = "SELECT SUM(vs_supvitata) AS SupTotale, SUM(vs_supdoc) AS SupDoc "
                        strSQL &= "FROM tabhhviso "
                        ' Sums only rows flagged productive ("S") for the same account and
                        ' article.
                        strSQL &= "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND vs_codiceuva = " & CLN__STD.CStrSQL(riga("cu_codart")) & " And vs_produttivo = 'S' AND vs_conto = " & riga("cu_conto") & ";"
                        DTArtico = OpenRecordset(strSQL)

                        ' The surface is converted to Integer and stored in tt_grado in place of a
                        ' grade; it stays 0 when the sum query returns no row.
                        Grad = 0
                        If DTArtico.Rows.Count > 0 Then
                            If TipoRacc = "D" Then
                                Grad = NTSCInt(DTArtico.Rows(0)("SupDoc"))
                            Else
                                Grad = NTSCInt(DTArtico.Rows(0)("SupTotale"))
                            End If
                        End If

                        NumRiga = NumRiga + 1
                        strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                        strSQL &= "VALUES (" & CLN__STD.CStrSQL(strDitta) & ", " & Instid & ", " & NumRiga & ", " & riga("cu_conto") & ", " _
                                    & CLN__STD.CStrSQL(riga("cu_codart")) & ", "
                        ' Quality is the fixed code 'O' for every layout "3" row.
                        strSQL &= CLN__STD.CDblSQL(Grad) & ", 'O', " & CLN__STD.CStrSQL(riga("an_descr1")) & ", "
                        strSQL &= CLN__STD.CStrSQL(riga("an_descr2")) & ", " & CLN__STD.CStrSQL(riga("ar_descr")) & ", " _
                                   & CLN__STD.CDblSQL(riga("Netto")) & ");"

                        NRec = Execute(strSQL)

                    End If
                Next

                ' Re-reads the rows just inserted for this instance so the next loop can skip
                ' account/article pairs that already have movements.
                strSQL = "SELECT * FROM TTHHKGGR WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND instid = " & Instid & ";"
                DT = OpenRecordset(strSQL)

                ' Second source for layout "3": total vs_supvitata per account and article,
                ' limited by company, account range and article range only, with no year, date,
                ' grade or productive filter.
                strSQL = "SELECT DISTINCT TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr, Sum(TABHHVISO.vs_supvitata) AS Area "
                strSQL &= "FROM (TABHHVISO INNER JOIN anagra ON TABHHVISO.codditt = anagra.codditt AND TABHHVISO.vs_conto = anagra.an_conto) INNER JOIN artico ON TABHHVISO.codditt = artico.codditt AND " _
                    & "TABHHVISO.vs_codiceuva = artico.ar_codart "
                strSQL &= String.Format("WHERE TABHHVISO.codditt = {0} ", CLN__STD.CStrSQL(strDitta))
                strSQL &= String.Format("AND TABHHVISO.vs_conto BETWEEN {0} AND {1} ", ContoDa, ContoA)
                strSQL &= String.Format("AND TABHHVISO.vs_codiceuva BETWEEN {0} AND {1} ", CLN__STD.CStrSQL(DaUva), CLN__STD.CStrSQL(AUva))
                strSQL &= "GROUP BY TABHHVISO.vs_conto, TABHHVISO.vs_codiceuva, anagra.an_descr1, anagra.an_descr2, artico.ar_descr;"

                DTArtico = OpenRecordset(strSQL)
                Dim DTCheck As DataRow()
                For Each rigaArtico As DataRow In DTArtico.Rows
                    ' In-memory match on the rows already inserted; for example, vs_conto 1500
                    ' with vs_codiceuva 'X' is skipped when a row with tt_conto 1500 and tt_codart
                    ' 'X' exists.
                    DTCheck = DT.Select("tt_conto = " & rigaArtico("vs_conto") & " AND tt_codart = " & CLN__STD.CStrSQL(rigaArtico("vs_codiceuva")))
                    If DTCheck.Length = 0 Then
                        NumRiga = NumRiga + 1
                        strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                        strSQL &= "VALUES (" & CLN__STD.CStrSQL(strDitta) & ", " & Instid & ", " & NumRiga & ", " & rigaArtico("vs_conto") & ", " _
                                                        & CLN__STD.CStrSQL(rigaArtico("vs_codiceuva")) & ", "
                        ' Surface-only rows carry the area in tt_grado and a net quantity of 0.
                        strSQL &= CLN__STD.CDblSQL(rigaArtico("Area")) & ", 'O', " & CLN__STD.CStrSQL(rigaArtico("an_descr1")) & ", "
                        strSQL &= CLN__STD.CStrSQL(rigaArtico("an_descr2")) & ", " & CLN__STD.CStrSQL(rigaArtico("ar_descr")) & ", " _
                                           & CLN__STD.CDblSQL(0D) & ");"

                        NRec = Execute(strSQL)
                    End If
                Next

            Else
                ' Layouts "1" and "2" copy each grouped row straight into TTHHKGGR, with grade and
                ' quality taken from the movements.
                For Each riga As DataRow In DT.Rows
                    NumRiga = NumRiga + 1
                    strSQL = "INSERT INTO TTHHKGGR (codditt, instid, tt_riga, tt_conto, tt_codart, tt_grado, tt_qualita, tt_descr1, tt_descr2, tt_desart, tt_netto) "
                    strSQL &= "VALUES (" & CLN__STD.CStrSQL(strDitta) & ", " & Instid & ", " & NumRiga & ", " & riga("cu_conto") & ", " _
                                & CLN__STD.CStrSQL(riga("cu_codart")) & ", "
                    strSQL &= CLN__STD.CDblSQL(riga("cu_gradouva")) & ", " & CLN__STD.CStrSQL(riga("cu_qualitauva")) & ", " & CLN__STD.CStrSQL(riga("an_descr1")) & ", "
                    strSQL &= CLN__STD.CStrSQL(riga("an_descr2")) & ", " & CLN__STD.CStrSQL(riga("ar_descr")) & ", " _
                               & CLN__STD.CDblSQL(riga("Netto")) & ");"

                    NRec = Execute(strSQL)
                Next

                If GradoMedio = "S" Then
                    If TipoStampa = "1" Then
                        ' Weighted average per article, for example netto 100 at grade 10 and
                        ' netto 300 at grade 14 give (1000 + 4200) / 400 = 13; every row of an
                        ' article outside the range is deleted.
                        strSQL = "SELECT tt_codart, SUM(tt_netto * tt_grado) / SUM(tt_netto) AS GradoMedio "
                        strSQL &= "FROM TTHHKGGR "
                        strSQL &= String.Format("WHERE instid = {0} ", Instid)
                        strSQL &= "GROUP BY tt_codart;"

                        DTArtico = OpenRecordset(strSQL)

                        For Each riga As DataRow In DTArtico.Rows
                            ' Both bounds are inclusive, so an average exactly equal to DaGrado or
                            ' AGrado is kept.
                            If NTSCDec(riga("GradoMedio")) < DaGrado OrElse
                          NTSCDec(riga("GradoMedio")) > AGrado Then

                                strSQL = "DELETE TTHHKGGR "
                                strSQL &= String.Format("WHERE instid = {0} AND tt_codart = {1}", Instid, CLN__STD.CStrSQL(riga("tt_codart")))

                                NRec = Execute(strSQL)
                            End If
                        Next
                    End If

                    If TipoStampa = "2" Then
                        ' Same check per account and article pair, so only that pair's rows are
                        ' deleted.
                        strSQL = "SELECT tt_conto, tt_codart, SUM(tt_netto * tt_grado) / SUM(tt_netto) AS GradoMedio "
                        strSQL &= "FROM TTHHKGGR "
                        strSQL &= String.Format("WHERE instid = {0} ", Instid)
                        strSQL &= "GROUP BY tt_conto, tt_codart;"

                        DTArtico = OpenRecordset(strSQL)

                        For Each riga As DataRow In DTArtico.Rows
                            If NTSCDec(riga("GradoMedio")) < DaGrado OrElse
                          NTSCDec(riga("GradoMedio")) > AGrado Then

                                strSQL = "DELETE TTHHKGGR "
                                strSQL &= String.Format("WHERE instid = {0} AND tt_conto = {1} AND tt_codart = {2}", Instid, NTSCInt(riga("tt_conto")), CLN__STD.CStrSQL(riga("tt_codart")))

                                NRec = Execute(strSQL)
                            End If
                        Next

                    End If
                End If

                ' "C" acts only in layout "2": it averages all articles of an account together and
                ' removes the whole account when that average is out of range.
                If GradoMedio = "C" Then

                    If TipoStampa = "2" Then
                        strSQL = "SELECT tt_conto, SUM(tt_netto * tt_grado) / SUM(tt_netto) AS GradoMedio "
                        strSQL &= "FROM TTHHKGGR "
                        strSQL &= String.Format("WHERE instid = {0} ", Instid)
                        strSQL &= "GROUP BY tt_conto;"

                        DTArtico = OpenRecordset(strSQL)

                        For Each riga As DataRow In DTArtico.Rows

                            If NTSCDec(riga("GradoMedio")) < DaGrado OrElse
                          NTSCDec(riga("GradoMedio")) > AGrado Then

                                strSQL = "DELETE TTHHKGGR "
                                strSQL &= String.Format("WHERE instid = {0} AND tt_conto = {1}", Instid, NTSCInt(riga("tt_conto")))

                                NRec = Execute(strSQL)
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            ' The last statement built is passed along so the failing SQL can be reported.
            Call GestErr(ex, Me, strSQL)
        End Try
    End Sub
End Class
