' Reads and writes delivery registrations in MOVHHCONF, keyed by company, year, collection centre
' and registration number, and works out per-account quantity summaries from TABHHVISO.
' ApriDocumento loads one registration into a DataSet and calls LetturaSituazioneSocio. That
' method builds a RIEPILOGO table of delivered and available totals per article, using
' QtaDisponibile for the available side. SalvaConferimento writes the DataSet back inside one
' transaction: it deletes the old row and inserts the new one. When the delivered net exceeds the
' remaining quantity, it splits the excess into a second row for the xx_articolosupero article.
' The nLottoSupero field carries a lot number from the caller into that save and is cleared once
' the second row uses it.
Imports SytaVan.CLN__STD
Imports System.Data.Common

Public Class CLD15CONF
    Inherits CLD__BASE

    ''' <summary>
    ''' Lot number to stamp on the extra row that SalvaConferimento writes for an excess quantity.
    ''' If that row is written, the save resets it to 0. If the row is not written and the value is
    ''' above 0, the save deletes the matching ANALOTTI entries for the xx_articolosupero article.
    ''' </summary>
    Public nLottoSupero As Integer

    Public Sub New()
        ' Init variables
        nLottoSupero = 0
    End Sub

    ''' <summary>
    ''' Returns the next registration number for one company, centre and year as the current maximum
    ''' cu_numreg plus one. ISNULL turns an empty set into 0, so the first registration gets 1; with
    ''' existing numbers up to 41 the result is 42. Because the query is an aggregate it yields one
    ''' row, so the 0 initial value is only returned if OpenRecordset gives back no rows.
    ''' </summary>
    Public Overridable Function NuovoNumero(ByVal strDitta As String, ByVal CentroRaccolta As Integer, ByVal AnnoConferimento As Integer) As Integer
        Dim NumReg As Integer = 0
        Dim StrSQL As String = ""
        Dim dttGen As New DataTable
        Try
            StrSQL = "SELECT ISNULL(MAX(cu_numreg), 0) AS Numero FROM MOVHHCONF WHERE codditt = " & CStrSQL(strDitta) & " AND cu_anno=" & AnnoConferimento.ToString & " AND cu_centro=" & CentroRaccolta.ToString

            dttGen = OpenRecordset(StrSQL)

            If dttGen.Rows.Count > 0 Then
                NumReg = NTSCInt(dttGen.Rows(0)("Numero")) + 1
            End If

            ' The table is cleared once the number is read; the value has already been copied into
            ' NumReg.
            dttGen.Clear()

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try

        Return NumReg
    End Function

    ''' <summary>
    ''' Finds the document grape code whose TABHHVISO rows list Codart in any of the slots
    ''' vs_codiceuva1 to vs_codiceuva5 for this account. It then checks how much of that code the
    ''' account has already delivered in the year. The code is returned only when that delivered
    ''' total is non-zero. In that case QtaPrincipale gets the delivered net and DispPrincipale the
    ''' summed vs_qlidoc of the matched rows. Otherwise the result is an empty string and both
    ''' outputs are 0.
    ''' </summary>
    Public Overridable Function ConsegnatoPrincipale(ByVal strDitta As String, ByVal Conto As Integer, ByVal Codart As String, ByVal AnnoConferimento As Integer, ByRef QtaPrincipale As Decimal, ByRef DispPrincipale As Decimal) As String
        Dim CodiceUva As String = ""
        Dim StrSQL As String = ""
        Dim dttGen As New DataTable
        Dim QtaConf As Decimal = 0
        Dim QtaDisp As Decimal = 0

        Try
            StrSQL = "SELECT ISNULL(vs_codiceuva, '') AS CodiceUva, ISNULL(SUM(vs_qlidoc), 0) AS Qta"
            StrSQL = StrSQL & " FROM TABHHVISO"
            ' Codart fills the same {2} placeholder five times, so one value is matched against
            ' every numbered slot. The GROUP BY gives one row per vs_codiceuva.
            StrSQL = StrSQL & String.Format(" WHERE codditt = {0} AND vs_conto = {1} AND vs_produttivo = 'S' AND (vs_codiceuva1 = {2} OR vs_codiceuva2 = {2} OR vs_codiceuva3 = {2} OR vs_codiceuva4 = {2} OR vs_codiceuva5 = {2})", CStrSQL(strDitta), Conto.ToString, CStrSQL(Codart))
            StrSQL = StrSQL & " GROUP BY vs_codiceuva"
            dttGen = OpenRecordset(StrSQL)

            ' Only the first group is used. The query has no ORDER BY, so if Codart appears under
            ' several codes, which code is read depends on the database.
            If dttGen.Rows.Count > 0 Then
                CodiceUva = NTSCStr(dttGen.Rows(0)("CodiceUva"))
                QtaDisp = NTSCDec(dttGen.Rows(0)("Qta"))
            End If

            dttGen.Clear()
            ' A string compares greater than the empty string whenever it has at least one
            ' character. If the first query matched nothing, the second query is skipped and the
            ' ByRef outputs keep the values the caller passed in.
            If CodiceUva > "" Then
                StrSQL = "SELECT ISNULL(SUM(cu_netto), 0) AS Qta"
                StrSQL = StrSQL & " FROM MOVHHCONF"
                StrSQL = StrSQL & String.Format(" WHERE codditt = {0} AND cu_conto = {1} AND cu_codart = {2} AND cu_anno = {3}", CStrSQL(strDitta), Conto.ToString, CStrSQL(CodiceUva), AnnoConferimento.ToString)

                dttGen = OpenRecordset(StrSQL)

                If dttGen.Rows.Count > 0 Then
                    QtaConf = NTSCDec(dttGen.Rows(0)("Qta"))
                End If

                dttGen.Clear()
                ' With no delivered quantity the match is discarded, so callers see the same
                ' result as when no TABHHVISO row matched.
                If QtaConf = 0 Then
                    CodiceUva = ""
                    QtaPrincipale = 0
                    DispPrincipale = 0
                Else
                    DispPrincipale = QtaDisp
                    QtaPrincipale = QtaConf
                End If
            End If
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try

        Return CodiceUva
    End Function

    ''' <summary>
    ''' Sums the available quantity for one account and code over the TABHHVISO rows with
    ''' vs_produttivo = 'S'. With UvaDoc the sum is taken over vs_qlidoc, and Derivata selects which
    ''' pair of columns is used. Without UvaDoc the sum is over vs_supvitata matched on
    ''' vs_codiceuva, and Derivata is ignored. ISNULL makes the result 0 when nothing matches.
    ''' </summary>
    Public Overridable Function QtaDisponibile(ByVal strDitta As String, ByVal Conto As Integer, ByVal Codart As String, ByVal UvaDoc As Boolean, ByVal Derivata As Integer) As Decimal
        Dim QtaDisp As Decimal = 0
        Dim StrSQL As String = ""
        Dim dttGen As New DataTable

        Try
            If UvaDoc Then
                'qta disponibile a livello di uva documento
                If Derivata = 0 Then
                    StrSQL = "SELECT ISNULL(SUM(vs_qlidoc), 0) AS Qta"
                    StrSQL = StrSQL & " FROM TABHHVISO"
                    StrSQL = StrSQL & String.Format(" WHERE codditt = {0} AND vs_conto = {1} AND vs_produttivo = 'S' AND vs_codiceuva = {2}", CStrSQL(strDitta), Conto.ToString, CStrSQL(Codart))
                Else
                    ' The column names are built from the number, so Derivata 3 reads vs_qlidoc3
                    ' and filters on vs_codiceuva3. Only numbers for which such columns exist
                    ' produce a valid query; the callers in this class pass 1 to 5.
                    StrSQL = String.Format("SELECT ISNULL(SUM(vs_qlidoc{0}), 0) AS Qta", Derivata.ToString)
                    StrSQL = StrSQL & " FROM TABHHVISO"
                    StrSQL = StrSQL & String.Format(" WHERE codditt = {0} AND vs_conto = {1} AND vs_produttivo = 'S' AND vs_codiceuva{2} = {3}", CStrSQL(strDitta), Conto.ToString, Derivata.ToString, CStrSQL(Codart))
                End If

                dttGen = OpenRecordset(StrSQL)

                If dttGen.Rows.Count > 0 Then
                    QtaDisp = NTSCDec(dttGen.Rows(0)("Qta"))
                End If

                dttGen.Clear()
            Else
                'qta disponibile a livello di articolo supero
                StrSQL = "SELECT ISNULL(SUM(vs_supvitata), 0) AS Qta"
                StrSQL = StrSQL & " FROM TABHHVISO"
                StrSQL = StrSQL & String.Format(" WHERE codditt = {0} AND vs_conto = {1} AND vs_produttivo = 'S' AND vs_codiceuva = {2}", CStrSQL(strDitta), Conto.ToString, CStrSQL(Codart))

                dttGen = OpenRecordset(StrSQL)

                If dttGen.Rows.Count > 0 Then
                    QtaDisp = NTSCDec(dttGen.Rows(0)("Qta"))
                End If

                dttGen.Clear()
            End If
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try

        Return QtaDisp
    End Function

    ''' <summary>
    ''' Total net delivered (sum of cu_netto) by one account for one article code and year. It
    ''' returns 0 when there are no registrations.
    ''' </summary>
    Public Overridable Function ConsegnatoContoArticolo(ByVal strDitta As String, ByVal Conto As Integer, ByVal Codart As String, ByVal Anno As Integer) As Decimal
        Dim QtaConf As Decimal = 0
        Dim StrSQL As String = ""
        Dim dttGen As New DataTable

        Try
            StrSQL = "SELECT ISNULL(SUM(cu_netto), 0) AS Qta"
            StrSQL = StrSQL & " FROM MOVHHCONF"
            StrSQL = StrSQL & String.Format(" WHERE codditt = {0} AND cu_conto = {1} AND cu_codart = {2} AND cu_anno = {3}", CStrSQL(strDitta), Conto.ToString, CStrSQL(Codart), Anno.ToString)

            dttGen = OpenRecordset(StrSQL)

            If dttGen.Rows.Count > 0 Then
                QtaConf = NTSCDec(dttGen.Rows(0)("Qta"))
            End If

            dttGen.Clear()
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try

        Return QtaConf
    End Function

    ''' <summary>
    ''' Loads one registration plus lookup descriptions into the MOVHHCONF table of ds. The INNER
    ''' JOINs mean a registration whose account, article or centre has no matching anagra, artico or
    ''' tabhhra row is not returned. The xx_ columns are placeholders, cast to decimal(18, 5) or
    ''' empty strings, that the form fills and SalvaConferimento later reads (xx_articolosupero,
    ''' xx_residuo, xx_superoammesso). The RIEPILOGO summary is then added to the same DataSet.
    ''' </summary>
    Public Overridable Function ApriDocumento(ByVal strDitta As String, ByVal bNew As Boolean, ByVal nAnno As Integer, ByVal lCentro As Integer, ByVal lNumdoc As Integer, ByRef ds As DataSet) As Boolean
        Dim StrSQL As String = ""
        Dim bRet As Boolean = False

        Try
            StrSQL = "SELECT movhhconf.*, tabhhra.tb_deshhra AS xx_centro, artico.ar_descr AS xx_codart, anagra.an_descr1 AS xx_conto, '' AS xx_articolosupero,"
            StrSQL = StrSQL & " CAST(0 AS decimal(18, 5)) AS xx_disponibile, CAST(0 AS decimal(18, 5)) AS xx_consegnato, CAST(0 AS decimal(18, 5)) AS xx_residuo,"
            StrSQL = StrSQL & " '' AS xx_articoloprincipale, CAST(0 AS decimal(18, 5)) AS xx_consegnatoprincipale, CAST(0 AS decimal(18, 5)) AS xx_gradominimouva,"
            StrSQL = StrSQL & " CAST(0 AS decimal(18, 5)) AS xx_superoammesso"
            StrSQL = StrSQL & " FROM movhhconf"
            StrSQL = StrSQL & " INNER JOIN anagra ON anagra.codditt = movhhconf.codditt AND cu_conto = an_conto"
            StrSQL = StrSQL & " INNER JOIN artico ON artico.codditt = movhhconf.codditt AND cu_codart = ar_codart"
            StrSQL = StrSQL & " INNER JOIN tabhhra ON tabhhra.codditt = movhhconf.codditt AND cu_centro = tb_codhhra"

            ' For a new document the filter uses cu_numreg = -1 instead of lNumdoc. The query
            ' still defines the full column layout of MOVHHCONF, including the xx_ columns.
            If bNew Then
                StrSQL = StrSQL + String.Format(" WHERE movhhconf.codditt = {0} AND cu_anno = {1} AND cu_numreg = {2} AND cu_centro = {3}", CStrSQL(strDitta), nAnno.ToString, (-1).ToString, lCentro.ToString)
            Else
                StrSQL = StrSQL + String.Format(" WHERE movhhconf.codditt = {0} AND cu_anno = {1} AND cu_numreg = {2} AND cu_centro = {3}", CStrSQL(strDitta), nAnno.ToString, lNumdoc.ToString, lCentro.ToString)
            End If

            ds = OpenRecordset(StrSQL, CLE__APP.DBTIPO.DBPRINCIPALE, "MOVHHCONF")

            bRet = True

            ' The summary is built for the loaded registration's account. With no row, account 0
            ' is passed, so RIEPILOGO is still created with the expected columns.
            If ds.Tables("MOVHHCONF").Rows.Count > 0 Then
                bRet = LetturaSituazioneSocio(strDitta, nAnno, NTSCInt(ds.Tables("MOVHHCONF").Rows(0)("cu_conto")), ds)
            Else
                bRet = LetturaSituazioneSocio(strDitta, nAnno, 0, ds)
            End If

            ' LetturaSituazioneSocio returns True whenever it does not throw, so AcceptChanges
            ' normally runs. This leaves the DataSet with no pending changes before the user edits
            ' it.
            If bRet Then
                ds.AcceptChanges()
            End If
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Fills dttCentri with every tabhhra row of the company. The function name serves as the
    ''' return variable: it is False until the query succeeds, and an exception is rethrown rather
    ''' than returned as False.
    ''' </summary>
    Public Overridable Function LeggiCentriRaccolta(ByVal strDitta As String, ByRef dttCentri As DataTable) As Boolean
        Dim StrSQL As String = ""

        LeggiCentriRaccolta = False

        Try
            StrSQL = "SELECT tabhhra.* "
            StrSQL = StrSQL & " FROM tabhhra"
            StrSQL = StrSQL & String.Format(" WHERE tabhhra.codditt = {0}", CStrSQL(strDitta))

            dttCentri = OpenRecordset(StrSQL)

            LeggiCentriRaccolta = True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Print-time variant of LetturaSituazioneSocio that works from one registration rather than a
    ''' whole account. It reads the registration by key, then summarises only that registration's
    ''' account, year and article. TotConferito and TotDisponibile are set only when exactly one
    ''' registration and one summary row exist; otherwise they keep the caller's values. The result
    ''' is True whenever no exception occurs.
    ''' </summary>
    Public Overridable Function LetturaSituazioneSocioStampa(ByVal strDitta As String, ByVal nAnno As Integer, ByVal nCentro As Short, ByVal lNumreg As Integer, ByRef TotConferito As Decimal, ByRef TotDisponibile As Decimal) As Boolean
        Dim StrSQL As String = "", StrError As String = ""
        Dim bRet As Boolean = False
        Dim dttConf As New DataTable
        Dim dttArtico As New DataTable
        Dim dtsRiepilogo As New DataSet
        Dim bUvaDoc As Boolean = False, bExit As Boolean = False
        Dim nQtaDisp As Decimal = 0, nQtaDispTot As Decimal = 0, Derivata As Integer = 0
        Dim rowRiepilogo As DataRow
        Dim nConto As Integer = 0, cCodartConf As String = ""

        Try
            StrSQL = "SELECT movhhconf.*"
            StrSQL = StrSQL & " FROM movhhconf"
            StrSQL = StrSQL & String.Format(" WHERE movhhconf.codditt = {0} AND cu_anno = {1} AND cu_numreg = {2} AND cu_centro = {3}", CStrSQL(strDitta), nAnno.ToString, lNumreg.ToString, nCentro.ToString)

            dttConf = OpenRecordset(StrSQL)

            ' Any count other than one skips the whole summary. The function still returns True in
            ' that case.
            If dttConf.Rows.Count = 1 Then
                nConto = NTSCInt(dttConf.Rows(0)("cu_conto"))
                cCodartConf = NTSCStr(dttConf.Rows(0)("cu_codart"))

                StrSQL = "SELECT cu_codart, ISNULL(SUM(cu_netto), 0) AS gconferito, CAST(0 AS decimal(18, 5)) AS gdisponibile"
                StrSQL = StrSQL & " FROM movhhconf"
                StrSQL = StrSQL & String.Format(" WHERE movhhconf.codditt = {0} AND cu_conto = {1} AND cu_anno = {2} AND cu_codart = {3}", CStrSQL(strDitta), nConto.ToString, nAnno.ToString, CStrSQL(cCodartConf))
                StrSQL = StrSQL & " GROUP BY cu_codart"

                ' The GROUP BY is on the single article read above, so RIEPILOGO has at most one
                ' row here.
                dtsRiepilogo = OpenRecordset(StrSQL, CLE__APP.DBTIPO.DBPRINCIPALE, "RIEPILOGO", dtsRiepilogo)

                For Each rowRiepilogo In dtsRiepilogo.Tables("RIEPILOGO").Rows

                    bRet = ValCodiceDb(NTSCStr(rowRiepilogo("cu_codart")), strDitta, "ARTICO", "S", StrError, dttArtico)

                    If bRet Then
                        ' Articles whose ar_hhgruppouva is "C" or "S" take their availability from
                        ' the vs_qlidoc columns; any other value uses vs_supvitata scaled by
                        ' ar_hhresa.
                        If NTSCStr(dttArtico.Rows(0)("ar_hhgruppouva")) = "C" Or NTSCStr(dttArtico.Rows(0)("ar_hhgruppouva")) = "S" Then
                            bUvaDoc = True
                        Else
                            bUvaDoc = False
                        End If

                        nQtaDispTot = 0

                        If bUvaDoc Then
                            nQtaDisp = QtaDisponibile(strDitta, nConto, NTSCStr(rowRiepilogo("cu_codart")), bUvaDoc, 0)
                            Derivata = 1
                            bExit = False

                            ' Fallback search, same as in LetturaSituazioneSocio: the plain
                            ' vs_codiceuva match is tried first, then Derivata 1 to 5 in order,
                            ' stopping at the first non-zero sum. If all five are 0, the value
                            ' becomes -1 after the fifth query, which ends the loop, and the
                            ' availability is left at 0.
                            While nQtaDisp = 0
                                nQtaDisp = QtaDisponibile(strDitta, nConto, NTSCStr(rowRiepilogo("cu_codart")), bUvaDoc, Derivata)
                                bExit = True
                                Derivata = Derivata + 1
                                If Derivata = 6 And nQtaDisp = 0 Then
                                    nQtaDisp = -1
                                End If
                            End While

                            If nQtaDisp <> -1 Then
                                nQtaDispTot = nQtaDisp
                            End If
                        Else
                            nQtaDisp = QtaDisponibile(strDitta, nConto, NTSCStr(rowRiepilogo("cu_codart")), bUvaDoc, 0)
                            ' Example: vs_supvitata summing to 25000 with ar_hhresa 120 gives
                            ' 25000 / 10000 * 120 = 300.00. Rounding is to two decimals with
                            ' halves away from zero.
                            nQtaDispTot = Math.Round(nQtaDisp / 10000 * NTSCDec(dttArtico.Rows(0)("ar_hhresa")), 2, MidpointRounding.AwayFromZero)
                        End If

                        rowRiepilogo("gdisponibile") = nQtaDispTot
                    End If
                Next

                If dtsRiepilogo.Tables("RIEPILOGO").Rows.Count = 1 Then
                    TotConferito = NTSCDec(dtsRiepilogo.Tables("RIEPILOGO").Rows(0)("gconferito"))
                    TotDisponibile = NTSCDec(dtsRiepilogo.Tables("RIEPILOGO").Rows(0)("gdisponibile"))
                End If
            End If

            bRet = True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Rebuilds the RIEPILOGO table in ds for one account and year. It holds one row per delivered
    ''' article code, with gconferito as the summed cu_netto and gdisponibile computed per article
    ''' from TABHHVISO. Rows whose code fails ValCodiceDb keep the gdisponibile of 0 produced by the
    ''' SQL cast. The method returns True whenever no exception is thrown.
    ''' </summary>
    Public Overridable Function LetturaSituazioneSocio(ByVal strDitta As String, ByVal nAnno As Integer, ByVal lConto As Integer, ByRef ds As DataSet) As Boolean
        Dim StrSQL As String = "", StrError As String = ""
        Dim bRet As Boolean = False
        Dim dttArtico As New DataTable
        Dim bUvaDoc As Boolean = False, bExit As Boolean = False
        Dim nQtaDisp As Decimal = 0, nQtaDispTot As Decimal = 0, Derivata As Integer = 0
        Dim rowRiepilogo As DataRow

        Try
            ' The summary is loaded into the caller's DataSet by name, so a RIEPILOGO table from
            ' an earlier call is removed first. This keeps rows of a previous account out of the
            ' new summary.
            If ds.Tables.Contains("RIEPILOGO") Then
                ds.Tables.Remove("RIEPILOGO")
            End If

            StrSQL = "SELECT cu_codart, ISNULL(SUM(cu_netto), 0) AS gconferito, CAST(0 AS decimal(18, 5)) AS gdisponibile"
            StrSQL = StrSQL & " FROM movhhconf"
            StrSQL = StrSQL & String.Format(" WHERE movhhconf.codditt = {0} AND cu_conto = {1} AND cu_anno = {2}", CStrSQL(strDitta), lConto.ToString, nAnno.ToString)
            StrSQL = StrSQL & " GROUP BY cu_codart"

            ds = OpenRecordset(StrSQL, CLE__APP.DBTIPO.DBPRINCIPALE, "RIEPILOGO", ds)

            For Each rowRiepilogo In ds.Tables("RIEPILOGO").Rows

                ' When ValCodiceDb succeeds, its first row in dttArtico supplies ar_hhgruppouva
                ' and ar_hhresa for this article.
                bRet = ValCodiceDb(NTSCStr(rowRiepilogo("cu_codart")), strDitta, "ARTICO", "S", StrError, dttArtico)

                If bRet Then
                    If NTSCStr(dttArtico.Rows(0)("ar_hhgruppouva")) = "C" Or NTSCStr(dttArtico.Rows(0)("ar_hhgruppouva")) = "S" Then
                        bUvaDoc = True
                    Else
                        bUvaDoc = False
                    End If

                    nQtaDispTot = 0

                    ' Document-grape articles read vs_qlidoc. The direct code match is tried
                    ' first, and only a zero sum moves on to the numbered slots.
                    If bUvaDoc Then
                        nQtaDisp = QtaDisponibile(strDitta, lConto, NTSCStr(rowRiepilogo("cu_codart")), bUvaDoc, 0)
                        Derivata = 1
                        bExit = False

                        ' Example: direct sum 0, slot 1 sum 0, slot 2 sum 150 gives 150 with
                        ' Derivata left at 3. If slots 1 to 5 all give 0, the -1 set at Derivata 6
                        ' ends the loop and gdisponibile stays 0. A non-zero direct sum never
                        ' enters the loop.
                        While nQtaDisp = 0
                            nQtaDisp = QtaDisponibile(strDitta, lConto, NTSCStr(rowRiepilogo("cu_codart")), bUvaDoc, Derivata)
                            bExit = True
                            Derivata = Derivata + 1
                            If Derivata = 6 And nQtaDisp = 0 Then
                                nQtaDisp = -1
                            End If
                        End While

                        If nQtaDisp <> -1 Then
                            nQtaDispTot = nQtaDisp
                        End If
                    Else
                        nQtaDisp = QtaDisponibile(strDitta, lConto, NTSCStr(rowRiepilogo("cu_codart")), bUvaDoc, 0)
                        ' Other articles convert summed vs_supvitata with ar_hhresa. For example,
                        ' 8000 with ar_hhresa 95 gives 8000 / 10000 * 95 = 76.00.
                        nQtaDispTot = Math.Round(nQtaDisp / 10000 * NTSCDec(dttArtico.Rows(0)("ar_hhresa")), 2, MidpointRounding.AwayFromZero)
                    End If

                    rowRiepilogo("gdisponibile") = nQtaDispTot
                End If
            Next

            bRet = True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Saves row 0 of ds.Tables("MOVHHCONF") inside a transaction on a connection opened here.
    ''' strState "N" inserts a new registration. Any other state first deletes the stored row by
    ''' key, then reinserts it unless the state is "D". The ByRef outputs report the net, article
    ''' and number of the inserted row and of the extra excess row, if one is written. Every failure
    ''' path rolls back if a transaction is open and closes the connection. Failures return False
    ''' from the hooks or throw NTSException.
    ''' </summary>
    Public Overridable Function SalvaConferimento(ByRef ds As DataSet, ByVal strState As String, ByRef strError As String, ByRef NumMovimento As Integer, ByRef NumMovimentoSupero As Integer, ByRef QtaConf As Decimal, ByRef QtaSupero As Decimal, ByRef ArtConf As String, ByRef ArtSupero As String) As Boolean
        Dim StrSQL1 As String, StrSQL2 As String
        Dim NumReg As Integer, NumRiga As Integer = Nothing, nRetExec As Integer
        Dim StrSQL As String = ""
        Dim StrFieldList As String = ""
        Dim StrValueList As String = ""
        Dim StrValue As String = ""
        Dim dbConn As DbConnection = Nothing
        Dim StrWhere As String = ""
        Dim dttGen As New DataTable
        Dim StrItag As String = ""
        Dim Superato As Boolean = False
        Dim QtaSuperata As Decimal = 0

        Try
            dbConn = ApriDB()
            ApriTrans(dbConn)

            ' Overridable hook called inside the open transaction before anything is deleted.
            ' Returning False rolls back and ends the save with False.
            If Not SalvaConferimentoBeforeDelete(ds, strState, strError, dbConn) Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                dbConn.Close()
                Return False
            End If

            ' For edits and deletes the next free number is read while the old row still exists.
            ' NumRiga is therefore above every stored number: with a stored maximum of 41 it is
            ' 42. It is only used if an excess row is written.
            If strState <> "N" Then
                NumRiga = NuovoNumero(ds.Tables("MOVHHCONF").Rows(0)("codditt").ToString, NTSCInt(ds.Tables("MOVHHCONF").Rows(0)("cu_centro")), NTSCInt(ds.Tables("MOVHHCONF").Rows(0)("cu_anno")))
                ' The existing row is removed by key before reinsertion, so the INSERT below does
                ' not meet the old row. For state "D" this delete is the whole save.
                If Not DeleteDoc(strState, ds, dbConn) Then
                    If Me.IsInTrans Then
                        AnnullaTrans()
                    End If
                    Return False
                End If
            End If

            If strState = "N" Then
                NumReg = NuovoNumero(ds.Tables("MOVHHCONF").Rows(0)("codditt").ToString, NTSCInt(ds.Tables("MOVHHCONF").Rows(0)("cu_centro")), NTSCInt(ds.Tables("MOVHHCONF").Rows(0)("cu_anno")))
                ' Nothing for an Integer equals 0, so this branch runs when NuovoNumero returned
                ' 0.
                If NumReg = Nothing Then
                    If Me.IsInTrans Then
                        AnnullaTrans()
                    End If
                    dbConn.Close()
                    Throw New NTSException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di scrittura conferimento: Conferimento non salvato"))
                Else
                    ' A new registration with neither net weight nor grape grade is marked
                    ' SOSPESO. The edit path below recognises that note later.
                    If NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto")) = 0 And NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_gradouva")) = 0 Then
                        ds.Tables("MOVHHCONF").Rows(0)("cu_note") = "SOSPESO"
                        ds.Tables("MOVHHCONF").AcceptChanges()
                    End If
                End If
                ' For new documents the excess row is numbered one above the next free number
                ' reported by NuovoNumero.
                NumRiga = NumReg + 1
            End If

            If strState = "N" Then
                If NTSCStr(ds.Tables("MOVHHCONF").Rows(0)("xx_articolosupero")).Trim <> "" Then
                    If NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("xx_superoammesso")) > 0 Then
                        ' Excess split on a new registration. It applies only when an excess
                        ' article is set, an excess is allowed and the net exceeds the remaining
                        ' quantity. The original net is kept in QtaSuperata and cu_netto is capped
                        ' at xx_residuo. A positive gross is recomputed as capped net plus tare.
                        ' Example: net 1200, residuo 800, tare 50 gives a stored net of 800 and a
                        ' gross of 850, leaving 400 for the excess row.
                        If NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto")) > NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("xx_residuo")) Then
                            QtaSuperata = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto"))
                            ds.Tables("MOVHHCONF").Rows(0)("cu_netto") = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("xx_residuo"))
                            If NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_lordo")) > 0 Then
                                ds.Tables("MOVHHCONF").Rows(0)("cu_lordo") = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto")) + NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_tara"))
                            End If
                            ds.Tables("MOVHHCONF").AcceptChanges()
                            Superato = True
                        End If
                    End If
                End If
            End If

            If strState <> "N" Then
                ' Only a registration saved earlier as SOSPESO gets the excess split on edit, with
                ' the same conditions and arithmetic as for a new one. The note is cleared either
                ' way, so the split can happen at most once per suspended registration.
                If NTSCStr(ds.Tables("MOVHHCONF").Rows(0)("cu_note")).Trim = "SOSPESO" Then
                    If NTSCStr(ds.Tables("MOVHHCONF").Rows(0)("xx_articolosupero")).Trim <> "" Then
                        If NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("xx_superoammesso")) > 0 Then
                            If NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto")) > NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("xx_residuo")) Then
                                QtaSuperata = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto"))
                                ds.Tables("MOVHHCONF").Rows(0)("cu_netto") = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("xx_residuo"))
                                If NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_lordo")) > 0 Then
                                    ds.Tables("MOVHHCONF").Rows(0)("cu_lordo") = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto")) + NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_tara"))
                                End If
                                Superato = True
                            End If
                        End If
                    End If
                    ds.Tables("MOVHHCONF").Rows(0)("cu_note") = ""
                    ds.Tables("MOVHHCONF").AcceptChanges()
                End If
            End If

            If strState <> "D" Then
                ' Insert statement built by the base-class helpers from the table's columns
                ' starting with cu_. Row 0 supplies the values, so xx_ columns are not written.
                StrSQL1 = "INSERT INTO MOVHHCONF " & GetQueryInsertField(ds.Tables("MOVHHCONF"), "cu_", "", "cu_")
                StrSQL2 = GetQueryInsertValue(ds.Tables("MOVHHCONF"), ds.Tables("MOVHHCONF").Rows(0), "cu_", "", "cu_")
                nRetExec = Execute(StrSQL1 & " VALUES " & StrSQL2, , dbConn)
                ' These outputs are assigned before the result is checked, but on failure the
                ' method throws, so the caller never uses them.
                QtaConf = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto"))
                ArtConf = NTSCStr(ds.Tables("MOVHHCONF").Rows(0)("cu_codart"))
                NumMovimento = NTSCInt(ds.Tables("MOVHHCONF").Rows(0)("cu_numreg"))

                ' An Execute result of -1 is treated as a failed write.
                If nRetExec = -1 Then
                    If Me.IsInTrans Then
                        AnnullaTrans()
                    End If
                    dbConn.Close()
                    Throw New NTSException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di scrittura conferimento: Conferimento non salvato"))
                End If

                ' The same row is reused for the excess record. It gets NumRiga, the note SUPERO,
                ' the excess article, zero gross and tare, and the caller's lot. Its net is
                ' QtaSuperata minus xx_residuo, for example 1200 - 800 = 400.
                If nRetExec <> -1 And Superato Then
                    With ds.Tables("MOVHHCONF").Rows(0)
                        .Item("cu_numreg") = NumRiga
                        .Item("cu_note") = "SUPERO"
                        .Item("cu_codart") = .Item("xx_articolosupero")
                        .Item("cu_lordo") = 0
                        .Item("cu_tara") = 0
                        .Item("cu_lotto") = Me.nLottoSupero
                        .Item("cu_netto") = QtaSuperata - NTSCDec(.Item("xx_residuo"))
                    End With
                    ds.Tables("MOVHHCONF").AcceptChanges()

                    StrSQL1 = "INSERT INTO MOVHHCONF " & GetQueryInsertField(ds.Tables("MOVHHCONF"), "cu_", "", "cu_")
                    StrSQL2 = GetQueryInsertValue(ds.Tables("MOVHHCONF"), ds.Tables("MOVHHCONF").Rows(0), "cu_", "", "cu_")
                    QtaSupero = NTSCDec(ds.Tables("MOVHHCONF").Rows(0)("cu_netto"))
                    ArtSupero = NTSCStr(ds.Tables("MOVHHCONF").Rows(0)("cu_codart"))
                    NumMovimentoSupero = NTSCInt(ds.Tables("MOVHHCONF").Rows(0)("cu_numreg"))
                    nRetExec = Execute(StrSQL1 & " VALUES " & StrSQL2, , dbConn)

                    If nRetExec = -1 Then
                        If Me.IsInTrans Then
                            AnnullaTrans()
                        End If
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696871213, "Si è verificato un errore in fase di scrittura conferimento supero: Conferimento non salvato"))
                    End If

                    ' The lot has now been used by a saved row, so it is cleared. The ANALOTTI
                    ' clean-up below then does not run.
                    Me.nLottoSupero = 0
                End If

                ' Reached with a non-zero lot only when no excess row was written in this save.
                ' The ANALOTTI entries for that lot and the excess article are deleted inside the
                ' same transaction.
                If Me.nLottoSupero > 0 Then
                    StrSQL1 = "DELETE ANALOTTI WHERE alo_codart = " & CStrSQL(ds.Tables("MOVHHCONF").Rows(0)("xx_articolosupero")) & " AND alo_lotto = " & CStr(Me.nLottoSupero)
                    nRetExec = Execute(StrSQL1, , dbConn)

                    If nRetExec = -1 Then
                        If Me.IsInTrans Then
                            AnnullaTrans()
                        End If
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696871213, "Si è verificato un errore in fase di eliminazione lotto supero non utilizzato: Conferimento non salvato"))
                    End If
                End If

                ' Second overridable hook, run before commit and only when the state is not "D".
                ' Returning False rolls back everything written above.
                If Not SalvaConferimentoBeforeChiudiTrans(ds, strState, strError, dbConn) Then
                    If Me.IsInTrans Then
                        AnnullaTrans()
                    End If
                    dbConn.Close()
                    Return False
                End If
            End If

            ' The commit happens before the connection closes. AcceptChanges then marks the
            ' in-memory DataSet as matching the database.
            ChiudiTrans()
            dbConn.Close()
            ds.AcceptChanges()
            Return True
        Catch ex As Exception
            If Me.IsInTrans Then
                AnnullaTrans()
            End If
            ' The open-state check matters because the inner failure paths may already have closed
            ' the connection before throwing.
            If dbConn IsNot Nothing AndAlso dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try
    End Function

