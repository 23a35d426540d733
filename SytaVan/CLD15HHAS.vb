' Maintains the article–agent pairing table tabhhas for a company, with SQL built by string
' concatenation and run through the base class's recordset and execute helpers. One function
' checks whether a new row's key already exists. Another inserts a zero-quantity pairing for every
' agent in tabcage not yet paired with an article for a year. A third rebuilds the reserved
' quantity tb_qtaord from sales orders inside its own connection and transaction: it zeroes the
' values first, then writes back the per-row totals.
Imports System.Data.Common


Public Class CLD15HHAS
  Inherits CLD__BASE

  ''' <summary>
  ''' Returns True only when dtrIn is a newly added row and tabhhas already holds a row with the
  ''' same company, article, year and agent. Year and agent are concatenated unquoted, so they must
  ''' be numeric.
  ''' </summary>
  Public Overridable Function CheckRecordEsistente(ByVal strDitta As String, _
                                                   ByRef dtrIn As DataRow) As Boolean

    Dim strSQL As String = ""
    Dim dtbTemp As New DataTable
    Dim bEsito As Boolean = False
    Try
      ' Rows in any other state skip the query and report False, so edits to existing rows are
      ' never flagged as duplicates.
      If dtrIn.RowState = DataRowState.Added Then
        strSQL = "SELECT TOP 1 tb_anno FROM tabhhas"
        strSQL &= " WHERE codditt = " & CStrSQL(strDitta)
        strSQL &= " AND tb_codhhar = " & CStrSQL(dtrIn.Item("tb_codhhar").ToString)
        strSQL &= " AND tb_anno = " & dtrIn.Item("tb_anno").ToString
        strSQL &= " AND tb_codhhcage = " & dtrIn.Item("tb_codhhcage").ToString

        dtbTemp = OpenRecordset(strSQL)
        If dtbTemp.Rows.Count > 0 Then
          bEsito = True
        End If
      End If
    Catch ex As Exception
      Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
    Finally
      dtbTemp.Clear()
    End Try

    Return bEsito

  End Function

  ''' <summary>
  ''' Inserts one tabhhas row per tabcage agent of the company that lacks a pairing with sCodart for
  ''' nAnno, copying the article description from artico. If the article is missing from artico, the
  ''' inner join yields nothing and no row is inserted.
  ''' </summary>
  Public Overridable Function CaricaAgentiMancanti(ByVal strDitta As String, _
                                                   ByVal nAnno As Integer, _
                                                   ByVal sCodart As String, _
                                                   ByVal sControllo As String) As Boolean
    Dim sSQL As String = ""
    Dim bEsito As Boolean = False

    Try
      sSQL = "INSERT INTO tabhhas (tb_anno, tb_codhhar, tb_deshhar, tb_codhhcage, tb_deshhcage, tb_qtaasse, tb_qtaord, tb_controllo, codditt) "
      sSQL &= "SELECT " & nAnno.ToString & ", " & CStrSQL(sCodart) & ", ar_descr, tb_codcage, tb_descage, 0, 0, " & CStrSQL(sControllo) & ", " & CStrSQL(strDitta)
      sSQL &= " FROM tabcage"
      sSQL &= " INNER JOIN artico ON ar_codart = " & CStrSQL(sCodart) & " AND artico.codditt = " & CStrSQL(strDitta)
      ' Example: agents 1, 2 and 3 exist and only agent 2 is already paired for the year, so rows
      ' for agents 1 and 3 are inserted.
      sSQL &= " WHERE tabcage.codditt = " & CStrSQL(strDitta) & " AND tb_codcage NOT IN (SELECT tb_codhhcage FROM tabhhas"
      sSQL &= " WHERE tabhhas.codditt = " & CStrSQL(strDitta) & " AND tb_anno = " & nAnno.ToString
      sSQL &= " AND tb_codhhar = " & CStrSQL(sCodart) & ")"

      Execute(sSQL)
      ' The result is True whenever Execute does not throw, whatever the number of rows inserted.
      bEsito = True
    Catch ex As Exception
      Throw New NTSException(GestError(ex, Me, sSQL, oApp.InfoError))
    End Try

    Return bEsito

  End Function


  ''' <summary>
  ''' Zeroes tb_qtaord for the year and then recomputes it per tabhhas row. Every step uses the
  ''' dedicated connection cnNew so that it shares one transaction.
  ''' </summary>
  Public Overridable Function RicalcoloPrenotato(ByVal strDitta As String, _
                                                   ByVal nAnno As Integer) As Boolean

    Dim strSQL As String = ""
    Dim bEsito As Boolean = True
    Dim cnNew As DbConnection = Nothing
    Dim nRet As Integer = 0
    Try
      cnNew = ApriDB
      ApriTrans(cnNew)

      'Azzeramento del valore prenotato per l'anno richiesto
      strSQL = "UPDATE TABHHAS SET tb_qtaord = 0 WHERE codditt = " & CStrSQL(strDitta) & " AND tb_anno = " & nAnno.ToString & ";"
      nRet = Execute(strSQL, , cnNew)
      ' An Execute result of -1 is treated as failure: the transaction is rolled back, the
      ' connection is closed, and the thrown exception then passes through the outer Catch.
      If nRet = -1 Then
        bEsito = False
        If IsInTrans Then AnnullaTrans()
        cnNew.Close()
        Throw New NTSException(oApp.Tr(Me, 128988829130472851, "Si è verificato un errore durante l'azzeramento del valore prenotato: Ricalcolo interrotto."))
      End If


      If bEsito Then
        Dim dtbTabhhas As New DataTable
        Dim dtbOrdini As New DataTable

        strSQL = "SELECT * FROM TABHHAS WHERE codditt = " & CStrSQL(strDitta) & " AND tb_anno = " & nAnno.ToString & ";"
        'Lettura dei dati della tabella abbinamento articoli-agenti: TABHHAS
        dtbTabhhas = OpenRecordset(strSQL, , cnNew)
        'Per ogni riga della tabella leggo il valore prenotato da ordini di vendita
        For Each drwTabhhas As DataRow In dtbTabhhas.Rows
          strSQL = "SELECT SUM(movord.mo_quant) AS Totale "
          strSQL &= "FROM testord "
          strSQL &= "INNER JOIN movord ON (testord.codditt = movord.codditt) AND (testord.td_tipork = movord.mo_tipork) AND (testord.td_serie = movord.mo_serie) AND (testord.td_anno = movord.mo_anno) AND (testord.td_numord = movord.mo_numord) "
          strSQL &= "WHERE testord.td_tipork='R' AND testord.td_codagen = " & NTSCShort(drwTabhhas!tb_codhhcage) & " AND movord.mo_codart = " & CStrSQL(drwTabhhas!tb_codhhar)
          ' The delivery-year filter applies only for a positive year, whereas the tabhhas rows
          ' are always selected with tb_anno equal to nAnno.
          If nAnno > 0 Then
            strSQL &= " AND YEAR([mo_datcons])= " & nAnno.ToString
          End If
          strSQL &= " AND movord.codditt=" & CStrSQL(strDitta) & ";"

          dtbOrdini = OpenRecordset(strSQL, , cnNew)
          If dtbOrdini.Rows.Count = 1 Then
            Dim nTotale As Integer = NTSCInt(dtbOrdini.Rows(0).Item("Totale"))
            ' Zero totals need no update because the first statement already reset every row.
            ' Example: orders of type R for agent 5 and the article with quantities 10 and 4 give
            ' tb_qtaord 14.
            If nTotale <> 0 Then
              strSQL = "UPDATE TABHHAS SET tb_qtaord = " & nTotale.ToString & " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_anno = " & nAnno.ToString _
              & " AND tb_codhhcage = " & NTSCShort(drwTabhhas!tb_codhhcage) & " AND tb_codhhar = " & CStrSQL(drwTabhhas!tb_codhhar) & ";"
              nRet = Execute(strSQL, , cnNew)
              If nRet = -1 Then
                bEsito = False
                If IsInTrans Then AnnullaTrans()
                cnNew.Close()
                Throw New NTSException(oApp.Tr(Me, 128988829130472817, "Si è verificato un errore durante l'aggiornamento del valore prenotato: Ricalcolo interrotto."))
              End If
            End If
          End If
        Next
      End If

      If bEsito Then
        ' The commit is reached only when every statement succeeded.
        ChiudiTrans()
        cnNew.Close()
      End If

    Catch ex As Exception
      ' On any exception, the transaction is rolled back if still open and the connection is
      ' closed before the error is wrapped and rethrown.
      If IsInTrans Then AnnullaTrans()
      If cnNew IsNot Nothing Then cnNew.Close()
      Throw New NTSException(GestError(ex, Me, strSQL, _
                                         oApp.InfoError))
    End Try

    Return bEsito

  End Function

End Class
