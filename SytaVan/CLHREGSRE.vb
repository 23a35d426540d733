' Reads and saves per-document and per-customer data kept in numbered slot columns
' (tm_hhvuoto1..60 and related fields). PDB_LetturaSaldiVuoti returns each article's net balance
' for one customer account. PDB_LetturaVuotiDocumento returns the movement rows of one document.
' PDB_SalvaVuoti writes those movement rows from a header DataRow, then rewrites every slot column
' on the testmagc header. All statements run on DBAZI through the inherited OpenRecordset/Execute,
' and exceptions are rethrown as NTSException via GestErr. When PDB_LogControlloVuoti is set, each
' write and its result are appended to a text log.
Imports System.Data.SqlClient
Imports System.Data
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP

Public Class CLHREGSRE
   Inherits CLDREGSRE

   ''' <summary>
   ''' Bounds both loops in PDB_SalvaVuoti, so the DataRow must contain every slot column suffixed 1
   ''' through 60, or the column lookups throw.
   ''' </summary>
   Const MAX_VUOTI As Integer = 60    'numero massimo DEGLI oggetti gestiti

   ''' <summary>
   ''' When True, PDB_SalvaVuoti passes every executed statement and its result to ScriviLogVuoti.
   ''' </summary>
   Public PDB_LogControlloVuoti As Boolean = False

   ''' <summary>
   ''' Returns True once the query has run; failures never return False here, they are rethrown as
   ''' NTSException.
   ''' </summary>
   Public Overridable Function PDB_LetturaSaldiVuoti(ByVal strDitta As String, ByVal nContoCliente As Integer, ByRef dttVuoti As DataTable) As Boolean
      PDB_LetturaSaldiVuoti = False
      Try
         Dim strSQL As String
         ' Saldo adds the historic (_sto) net to the current net, e.g. consegnati_sto 10, resi_sto
         ' 4, consegnati 5, resi 1 gives 6 + 4 = 10.
         strSQL = String.Format("SELECT sv_codart, ((sv_consegnati_sto - sv_resi_sto) + (sv_consegnati - sv_resi)) AS Saldo FROM salhhvuo " &
            "WHERE codditt = {0} AND sv_conto = {1}", CStrSQL(strDitta), nContoCliente)
         dttVuoti = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
         PDB_LetturaSaldiVuoti = True
      Catch ex As Exception
         Throw New NTSException(GestErr(ex, Me, ""))
      End Try
   End Function

   ''' <summary>
   ''' Selects the movement rows that PDB_SalvaVuoti inserts, keyed by company, document type, year,
   ''' series and number.
   ''' </summary>
   Public Overridable Function PDB_LetturaVuotiDocumento(ByVal strDitta As String, ByVal sTipo As String, ByVal nAnno As Integer,
                                                         ByVal sSerie As String, ByVal nNumero As Integer, ByRef dttVuoti As DataTable) As Boolean
      PDB_LetturaVuotiDocumento = False
      Try
         Dim strSQL As String
         strSQL = "SELECT mvv_tipo, mvv_codart, mvv_quant, mvv_prezzo FROM movhhvuo "
         strSQL += String.Format("WHERE codditt = {0} AND mvv_tipork = {1} AND mvv_anno = {2} AND " +
                                 "mvv_serie = {3} AND mvv_numdoc = {4}", CStrSQL(strDitta), CStrSQL(sTipo), nAnno, CStrSQL(sSerie), nNumero)
         dttVuoti = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
         PDB_LetturaVuotiDocumento = True
      Catch ex As Exception
         Throw New NTSException(GestErr(ex, Me, ""))
      End Try
   End Function

   'Salvataggio in testata dei vuoti e relativa movimentazione su magazzino 
   Public Overridable Function PDB_SalvaVuoti _
      (ByVal strDitta As String, _
         ByVal et_tipork As String, ByVal et_anno As Integer, ByVal et_serie As String, ByVal et_numdoc As Integer, _
         ByVal et_datdoc As Date, ByVal et_conto As Integer, _
            ByVal dataRow As DataRow) As Boolean

      ' Starts True and is set to False only when an Execute returns -1; exceptions propagate
      ' instead.
      PDB_SalvaVuoti = True
      Dim strSQL As String = ""

      Try

         Dim sTipoFat As String = ""
         Dim iAnnoFat As Integer = 0
         Dim sAlfaFat As String = ""
         Dim iNumFat As Integer = 0
         ' Like "[ADK]" matches exactly one character A, D or K; only those types copy the
         ' document's own key into the mvv_*fat reference fields, others write empty strings and
         ' zeros.
         If et_tipork Like "[ADK]" Then
            sTipoFat = et_tipork
            iAnnoFat = et_anno
            sAlfaFat = et_serie
            iNumFat = et_numdoc
         End If

         Dim lResult As Integer
         Dim j As Integer = 1
         Do While j <= MAX_VUOTI
            ' A slot with a blank article code produces no movement rows.
            If NTSCStr(dataRow("tm_hhvuoto" + j.ToString)).Trim <> "" Then
               'acquisto a stoccaggio
               If NTSCDec(dataRow("tm_hhconsvuoto" + j.ToString)) <> 0 Then
                  ' Quantity comes from tm_hhconsvuoto with type 'C'; mvv_datdoc and mvv_datreg
                  ' both get et_datdoc, and mvv_flreg is always 'N'.
                  strSQL = "INSERT INTO movhhvuo (codditt, mvv_tipork, mvv_anno, mvv_serie, mvv_numdoc, " +
                           "mvv_tipo, mvv_codart, mvv_conto, mvv_datdoc, mvv_datreg, mvv_quant, mvv_prezzo, " +
                           "mvv_flreg, mvv_tiporkfat, mvv_annfat, mvv_alffat, mvv_numfat) "
                  With dataRow
                     ' Placeholders {5} and {12} carry their own quotes because those literals are
                     ' passed without CStrSQL; codditt comes from the DataRow, not strDitta.
                     strSQL += String.Format("VALUES ({0}, {1}, {2}, {3}, {4}, '{5}', {6}, {7}, {8}, " +
                                             "{9}, {10}, {11}, '{12}', {13}, {14}, {15}, {16})",
                     CStrSQL(.Item("codditt")), CStrSQL(et_tipork), et_anno, CStrSQL(et_serie), et_numdoc, "C",
                     CStrSQL(.Item("tm_hhvuoto" + j.ToString)), et_conto,
                     CDataSQL(et_datdoc), CDataSQL(et_datdoc), CDblSQL(NTSCDec(.Item("tm_hhconsvuoto" + j.ToString))),
                     CDblSQL(NTSCDec(.Item("tm_hhprzvuoto" + j.ToString))), "N",
                     CStrSQL(sTipoFat), iAnnoFat, CStrSQL(sAlfaFat), iNumFat)
                  End With
                  lResult = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
                  If PDB_LogControlloVuoti Then ScriviLogVuoti(strSQL, lResult)
                  ' A -1 result stops the remaining slots, but execution continues to the header
                  ' UPDATE below, and the function still returns False.
                  If lResult = -1 Then
                     PDB_SalvaVuoti = False : Exit Do
                  End If
               End If

               'reso da stoccaggio
               If NTSCDec(dataRow("tm_hhresovuoto" + j.ToString)) <> 0 Then
                  ' Same insert with type 'R' and the tm_hhresovuoto quantity; a slot with both
                  ' quantities nonzero yields two rows sharing the tm_hhprzvuoto price.
                  strSQL = "INSERT INTO movhhvuo (codditt, mvv_tipork, mvv_anno, mvv_serie, mvv_numdoc, " +
                           "mvv_tipo, mvv_codart, mvv_conto, mvv_datdoc, mvv_datreg, mvv_quant, mvv_prezzo, " +
                           "mvv_flreg, mvv_tiporkfat, mvv_annfat, mvv_alffat, mvv_numfat) "
                  With dataRow
                     strSQL += String.Format("VALUES ({0}, {1}, {2}, {3}, {4}, '{5}', {6}, {7}, {8}, " +
                                             "{9}, {10}, {11}, '{12}', {13}, {14}, {15}, {16})",
                     CStrSQL(.Item("codditt")), CStrSQL(et_tipork), et_anno, CStrSQL(et_serie), et_numdoc, "R",
                     CStrSQL(.Item("tm_hhvuoto" + j.ToString)), et_conto,
                     CDataSQL(et_datdoc), CDataSQL(et_datdoc), CDblSQL(NTSCDec(.Item("tm_hhresovuoto" + j.ToString))),
                     CDblSQL(NTSCDec(.Item("tm_hhprzvuoto" + j.ToString))), "N",
                     CStrSQL(sTipoFat), iAnnoFat, CStrSQL(sAlfaFat), iNumFat)
                  End With
                  lResult = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
                  If PDB_LogControlloVuoti Then ScriviLogVuoti(strSQL, lResult)
                  If lResult = -1 Then
                     PDB_SalvaVuoti = False : Exit Do
                  End If
               End If
            End If
            j += 1
         Loop

         ' One UPDATE rewrites all six fields of all 60 slots, blank slots included, from the
         ' values in dataRow.
         strSQL = "UPDATE testmagc SET "
         Dim i As Integer = 1
         Do While i <= MAX_VUOTI
            ' Each slot group ends without a trailing comma, so the separator is added before
            ' every group after the first.
            If i > 1 Then strSQL += ", "
            strSQL += String.Format("tm_hhvuoto{0} = {1}, tm_hhdesvuoto{2} = {3}, ",
                                 i, CStrSQL(dataRow("tm_hhvuoto" + i.ToString)),
                                 i, CStrSQL(dataRow("tm_hhdesvuoto" + i.ToString)))

            strSQL += String.Format("tm_hhprzvuoto{0} = {1}, tm_hhprecvuoto{2} = {3}, ",
                                 i, CDblSQL(dataRow("tm_hhprzvuoto" + i.ToString)),
                                 i, CDblSQL(dataRow("tm_hhprecvuoto" + i.ToString)))

            strSQL += String.Format("tm_hhconsvuoto{0} = {1}, tm_hhresovuoto{2} = {3}",
                                 i, CDblSQL(dataRow("tm_hhconsvuoto" + i.ToString)),
                                 i, CDblSQL(dataRow("tm_hhresovuoto" + i.ToString)))
            i += 1
         Loop
         ' The header row is matched on strDitta, while the inserted rows took codditt from the
         ' DataRow.
         strSQL += String.Format(" WHERE codditt = {0} AND tm_tipork = {1} AND tm_anno = {2} AND " +
                                 "tm_serie = {3} AND tm_numdoc = {4}",
                                 CStrSQL(strDitta), CStrSQL(et_tipork), et_anno, CStrSQL(et_serie), et_numdoc)
         lResult = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
         If PDB_LogControlloVuoti Then ScriviLogVuoti(strSQL, lResult)
         If lResult = -1 Then PDB_SalvaVuoti = False

      Catch ex As Exception
         ' Passing strSQL includes the last statement built when GestErr formats the error.
         Throw New NTSException(GestErr(ex, Me, strSQL))
      End Try

   End Function

   ''' <summary>
   ''' Appends a block with time, computer name, user, SQL and result to LogVuoti.txt under
   ''' oApp.RptDir; WriteAllText with append True adds to the file rather than replacing it.
   ''' </summary>
   Private Sub ScriviLogVuoti(ByVal strSQL As String, ByVal lResult As Integer)
      Try
         Dim strLog As System.Text.StringBuilder = New System.Text.StringBuilder(500)
         strLog.AppendLine("---------------------------------")
         strLog.AppendLine(DateTime.Now.ToShortDateString & " - " & DateTime.Now.ToLongTimeString)
         strLog.AppendLine(String.Format("PC: {0} Utente: {1}", My.Computer.Name, oApp.User.Nome))
         strLog.AppendLine(String.Format("SQL: {0}", strSQL))
         strLog.AppendLine(String.Format("Risultato: {0}", lResult))
         strLog.AppendLine("---------------------------------")
         My.Computer.FileSystem.WriteAllText(oApp.RptDir & "/LogVuoti.txt", strLog.ToString, True)
      Catch ex As Exception
         Throw New NTSException(GestErr(ex, Me, ""))
      End Try

   End Sub

End Class
