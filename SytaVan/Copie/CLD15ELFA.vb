' Creates and maintains rows of HHTESTATAFATTURE for a company code, a year, an instalment code
' (ft_acconto) and an inclusive range of account codes, using the SQL helpers inherited from
' CLD__BASE. Elabora is the main path: on its own connection and transaction it deletes the rows
' for the selection, sums the chosen instalment column of movhhconf per account, applies the VAT
' rate from TABCIVA and inserts one header row per account. For code "S" it then calls
' AggiornaCampiSaldo on the same connection to subtract earlier instalments and to fill the
' penalty, deduction and capital columns. EsisteFattura, LeggeFatture and LeggeAssegni query the
' same kind of selection, and AggiornaNumeroAssegno writes consecutive numbers into ft_assegno.
' Each method rethrows failures as NTSException built by GestError from the last SQL text.
Imports System.Math
Imports System.Data.Common


''' <summary>
''' Data-access class whose queries and commands all go through the inherited OpenRecordset and
''' Execute, with values formatted into SQL by CStrSQL, CDblSQL and CDataSQL.
''' </summary>
Public Class CLD15ELFA
	Inherits CLD__BASE


	''' <summary>
	''' Returns True only when dtrIn is a newly added row and HHPRZGRADO already holds a row with
	''' the same company, gp_codart, gp_anno, gp_acconto, gp_qualita and gp_da values. For rows in
	''' any other state no query runs and the result is False, so an edited existing row is never
	''' reported as a duplicate of itself.
	''' </summary>
	Public Overridable Function CheckRecordEsistente(ByVal strDitta As String, ByRef dtrIn As DataRow) As Boolean
		Dim strSQL As String = ""
		Dim dtrResult As New DataTable
		Dim bRet As Boolean = False

    Try
      ' Verifica dell'esistenza dei dati specifici della Ditta
      If dtrIn.RowState = DataRowState.Added Then
        strSQL = "SELECT TOP 1 gp_anno FROM HHPRZGRADO"
        strSQL &= " WHERE codditt = " & CStrSQL(strDitta)
        strSQL &= " AND gp_codart = " & CStrSQL(dtrIn.Item("gp_codart").ToString)
        ' gp_anno goes into the SQL without quotes, so it is compared as a number, while gp_da
        ' goes through CDblSQL as a decimal value.
        strSQL &= " AND gp_anno = " & dtrIn.Item("gp_anno").ToString
        strSQL &= " AND gp_acconto = " & CStrSQL(dtrIn.Item("gp_acconto").ToString)
        strSQL &= " AND gp_qualita = " & CStrSQL(dtrIn.Item("gp_qualita").ToString)
        strSQL &= " AND gp_da = " & CDblSQL(dtrIn.Item("gp_da").ToString)
        dtrResult = OpenRecordset(strSQL)
        If dtrResult.Rows.Count > 0 Then bRet = True
      End If
    Catch EX As Exception
      ' The exception from GestError carries strSQL, so the failing query text travels with the
      ' error.
      Throw New NTSException(GestError(EX, Me, strSQL, oApp.InfoError))
    Finally
      dtrResult.Clear()
    End Try
    Return bRet
  End Function

	''' <summary>
	''' True when at least one header row matches the company, year, instalment code and account
	''' range. BETWEEN is inclusive, so DaSocio 100 and ASocio 100 check account 100 alone, while
	''' DaSocio 200 and ASocio 100 match nothing and return False.
	''' </summary>
	Public Overridable Function EsisteFattura(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean
		Dim dtrResult As New DataTable
		Dim strSQL As String = ""
		Dim bRet As Boolean = False

    Try
      strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CstrSQL(strDitta) & _
               " AND ft_anno=" & Anno.ToString & " AND ft_acconto=" & CstrSQL(Acconto) & " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
      dtrResult = OpenRecordset(strSQL)
      If dtrResult.Rows.Count > 0 Then bRet = True
      Return bRet
    Catch ex As Exception
      Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
    Finally
      dtrResult.Clear()
    End Try
  End Function

	''' <summary>
	''' Replaces dsOut with a DataSet holding one table named HHTESTATAFATTURE, sorted by account,
	''' with the same selection as EsisteFattura. The return value only reports whether that table
	''' has rows, and the caller reads the data from dsOut.
	''' </summary>
	Public Overridable Function LeggeFatture(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByRef dsOut As DataSet) As Boolean
		Dim strSQL As String = ""
		Dim bRet As Boolean = False

		Try
			strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CstrSQL(strDitta) & _
							 " AND ft_anno=" & Anno.ToString & " AND ft_acconto=" & CstrSQL(Acconto) & " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
			strSQL &= " ORDER BY ft_codana"
			dsOut = OpenRecordset(strSQL, CLE__APP.DBTIPO.PERPARC, "HHTESTATAFATTURE", Nothing)
			If dsOut.Tables(0).Rows.Count > 0 Then bRet = True
		Catch EX As Exception
			Throw New NTSException(GestError(EX, Me, strSQL, oApp.InfoError))
		End Try
		Return bRet
	End Function

	''' <summary>
	''' Reports whether any rows in the selection still wait for a number: the account's tabhhsoci
	''' row has an_assegno 'S' and the header row's ft_assegno is still '0'. The join also requires
	''' the company codes of both tables to match.
	''' </summary>
	Public Overridable Function LeggeAssegni(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean
		Dim strSQL As String = ""
		Dim dtrResult As New DataTable
		Dim bRet As Boolean = False

    Try
      strSQL = "SELECT * FROM hhTestataFatture INNER JOIN tabhhsoci ON ft_codana = an_conto AND hhTestataFatture.codditt = tabhhsoci.codditt WHERE hhTestataFatture.codditt = " & CstrSQL(strDitta) & _
               " AND an_assegno = 'S' AND ft_assegno = '0' AND ft_anno=" & Anno.ToString & " AND ft_acconto=" & CstrSQL(Acconto) & " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
      dtrResult = OpenRecordset(strSQL)
      If dtrResult.Rows.Count > 0 Then bRet = True
    Catch EX As Exception
      Throw New NTSException(GestError(EX, Me, strSQL, oApp.InfoError))
    End Try
    ' The table is cleared only after a successful query; on error the exception leaves first.
    dtrResult.Clear()
    Return bRet
  End Function

	''' <summary>
	''' Assigns consecutive numbers to the same rows that LeggeAssegni counts, in ascending account
	''' order, starting at PrimoNumero. With PrimoNumero 500 and waiting rows for accounts 10, 12
	''' and 15, these get 500, 501 and 502. Numbered rows no longer have ft_assegno '0', so a later
	''' call does not pick them up again unless the number written was 0.
	''' </summary>
	Public Overridable Function AggiornaNumeroAssegno(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal PrimoNumero As Integer) As Boolean
		Dim strSQL As String = ""
		Dim dtrResult As New DataTable
		Dim bRet As Boolean = False

    Try
      strSQL = "SELECT * FROM hhTestataFatture INNER JOIN tabhhsoci ON ft_codana = an_conto AND hhTestataFatture.codditt = tabhhsoci.codditt WHERE hhTestataFatture.codditt = " & CstrSQL(strDitta) & _
               " AND an_assegno = 'S' AND ft_assegno = '0' AND ft_anno=" & Anno.ToString & " AND ft_acconto=" & CstrSQL(Acconto) & " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
      ' The ORDER BY fixes which account gets which number, so a rerun over the same data gives
      ' the same assignment.
      strSQL &= " ORDER BY ft_codana"
      dtrResult = OpenRecordset(strSQL)
      For Each dtrInter As DataRow In dtrResult.Rows
        ' PrimoNumero is written as a quoted string, in line with ft_assegno being compared with
        ' '0' in the selection.
        strSQL = "UPDATE hhtestatafatture SET ft_assegno = " & CstrSQL(PrimoNumero)
        strSQL &= " WHERE codditt = " & CstrSql(strDitta)
        strSQL &= " AND ID = " & dtrInter.Item("ID").ToString
        ' Each UPDATE is run on its own through Execute, with no connection or transaction passed
        ' in this method.
        Execute(strSQL)
        PrimoNumero += 1
      Next
      ' True is returned even when no rows were waiting, so the result tells success, not whether
      ' anything was numbered.
      bRet = True
    Catch EX As Exception
      Throw New NTSException(GestError(EX, Me, strSQL, oApp.InfoError))
    End Try
    dtrResult.Clear()
    Return bRet
  End Function

	''' <summary>
	''' Finishes the "S" rows of a year for an account range on the caller's connection, so the
	''' writes join the caller's transaction. For each row it sets a baseline total, copies the
	''' taxable amount of each earlier instalment 1 to 4 as a negative value, recomputes taxable,
	''' VAT and total net of those instalments, and fills ft_penalita, ft_trattenute and
	''' ft_capitalesociale from yearly sums. Whenever Execute returns -1 it rolls back, closes
	''' dbConn and throws, which ends the whole run.
	''' </summary>
	Public Overridable Function AggiornaCampiSaldo(ByVal strDitta As String, ByVal Anno As Integer, ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal bAccontiAnnoPrecedente As Boolean, ByVal dbConn As DbConnection) As Boolean
		Dim nRetVal As Integer
		Dim strSQL As String = ""
		Dim strSQLInt As String = ""
		Dim dtrResult As New DataTable
		Dim bRet As Boolean = False

    Try
      Dim decImpTotale As Decimal = 0
      Dim decImpSaldo As Decimal = 0
      Dim decAcc1 As Decimal = 0
      Dim decAcc2 As Decimal = 0
      Dim decAcc3 As Decimal = 0
      Dim decAcc4 As Decimal = 0
      Dim decAlign As Decimal = 0
      Dim dtrResultInt As DataTable
      Dim decImpAcc As Decimal

      strSQL = "SELECT * FROM HHTESTATAFATTURE "
      strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & " AND ft_acconto='S' AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
      dtrResult = OpenRecordset(strSQL, , dbConn)

      For Each dtrInter As DataRow In dtrResult.Rows
        strSQL = "UPDATE HHTestataFatture "
        ' Baseline: a row with no earlier instalments keeps ft_imponibile_totale equal to its own
        ' ft_imponibile.
        strSQL &= "SET ft_imponibile_totale = " & CDblSQL(NTSCDec(dtrInter.Item("ft_imponibile")))
        strSQL &= " WHERE codditt = " & CStrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
        nRetVal = Execute(strSQL, , dbConn)
        If nRetVal = -1 Then
          If IsInTrans Then AnnullaTrans()
          dbConn.Close()
          Throw New NTSException(oApp.Tr(Me, 1277912213696961212, "Si è verificato un errore in fase di aggiornamento fatture: Elaborazione interrotta."))
        End If
        ' PRELEVA ACCONTI PRECEDENTI
        decImpTotale = NTSCDec(dtrInter.Item("ft_imponibile"))
        ' The instalment amounts are reset for each row, so one account's values never carry over
        ' to the next.
        decAcc1 = 0
        decAcc2 = 0
        decAcc3 = 0
        decAcc4 = 0

        ' PRELEVA ACCONTO 1 PRECEDENTE
        strSQL = "SELECT * FROM HHTestataFatture "
        ' bAccontiAnnoPrecedente chooses where earlier instalments are looked up: for Anno N the
        ' search uses year N-1 when set and year N otherwise. Only rows with a nonzero ft_numdoc
        ' count.
        If bAccontiAnnoPrecedente Then
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '1' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        Else
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '1' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        End If
        dtrResultInt = OpenRecordset(strSQL, , dbConn)
        ' Only exactly one match is used. With zero or with several matching rows, ft_acconto1
        ' keeps its inserted value and decAcc1 stays 0.
        If dtrResultInt.Rows.Count = 1 Then
          strSQL = "UPDATE HHTestataFatture "
          ' Stored with the sign flipped: an instalment with ft_imponibile 1000 gives ft_acconto1
          ' = -1000, while decAcc1 keeps the positive 1000 for the balance.
          strSQL &= "SET ft_acconto1 = " & CDblSQL(NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile")) * -1)
          strSQL &= " WHERE codditt = " & CStrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696971212, "Si è verificato un errore in fase di aggiornamento fatture (acconto 1): Elaborazione interrotta."))
          End If
          ' Positive amount kept for the balance calculation below.
          decAcc1 = NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile"))
        End If

        ' PRELEVA ACCONTO 2 PRECEDENTE
        strSQL = "SELECT * FROM HHTestataFatture "
        If bAccontiAnnoPrecedente Then
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '2' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        Else
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '2' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        End If
        dtrResultInt = OpenRecordset(strSQL, , dbConn)
        If dtrResultInt.Rows.Count = 1 Then
          strSQL = "UPDATE HHTestataFatture "
          strSQL &= "SET ft_acconto2 = " & CDblSQL(NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile")) * -1)
          strSQL &= " WHERE codditt = " & CStrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696981212, "Si è verificato un errore in fase di aggiornamento fatture (acconto 2): Elaborazione interrotta."))
          End If
          ' Same handling as instalment 1, for ft_acconto2.
          decAcc2 = NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile"))
        End If

        ' PRELEVA ACCONTO 3 PRECEDENTE
        strSQL = "SELECT * FROM HHTestataFatture "
        If bAccontiAnnoPrecedente Then
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '3' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        Else
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '3' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        End If
        dtrResultInt = OpenRecordset(strSQL, , dbConn)
        If dtrResultInt.Rows.Count = 1 Then
          strSQL = "UPDATE HHTestataFatture "
          strSQL &= "SET ft_acconto3 = " & CDblSQL(NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile")) * -1)
          strSQL &= " WHERE codditt = " & CStrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696991212, "Si è verificato un errore in fase di aggiornamento fatture (acconto 3): Elaborazione interrotta."))
          End If
          ' Same handling as instalment 1, for ft_acconto3.
          decAcc3 = NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile"))
        End If

        ' PRELEVA ACCONTO 4 PRECEDENTE
        strSQL = "SELECT * FROM HHTestataFatture "
        If bAccontiAnnoPrecedente Then
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '4' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        Else
          strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '4' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & NTSCInt(dtrInter.Item("ft_codana")).ToString
        End If
        dtrResultInt = OpenRecordset(strSQL, , dbConn)
        If dtrResultInt.Rows.Count = 1 Then
          strSQL = "UPDATE HHTestataFatture "
          strSQL &= "SET ft_acconto4 = " & CDblSQL(NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile")) * -1)
          strSQL &= " WHERE codditt = " & CStrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696001212, "Si è verificato un errore in fase di aggiornamento fatture (acconto 4): Elaborazione interrotta."))
          End If
          ' Same handling as instalment 1, for ft_acconto4.
          decAcc4 = NTSCDec(dtrResultInt.Rows(0).Item("ft_imponibile"))
        End If

        ' =========== CHIUSURA ACCONTI ==================
        If decAcc1 <> 0 Or decAcc2 <> 0 Or decAcc3 <> 0 Or decAcc4 <> 0 Then
          ' Example: ft_imponibile 10000 with instalments 3000 and 2000 gives a balance of 5000.
          ' With ft_aliquota 10, VAT is 500.00 and ft_totale is 5500.00.
          decImpSaldo = decImpTotale - decAcc1 - decAcc2 - decAcc3 - decAcc4
          decAlign = decImpSaldo * NTSCDec(dtrInter.Item("ft_aliquota")) / 100
          ' Rounds to two decimals with midpoints away from zero, so 12.345 becomes 12.35 and
          ' -12.345 becomes -12.35.
          decAlign = Round(decAlign, 2, MidpointRounding.AwayFromZero)
          decImpAcc = decImpSaldo + decAlign

          strSQL = "UPDATE HHTESTATAFATTURE "
          strSQL &= "SET ft_imponibile_totale = " & CDblSQL(decImpSaldo)
          strSQL &= ", ft_iva = " & CDblSQL(decAlign)
          strSQL &= ", ft_totale = " & CDblSQL(decImpAcc)
          strSQL &= " WHERE codditt = " & CstrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696011212, "Si è verificato un errore in fase di aggiornamento fatture (totale): Elaborazione interrotta."))
          End If
        End If
        ' ==============================================

        strSQL = "SELECT SUM(pe_importopenale) AS Importo "
        ' The penalty, deduction and capital sums always use Anno, whatever bAccontiAnnoPrecedente
        ' says.
        strSQL &= "FROM HHPENALITA "
        strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND pe_anno=" & Anno.ToString & " AND pe_conto = " & NTSCInt(dtrInter.Item("ft_codana")).ToString & ";"
        dtrResultInt = OpenRecordset(strSQL, , dbConn)
        ' A SUM without GROUP BY returns one row even when no HHPENALITA rows match, so this
        ' update runs for every account. The value it writes then depends on how NTSCDec converts
        ' a NULL sum.
        If dtrResultInt.Rows.Count = 1 Then
          strSQL = "UPDATE HHTESTATAFATTURE "
          strSQL &= "SET ft_penalita = " & CDblSQL(NTSCDec(dtrResultInt.Rows(0).Item("Importo")))
          strSQL &= " WHERE codditt = " & CstrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696021212, "Si è verificato un errore in fase di aggiornamento fatture (penalità): Elaborazione interrotta."))
          End If
        End If

        ' Same pattern as the penalties, summing tr_importo of HHTRATTENUTE into ft_trattenute.
        strSQL = "SELECT SUM(tr_importo) AS Importo "
        strSQL &= "FROM HHTRATTENUTE "
        strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND tr_anno=" & Anno.ToString & " AND tr_conto = " & NTSCInt(dtrInter.Item("ft_codana")).ToString & ";"
        dtrResultInt = OpenRecordset(strSQL, , dbConn)
        If dtrResultInt.Rows.Count = 1 Then
          strSQL = "UPDATE HHTESTATAFATTURE "
          strSQL &= "SET ft_trattenute = " & CDblSQL(NTSCDec(dtrResultInt.Rows(0).Item("Importo")))
          strSQL &= " WHERE codditt = " & CstrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696031212, "Si è verificato un errore in fase di aggiornamento fatture (trattenute): Elaborazione interrotta."))
          End If
        End If

        ' Same pattern, summing cs_quota of HHcapitalesociale into ft_capitalesociale.
        strSQL = "SELECT SUM(cs_quota) AS Importo "
        strSQL &= "FROM HHcapitalesociale "
        strSQL &= "WHERE codditt = " & CStrSQL(strDitta) & " AND cs_anno=" & Anno.ToString & " AND cs_conto = " & NTSCInt(dtrInter.Item("ft_codana")).ToString & ";"
        dtrResultInt = OpenRecordset(strSQL, , dbConn)
        If dtrResultInt.Rows.Count = 1 Then
          strSQL = "UPDATE HHTESTATAFATTURE "
          strSQL &= "SET ft_capitalesociale = " & CDblSQL(NTSCDec(dtrResultInt.Rows(0).Item("Importo")))
          strSQL &= " WHERE codditt = " & CstrSql(strDitta) & " AND ID = " & NTSCInt(dtrInter.Item("ID")).ToString & ";"
          nRetVal = Execute(strSQL, , dbConn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            dbConn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696041212, "Si è verificato un errore in fase di aggiornamento fatture (capitale sociale): Elaborazione interrotta."))
          End If
        End If
      Next
      bRet = True
    Catch EX As Exception
      ' Any failure, including the NTSExceptions thrown above, ends here. The connection is closed
      ' only if still open, because those branches may already have closed it.
      If IsInTrans Then AnnullaTrans()
      If dbConn.State = ConnectionState.Open Then dbConn.Close()
      Throw New NTSException(GestError(EX, Me, strSQL, oApp.InfoError))
    Finally
      dtrResult.Clear()
    End Try
    Return bRet
  End Function

	''' <summary>
	''' Rebuilds the header rows of one instalment code for a year and an account range in a single
	''' transaction, then returns in NumeroFatture how many rows the selection holds afterwards.
	''' Instalment codes "1" to "4" and "S" select the movhhconf column to sum. Only "S" goes on to
	''' AggiornaCampiSaldo.
	''' </summary>
	Public Overridable Function Elabora(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, ByVal bAccontiAnnoPrecedente As Boolean, _
	ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal DataFattura As Date, ByRef NumeroFatture As Integer) As Boolean
		Dim strSQL As String = ""
		Dim strSQLInt As String = ""
		Dim dtrResult As New DataTable
		Dim dtrResultInt As DataTable
		Dim k As Integer
		Dim cnn As DbConnection = Nothing
		Dim bRet As Boolean = False

    Try
      Dim strSerie As String = ""
      Dim decIVA As Decimal = 0
      Dim decAliq As Decimal = 0
      Dim decImpCom As Decimal = 0
      Dim decImpAcc As Decimal = 0
      Dim dtrSocio, dtrMov As DataRow
      Dim wdsSocio, wdsCiva As DataSet
      Dim dttConto, dttMov As DataTable
      Dim nRetVal As Integer

      ' Every later OpenRecordset and Execute passes cnn, so all reads and writes, including those
      ' in AggiornaCampiSaldo, see this transaction's uncommitted changes.
      cnn = ApriDB()
      ApriTrans(cnn)
      ' CANCELLA FATTURE DELL'ACCONTO
      strSQL = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CstrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & " AND ft_acconto=" & CstrSQL(Acconto) & " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
      dtrResultInt = OpenRecordset(strSQL, , cnn)
      ' Deleting the existing rows first means a rerun for the same selection replaces them
      ' instead of adding duplicates.
      strSQL = "DELETE FROM hhtestatafatture WHERE codditt = " & CStrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & " AND ft_acconto=" & CstrSQL(Acconto) & " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
      nRetVal = Execute(strSQL, , cnn)
      If nRetVal = -1 Then
        If IsInTrans Then AnnullaTrans()
        cnn.Close()
        Throw New NTSException(oApp.Tr(Me, 1277912213696941212, "Si è verificato un errore in fase di cancellazione fatture: Elaborazione interrotta."))
      End If


      ' COMPILA SQL CONTO
      strSQLInt &= "SELECT cu_conto, an_descr1, an_descr2, an_citta, an_codfis, an_pariva, SUM(cu_netto) "
      ' Accounts become candidates only if they have movhhconf rows for the year and a matching
      ' anagra row. The GROUP BY returns one row per account together with its name fields.
      strSQLInt &= "FROM movhhconf "
      strSQLInt &= "INNER JOIN anagra ON movhhconf.codditt = anagra.codditt AND cu_conto = an_conto "
      strSQLInt &= "WHERE movhhconf.codditt = " & CStrSQL(strDitta)
      strSQLInt &= " AND cu_anno = " & Anno.ToString
      strSQLInt &= " AND cu_conto BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
      strSQLInt &= " GROUP BY cu_conto, an_descr1, an_descr2, an_citta, an_codfis, an_pariva;"
      ' OPEN CONTI
      dttConto = OpenRecordset(strSQLInt, , cnn)

      For Each dtrSocio In dttConto.Rows
        ' LEGGE PERC DA TABHHSOCI
        wdsSocio = New DataSet
        ' decAliq stays 0, and so does the VAT, unless exactly one TABHHSOCI row and exactly one
        ' TABCIVA row for its an_codiva are found.
        LeggiTabellaSemplice(strDitta, "TABHHSOCI", wdsSocio, , "an_conto = " & dtrSocio.Item("cu_conto").ToString)
        decAliq = 0
        If wdsSocio.Tables("TABHHSOCI").Rows.Count = 1 Then
          wdsCiva = New DataSet
          LeggiTabellaSemplice(strDitta, "TABCIVA", wdsCiva, , "tb_codciva = " & _
          wdsSocio.Tables("TABHHSOCI").Rows(0).Item("an_codiva").ToString)
          If wdsCiva.Tables("TABCIVA").Rows.Count = 1 Then decAliq = NTSCDec(wdsCiva.Tables("TABCIVA").Rows(0).Item("tb_aliq"))
        End If

        ' COMPILA SQL MOVCHH
        strSQL = "SELECT * FROM movhhconf WHERE codditt = " & CStrSQL(strDitta) & " AND cu_anno=" & Anno.ToString & _
                 " AND cu_conto=" & dtrSocio.Item("cu_conto").ToString & " AND cu_flagcontolavoro = 'N' ORDER BY cu_codart"
        ' OPEN MOV
        dttMov = OpenRecordset(strSQL, , cnn)

        ' Movements are restricted to cu_flagcontolavoro = 'N', so an account whose rows all carry
        ' another flag gets no header row, even though it appeared in dttConto.
        If dttMov.Rows.Count > 0 Then
          ' LEGGE IMPORTO ACCONTO CONTO COME SOMMA DEI TOTALI PER ACCONTO
          decImpCom = 0
          For Each dtrMov In dttMov.Rows
            ' Instalment code "S" maps to cu_totale0. A code outside "1" to "4" and "S" adds
            ' nothing, and the row is still inserted with zero amounts.
            Select Case Acconto
              Case "1"
                decImpCom += NTSCDec(dtrMov.Item("cu_totale1"))
              Case "2"
                decImpCom += NTSCDec(dtrMov.Item("cu_totale2"))
              Case "3"
                decImpCom += NTSCDec(dtrMov.Item("cu_totale3"))
              Case "4"
                decImpCom += NTSCDec(dtrMov.Item("cu_totale4"))
              Case "S"
                decImpCom += NTSCDec(dtrMov.Item("cu_totale0"))
            End Select
          Next

          ' CALCOLA IVA
          decIVA = Round(decImpCom * decAliq / 100, 2, MidpointRounding.AwayFromZero)
          decImpAcc = decImpCom + decIVA
          ' ft_numdoc is written as 0 and ft_serie as empty. Rows inserted this way do not pass
          ' the ft_numdoc <> 0 filter that AggiornaCampiSaldo uses for earlier instalments.
          k = 0
          strSerie = ""


          ' ============ INSERIMENTO TESTATA FATTURA
          strSQLInt = "INSERT INTO [HHTestataFatture] (codditt, [ft_codana], [ft_descr1], [ft_numdoc], [ft_datdoc], "
          strSQLInt &= "[ft_serie], [ft_anno], [ft_tipo], [ft_acconto], [ft_iva], [ft_imponibile], [ft_aliquota], "
          strSQLInt &= "[ft_totale], [ft_codiva], [ft_acconto1], [ft_acconto2], [ft_acconto3], [ft_acconto4], [ft_imponibile_totale], [ft_datreg]) "
          strSQLInt &= "VALUES (" & CStrSql(strDitta) & ", "
          strSQLInt &= dtrSocio.Item("cu_conto").ToString & ", "
          ' The account name is cut to its first 30 characters before insertion.
          If NTSCStr(dtrSocio.Item("an_descr1")).Length > 30 Then
            strSQLInt &= CStrSql(NTSCStr(dtrSocio.Item("an_descr1")).Substring(0, 30)) & ", "
          Else
            strSQLInt &= CStrSql(dtrSocio.Item("an_descr1")) & ", "
          End If
          strSQLInt &= k.ToString & ", "
          strSQLInt &= CDataSQL(DataFattura) & ", "
          strSQLInt &= CStrSql(strSerie) & ", "
          strSQLInt &= Anno.ToString & ", "
          ' Rows(0) needs a TABHHSOCI row for the account. If there is none, the exception rolls
          ' back the whole run.
          strSQLInt &= CStrSQL(wdsSocio.Tables("TABHHSOCI").Rows(0).Item("an_fattauto")) & ", "
          strSQLInt &= CStrSql(Acconto) & ", "
          strSQLInt &= CDblSQL(decIVA) & ", "
          strSQLInt &= CDblSQL(decImpCom) & ", "
          strSQLInt &= CDblSQL(decAliq) & ", "
          strSQLInt &= CDblSQL(decImpAcc) & ", "
          strSQLInt &= NTSCInt(wdsSocio.Tables("TABHHSOCI").Rows(0).Item("an_codiva")).ToString & ", "
          ' The four instalment columns start at zero and ft_imponibile_totale equals the taxable
          ' amount. AggiornaCampiSaldo changes them later only for code "S".
          strSQLInt &= "0, 0, 0, 0, "
          strSQLInt &= CDblSQL(decImpCom) & ", "
          ' ft_datreg always gets the same fixed constant date.
          strSQLInt &= CDataSQL(#12/31/2099#) & ")"

          nRetVal = Execute(strSQLInt, , cnn)
          If nRetVal = -1 Then
            If IsInTrans Then AnnullaTrans()
            cnn.Close()
            Throw New NTSException(oApp.Tr(Me, 1277912213696951212, "Si è verificato un errore in fase di scrittura fatture: Elaborazione interrotta."))
          End If
        End If
      Next

      ' Runs after all inserts, so the balance pass sees the "S" rows just written in this
      ' transaction. Its return value is overwritten below.
      If Acconto = "S" Then
        bRet = AggiornaCampiSaldo(strDitta, Anno, DaSocio, ASocio, bAccontiAnnoPrecedente, cnn)
      End If
      ' Re-reads the selection after the inserts and any balance pass to count the resulting rows
      ' for NumeroFatture.
      strSQL = "SELECT * FROM hhTestataFatture WHERE codditt = " & CStrSQL(strDitta) & _
               " AND ft_acconto= " & CStrSQL(Acconto) & " AND ft_anno=" & Anno.ToString & _
               " AND ft_codana  BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString & _
      " ORDER BY ft_codana"
      dtrResultInt = OpenRecordset(strSQL, , cnn)
      NumeroFatture = dtrResultInt.Rows.Count
      ' The commit is reached only when every step above succeeded. Any exception before it leads
      ' to the rollback in the Catch.
      ChiudiTrans()
      cnn.Close()
      bRet = True
    Catch EX As Exception
      If IsInTrans Then AnnullaTrans()
      ' cnn can be Nothing when ApriDB itself failed, hence the check before reading its state.
      If cnn IsNot Nothing AndAlso cnn.State = ConnectionState.Open Then cnn.Close()
      Throw New NTSException(GestError(EX, Me, strSQL, oApp.InfoError))
    Finally
      dtrResult.Clear()
    End Try
    Return bRet
  End Function


End Class
