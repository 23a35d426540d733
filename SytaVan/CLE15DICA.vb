Imports SytaVan.CLN__STD
Imports System.Data.Common
''' <summary>
''' Business logic for preparing and saving a dispatch list (distinta) of orders. It reads the order
''' headers held in dsShared.Tables("TESTORD"), where xx_flsel = 'S' marks a selected row. It fills
''' the summary tables whose names start with TTHH; every row it writes there carries codditt and
''' the instid value lIIGedisc. When StampaDefinitiva is set, it also stamps the orders and a
''' counter with NumDistinta. All database work goes through oCldDica.
''' </summary>
Public Class CLE15DICA
    Inherits CLE__BASE
    Public bNew As Boolean
    ''' <summary>
    ''' Set in Init from the base data object ocldBase, so both names refer to the same instance.
    ''' Every query, statement and transaction in this class goes through it.
    ''' </summary>
    Public oCldDica As CLD15DICA
    ''' <summary>
    ''' Distinta number. It is written to TESTORD.td_hhprogdis and to TABHHDIBE.tb_progcar, but only
    ''' when StampaDefinitiva is True. ApriDistinta assigns it from the number it opens.
    ''' </summary>
    Public NumDistinta As Integer = 0
    Public AnnoDistinta As Integer = 0
    Public DataDistinta As Date
    ''' <summary>
    ''' Gates every persistent write to TESTORD and TABHHDIBE. When False, ElaboraOrdini fills only
    ''' the summary tables. ApriDistinta switches it to True.
    ''' </summary>
    Public StampaDefinitiva As Boolean = False
    ''' <summary>
    ''' Value written to the instid column of every TTHHST* row. All reads and updates on those
    ''' tables filter on it, so rows written under a different value are not touched.
    ''' </summary>
    Public lIIGedisc As Integer = 0
    ''' <summary>
    ''' Together with the next two flags, set by ElaboraOrdini when any selected order has
    ''' td_acuradi equal to M, D or V. All three are reset to False at the start of each run.
    ''' </summary>
    Public bMittente As Boolean = False
    Public bDestinatario As Boolean = False
    Public bVettore As Boolean = False
    ''' <summary>
    ''' Text list of selected order numbers, each added as " - n". Once this string is longer than
    ''' 240 characters, further numbers go to strOrdini2 instead.
    ''' </summary>
    Public strOrdini As String = ""
    Public strOrdini2 As String = ""

    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0
    ''' <summary>
    ''' The Moduli* values are exposed only through these getters with no setters. Callers can read
    ''' them, while only this class can assign the private backing fields.
    ''' </summary>
    ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property
    ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property
    ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property
    ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property
    ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property
    ''' <summary>
    ''' Replaces the data-layer name with "BD15DICA" only while it still holds the base default, so
    ''' any other name already chosen is kept. The name is set before MyBase.Init so the base
    ''' initialization sees it. The function returns True whatever the base call returned.
    ''' </summary>
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, _
                                     ByVal strTabella As String, ByVal bRemoting As Boolean, _
                                     ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15DICA"
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
        ' ocldBase is narrowed to CLD15DICA here. Its own Init runs only after the base has
        ' created it.
        oCldDica = ocldBase
        oCldDica.Init(oApp)
        Return True
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function EsisteImpegno(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, _
                                              ByVal strSerie As String, ByVal nNumero As Integer, ByRef strCliente As String, _
                                              ByRef nCliente As Integer) As Boolean
        'Function Wrapper alla CLD__BASE
        '---------------------------------------------------------------
        Dim bRes As Boolean = False
        ' Thin wrapper over the data layer. strCliente and nCliente are ByRef, so the values the
        ' data layer assigns reach the caller.
        Try
            bRes = oCldDica.EsisteImpegno(strDitta, strTipork, nAnno, strSerie, nNumero, strCliente, nCliente)
        Catch ex As Exception
            ' Error pattern used by every method here. If GestErrorCallThrow() is true, the
            ' handled error is rethrown as an NTSException. Otherwise it is raised as a remote
            ' event and the method returns False.
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            bRes = False
        End Try
        Return bRes
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function CaricaImpegni(ByVal strWHERE As String) As Boolean
        'Function Wrapper alla CLD__BASE
        '---------------------------------------------------------------
        Dim bRes As Boolean = False
        Try
            ' Loads orders for the current company into dsShared, filtered by the caller's
            ' strWHERE text. The other methods later read dsShared.Tables("TESTORD") from here.
            bRes = oCldDica.CaricaImpegni(strDittaCorrente, strWHERE, dsShared)
        Catch ex As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            bRes = False
        End Try
        Return bRes
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function RipristinaDistinta() As Boolean
        Dim bRet As Boolean = False

        Try
            ' Empties the rows of every table in dsShared while keeping the tables themselves. A
            ' Nothing dataset is skipped and the result is still True.
            If Not (dsShared Is Nothing) Then
                dsShared.Clear()
            End If
            bRet = True
        Catch ex As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            bRet = False
        End Try

        Return bRet
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function ElaboraOrdini(ByVal bEtichette As Boolean) As Boolean
        ' Works on one connection inside one transaction. For each selected order it writes a
        ' header row to TTHHSTDISC, then scans the open MOVORD lines three times. The passes fill
        ' packaging totals (TTHHSTIMB), article quantities (TTHHSTVINI), optional labels
        ' (TTHHSTETIC) and detail rows (TTHHSTMISTE). It returns True only when the transaction is
        ' committed.
        Dim bRes As Boolean = True
        Dim lConn As DbConnection = Nothing
        Dim strLeg As String = ""
        Dim strSql As String
        Dim strSerie As String = ""
        Dim lAnno As Integer = 0
        Dim lConto As Integer = 0
        Dim lNumord As Integer = 0
        Dim lnrows As Integer = 0
        Dim lRecord As DataRow
        Dim rsTestOrd As New DataTable
        Dim rsMovord As New DataTable
        Dim dDatord As Date
        Dim lDestinazione As Integer
        Dim strDescr As String = ""
        Dim strCodConfez As String = ""
        Dim strNoteConf As String = ""
        strOrdini = ""
        strOrdini2 = ""

        ' Declared outside the order loop together with strNoteConf. The packaging-group numbering
        ' therefore continues across all selected orders instead of restarting for each one.
        Dim lNumConf As Integer = 0
        Dim lMista As Integer = 0
        Dim lCodConfez As Integer = 0
        Dim Peso As Decimal

        Try
            bMittente = False
            bDestinatario = False
            bVettore = False
            strOrdini = ""
            strOrdini2 = ""

            ' The connection and transaction are opened before any statement. Every Execute and
            ' OpenRecordset below passes lConn so it takes part in that transaction.
            lConn = oCldDica.ApriDB()

            oCldDica.ApriTrans(lConn)
            ' Requires dsShared to already hold TESTORD, as loaded by CaricaImpegni or
            ' ApriDistinta. Only rows flagged 'S' are processed, in the order Select returns them.
            For Each GrRecTesta As DataRow In dsShared.Tables("TESTORD").Select("xx_flsel = 'S'")
                With GrRecTesta
                    lConto = NTSCInt(.Item("td_conto"))
                    lNumord = NTSCInt(.Item("td_numord"))
                    ' The length is checked before appending, so strOrdini can end a little over
                    ' 240 characters. For example, at 238 characters " - 1234" is still added,
                    ' making 245; the next number goes to strOrdini2.
                    If Len(strOrdini) > 240 Then
                        strOrdini2 = strOrdini2 & " - " & lNumord
                    Else
                        strOrdini = strOrdini & " - " & lNumord
                    End If

                    strSerie = NTSCStr(.Item("td_serie"))
                    lAnno = NTSCInt(.Item("td_anno"))
                    dDatord = NTSCDate(.Item("td_datord"))
                    If NTSCStr(.Item("td_acuradi")) = "M" Then bMittente = True
                    If NTSCStr(.Item("td_acuradi")) = "D" Then bDestinatario = True
                    If NTSCStr(.Item("td_acuradi")) = "V" Then bVettore = True

                    ' The document type is fixed to 'R'. tt_sequenza is copied from the
                    ' xx_sequenza column of the dataset row, and tt_vettor is passed through from
                    ' td_vettor without conversion.
                    strLeg = "INSERT INTO TTHHSTDISC (codditt, instid, tt_conto, tt_tipork, tt_anno, tt_serie, tt_datdoc, tt_numdoc, tt_acuradi, tt_vettor, tt_sequenza) "
                    strSql = strLeg & String.Format("VALUES ({0}, {1}, {2},'R', {3}, {4}, {5}, {6}, {7}, {8}, {9})", CStrSQL(strDittaCorrente), _
                                                           lIIGedisc, lConto, lAnno, CStrSQL(strSerie), CDataSQL(dDatord), _
                                                           lNumord, CStrSQL(.Item("td_acuradi")), .Item("td_vettor"), .Item("xx_sequenza"))
                    ' An Execute result of -1 is treated as failure. The transaction is rolled
                    ' back and an NTSException is thrown, which the method's Catch then handles.
                    lnrows = oCldDica.Execute(strSql, , lConn)
                    If lnrows = -1 Then
                        If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                        bRes = False
                        Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                    End If
                    ' In definitive mode the order is stamped with the distinta number inside the
                    ' same transaction, before its lines are processed.
                    If bRes AndAlso StampaDefinitiva Then
                        strSql = "UPDATE TESTORD SET td_hhprogdis=" & NumDistinta.ToString() & String.Format(" " & _
                                                     "WHERE codditt = {0} AND td_tipork = 'R' AND td_anno = {1} " & _
                                                     "AND td_serie = {2} AND td_numord = {3}", CStrSQL(strDittaCorrente), lAnno, CStrSQL(strSerie), lNumord)
                        lnrows = oCldDica.Execute(strSql, , lConn)
                        If lnrows = -1 Then
                            If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                            bRes = False
                            Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                        End If
                    End If
                    If bRes Then
                        ' First pass over MOVORD: lines not fully evaded (mo_colli <> mo_coleva),
                        ' excluding article codes D and M, with mo_codhhcn below 2000 or a note
                        ' present. Rows are ordered by mo_riga.
                        strSql = "SELECT * FROM MOVORD" & String.Format(" " & _
                               "WHERE codditt = {0} AND mo_codart NOT IN ('D', 'M') " & _
                               "AND mo_colli <> mo_coleva AND mo_tipork = 'R' AND mo_anno = {1} AND mo_serie = {2} AND mo_numord = {3} " & _
                               "AND (mo_codhhcn < 2000 OR mo_note IS NOT NULL) ", CStrSQL(strDittaCorrente), lAnno, CStrSQL(strSerie), lNumord)
                        strSql = strSql & " ORDER BY mo_riga"
                        rsMovord = oCldDica.OpenRecordset(strSql, , lConn)
                        For Each GrRecMov As DataRow In rsMovord.Rows
                            strLeg = ""
                            With GrRecMov
                                ' The packaging code comes from mo_codhhcn when there is no note,
                                ' and only if it is positive. When a note exists, the code is
                                ' looked up in TABHHCN by article instead; if no row is found,
                                ' nothing is written.
                                If IsDBNull(.Item("mo_note")) Then
                                    If NTSCInt(.Item("mo_codhhcn")) > 0 Then
                                        ' Builds an update-or-insert batch in IF EXISTS ... UPDATE
                                        ' ... ELSE INSERT form. Lines with the same packaging code
                                        ' accumulate their mo_colli. For example, lines of 3 and 4
                                        ' packages with code 5 leave one row with tt_colli 7.
                                        strLeg = String.Format("IF EXISTS (SELECT tt_codhhcn FROM TTHHSTIMB WHERE instid = {0} AND codditt = {1} AND tt_codhhcn = {2}) ", lIIGedisc, CStrSQL(strDittaCorrente), NTSCInt(.Item("mo_codhhcn")))
                                        strLeg = strLeg & String.Format("UPDATE TTHHSTIMB SET tt_colli = tt_colli + {3} " & _
                                                         "WHERE instid = {0} AND codditt = {1} AND tt_codhhcn = {2} ", lIIGedisc, CStrSQL(strDittaCorrente), NTSCInt(.Item("mo_codhhcn")), NTSCInt(.Item("mo_colli")))
                                        strLeg = strLeg & String.Format("ELSE INSERT INTO TTHHSTIMB (codditt, instid, tt_codhhcn, tt_colli) VALUES ({0}, {1}, {2}, {3})", CStrSQL(strDittaCorrente), lIIGedisc, NTSCInt(.Item("mo_codhhcn")), NTSCInt(.Item("mo_colli")))
                                    End If
                                Else
                                    strSql = String.Format("SELECT tb_codhhcn FROM TABHHCN WHERE codditt = {0} AND tb_codart = {1}", CStrSQL(strDittaCorrente), CStrSQL(.Item("mo_codart")))
                                    ' rsTestOrd is reused as a scratch table for several unrelated
                                    ' lookups in this method. Only its first row is read each
                                    ' time.
                                    rsTestOrd = oCldDica.OpenRecordset(strSql, , lConn)
                                    strLeg = ""
                                    If rsTestOrd.Rows.Count > 0 Then
                                        strLeg = String.Format("IF EXISTS (SELECT tt_codhhcn FROM TTHHSTIMB WHERE instid = {0} AND codditt = {1} AND tt_codhhcn = {2}) ", lIIGedisc, CStrSQL(strDittaCorrente), NTSCInt(rsTestOrd.Rows(0).Item("tb_codhhcn")))
                                        strLeg = strLeg & String.Format("UPDATE TTHHSTIMB SET tt_colli = tt_colli + {3} " & _
                                                        "WHERE instid = {0} AND codditt = {1} AND tt_codhhcn = {2} ", lIIGedisc, CStrSQL(strDittaCorrente), NTSCInt(rsTestOrd.Rows(0).Item("tb_codhhcn")), NTSCInt(.Item("mo_colli")))
                                        strLeg = strLeg & String.Format("ELSE INSERT INTO TTHHSTIMB (codditt, instid, tt_codhhcn, tt_colli) VALUES ({0}, {1}, {2}, {3})", CStrSQL(strDittaCorrente), lIIGedisc, NTSCInt(rsTestOrd.Rows(0).Item("tb_codhhcn")), NTSCInt(.Item("mo_colli")))
                                    End If
                                End If
                                If strLeg <> "" Then
                                    lnrows = oCldDica.Execute(strLeg, , lConn)
                                    If lnrows = -1 Then
                                        If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                                        bRes = False
                                        Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                                    End If
                                End If
                            End With
                        Next
                    End If
                    If bRes Then
                        ' Second pass repeats the same MOVORD query. For each line with packages
                        ' it adds mo_quant to the article's tt_qta in TTHHSTVINI. The condition
                        ' tests mo_colli, but the summed value is mo_quant.
                        strSql = "SELECT * FROM MOVORD" & String.Format(" " & _
                            "WHERE codditt = {0} AND mo_codart NOT IN ('D', 'M') " & _
                            "AND mo_colli <> mo_coleva AND mo_tipork = 'R' AND mo_anno = {1} AND mo_serie = {2} AND mo_numord = {3} " & _
                            "AND (mo_codhhcn < 2000 OR mo_note IS NOT NULL) ", CStrSQL(strDittaCorrente), lAnno, CStrSQL(strSerie), lNumord)
                        strSql = strSql & " ORDER BY mo_riga"
                        rsMovord = oCldDica.OpenRecordset(strSql, , lConn)
                        For Each GrRecMov As DataRow In rsMovord.Rows
                            With GrRecMov
                                If NTSCInt(.Item("mo_colli")) > 0 Then
                                    strLeg = String.Format("IF EXISTS (SELECT tt_codhhar FROM TTHHSTVINI WHERE instid = {0} AND codditt = {1} AND tt_codhhar = {2}) ", lIIGedisc, CStrSQL(strDittaCorrente), CStrSQL(.Item("mo_codart")))
                                    strLeg = strLeg & String.Format("UPDATE TTHHSTVINI SET tt_qta = tt_qta + {3} " & _
                                                        "WHERE instid = {0} AND codditt = {1} AND tt_codhhar = {2} ", lIIGedisc, CStrSQL(strDittaCorrente), CStrSQL(.Item("mo_codart")), NTSCInt(.Item("mo_quant")))
                                    strLeg = strLeg & String.Format("ELSE INSERT INTO TTHHSTVINI (codditt, instid, tt_codhhar, tt_qta) VALUES ({0}, {1}, {2}, {3})", CStrSQL(strDittaCorrente), lIIGedisc, CStrSQL(.Item("mo_codart")), NTSCInt(.Item("mo_quant")))
                                    lnrows = oCldDica.Execute(strLeg, , lConn)
                                    If lnrows = -1 Then
                                        If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                                        bRes = False
                                        Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                                    End If
                                    If bRes Then
                                        If bEtichette Then
                                            ' Label data: the delivery destination is re-read from
                                            ' TESTORD for every line. lDestinazione stays 0 when
                                            ' no header row is found.
                                            strSql = "SELECT td_coddest, td_conto FROM TESTORD" & _
                                                   String.Format(" WHERE codditt = {0} AND td_tipork='R' AND td_anno = {1} AND td_serie = {2} AND td_numord = {3}", CStrSQL(strDittaCorrente), lAnno, CStrSQL(strSerie), lNumord)
                                            rsTestOrd = oCldDica.OpenRecordset(strSql, , lConn)
                                            lDestinazione = 0
                                            If rsTestOrd.Rows.Count > 0 Then
                                                lDestinazione = NTSCInt(rsTestOrd.Rows(0).Item("td_coddest"))
                                            End If
                                            ' One label row per package. mo_colli is positive here
                                            ' because of the check above.
                                            For i As Integer = 1 To NTSCInt(.Item("mo_colli"))
                                                ' The description is mo_descr, plus a space and
                                                ' mo_desint when that is not null. It is cut to the
                                                ' first 50 characters.
                                                strDescr = NTSCStr(.Item("mo_descr")) & If(IsDBNull(.Item("mo_desint")), "", " " & NTSCStr(.Item("mo_desint")))
                                                If strDescr.Length > 50 Then strDescr = strDescr.Substring(0, 50)

                                                strLeg = "INSERT INTO TTHHSTETIC (codditt, instid, tt_tipork, tt_anno, tt_serie, tt_numdoc, tt_codart, tt_desart, tt_codhhcn, tt_coddest, tt_conto, tt_etichetta)"
                                                strSql = strLeg & String.Format(" VALUES ({0}, {1}, {2}, {3}, {4}, {5}, {6}, {7}, {8}, {9}, {10}, {11})", CStrSQL(strDittaCorrente), lIIGedisc, CStrSQL("R"), NTSCInt(.Item("mo_anno")), CStrSQL(.Item("mo_serie")), NTSCInt(.Item("mo_numord")), CStrSQL(.Item("mo_codart")), CStrSQL(strDescr), NTSCInt(.Item("mo_codhhcn")), lDestinazione, lConto, (NTSCInt(.Item("mo_riga")) * 10000) + i)
                                                lnrows = oCldDica.Execute(strSql, , lConn)
                                                If lnrows = -1 Then
                                                    If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                                                    bRes = False
                                                    Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End With
                        Next
                    End If
                    If bRes Then
                        ' Third pass selects lines with mo_codhhcn above 2000 or a note, plus the
                        ' same open-line and article filters. These rows feed the detail table
                        ' used by ElaboraMista.
                        strSql = "SELECT * FROM MOVORD" & String.Format(" " & _
                            "WHERE codditt = {0} AND mo_tipork = 'R' AND mo_anno = {1} AND mo_serie = {2} AND mo_numord = {3} " & _
                            "AND (mo_codhhcn > 2000 OR mo_note IS NOT NULL) " & _
                            "AND mo_colli <> mo_coleva AND mo_codart NOT IN ('D', 'M')", CStrSQL(strDittaCorrente), lAnno, CStrSQL(strSerie), lNumord)
                        strSql = strSql & " ORDER BY mo_riga"
                        rsMovord = oCldDica.OpenRecordset(strSql, , lConn)
                        For Each lRecord In rsMovord.Rows
                            With lRecord
                                ' The group number lNumConf rises each time a note differs from
                                ' the previous note seen. For example, notes A, A, B give groups
                                ' 1, 1, 2. Lines without a note keep the current number, which is
                                ' 0 before any note appears.
                                If Not IsDBNull(.Item("mo_note")) Then
                                    If strNoteConf <> NTSCStr(.Item("mo_note")) Then
                                        lNumConf = lNumConf + 1
                                        strNoteConf = NTSCStr(.Item("mo_note"))
                                    End If
                                End If

                                ' tt_mista is 1 when the line has no packaging code and 2
                                ' otherwise. ElaboraMista uses this value to decide which part of
                                ' the key to write.
                                If NTSCInt(.Item("mo_codhhcn")) = 0 Then lMista = 1 Else lMista = 2

                                ' A numeric note is used as the packaging code only when
                                ' mo_codhhcn is 0. For example, codhhcn 0 with note "12" gives 12;
                                ' note "X" gives 0; codhhcn 2005 gives 2005 regardless of the
                                ' note.
                                If IsDBNull(.Item("mo_note")) Then strCodConfez = "0" Else strCodConfez = If(IsNumeric(.Item("mo_note")), NTSCStr(.Item("mo_note")), "0")
                                lCodConfez = If(NTSCInt(.Item("mo_codhhcn")) = 0, NTSCInt(strCodConfez), NTSCInt(.Item("mo_codhhcn")))
                                ' Gross weight per unit is read from ARTICO, or 0 if the article
                                ' is missing. tt_peso is that value times mo_quant, so 1.5 per
                                ' unit and 6 units give 9.
                                strSql = String.Format("SELECT ar_pesolor FROM ARTICO WHERE codditt = {0} AND ar_codart = {1}", CStrSQL(strDittaCorrente), CStrSQL(.Item("mo_codart")))
                                rsTestOrd = oCldDica.OpenRecordset(strSql, , lConn)
                                Peso = 0
                                If rsTestOrd.Rows.Count > 0 Then
                                    Peso = NTSCDec(rsTestOrd.Rows(0).Item("ar_pesolor"))
                                End If

                                strLeg = "INSERT INTO TTHHSTMISTE (codditt, instid, tt_codart, tt_colli, tt_qta, tt_peso, tt_mista, tt_codcn, tt_acuradi, tt_vettor, tt_numconf)"
                                ' tt_acuradi and tt_vettor come from the enclosing order header
                                ' GrRecTesta, not from the line. ElaboraMista later filters on
                                ' these two columns.
                                strSql = strLeg & String.Format(" VALUES ({0}, {1}, {2}, {3}, {4}, {5}, {6}, {7}, {8}, {9}, {10})", CStrSQL(strDittaCorrente), lIIGedisc, CStrSQL(.Item("mo_codart")), CDblSQL(NTSCDec(.Item("mo_colli"))), CDblSQL(NTSCDec(.Item("mo_quant"))), CDblSQL(Peso * NTSCDec(.Item("mo_quant"))), lMista, lCodConfez, CStrSQL(NTSCStr(GrRecTesta.Item("td_acuradi"))), NTSCInt(GrRecTesta.Item("td_vettor")), lNumConf)
                                lnrows = oCldDica.Execute(strSql, , lConn)
                                If lnrows = -1 Then
                                    If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                                    bRes = False
                                    Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                                End If
                            End With
                        Next
                    End If
                End With
            Next
            ' After all orders, definitive mode sets tb_progcar to NumDistinta outright. Unlike
            ' SalvaDistinta, it does this even when the counter is already higher.
            If bRes AndAlso StampaDefinitiva Then
                strSql = "UPDATE TABHHDIBE SET tb_progcar = " & NumDistinta & " WHERE tb_coddibe = 1 AND codditt = " & CStrSQL(strDittaCorrente)
                lnrows = oCldDica.Execute(strSql, , lConn)
                If lnrows = -1 Then
                    If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                    bRes = False
                    Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                End If
                ' Unselected orders get td_hhprogdis reset to 0. Orders removed from a reopened
                ' distinta are released, while selected ones were stamped above.
                For Each lRecord In dsShared.Tables("TESTORD").Select("xx_flsel = 'N'")
                    With lRecord
                        strSql = "UPDATE TESTORD SET td_hhprogdis = 0" & String.Format(" " & _
                                     "WHERE codditt = {0} AND td_tipork= 'R' AND td_anno = {1} " & _
                                     "AND td_serie = {2} AND td_numord = {3}", CStrSQL(strDittaCorrente), NTSCInt(.Item("td_anno")), CStrSQL(.Item("td_serie")), NTSCInt(.Item("td_numord")))
                        lnrows = oCldDica.Execute(strSql, , lConn)
                        If lnrows = -1 Then
                            If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                            bRes = False
                            Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                        End If
                    End With
                Next
            End If
            ' Commit and close happen only on success. Failures leave through the throw into the
            ' Catch below.
            If bRes Then
                oCldDica.ChiudiTrans()
                lConn.Close()
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            bRes = False
        End Try
        Return bRes
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function ElaboraMista(ByVal strTrasp As String, ByVal lVettore As Integer) As Boolean
        ' Groups the TTHHSTMISTE rows of one transport type by tt_numconf and builds a text key
        ' from each group's contents. It writes that key to tt_confronto of the group's rows and
        ' adds one TTHHSTCONF row per group, all in one transaction.
        Dim strSql As String = ""
        Dim lConfronto As Integer = 0
        Dim strChiave As String = ""
        Dim bRet As Boolean = True
        Dim lnrows As Integer = 0
        Dim lConn As DbConnection = Nothing
        Dim rec As New DataTable
        Dim GrRec As DataRow

        Try
            lConn = oCldDica.ApriDB()
            oCldDica.ApriTrans(lConn)
            ' Clears tt_confronto for every row of this instid, not only the filtered ones. Rows
            ' of other transport types are therefore left empty.
            strSql = String.Format("UPDATE TTHHSTMISTE SET tt_confronto = '' WHERE codditt = {0} AND instid = {1}", CStrSQL(strDittaCorrente), lIIGedisc)
            lnrows = oCldDica.Execute(strSql, , lConn)
            If lnrows = -1 Then
                If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                bRet = False
                Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
            End If
            If bRet Then
                ' Grouping starts at number 1. If the first row has a different tt_numconf, the
                ' Else branch runs at once and writes the still empty key for group 1.
                lConfronto = 1
                ' A carrier of 0 means no filter on tt_vettor.
                If lVettore = 0 Then
                    ' Ordering by tt_numconf keeps each group contiguous. The descending tt_codart
                    ' order gives the parts of a key a fixed sequence, so groups with the same
                    ' content produce the same string.
                    strSql = "SELECT * FROM TTHHSTMISTE WHERE codditt = " & CStrSQL(strDittaCorrente) & " AND instid = " & lIIGedisc & " and tt_acuradi=" & CStrSQL(strTrasp) & " ORDER BY tt_numconf, tt_codart DESC"
                Else
                    strSql = "SELECT * FROM TTHHSTMISTE WHERE codditt = " & CStrSQL(strDittaCorrente) & " AND instid = " & lIIGedisc & " and tt_acuradi=" & CStrSQL(strTrasp) & " AND tt_vettor=" & lVettore & " ORDER BY tt_numconf, tt_codart DESC"
                End If
                rec = oCldDica.OpenRecordset(strSql, , lConn)
                strChiave = ""
                For Each GrRec In rec.Rows
                    With GrRec
                        If lConfronto = NTSCInt(.Item("tt_numconf")) Then
                            ' Each row adds its trimmed article code, then "0" for tt_mista 1 or
                            ' its tt_colli otherwise, then tt_codcn. For example, article A1 with
                            ' mista 1 and codcn 7 adds "A107".
                            strChiave = strChiave & NTSCStr(.Item("tt_codart")).Trim & If(NTSCInt(.Item("tt_mista")) = 1, "0", NTSCStr(.Item("tt_colli")).Trim) & NTSCStr(.Item("tt_codcn"))
                        Else
                            ' On a group change, the finished key is written to every row of the
                            ' previous group number. This update is not limited by tt_acuradi or
                            ' tt_vettor.
                            strSql = "UPDATE TTHHSTMISTE SET tt_confronto=" & CStrSQL(strChiave) & " WHERE codditt = " & CStrSQL(strDittaCorrente) & " AND instid = " & lIIGedisc & " AND tt_numconf=" & lConfronto
                            lnrows = oCldDica.Execute(strSql, , lConn)
                            If lnrows = -1 Then
                                If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                                bRet = False
                                Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                            End If
                            strSql = "INSERT INTO TTHHSTCONF (codditt, instid, tt_confronto) VALUES (" & CStrSQL(strDittaCorrente) & "," & lIIGedisc & "," & CStrSQL(strChiave) & ")"
                            lnrows = oCldDica.Execute(strSql, , lConn)
                            If lnrows = -1 Then
                                If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                                bRet = False
                                Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                            End If
                            ' The new group starts from the current row, whose piece becomes the
                            ' first part of the fresh key.
                            lConfronto = NTSCInt(.Item("tt_numconf"))
                            strChiave = ""
                            strChiave = strChiave & NTSCStr(.Item("tt_codart")).Trim & If(NTSCInt(.Item("tt_mista")) = 1, "0", NTSCStr(.Item("tt_colli")).Trim) & NTSCStr(.Item("tt_codcn"))
                        End If
                    End With
                Next
                ' Flushes the last group after the loop. With no rows at all, this still writes an
                ' empty key for group 1 and inserts it into TTHHSTCONF.
                strSql = "UPDATE TTHHSTMISTE SET tt_confronto=" & CStrSQL(strChiave) & " WHERE codditt = " & CStrSQL(strDittaCorrente) & " AND instid = " & lIIGedisc & " AND tt_numconf = " & lConfronto
                lnrows = oCldDica.Execute(strSql, , lConn)
                If lnrows = -1 Then
                    If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                    bRet = False
                    Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                End If
                strSql = "INSERT INTO TTHHSTCONF (codditt, instid, tt_confronto) VALUES (" & CStrSQL(strDittaCorrente) & "," & lIIGedisc & "," & CStrSQL(strChiave) & ")"
                lnrows = oCldDica.Execute(strSql, , lConn)
                If lnrows = -1 Then
                    If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                    bRet = False
                    Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di creazione tabella riepilogo: Stampa interrotta."))
                End If
            End If
            If bRet Then
                oCldDica.ChiudiTrans()
                lConn.Close()
            End If
            Return bRet
        Catch ex As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            Return False
        End Try
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function SalvaDistinta(ByVal strStato As String) As Boolean
        ' Saves the distinta in one transaction. In definitive mode it raises the counter; then it
        ' sets td_hhprogdis on every order row held in dsShared.
        Dim lConn As DbConnection = Nothing
        Dim strSql As String = ""
        Dim lnrows As Integer = 0
        Dim rs As New DataTable
        Dim bRet As Boolean = True
        Dim GrRec As DataRow
        Try
            lConn = oCldDica.ApriDB()
            oCldDica.ApriTrans(lConn)
            ' The counter in TABHHDIBE is only ever raised here. With tb_progcar 15 and
            ' NumDistinta 12 it stays 15; with NumDistinta 20 it becomes 20. It is left alone
            ' unless exactly one row matches.
            If StampaDefinitiva Then
                strSql = "SELECT tb_progcar FROM TABHHDIBE WHERE tb_coddibe = 1 AND codditt = " & CStrSQL(strDittaCorrente)
                rs = oCldDica.OpenRecordset(strSql, , lConn)
                If rs.Rows.Count = 1 Then
                    If NTSCInt(rs.Rows(0).Item("tb_progcar")) < NumDistinta Then
                        strSql = "UPDATE TABHHDIBE SET tb_progcar=" & NumDistinta & " WHERE tb_coddibe = 1 AND codditt = " & CStrSQL(strDittaCorrente)
                        lnrows = oCldDica.Execute(strSql, , lConn)
                        If lnrows = -1 Then
                            If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                            bRet = False
                            Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di salvataggio distinta: Elaborazione interrotta."))
                        End If
                    End If
                End If
            End If
            If bRet Then
                ' Every row is written, selected or not. A selected row in definitive mode gets
                ' NumDistinta; every other case gets 0, so in non-definitive mode all loaded
                ' orders are released.
                For Each GrRec In dsShared.Tables("TESTORD").Rows
                    If NTSCStr(GrRec.Item("xx_flsel")) = "S" AndAlso StampaDefinitiva Then
                        strSql = "UPDATE TESTORD SET td_hhprogdis = " & NumDistinta
                    Else
                        strSql = "UPDATE TESTORD SET td_hhprogdis = 0"
                    End If
                    strSql = strSql & String.Format(" WHERE codditt = {0} AND td_tipork = 'R' AND td_anno = {1} AND " & _
                                 "td_serie = {2} AND td_numord = {3}", CStrSQL(strDittaCorrente), NTSCInt(GrRec.Item("td_anno")), _
                                  CStrSQL(GrRec.Item("td_serie")), NTSCInt(GrRec.Item("td_numord")))
                    lnrows = oCldDica.Execute(strSql, , lConn)
                    If lnrows = -1 Then
                        If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                        bRet = False
                        Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di salvataggio distinta: Elaborazione interrotta."))
                    End If
                Next
            End If
            If bRet Then
                oCldDica.ChiudiTrans()
                lConn.Close()
            End If
            Return bRet
        Catch ex As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            Return False
        End Try
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function ApriDistinta(ByVal nDistinta As Integer, ByRef ds As DataSet) As Boolean
        ' Reloads dsShared with the orders of distinta nDistinta, using the CaricaImpegni overload
        ' that takes a number.
        Dim bRet As Boolean = False

        Try
            If Not (dsShared Is Nothing) Then
                dsShared.Clear()
            End If

            bRet = oCldDica.CaricaImpegni(strDittaCorrente, nDistinta, dsShared)
            If bRet Then
                ' ds receives a reference to dsShared itself, so the caller's dataset and this
                ' class's dataset are the same object.
                ds = dsShared
                ' Opening a distinta switches to definitive mode with its number. Later calls to
                ' ElaboraOrdini or SalvaDistinta then rewrite this distinta.
                NumDistinta = nDistinta
                StampaDefinitiva = True
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            bRet = False
        End Try

        Return bRet
    End Function
    '-----------------------------------------------------------------------------------------
    Public Overridable Function EliminaDistinta(ByVal nDistinta As Integer) As Boolean
        ' Releases orders by setting td_hhprogdis to 0 for every row in dsShared, selected or not,
        ' in one transaction. The rows come from dsShared, so that dataset must already hold the
        ' distinta's orders, as ApriDistinta loads them. TABHHDIBE is not changed.
        Dim strSql As String = ""
        Dim bRet As Boolean = True
        Dim lnrows As Integer = 0
        Dim lConn As DbConnection = Nothing
        Try
            lConn = oCldDica.ApriDB()
            oCldDica.ApriTrans(lConn)
            Dim GrRec As DataRow
            For Each GrRec In dsShared.Tables("TESTORD").Rows
                strSql = "UPDATE TESTORD SET td_hhprogdis = 0" & String.Format(" " & _
                            "WHERE codditt = {0} AND td_tipork = 'R' AND td_anno = {1} AND " & _
                            "td_serie = {2} AND td_numord = {3}", CStrSQL(strDittaCorrente), NTSCInt(GrRec.Item("td_anno")), _
                             CStrSQL(GrRec.Item("td_serie")), NTSCInt(GrRec.Item("td_numord")))
                lnrows = oCldDica.Execute(strSql, , lConn)
                If lnrows = -1 Then
                    If oCldDica.IsInTrans Then oCldDica.AnnullaTrans()
                    bRet = False
                    Throw New NTSException(oApp.Tr(Me, 128735426945666019, "Si è verificato un errore in fase di eliminazione distinta."))
                End If
            Next
            If bRet Then
                oCldDica.ChiudiTrans()
                lConn.Close()
            End If
            Return bRet
        Catch ex As Exception
            If GestErrorCallThrow() Then Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False)) ' Call Di Wrapper: ON ERROR GOTO 0
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            Return False
        End Try
    End Function
End Class
