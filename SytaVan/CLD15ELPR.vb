''' <summary>
''' Computes prices and totals for grape deliveries from a price-by-grade table, and checks for
''' duplicate price rows before an insert. CheckRecordEsistente looks in HHPRZGRADO for a row with
''' the same company, article, year, payment stage, quality and starting grade. Elabora reads one
''' year's non-contract deliveries from movhhconf. For each delivery it finds the HHPRZGRADO price
''' whose grade range covers the delivery grade, then writes the price and total into the columns
''' for the chosen stage. All updates run in one transaction on one connection, and missing prices
''' are collected in Errori rather than stopping the run.
''' </summary>
Public Class CLD15ELPR
  Inherits CLD__BASE

  '  --------------------------------------------------------------------------------
  '  Check se il record è già presente nel database
  '  (anno, codice articolo, acconto, qualita', da)
  '  --------------------------------------------------------------------------------
  Public Overridable Function CheckRecordEsistente(strDitta As String, ByRef dtrIn As DataRow) As Boolean
    Dim strSQL As String = ""
    Dim dtbIn As New DataTable
    Dim Ritorno As Boolean = False

    Try

      ' Only rows in the Added state are checked, so a modified row returns False without a query
      ' and is never reported as a duplicate of itself.
      If dtrIn.RowState = DataRowState.Added Then   '--Solo nel caso di inserimento di una nuova riga
        strSQL = "SELECT TOP 1 gp_anno FROM HHPRZGRADO"
        strSQL &= " WHERE codditt = " & CStrSQL(strDitta)
        strSQL &= " AND gp_codart = " & CStrSQL(dtrIn("gp_codart").ToString)
        ' The year goes in unquoted as a number, and gp_da is formatted through CDblSQL as a
        ' number.
        strSQL &= " AND gp_anno = " & dtrIn("gp_anno").ToString
        strSQL &= " AND gp_acconto = " & CStrSQL(dtrIn("gp_acconto").ToString)
        strSQL &= " AND gp_qualita = " & CStrSQL(dtrIn("gp_qualita").ToString)
        strSQL &= " AND gp_da = " & CDblSQL(dtrIn("gp_da").ToString)
        dtbIn = Me.OpenRecordset(strSQL)

        ' Any match on the full key makes the row a duplicate; TOP 1 keeps the read to a single
        ' row.
        If dtbIn.Rows.Count > 0 Then
          Ritorno = True
        End If
      End If

    Catch ex As Exception
      Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
    Finally
      ' Runs even when an exception is rethrown.
      dtbIn.Clear()
    End Try

    Return Ritorno

  End Function

  Public Overridable Function Elabora(strDitta As String, Anno As Integer, Acconto As String, UsaMontegradi As Boolean, ByRef Errori As List(Of String)) As Boolean
    Dim strSQL As String = ""
    Dim Connessione As Common.DbConnection = Nothing
    Dim dtbLocal As New DataTable
    Dim Aggiornati As Integer
    Dim Ritorno As Boolean = False

    Try

      Dim decPrezzoQualita As Decimal
      Dim decTotale As Decimal
      Dim dtbConf As DataTable
      Dim dtbPrezzi As DataTable

      ' Only deliveries with cu_flagcontolavoro = 'N' are priced, ordered by article.
      strSQL = "SELECT * FROM movhhconf WHERE codditt = " & CStrSQL(strDitta) & " AND cu_anno=" & Anno.ToString & " AND cu_flagcontolavoro = 'N' ORDER BY cu_codart"
      dtbConf = Me.OpenRecordset(strSQL)

      ' With no deliveries, no connection or transaction is opened, so the commit block below is
      ' skipped and the method still returns True with a message in Errori.
      If dtbConf.Rows.Count > 0 Then
        '-----------------------------------------------------------------------------------------
        '-- Apro la connessione all'interno della quale effettuerò tutti gli aggiornamenti
        '-----------------------------------------------------------------------------------------
        Connessione = ApriDB()

        '-- Apro la transazione
        ApriTrans(Connessione)

        For Each dtrConf As DataRow In dtbConf.Rows

          strSQL = "SELECT * FROM hhprzgrado WHERE codditt = " & CStrSQL(strDitta) & " AND gp_anno = " & Anno.ToString & " AND gp_codart=" & CStrSQL(dtrConf("cu_codart")) & " AND gp_qualita=" & CStrSQL(dtrConf("cu_qualitauva")) & " AND gp_acconto=" & CStrSQL(Acconto)

          ' Prices are read on the same connection that holds the transaction.
          dtbPrezzi = Me.OpenRecordset(strSQL, , Connessione)

          ' --Decodifica il prezzo in funzione del grado
          decPrezzoQualita = 0
          ' Reset for each delivery so a price from the previous row cannot carry over.
          decTotale = 0
          If dtbPrezzi.Rows.Count > 0 Then
            For Each dtrPrezzi As DataRow In dtbPrezzi.Rows
              ' Both bounds are inclusive, and if several ranges cover the grade, the last
              ' matching row read wins. For example, grade 18.5 with ranges 17–18.5 and 18.5–20
              ' matches both.
              If NTSCDec(dtrPrezzi("gp_da")) <= NTSCDec(dtrConf("cu_gradouva")) And NTSCDec(dtrPrezzi("gp_a")) >= NTSCDec(dtrConf("cu_gradouva")) Then
                decPrezzoQualita = NTSCDec(dtrPrezzi("gp_prezzo"))
              End If
            Next
          End If
          ' A stored price of 0 is treated the same as a missing price.
          If decPrezzoQualita = 0 Then
            Dim StrQualita As String = ""
            ' An unrecognised quality code leaves the description empty in the message.
            Select Case NTSCStr(dtrConf("cu_qualitauva"))
              Case "O"
                StrQualita = "Ottima"
              Case "B"
                StrQualita = "Buona"
              Case "M"
                StrQualita = "Mediocre"
              Case "S"
                StrQualita = "Scarsa"
              Case "P"
                StrQualita = "Pessima"
              Case "E"
                StrQualita = "Selezione"
            End Select
            ' The delivery is skipped but the loop continues, so other deliveries are still
            ' updated and committed.
            Errori.Add("Manca il prezzo del cod.uva " & dtrConf("cu_codart").ToString & " relativo al grado " & NTSCDec(dtrConf("cu_gradouva")).ToString & " qualità " & StrQualita)
          Else
            If UsaMontegradi Then
              ' With price 0.50, net 1000 and grade 18.5, the montegradi total is 9250.00 and the
              ' plain total is 500.00. Rounding is to 2 decimals, away from zero.
              decTotale = Math.Round(decPrezzoQualita * NTSCDec(dtrConf("cu_netto")) * NTSCDec(dtrConf("cu_gradouva")), 2, MidpointRounding.AwayFromZero)
            Else
              decTotale = Math.Round(decPrezzoQualita * NTSCDec(dtrConf("cu_netto")), 2, MidpointRounding.AwayFromZero)
            End If

            strSQL = "UPDATE movhhconf "
            ' Stages "1" to "4" write columns 1 to 4, and the balance "S" writes column 0.
            Select Case Acconto

              Case "1"  'EF_ACCONTO1
                strSQL &= "SET cu_prezzo1 = " & CDblSQL(decPrezzoQualita) & ", cu_totale1 = " & CDblSQL(decTotale) & " "
              Case "2"  'EF_ACCONTO2
                strSQL &= "SET cu_prezzo2 = " & CDblSQL(decPrezzoQualita) & ", cu_totale2 = " & CDblSQL(decTotale) & " "
              Case "3"  'EF_ACCONTO3
                strSQL &= "SET cu_prezzo3 = " & CDblSQL(decPrezzoQualita) & ", cu_totale3 = " & CDblSQL(decTotale) & " "
              Case "4"  'EF_ACCONTO4
                strSQL &= "SET cu_prezzo4 = " & CDblSQL(decPrezzoQualita) & ", cu_totale4 = " & CDblSQL(decTotale) & " "
              Case "S"  'EF_SALDO
                strSQL &= "SET cu_prezzo0 = " & CDblSQL(decPrezzoQualita) & ", cu_totale0 = " & CDblSQL(decTotale) & " "
            End Select
            ' The delivery row is identified by company, year, centro and numreg.
            strSQL &= String.Format("WHERE codditt = {0} AND cu_anno = {1} AND cu_centro = {2} AND cu_numreg = {3}", CStrSQL(strDitta), NTSCInt(dtrConf("cu_anno")).ToString, NTSCInt(dtrConf("cu_centro")).ToString, NTSCInt(dtrConf("cu_numreg")).ToString)
            Aggiornati = Me.Execute(strSQL, , Connessione)
            '-- Se l'operazione di aggiornamento termina con errore, annullo tutto e mostro un messaggio
            If Aggiornati = -1 Then
              If IsInTrans() Then AnnullaTrans()
              Connessione.Close()
              Throw New NTSException(oApp.Tr(Me, 1277912213696874785, "Si è verificato un errore in fase di aggiornamento prezzo su conferimento"))
            End If
          End If

        Next

      Else
        Errori.Add("Attenzione .... non esistono movimenti per l'anno indicato!")
      End If

      If Not Connessione Is Nothing Then
        ' Commits all successful updates together after the loop.
        ChiudiTrans()
        Connessione.Close()
      End If
      Ritorno = True


    Catch ex As Exception
      ' Any exception rolls back every update made so far and closes the connection if it is open.
      If IsInTrans() Then AnnullaTrans()
      If Not Connessione Is Nothing Then
        If Connessione.State = ConnectionState.Open Then Connessione.Close()
      End If

      Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))

    Finally
      dtbLocal.Clear()

    End Try

    Return Ritorno

  End Function

End Class
