' Builds temporary report tables from movhhvuo movements and locks or unlocks those movements
' through their mvv_flreg flag. InserDatiTTHH0 copies unregistered movements in a date range, for
' accounts with an_vuoti = 'S', into TTHHSTVUO one row at a time, and keeps per-article running
' totals in TTHHSTVUOR. In "DEF" mode it then flags the movements and saves the row counter in
' TABHHDIBE. SbloccaMovimenti clears that flag again. InserDatiTTHH1 fills TTHHSTVUO with totals
' before a start date and totals within a period. Rows are keyed by codditt and an instance id, so
' ResetTable should clear that id first, or totals in TTHHSTVUOR add onto earlier runs.
#Region "Imports"

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
#End Region

Public Class CLD15RVUO
    Inherits SytaVan.CLD__BASE

#Region "Public Subs"

    ''' <summary>
    ''' Deletes every row whose column sTTID equals lIITTid. The table and column names are pasted
    ''' into the statement unchanged. Errors go to GestErr and are not rethrown.
    ''' </summary>
    Public Overridable Sub ResetTable(ByVal NomeTabella As String, ByVal sTTID As String, ByVal lIITTid As Integer)
        Try
            Execute("DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid, DBTIPO.PRINCIPALE)
        Catch Err As Exception
            GestErr(Err, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when at least one movement was copied. An empty range returns False, yet
    ''' in "DEF" mode the flag and counter updates below still run.
    ''' </summary>
    Public Overridable Function InserDatiTTHH0(lIITTstdb As Integer, strDitta As String, ByVal TipoStampa As String, _
    ByVal datini As String, ByVal datfin As String) As Boolean
        Dim sSQL As String = ""
        Dim rsTemp As New DataTable
        Dim lProgRiga As Integer = 0
        Dim lProgReg As Integer = 0
        Dim SQL As String = ""
        Dim Ok As Boolean = False
        Dim dsTABGRUPPO As New DataSet

        Try

            ' Row numbering continues from tb_progregvuo of the TABHHDIBE row with tb_coddibe = 1.
            ' If no row or more than one row matches, numbering starts from 0.
            LeggiTabellaSemplice(strDitta, "TABHHDIBE", dsTABGRUPPO, False, "tb_coddibe = 1", "tb_coddibe")
            If dsTABGRUPPO.Tables("TABHHDIBE").Rows.Count = 1 Then
                lProgReg = NTSCInt(dsTABGRUPPO.Tables("TABHHDIBE").Rows(0).Item("tb_progregvuo"))
            End If

            sSQL = "SELECT movhhvuo.mvv_tipork, movhhvuo.mvv_anno, movhhvuo.mvv_serie, movhhvuo.mvv_numdoc, movhhvuo.mvv_tipo, movhhvuo.mvv_codart, movhhvuo.mvv_conto, movhhvuo.mvv_datdoc, movhhvuo.mvv_datreg, movhhvuo.mvv_quant, movhhvuo.mvv_prezzo, movhhvuo.mvv_flreg, movhhvuo.mvv_tiporkfat, movhhvuo.mvv_annfat, movhhvuo.mvv_alffat, movhhvuo.mvv_numfat "
            sSQL &= "FROM movhhvuo "
            sSQL &= "INNER JOIN anagra ON (movhhvuo.mvv_conto = anagra.an_conto AND movhhvuo.codditt = anagra.codditt) "
            ' Both dates are inclusive. Ordering by registration date makes tt_riga follow the
            ' chronological order. Example: a stored counter of 120 and three matches give tt_riga
            ' values 121, 122 and 123.
            sSQL &= "WHERE movhhvuo.codditt = " & CStrSQL(strDitta) & " AND (((movhhvuo.mvv_datreg) BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin) & ") AND ((movhhvuo.mvv_flreg)='N') AND ((anagra.an_vuoti)='S'))"
            sSQL &= " ORDER BY  movhhvuo.mvv_datreg"
            rsTemp = OpenRecordset(sSQL, DBTIPO.PRINCIPALE)
            For Each row As DataRow In rsTemp.Rows
                ' The counter is increased before the insert, so the first row gets the stored
                ' value plus one.
                lProgReg += 1
                'INSERISCE DATI INTABELLA TEMPORANEA TTHHSTVUO
                SQL = "INSERT INTO TTHHSTVUO (codditt, instid, tt_riga, tt_tipork, tt_anno, tt_serie, tt_numdoc, tt_tipo, tt_codart, tt_conto, tt_datdoc, tt_datreg, tt_quant, tt_prezzo, tt_flreg, tt_tiporkfat, tt_annfat, tt_alffat, tt_numfat) "
                SQL &= " VALUES (" & CStrSQL(strDitta) & ", " & lIITTstdb & ", " & lProgReg & ", " & CStrSQL(row.Item("mvv_tipork")) & ", " & NTSCInt(row.Item("mvv_anno")) & ", " & CStrSQL(row.Item("mvv_serie")) & ", " & NTSCInt(row.Item("mvv_numdoc")) & ", " & CStrSQL(row.Item("mvv_tipo")) & ", " & CStrSQL(row.Item("mvv_codart")) & ", " & NTSCInt(row.Item("mvv_conto")) & ", " & CDataSQL(NTSCDate(row.Item("mvv_datdoc"))) & ", " & CDataSQL(NTSCDate(row.Item("mvv_datreg"))) & ", " & CDblSQL(NTSCDec(row.Item("mvv_quant"))) & ", " & CDblSQL(NTSCDec(row.Item("mvv_prezzo"))) & ", " & CStrSQL(row.Item("mvv_flreg")) & ", " & CStrSQL(row.Item("mvv_tiporkfat")) & ", " & NTSCInt(row.Item("mvv_annfat")) & ", " & CStrSQL(row.Item("mvv_alffat")) & ", " & NTSCInt(row.Item("mvv_numfat")) & ")"
                Execute(SQL, DBTIPO.PRINCIPALE)

                ' A single SQL Server batch does an upsert keyed on codditt, instid and tt_codart:
                ' IF EXISTS then UPDATE, else INSERT.
                SQL = "IF EXISTS (SELECT tt_codart FROM TTHHSTVUOR WHERE codditt = " & CStrSQL(strDitta) & " AND instid= " & lIITTstdb & " AND tt_codart = " & CStrSQL(row.Item("mvv_codart")) & ") "
                SQL &= " UPDATE TTHHSTVUOR "
                ' mvv_tipo 'C' adds to tt_quantcons and tt_valcons. Any other value adds to
                ' tt_quantresi and tt_valresi. The value is price times quantity, for example 2.50
                ' × 4 = 10.00.
                If NTSCStr(row.Item("mvv_tipo")) = "C" Then
                    SQL &= " SET tt_quantcons = tt_quantcons + " & CDblSQL(NTSCDec(row.Item("mvv_quant"))) & ", tt_valcons = tt_valcons +" & CDblSQL(NTSCDec(row.Item("mvv_prezzo")) * NTSCDec(row.Item("mvv_quant")))
                Else
                    SQL &= " SET tt_quantresi = tt_quantresi + " & CDblSQL(NTSCDec(row.Item("mvv_quant"))) & ", tt_valresi = tt_valresi +" & CDblSQL(NTSCDec(row.Item("mvv_prezzo")) * NTSCDec(row.Item("mvv_quant")))
                End If
                SQL &= " WHERE codditt = " & CStrSQL(strDitta) & " AND instid= " & lIITTstdb & " AND tt_codart = " & CStrSQL(row.Item("mvv_codart"))
                SQL &= " ELSE "
                SQL &= "INSERT INTO TTHHSTVUOR (codditt, instid, tt_codart, tt_quantcons, tt_valcons, tt_quantresi, tt_valresi) "
                SQL &= "VALUES (" & CStrSQL(strDitta) & ", " & lIITTstdb & ", " & CStrSQL(row.Item("mvv_codart")) & ", "
                'INSERISCE DATI INTABELLA TEMPORANEA TTHHSTVUOR
                If NTSCStr(row.Item("mvv_tipo")) = "C" Then
                    ' A new article row gets the amount in the pair that matches mvv_tipo and
                    ' zeros in the other pair, so later UPDATEs can add to either side.
                    SQL &= CDblSQL(NTSCDec(row.Item("mvv_quant"))) & ", " & CDblSQL(NTSCDec(row.Item("mvv_prezzo")) * NTSCDec(row.Item("mvv_quant"))) & ", 0, 0)"
                Else
                    SQL &= "0, 0, " & CDblSQL(NTSCDec(row.Item("mvv_quant"))) & ", " & CDblSQL(NTSCDec(row.Item("mvv_prezzo")) * NTSCDec(row.Item("mvv_quant"))) & ")"
                End If
                Execute(SQL, DBTIPO.PRINCIPALE)
                Ok = True
            Next
            ' Any value other than "DEF" leaves movements and the counter unchanged, so the report
            ' can be run again over the same range.
            If TipoStampa = "DEF" Then
                ' BLOCCA I MOVIMENTI 
                sSQL = "UPDATE movhhvuo SET mvv_flreg='S' WHERE codditt = " & CStrSQL(strDitta) & " AND (((movhhvuo.mvv_datreg) BETWEEN " & CDataSQL(datini) & " AND " & CDataSQL(datfin) & ") AND ((movhhvuo.mvv_flreg)='N'))"
                Execute(sSQL, DBTIPO.PRINCIPALE)

                ' AGGIORNA IL PROGRESSIVO RIGA e LA DATA SULLA TABHHDIBE - TIPO STAMPA DEFINITIVO
                sSQL = "UPDATE TABHHDIBE SET tb_progregvuo=" & lProgReg & ", tb_progdatavuo=" & CDataSQL(datfin) & " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_coddibe = 1"
                Execute(sSQL, DBTIPO.PRINCIPALE)

            End If
        Catch Err As Exception
            ' There is no transaction here, so rows inserted before the error stay in the
            ' temporary tables.
            Ok = False
            GestErr(Err, Me, sSQL)
        End Try
        Return Ok
    End Function

    ''' <summary>
    ''' Returns the NomeCampo value of the first row matching ClausolaWhere as text. It returns "0"
    ''' when no row matches or the value is null, and "" on error. The clause is inserted as given.
    ''' </summary>
    Public Overridable Function GetCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String) As String
        Dim sSQL As String = ""
        Dim rsTemp As New DataTable
        Dim dbMyPrincipale As System.Data.Common.DbConnection = Nothing
        Dim sValore As String = "0"


        Try
            dbMyPrincipale = ApriDB(DBTIPO.PRINCIPALE)
            ' The read runs between ApriTrans and ChiudiTrans on a connection opened here. That
            ' connection is closed on both the success path and the error path.
            ApriTrans(dbMyPrincipale)

            sSQL = "SELECT " & NomeCampo & " as ValoreCampo from " & NomeTabella & " where " & ClausolaWhere
            rsTemp = OpenRecordset(sSQL, DBTIPO.PRINCIPALE)

            If rsTemp.Rows.Count > 0 Then
                If IsDBNull(rsTemp.Rows(0).Item("ValoreCampo")) = False Then
                    sValore = rsTemp.Rows(0).Item("ValoreCampo").ToString
                End If
            End If


            rsTemp.Clear()
            ChiudiTrans()
            dbMyPrincipale.Close()

            GetCampoTabella = sValore

        Catch ex As Exception
            ' Rolls back only when a transaction is open, and closes the connection only if it was
            ' assigned before the failure.
            If IsInTrans Then AnnullaTrans()
            If dbMyPrincipale IsNot Nothing Then dbMyPrincipale.Close()
            GestErr(ex, Me, sSQL)
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Sets mvv_flreg back to 'N' for every flagged movement of the company dated on or after
    ''' DataSblocco. There is no upper bound and no account filter.
    ''' </summary>
    Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As Date) As Boolean

        Dim ok As Boolean = False
        Dim Rec As Integer = 0
        Dim sSQL As String

        Try

            sSQL = ""

            sSQL = "UPDATE movhhvuo"
            sSQL &= " SET mvv_flreg = 'N'"
            sSQL &= String.Format(" WHERE codditt = {0} AND mvv_flreg = 'S' AND mvv_datreg >= {1}", CStrSQL(strDitta), CDataSQL(DataSblocco))

            Rec = Execute(sSQL, DBTIPO.PRINCIPALE)

            ' An Execute result of -1 is treated as a failure. The translated message is thrown,
            ' caught below, and the function returns False.
            If Rec = -1 Then
                Throw New NTSException(oApp.Tr(Me, 1277912213696871213, "Si è verificato un errore in fase aggiornamento movimenti"))
            End If

            ok = True

        Catch ex As Exception
            GestErr(ex, Me)
            ok = False
        End Try


        Return ok

    End Function

    ''' <summary>
    ''' Writes two blocks into TTHHSTVUO for instance lIITT. Account and article ranges are
    ''' inclusive at both ends.
    ''' </summary>
    Public Overridable Function InserDatiTTHH1(lIITT As Integer, strDitta As String, tipoStampa As String, datini As Date, datfin As Date, daConto As Integer, aConto As Integer, daCodart As String, aCodart As String) As Boolean

        Dim sSQL As String = ""
        Dim bOk As Boolean


        Try

            'Immissioni
            sSQL = "INSERT INTO TTHHSTVUO (codditt, instid, tt_riga, tt_serie, tt_codart, tt_conto, tt_quant, tt_prezzo)"
            sSQL &= String.Format(" SELECT movhhvuo.codditt, {0}, ROW_NUMBER() OVER (ORDER BY movhhvuo.mvv_tipo, movhhvuo.mvv_codart, movhhvuo.mvv_conto), 'A', movhhvuo.mvv_codart, movhhvuo.mvv_conto,", lIITT)
            sSQL &= " SUM(CASE WHEN mvv_tipo = 'C' THEN movhhvuo.mvv_quant ELSE movhhvuo.mvv_quant * -1 END) AS Qta, SUM(CASE WHEN mvv_tipo = 'C' THEN movhhvuo.mvv_prezzo * mvv_quant ELSE movhhvuo.mvv_prezzo * mvv_quant * -1 END) AS Valore"
            sSQL &= " FROM movhhvuo"
            sSQL &= " INNER JOIN anagra ON (movhhvuo.mvv_conto = anagra.an_conto AND movhhvuo.codditt = anagra.codditt)"
            sSQL &= String.Format(" WHERE movhhvuo.codditt = {0} AND movhhvuo.mvv_datreg BETWEEN {1} AND {2}", CStrSQL(strDitta), CDataSQL("01/01/1900"), CDataSQL(datini.AddDays(-1)))
            sSQL &= String.Format(" AND mvv_conto BETWEEN {0} AND {1} AND mvv_codart BETWEEN {2} AND {3}", daConto, aConto, CStrSQL(daCodart), CStrSQL(aCodart))
            ' mvv_tipo is part of the grouping. An account with 10 'C' and 4 other units for the
            ' same article therefore yields two rows, +10 and -4, rather than one net row.
            sSQL &= " GROUP BY movhhvuo.codditt, mvv_conto, mvv_codart, mvv_tipo"

            Execute(sSQL, DBTIPO.PRINCIPALE)

            'Rimanenze
            sSQL = "INSERT INTO TTHHSTVUO (codditt, instid, tt_riga, tt_tipo, tt_codart, tt_conto, tt_quant, tt_prezzo)"
            sSQL &= String.Format(" SELECT movhhvuo.codditt, {0}, ROW_NUMBER() OVER (ORDER BY movhhvuo.mvv_tipo, movhhvuo.mvv_codart, movhhvuo.mvv_conto) + 600000, movhhvuo.mvv_tipo, movhhvuo.mvv_codart, movhhvuo.mvv_conto, SUM(movhhvuo.mvv_quant) AS Qta, SUM(movhhvuo.mvv_prezzo * mvv_quant) AS Valore", lIITT)
            sSQL &= " FROM movhhvuo"
            sSQL &= " INNER JOIN anagra ON (movhhvuo.mvv_conto = anagra.an_conto AND movhhvuo.codditt = anagra.codditt)"
            sSQL &= String.Format(" WHERE movhhvuo.codditt = {0} AND movhhvuo.mvv_datreg BETWEEN {1} AND {2}", CStrSQL(strDitta), CDataSQL(datini), CDataSQL(datfin))
            sSQL &= String.Format(" AND mvv_conto BETWEEN {0} AND {1} AND mvv_codart BETWEEN {2} AND {3}", daConto, aConto, CStrSQL(daCodart), CStrSQL(aCodart))
            sSQL &= " GROUP BY movhhvuo.codditt, mvv_conto, mvv_codart, mvv_tipo"

            Execute(sSQL, DBTIPO.PRINCIPALE)

            ' bOk becomes True only after both inserts succeed. If the second insert fails, the
            ' opening block stays in the table.
            bOk = True

        Catch ex As Exception
            bOk = False
            GestErr(ex, Me, sSQL)
        End Try


        Return bOk

    End Function

#End Region


End Class
