' Reads and updates movhhconf rows together with the testmag and movmag documents they reference
' through the cu_rif* columns. SelezionaConferimenti loads the rows still marked cu_vinificato =
' 'N' into a DataSet table named MOVHHCONF, with tt_selezionato set to 'N' on every row. The
' caller sets tt_selezionato to 'S' on the rows it wants, and AggiornaConferimenti then writes
' back only those rows for one article. AggiornaRifDoc sets a row's document reference, which the
' testmag update and TrovaUbicazione need in order to find that document. Each method reports
' errors through GestErr instead of throwing.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP

Public Class CLD15MOCA
    Inherits CLD__BASE

#Region "Conferimenti"

    ''' <summary>
    ''' Fills ds with one table per company, year and centre. A blank Codart leaves out the article
    ''' filter, so rows for all articles are returned. The xx_codhhva, xx_deshhva and xx_massavol
    ''' columns are constants, so they only reserve columns in the DataTable. Casting to float types
    ''' xx_massavol as a floating-point column, so it can later hold fractional values. cu_numreg is
    ''' selected because AggiornaConferimenti keys its updates on it.
    ''' </summary>
    Public Overridable Function SelezionaConferimenti(strDittaCorrente As String, AnnoConf As Integer, Centro As Short, Codart As String, ByRef ds As DataSet) As Boolean
        Dim strSQLMovHHCONF As String = ""
        Dim bRes = False

        Try
            ' seleziono i comferimenti senza codice hhva 
            strSQLMovHHCONF = "SELECT cu_codart AS tt_codart, ar_descr AS xx_codart, cu_lotto AS tt_nlotto, ISNULL(alo_lottox, '') AS tt_lotto, cu_netto AS tt_conferito, 'N' AS tt_selezionato, cu_datadoc AS tt_datdoc, cu_numdoc AS tt_numdoc, cu_conto AS tt_conto, an_descr1 AS xx_conto, ISNULL(mm_ubicaz, '') AS xx_ubicaz, mm_tipork, mm_anno, mm_serie, mm_numdoc, cu_numreg, 0 AS xx_codhhva, '' AS xx_deshhva, CAST(0 AS float) AS xx_massavol "
            strSQLMovHHCONF &= " FROM movhhconf"
            strSQLMovHHCONF &= " INNER JOIN anagra ON anagra.codditt = movhhconf.codditt AND cu_conto = an_conto"
            strSQLMovHHCONF &= " INNER JOIN artico ON artico.codditt = movhhconf.codditt AND cu_codart = ar_codart"
            ' Left joins keep a row even when it has no lot record or no referenced document. In
            ' that case tt_lotto and xx_ubicaz fall back to an empty string through ISNULL.
            strSQLMovHHCONF &= " LEFT JOIN analotti ON movhhconf.codditt = analotti.codditt AND cu_codart = alo_codart AND cu_lotto = alo_lotto"
            strSQLMovHHCONF &= " LEFT JOIN movmag ON movhhconf.codditt = movmag.codditt AND cu_riftipork = mm_tipork AND cu_rifanno = mm_anno AND cu_rifserie = mm_serie AND cu_rifnumdoc = mm_numdoc"

            strSQLMovHHCONF &= String.Format(" WHERE movhhconf.codditt = {0} AND cu_anno = {1} AND cu_vinificato = 'N' AND cu_centro = {2}", CStrSQL(strDittaCorrente), AnnoConf.ToString, Centro.ToString)

            If Codart.Trim() > "" Then
                strSQLMovHHCONF &= String.Format(" AND cu_codart = {0}", CStrSQL(Codart))
            End If

            ds = Me.OpenRecordset(strSQLMovHHCONF, DBTIPO.GENERICO, "MOVHHCONF", Nothing, Nothing)
            bRes = True

            ' AcceptChanges marks every loaded row as unchanged, so later edits such as setting
            ' tt_selezionato show up as modifications.
            If bRes Then ds.AcceptChanges()

        Catch ex As Exception
            GestErr(ex, Me, "")
            bRes = False
        End Try

        SelezionaConferimenti = bRes
    End Function

    ' ritorna TRUE se il documento esiste almeno con un componente. FALSE altrimenti
    Public Overridable Function EsisteDoc(strDitta As String, strTipork As String, nAnno As Integer, strSerie As String, lNumdoc As Integer) As Boolean
        Dim strSQL As String = ""
        Dim dtbDoc As New DataTable

        Try
            ' TOP 1 is enough because only the presence of a row matters. An existing document
            ' yields True and no row yields False.
            strSQL = "SELECT TOP 1 tm_conto FROM testmag " &
            " WHERE codditt = " & CStrSQL(strDitta) &
            " AND tm_tipork = " & CStrSQL(strTipork) &
            " AND tm_anno = " & nAnno.ToString() &
            " AND tm_serie = " & CStrSQL(strSerie) &
            " AND tm_numdoc = " & lNumdoc.ToString()
            dtbDoc = Me.OpenRecordset(strSQL, DBTIPO.GENERICO, Nothing)
            If dtbDoc.Rows.Count = 0 Then
                EsisteDoc = False
                Exit Function
            End If
            dtbDoc.Clear()

            EsisteDoc = True
        Catch ex As Exception
            GestErr(ex, Me, strSQL)
        Finally
            dtbDoc.Clear()
        End Try
    End Function

    Public Overridable Function TrovaUltimaPartita(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal lTipobf As Integer) As Integer
        Dim nRet As Integer = 0
        Dim strsql As String = ""
        Dim dtb As New DataTable

        Try
            ' ISNULL turns the MAX of an empty set into 0. For example, if numbers 3 and 7 exist
            ' for this company, type, year and tm_tipobf, the result is 7, and with none it is 0.
            ' Errors also give 0.
            strsql = "SELECT ISNULL(MAX(tm_numpar), 0) AS Ultimo FROM testmag " &
                " WHERE codditt = " & CStrSQL(strDitta) &
                " AND tm_tipork = " & CStrSQL(strTipork) &
                " AND tm_anno = " & nAnno.ToString() &
                " AND tm_tipobf = " & lTipobf.ToString
            dtb = Me.OpenRecordset(strsql, DBTIPO.GENERICO, Nothing)

            If dtb.Rows.Count = 1 Then
                nRet = NTSCInt(dtb.Rows(0)("Ultimo"))
            End If
        Catch ex As Exception
            GestErr(ex, Me, strsql)
            nRet = 0
        Finally
            dtb.Clear()
        End Try
        Return nRet
    End Function

    ''' <summary>
    ''' Acts only on the rows where tt_selezionato is 'S' and tt_codart equals Codart. For each one
    ''' it stamps nLotto on the movhhconf row, then writes nPartita into the referenced testmag
    ''' document. tm_annpar is copied from that document's own tm_anno.
    ''' </summary>
    Public Overridable Sub AggiornaConferimenti(strDittaCorrente As String, AnnoConf As Integer, Centro As Short, ByVal ds As DataSet, Codart As String, nLotto As Integer, nPartita As Integer)
        Dim strSQLUpd As String = ""
        Dim i As Integer

        Try
            Dim Rows() As DataRow
            ' Select needs a quoted literal for tt_codart, which CStrSQL supplies.
            Rows = ds.Tables("MOVHHCONF").Select("tt_selezionato = 'S' AND tt_codart = " & CStrSQL(Codart))

            ' mette Vinificato a S
            For i = 0 To Rows.Length - 1

                strSQLUpd = "UPDATE MOVHHCONF"
                strSQLUpd &= " SET cu_vinificato = 'S', cu_lottovinificazione = " & nLotto.ToString()
                ' The match uses cu_numreg, so only the selected delivery of that centre and
                ' year is marked.
                strSQLUpd &= String.Format(" WHERE codditt = {0} AND cu_centro = {1} AND cu_anno = {2} AND cu_numreg = {3}",
                                           CStrSQL(strDittaCorrente), Centro.ToString, AnnoConf.ToString(), Rows(i)("cu_numreg").ToString())
                Me.Execute(strSQLUpd, DBTIPO.GENERICO, Nothing)

                ' The join finds the document through the row's cu_rif* columns, so a row whose
                ' reference was never set through AggiornaRifDoc updates no testmag record.
                strSQLUpd = "UPDATE testmag"
                strSQLUpd &= " SET tm_numpar = " & nPartita & ", tm_annpar =  tm_anno"
                strSQLUpd &= " FROM testmag"
                strSQLUpd &= " INNER JOIN movhhconf ON movhhconf.codditt = testmag.codditt AND tm_tipork = cu_riftipork AND tm_anno = cu_rifanno AND tm_serie = cu_rifserie AND tm_numdoc = cu_rifnumdoc"
                strSQLUpd &= String.Format(" WHERE movhhconf.codditt = {0} AND cu_centro = {1} AND cu_anno = {2} AND cu_numreg = {3}", CStrSQL(strDittaCorrente), Centro.ToString, AnnoConf.ToString(), Rows(i)("cu_numreg").ToString)
                Me.Execute(strSQLUpd, DBTIPO.GENERICO, Nothing)
            Next

        Catch ex As Exception
            GestErr(ex, Me, strSQLUpd)
        End Try
    End Sub


    ''' <summary>
    ''' The same nAnno is used both as the referenced document year and as cu_anno in the match, so
    ''' it only works when the two years are equal. Only an Execute result of -1 gives False, so a
    ''' match of zero rows still returns True. An exception returns False.
    ''' </summary>
    Public Overridable Function AggiornaRifDoc(strDitta As String, strTipork As String, nAnno As Integer, strSerie As String, lNumdoc As Integer, Centro As Integer, NumReg As Integer) As Boolean
        Dim ritorno As Boolean = False
        Dim strsql As String = ""

        Try
            strsql = "UPDATE movhhconf "
            strsql &= String.Format(" SET cu_riftipork = {0}, cu_rifanno = {1}, cu_rifserie = {2}, cu_rifnumdoc = {3}", CStrSQL(strTipork), nAnno, CStrSQL(strSerie), lNumdoc)
            strsql &= String.Format(" WHERE codditt = {0} AND cu_anno = {1} AND cu_centro = {2} AND cu_numreg = {3}", CStrSQL(strDitta), nAnno, Centro, NumReg)

            Dim nRighe As Integer = Me.Execute(strsql, DBTIPO.GENERICO, Nothing)
            If nRighe = -1 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            GestErr(ex, Me, strsql)
        End Try

        Return ritorno
    End Function

    ''' <summary>
    ''' Returns True and sets strTmp to mm_ubicaz only when the join gives exactly one movmag row.
    ''' With zero rows, several rows or an error it returns False, and strTmp stays empty because it
    ''' was cleared first.
    ''' </summary>
    Public Function TrovaUbicazione(strDitta As String, nAnno As Integer, Centro As Short, Numreg As Integer, ByRef strTmp As String) As Boolean
        Dim ritorno As Boolean = False
        Dim strsql As String = ""
        Dim dtb As New DataTable

        Try
            strTmp = ""

            strsql = "SELECT movmag.* "
            strsql &= " FROM movhhconf"
            strsql &= " INNER JOIN movmag ON movhhconf.codditt = movmag.codditt AND mm_tipork = cu_riftipork AND mm_anno = cu_rifanno AND mm_serie = cu_rifserie AND mm_numdoc = cu_rifnumdoc"
            strsql &= String.Format(" WHERE movhhconf.codditt = {0} AND cu_anno = {1} AND cu_centro = {2} AND cu_numreg = {3}", CStrSQL(strDitta), nAnno, Centro, Numreg)

            dtb = Me.OpenRecordset(strsql, DBTIPO.GENERICO, Nothing)

            If dtb.Rows.Count = 1 Then
                strTmp = NTSCStr(dtb.Rows(0)("mm_ubicaz"))
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            GestErr(ex, Me, strsql)
        End Try

        Return ritorno
    End Function

#End Region

End Class
