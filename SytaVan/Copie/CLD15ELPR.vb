' Runs the queries behind the price/grade table: a duplicate-key check for newly added rows, and
' the calculation that prices a year's movements. The calculation reads the year's movements and
' finds, for each one, the grade band matching its article, quality and advance. It then writes
' the price and total into that advance's columns, all inside one transaction on a single
' connection. Problems that do not stop the run, such as a missing band, are appended to the
' caller's Errori list instead of raising.
Imports System.Data.Common
Imports SytaVan.CLN__STD

Public Class CLD15ELPR
    Inherits CLD__BASE

    ''' <summary>
    ''' Only a row in Added state is queried; for any other state the result is False. The key is
    ''' company, article, year, advance, quality and gp_da, and gp_a plays no part: a new band 10–12
    ''' clashes with a stored band 10–14 for the same article.
    ''' </summary>
    Public Overridable Function CheckRecordEsistente(ByVal strDitta As String, ByRef dtrIn As DataRow) As Boolean
        'Verifico se il record è già presente
        Dim strSql As String = "", dtTemp As New DataTable
        Dim bRisult As Boolean = False
        Try
            If dtrIn.RowState = DataRowState.Added Then
                strSql = "SELECT TOP 1 gp_anno FROM HHPRZGRADO"
                strSql &= " WHERE codditt = " & CStrSQL(strDitta)
                strSql &= " AND gp_codart = " & CStrSQL(dtrIn.Item("gp_codart").ToString)
                strSql &= " AND gp_anno = " & dtrIn("gp_anno").ToString
                strSql &= " AND gp_acconto = " & CStrSQL(dtrIn("gp_acconto").ToString)
                strSql &= " AND gp_qualita = " & CStrSQL(dtrIn("gp_qualita").ToString)
                strSql &= " AND gp_da = " & CDblSQL(dtrIn("gp_da").ToString)
                dtTemp = OpenRecordset(strSql)
                ' One match is enough, hence TOP 1. Any exception is logged with the SQL text and
                ' leaves the result False.
                If dtTemp.Rows.Count > 0 Then bRisult = True
            End If
        Catch ex As Exception
            GestErr(ex, Me, strSql)
        Finally
            dtTemp.Clear()
        End Try
        Return bRisult
    End Function

    Public Overridable Function Elabora(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, ByVal UsaMontegradi As Boolean, ByRef Errori As List(Of String)) As Boolean
        Dim strSQL As String = "", dtTemp As New DataTable
        Dim dtrCurr As DataRow
        Dim dtrMov As DataRow
        Dim dtProgr As DataTable
        Dim dtrProgr As DataTable
        Dim dbConn As DbConnection = Nothing
        Dim lErr As Integer
        Dim PrezzoHH, TotaleHH, PrezzoUVA, TotaleUVA As Decimal
        Dim strQualita As String
        Dim bResult As Boolean = False
        Try
            'Prima di tutto cerco se ci sono movimenti per l'anno indicato
            strSQL = "SELECT * FROM movhhconf WHERE codditt = " & CStrSQL(strDitta) & " AND cu_anno=" & Anno.ToString & " AND cu_flagcontolavoro = 'N' ORDER BY cu_codart"
            ' Only movements with cu_flagcontolavoro = 'N' are priced. The connection and
            ' transaction are opened only when at least one such row exists.
            dtProgr = OpenRecordset(strSQL)
            If dtProgr.Rows.Count > 0 Then
                'Elaboro
                dbConn = ApriDB()
                ApriTrans(dbConn)
                For Each dtrCurr In dtProgr.Rows
                    'Determino il prezzo
                    strSQL = "SELECT * FROM hhprzgrado WHERE codditt = " & CStrSQL(strDitta) & " AND gp_anno = " & Anno.ToString & " AND gp_codart=" & CStrSQL(dtrCurr.Item("cu_codart")) & " AND gp_qualita=" & CStrSQL(dtrCurr.Item("cu_qualitauva")) & " AND gp_acconto=" & CStrSQL(Acconto)
                    ' The price bands are read on the same connection that holds the transaction.
                    dtrProgr = OpenRecordset(strSQL, , dbConn)
                    PrezzoHH = 0
                    TotaleHH = 0
                    If dtrProgr.Rows.Count > 0 Then
                        'Adesso controllo su quale progressivo rientro
                        For Each dtrMov In dtrProgr.Rows
                            ' Both ends of a band are inclusive, so grade 12.0 falls in both 10–12
                            ' and 12–14. When several bands match, the last one read overwrites
                            ' PrezzoHH.
                            If NTSCDec(dtrMov.Item("gp_da")) <= NTSCDec(dtrCurr.Item("cu_gradouva")) And NTSCDec(dtrMov.Item("gp_a")) >= NTSCDec(dtrCurr.Item("cu_gradouva")) Then
                                'Trovata la giusta fascia
                                PrezzoHH = NTSCDec(dtrMov.Item("gp_prezzo"))
                            End If
                        Next
                    End If
                    ' A zero price counts as no band, so a band stored with price 0 also produces
                    ' a missing-price message and leaves the movement unchanged.
                    If PrezzoHH = 0 Then
                        'Non ho trovato la fascia
                        strQualita = ""
                        ' Quality codes are turned into words only for the message; a code not
                        ' listed gives an empty quality text.
                        Select Case NTSCStr(dtrCurr.Item("cu_qualitauva"))
                            Case "O" : strQualita = "Ottima"
                            Case "B" : strQualita = "Buona"
                            Case "M" : strQualita = "Mediocre"
                            Case "S" : strQualita = "Scarsa"
                            Case "P" : strQualita = "Pessima"
                            Case "E" : strQualita = "Selezione"
                        End Select
                        Errori.Add("Manca il prezzo del cod.uva " & dtrCurr.Item("cu_codart").ToString & " relativo al grado " & NTSCDec(dtrCurr.Item("cu_gradouva")).ToString & " qualità " & strQualita)
                    Else
                        If UsaMontegradi Then
                            ' With UsaMontegradi the total is also multiplied by the grade: price
                            ' 0.35, net 1000 and grade 11.5 give 4025.00, against 350.00 without
                            ' it. Rounding to 2 decimals goes away from zero, so 12.345 becomes
                            ' 12.35.
                            TotaleHH = Math.Round(PrezzoHH * NTSCDec(dtrCurr.Item("cu_netto")) * NTSCDec(dtrCurr.Item("cu_gradouva")), 2, MidpointRounding.AwayFromZero)
                        Else
                            TotaleHH = Math.Round(PrezzoHH * NTSCDec(dtrCurr.Item("cu_netto")), 2, MidpointRounding.AwayFromZero)
                        End If

                        'Aggiorno prezzo sul movimento
                        strSQL = "UPDATE movhhconf "
                        ' Advances "1" to "4" write to price and total columns 1 to 4, while "S"
                        ' writes to the 0 columns.
                        Select Case Acconto
                            Case "1" : strSQL &= "SET cu_prezzo1 = " & CDblSQL(PrezzoHH) & ", cu_totale1 = " & CDblSQL(TotaleHH) & " "
                            Case "2" : strSQL &= "SET cu_prezzo2 = " & CDblSQL(PrezzoHH) & ", cu_totale2 = " & CDblSQL(TotaleHH) & " "
                            Case "3" : strSQL &= "SET cu_prezzo3 = " & CDblSQL(PrezzoHH) & ", cu_totale3 = " & CDblSQL(TotaleHH) & " "
                            Case "4" : strSQL &= "SET cu_prezzo4 = " & CDblSQL(PrezzoHH) & ", cu_totale4 = " & CDblSQL(TotaleHH) & " "
                            Case "S" : strSQL &= "SET cu_prezzo0 = " & CDblSQL(PrezzoHH) & ", cu_totale0 = " & CDblSQL(TotaleHH) & " "
                        End Select
                        ' The update targets a single movement, identified by company, year,
                        ' centre and registration number.
                        strSQL &= String.Format("WHERE codditt = {0} AND cu_anno = {1} AND cu_centro = {2} AND cu_numreg = {3}", _
                                                CStrSQL(strDitta), NTSCInt(dtrCurr.Item("cu_anno")).ToString, _
                                                NTSCInt(dtrCurr.Item("cu_centro")).ToString, _
                                                NTSCInt(dtrCurr.Item("cu_numreg")).ToString)
                        lErr = Execute(strSQL, , dbConn)
                        ' A failed update rolls back every price written so far in this run,
                        ' closes the connection and throws, so the run ends with False.
                        If lErr = -1 Then
                            If isInTrans Then AnnullaTrans()
                            dbConn.Close()
                            Throw New NTSException(oApp.Tr(Me, 1277912213696874785, "Si è verificato un errore in fase di aggiornamento prezzo su conferimento"))
                        End If
                    End If
                Next dtrCurr
            Else
                'Non ho trovato movimenti per l'anno indicato
                Errori.Add("Attenzione .... non esistono movimenti per l'anno indicato!")
            End If
            ' This point is also reached when no movements exist. In that case no connection was
            ' opened, and the method still returns True with the warning in Errori.
            ChiudiTrans()
            If dbConn IsNot Nothing Then dbConn.Close()
            bResult = True
        Catch ex As Exception
            ' Any exception rolls back the open transaction and closes the connection if it is
            ' still open, then logs the last SQL text.
            If isInTrans Then AnnullaTrans()
            If dbConn IsNot Nothing AndAlso dbConn.State = ConnectionState.Open Then dbConn.Close()
            GestErr(ex, Me, strSQL)
        Finally
            dtTemp.Clear()
        End Try
        Return bResult
    End Function

End Class