#Region "VIRTUAL function in save doc"
    ''' <summary>
    ''' Extension point for derived classes. The base version accepts every save. It receives the
    ''' same DataSet and the connection that holds the open transaction.
    ''' </summary>
    Public Overridable Function SalvaConferimentoBeforeDelete(ByRef ds As DataSet, ByVal strState As String, ByRef strError As String, ByRef dbConn As DbConnection) As Boolean
        Dim StrSQL As String = ""
        Try
            Return True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Extension point called just before commit, with the same transaction still open. The base
    ''' version returns True.
    ''' </summary>
    Public Overridable Function SalvaConferimentoBeforeChiudiTrans(ByRef ds As DataSet, ByVal strState As String, ByRef strError As String, ByRef dbConn As DbConnection) As Boolean
        Dim StrSQL As String = ""
        Try
            Return True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Deletes the MOVHHCONF row matching the company, year, centre and number in row 0 of ds,
    ''' using the caller's connection and transaction. A -1 from Execute rolls back, closes the
    ''' connection and throws. That exception is caught by the Catch below and wrapped again.
    ''' </summary>
    Public Overridable Function DeleteDoc(ByVal strState As String, ByRef ds As DataSet, ByRef dbConn As DbConnection) As Boolean
        Dim StrSQL As String = ""
        Dim nRetExec As Integer = Nothing
        Dim StrWhere As String = ""

        Try
            StrSQL = "DELETE FROM movhhconf WHERE"
            StrSQL = StrSQL & " codditt = " & CStrSQL(ds.Tables("MOVHHCONF").Rows(0)("codditt").ToString)
            StrSQL = StrSQL & " AND cu_anno = " & CDblSQL(ds.Tables("MOVHHCONF").Rows(0)("cu_anno").ToString)
            StrSQL = StrSQL & " AND cu_centro = " & CDblSQL(ds.Tables("MOVHHCONF").Rows(0)("cu_centro").ToString)
            StrSQL = StrSQL & " AND cu_numreg = " & CDblSQL(ds.Tables("MOVHHCONF").Rows(0)("cu_numreg").ToString)

            nRetExec = Execute(StrSQL, , dbConn)
            If nRetExec = -1 Then
                If Me.IsInTrans Then
                    AnnullaTrans()
                End If
                dbConn.Close()
                Throw New NTSException(oApp.Tr(Me, 127791221369375333, "Si è verificato un errore in fase di cancellazione conferimento: Conferimento non cancellato"))
            End If

            Return True
        Catch ex As Exception
            If Me.IsInTrans Then
                AnnullaTrans()
            End If
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataSet with table SECONF of registrations for one company and year, joined to
    ''' their account, centre and article descriptions. Each range filter is added only when its
    ''' bounds differ from the catch-all defaults. For example, conto 0 to 999999999 or centro 0 to
    ''' 9999 adds no condition, and an empty strCodart skips the article filter.
    ''' </summary>
    Public Overridable Function ZoomSeconf(ByVal nAnno As Integer, ByVal lContoDa As Integer, ByVal lContoA As Integer, ByVal strDataDa As String, ByVal strDataA As String, ByVal nCentroDa As Integer, ByVal nCentroA As Integer, ByVal strCodart As String, ByVal strDitta As String) As DataSet
        Dim dsResultset As New DataSet
        Dim StrSQL As String = ""

        Try
            StrSQL = "SELECT MOVHHCONF.*, an_descr1 AS xx_conto,"
            StrSQL = StrSQL & " tb_deshhra AS xx_centro, ar_descr AS xx_codart"
            StrSQL = StrSQL & " FROM movhhconf"
            StrSQL = StrSQL & " INNER JOIN anagra ON movhhconf.codditt = anagra.codditt AND movhhconf.cu_conto = anagra.an_conto"
            StrSQL = StrSQL & " INNER JOIN tabhhra ON movhhconf.codditt = tabhhra.codditt AND movhhconf.cu_centro = tabhhra.tb_codhhra"
            StrSQL = StrSQL & " INNER JOIN artico ON movhhconf.codditt = artico.codditt AND movhhconf.cu_codart = artico.ar_codart"
            StrSQL = StrSQL & String.Format(" WHERE cu_anno = {0} AND movhhconf.codditt = {1}", nAnno, CStrSQL(strDitta))

            If lContoDa <> 0 Or lContoA <> 999999999 Then
                StrSQL = StrSQL & " AND cu_conto BETWEEN " & lContoDa.ToString & " AND " & lContoA.ToString
            End If

            ' Dates are compared after conversion, so a range equal to the widest default range
            ' adds no cu_datareg condition. Any narrower bound adds both ends.
            If NTSCDate(strDataDa) <> NTSCDate(IntSetDate("01/01/1900")) Or NTSCDate(strDataA) <> NTSCDate(IntSetDate("31/12/2099")) Then
                StrSQL = StrSQL & " AND cu_datareg BETWEEN " & CDataSQL(strDataDa) & " AND " & CDataSQL(strDataA)
            End If

            If nCentroDa <> 0 Or nCentroA <> 9999 Then
                StrSQL = StrSQL & " AND cu_centro BETWEEN " & nCentroDa.ToString & " AND " & nCentroA.ToString
            End If

            If strCodart <> "" Then
                StrSQL = StrSQL & " AND cu_codart = " & CStrSQL(strCodart)
            End If

            dsResultset = OpenRecordset(StrSQL, , "SECONF")
            Return dsResultset
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Returns True when testmag has at least one row with this company, type, year, series and
    ''' number. TOP 1 keeps the check to a single row. The Finally clears the table on every path,
    ''' including the early return.
    ''' </summary>
    Public Overridable Function EsisteDoc(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer) As Boolean
        Dim StrSQL As String = ""
        Dim dttGen As New DataTable

        Try
            StrSQL = "SELECT TOP 1 tm_conto FROM testmag " & _
                     " WHERE codditt = " & CStrSQL(strDitta) & _
                     " AND tm_tipork = " & CStrSQL(strTipork) & _
                     " AND tm_anno = " & nAnno.ToString & _
                     " AND tm_serie = " & CStrSQL(strSerie) & _
                     " AND tm_numdoc = " & lNumdoc.ToString

            dttGen = OpenRecordset(StrSQL)

            If dttGen.Rows.Count = 0 Then
                Return False
            Else
                dttGen.Clear()
                Return True
            End If
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        Finally
            dttGen.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Writes the document reference fields onto one registration identified by company, year,
    ''' centre and number. nAnno is used both as cu_rifanno and as the registration year in the
    ''' filter, so this only matches a registration of the same year as the document. Execute is
    ''' called without a connection, so the update runs outside any SalvaConferimento transaction.
    ''' </summary>
    Public Overridable Function AggiornaRifDoc(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer, ByVal Centro As Integer, ByVal NumReg As Integer) As Boolean
        Dim bRet As Boolean = False
        Dim StrSQL As String = ""
        Dim nRetExec As Integer

        Try
            StrSQL = "UPDATE movhhconf "
            StrSQL = StrSQL & String.Format(" SET cu_riftipork = {0}, cu_rifanno = {1}, cu_rifserie = {2}, cu_rifnumdoc = {3}", CStrSQL(strTipork), nAnno, CStrSQL(strSerie), lNumdoc)
            StrSQL = StrSQL & String.Format(" WHERE codditt = {0} AND cu_anno = {1} AND cu_centro = {2} AND cu_numreg = {3}", CStrSQL(strDitta), nAnno, Centro, NumReg)

            nRetExec = Execute(StrSQL)

            ' A -1 from Execute is reported as False rather than thrown. Other errors still raise
            ' NTSException.
            If nRetExec = -1 Then
                bRet = False
            Else
                bRet = True
            End If

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, StrSQL, oApp.InfoError))
        End Try

        Return bRet
    End Function

End Class
