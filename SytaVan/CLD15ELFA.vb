' Generates and maintains invoice headers in HHTESTATAFATTURE. Each invoice covers one member's
' deliveries for a company, a year and an instalment code: "1" to "4", or "S" for the balance.
' Elabora is the main path. It opens its own connection and transaction, deletes the existing
' invoices in the member range, and totals each member's qualifying movhhconf rows. It takes the
' VAT rate through TABHHSOCI and TABCIVA, then inserts one unnumbered header per member. For "S"
' it calls AggiornaCampiSaldo on the same connection before counting and committing. The remaining
' methods are existence checks, readers and cheque numbering over the same table, each reporting
' failures through CLN__STD.GestErr.
Imports System.Data.Common

Public Class CLD15ELFA
    Inherits CLD__BASE


    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Tells whether HHPRZGRADO already holds a row with the same company, article, year,
    ''' instalment, quality and gp_da value as dtrIn. Only rows in the Added state are checked. Any
    ''' other RowState skips the query and returns False, as does any exception.
    ''' </summary>
    Public Overridable Function CheckRecordEsistente(ByVal strDitta As String, ByRef dtrIn As DataRow) As Boolean
        Dim strSQLAppo As String = ""
        Dim dtbAppo As New DataTable
        Dim blnRecordEsistente As Boolean = False

        Try
            If dtrIn.RowState = DataRowState.Added Then
                'se sono in aggiunta di un nuovo record, verifico che non ci sia già un record uguale
                strSQLAppo = "SELECT TOP 1 gp_anno FROM HHPRZGRADO"
                strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                strSQLAppo = strSQLAppo & " AND gp_codart = " & CLN__STD.CStrSQL(dtrIn("gp_codart").ToString)
                ' The year is appended unquoted as a number. An empty gp_anno gives SQL that
                ' cannot run, so the Catch reports it and the result stays False.
                strSQLAppo = strSQLAppo & " AND gp_anno = " & dtrIn("gp_anno").ToString
                strSQLAppo = strSQLAppo & " AND gp_acconto = " & CLN__STD.CStrSQL(dtrIn("gp_acconto").ToString)
                strSQLAppo = strSQLAppo & " AND gp_qualita = " & CLN__STD.CStrSQL(dtrIn("gp_qualita").ToString)
                ' gp_da goes through CDblSQL and is compared numerically, while the other key
                ' fields are compared as quoted strings.
                strSQLAppo = strSQLAppo & " AND gp_da = " & CLN__STD.CDblSQL(dtrIn("gp_da").ToString)

                dtbAppo = OpenRecordset(strSQLAppo)

                If dtbAppo.Rows.Count > 0 Then
                    blnRecordEsistente = True
                End If
            End If

        Catch e As Exception
            ' The SQL text goes to GestErr with the exception, so the failing statement can be
            ' seen. The function still returns the False it started with.
            CLN__STD.GestErr(e, Me, sStr:=strSQLAppo)
        Finally
            ' The Finally block clears the scratch table whether or not the query succeeded.
            dtbAppo.Clear()
        End Try

        Return blnRecordEsistente
    End Function

    ''' <summary>
    ''' Returns True when at least one invoice header exists for the company, year and instalment
    ''' with ft_codana in the inclusive range DaSocio..ASocio. When DaSocio is greater than ASocio,
    ''' BETWEEN matches nothing and the result is False.
    ''' </summary>
    Public Overridable Function EsisteFattura(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, _
                                ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean

        Dim strSQLAppo As String = ""
        Dim dtbAppo As New DataTable
        Dim blnEsisteFattura As Boolean = False

        Try
            ' SELECT * is only used for its row count. The filter is the same one Elabora uses to
            ' delete invoices before regenerating them, so this reports whether a run would
            ' replace anything.
            strSQLAppo = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & _
            " AND ft_acconto=" & CLN__STD.CStrSQL(Acconto) & _
            " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString

            dtbAppo = OpenRecordset(strSQLAppo)

            If dtbAppo.Rows.Count > 0 Then
                blnEsisteFattura = True
            End If

        Catch e As Exception
            CLN__STD.GestErr(e, Me, sStr:=strSQLAppo)
        Finally
            dtbAppo.Clear()
        End Try

        Return blnEsisteFattura

    End Function

    ''' <summary>
    ''' Loads the same invoice selection as EsisteFattura into dsOut, ordered by member code, with
    ''' the table named HHTESTATAFATTURE. It returns True only when at least one row came back. On
    ''' an exception dsOut keeps whatever the caller passed in and the result is False.
    ''' </summary>
    Public Overridable Function LeggeFatture(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, _
                                ByVal DaSocio As Integer, ByVal ASocio As Integer, ByRef dsOut As DataSet) _
                                            As Boolean
        Dim strSQLAppo As String = ""
        Dim blnLettoFatture As Boolean = False

        Try
            strSQLAppo = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & _
            " AND ft_acconto=" & CLN__STD.CStrSQL(Acconto) & _
            " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString & _
            " ORDER BY ft_codana"
            ' This overload takes the database type and a table name and yields a DataSet. The
            ' other methods use the form that returns a DataTable.
            dsOut = OpenRecordset(strSQLAppo, CLE__APP.DBTIPO.GEN, sTableName:="HHTESTATAFATTURE")

            ' Tables(0) is the only table the query produces, so its row count decides the result.
            If dsOut.Tables(0).Rows.Count > 0 Then
                blnLettoFatture = True
            End If

        Catch e As Exception
            CLN__STD.GestErr(e, Me, sStr:=strSQLAppo)
        End Try

        Return blnLettoFatture

    End Function

    ''' <summary>
    ''' Tells whether any invoice in the range is waiting for a cheque number. The member must be
    ''' flagged an_assegno = 'S' in tabhhsoci, and the invoice must still have ft_assegno = '0'. The
    ''' join matches on both member code and company, so members of other companies are never
    ''' paired.
    ''' </summary>
    Public Overridable Function LeggeAssegni(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, _
                                ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean
        Dim strSQLAppo As String = ""
        Dim dtbAppo As New DataTable
        Dim blnLettoFatture As Boolean = False

        Try
            ' This selection is repeated in AggiornaNumeroAssegno. Both must keep the same filter,
            ' or this check and the numbering would disagree on which invoices are pending.
            strSQLAppo = "SELECT * FROM hhTestataFatture INNER JOIN tabhhsoci ON ft_codana = an_conto AND hhTestataFatture.codditt = tabhhsoci.codditt WHERE " & _
             "hhTestataFatture.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND " & _
             "an_assegno = 'S' AND " & "ft_assegno = '0' AND " & "ft_anno=" & Anno.ToString & " AND " & _
             "ft_acconto=" & CLN__STD.CStrSQL(Acconto) & " AND " & _
             "ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
            dtbAppo = OpenRecordset(strSQLAppo)

            If dtbAppo.Rows.Count > 0 Then
                blnLettoFatture = True
            End If
        Catch e As Exception
            CLN__STD.GestErr(e, Me, sStr:=strSQLAppo)
        End Try

        ' The Clear sits after the Try block rather than in a Finally. The Catch does not rethrow,
        ' so it is still reached on error.
        dtbAppo.Clear()
        Return blnLettoFatture

    End Function

    ''' <summary>
    ''' Gives consecutive cheque numbers to every pending invoice selected as in LeggeAssegni, in
    ''' ascending member order. For example, with PrimoNumero 100 and pending invoices for members
    ''' 5, 9 and 12, they receive 100, 101 and 102. Returns True even when nothing was pending.
    ''' </summary>
    Public Overridable Function AggiornaNumeroAssegno(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String,
                                ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal PrimoNumero As Integer) As Boolean
        Dim strSQLAppo As String = ""
        Dim dtbAppo As New DataTable
        Dim blnAggiornate As Boolean = False

        Try
            ' ORDER BY ft_codana fixes which member gets which number. Without it, numbering would
            ' follow whatever order the database returns.
            strSQLAppo = "SELECT * FROM hhTestataFatture INNER JOIN tabhhsoci ON ft_codana = an_conto AND hhTestataFatture.codditt = tabhhsoci.codditt WHERE " &
             "hhTestataFatture.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND " &
             "an_assegno = 'S' AND " & "ft_assegno = '0' AND " & "ft_anno=" & Anno.ToString & " AND " &
             "ft_acconto=" & CLN__STD.CStrSQL(Acconto) & " AND " &
             "ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString &
             " ORDER BY ft_codana"
            dtbAppo = OpenRecordset(strSQLAppo)

            For Each dtrAppo As DataRow In dtbAppo.Rows
                ' The number passes through CStrSQL and is written as a quoted string. Each row is
                ' updated by its ID so the join is not needed again. Once a number other than '0'
                ' is stored, the invoice drops out of later pending selections.
                strSQLAppo = "UPDATE hhtestatafatture SET ft_assegno = " & CLN__STD.CStrSQL(PrimoNumero) &
                " WHERE codditt = " & CLN__STD.CStrSQL(strDitta) &
                " AND ID = " & dtrAppo("ID").ToString
                Execute(strSQLAppo)
                ' PrimoNumero is ByVal, so the caller's starting number is not advanced by this
                ' loop.
                PrimoNumero += 1
            Next

            ' Reached only when every UPDATE ran without an exception, including the case of zero
            ' pending invoices.
            blnAggiornate = True
        Catch e As Exception
            CLN__STD.GestErr(e, Me, sStr:=strSQLAppo)
        End Try

        dtbAppo.Clear()
        Return blnAggiornate

    End Function

    ''' <summary>
    ''' Rebuilds the invoices for one company, year, instalment code and member range inside a
    ''' single transaction on a dedicated connection. It returns True and sets NumeroFatture to the
    ''' number of headers now in the range. Any failure rolls back everything, including the
    ''' deletion of the old invoices. bAccontiAnnoPrecedente is only passed on to AggiornaCampiSaldo
    ''' for balance runs.
    ''' </summary>
    Public Overridable Function Elabora(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, ByVal bAccontiAnnoPrecedente As Boolean, _
                ByVal DaSocio As Integer, ByVal ASocio As Integer, ByVal DataFattura As Date, _
                ByRef NumeroFatture As Integer) As Boolean

        Dim strSql As String = ""
        Dim strSQLNetto As String = ""
        Dim dtbAppo As New DataTable
        Dim dbConn As DbConnection = Nothing
        Dim blnElabora As Boolean = False

        Try
            Dim nResult As Integer, decAliquota As Decimal, _
                decImporto As Decimal, decIva As Decimal, _
                decTotale As Decimal, dtbNetto As DataTable

            Dim intNumero As Integer = 0
            Dim strNumDoc As String = ""


            ' Every later statement passes oConn:=dbConn, so deletes, inserts and balance updates
            ' all belong to the transaction opened next and commit or roll back together.
            dbConn = ApriDB()

            ApriTrans(dbConn)

            decAliquota = 0
            decImporto = 0
            decIva = 0
            decTotale = 0
            intNumero = 0
            strNumDoc = ""

            strSql = "SELECT * FROM HHTESTATAFATTURE WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & _
            " AND ft_acconto=" & CLN__STD.CStrSQL(Acconto) & _
            " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
            dtbAppo = OpenRecordset(strSql, oConn:=dbConn)

            'Cancello tutte le eventuali Fatture già presenti
            strSql = "DELETE FROM hhtestatafatture WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & _
            " AND ft_acconto=" & CLN__STD.CStrSQL(Acconto) & _
            " AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString

            ' Execute returning -1 is treated as failure. The code rolls back, closes the
            ' connection and throws an NTSException. The outer Catch then skips the second Close,
            ' because the connection is no longer open, and reports the error through GestErr.
            nResult = Execute(strSql, oConn:=dbConn)
            If nResult = -1 Then
                If IsInTrans Then
                    AnnullaTrans()
                End If
                dbConn.Close()
                Throw New NTSException(oApp.Tr(Me, 1277912213696941212,
                        "Si è verificato un errore in fase di cancellazione fatture: Elaborazione interrotta."))
            End If

            'Creo la SQL STATEMENT per ottenere tutto il conferito netto dal file dei conferimenti
            strSQLNetto = "SELECT cu_conto, an_descr1, an_descr2, an_citta, an_codfis, an_pariva, SUM(cu_netto) "
            strSQLNetto += "FROM movhhconf "
            strSQLNetto += "INNER JOIN anagra ON movhhconf.codditt = anagra.codditt AND cu_conto = an_conto "
            strSQLNetto += "WHERE movhhconf.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_anno = " & Anno.ToString & " AND cu_conto BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
            strSQLNetto += " GROUP BY cu_conto, an_descr1, an_descr2, an_citta, an_codfis, an_pariva;"

            dtbNetto = OpenRecordset(strSQLNetto, oConn:=dbConn)

            'Creo la fattura per ognuno dei conferenti
            For Each dtr As DataRow In dtbNetto.Rows
                Dim dtsCivaHHSoci As DataSet
                Dim dtbConf As DataTable

                dtsCivaHHSoci = New DataSet
                ' Reads the member's TABHHSOCI row to find its VAT code. decAliquota is reset
                ' first, so a member without exactly one master row, or whose code has no single
                ' TABCIVA row, is invoiced at a 0% rate.
                LeggiTabellaSemplice(strDitta, "TABHHSOCI", dtsCivaHHSoci, False, "an_conto = " & dtr("cu_conto").ToString, "an_conto")
                decAliquota = 0
                If (dtsCivaHHSoci.Tables("TABHHSOCI").Rows.Count = 1) Then
                    'Recupero l'aliquota IVA 
                    Dim dtsAliquota As DataSet
                    dtsAliquota = New DataSet
                    ' The VAT code is appended unquoted, so it must be numeric for this filter to
                    ' parse.
                    LeggiTabellaSemplice(strDitta, "TABCIVA", dtsAliquota, False, "tb_codciva = " & dtsCivaHHSoci.Tables("TABHHSOCI").Rows(0).Item("an_codiva").ToString)
                    If (dtsAliquota.Tables("TABCIVA").Rows.Count = 1) Then
                        decAliquota = CLN__STD.NTSCDec(dtsAliquota.Tables("TABCIVA").Rows(0).Item("tb_aliq"))
                    End If
                End If

                'Memorizza tutte le quote conferite
                strSql = "SELECT * FROM movhhconf WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cu_anno=" & Anno.ToString & _
                " AND cu_conto=" & dtr("cu_conto").ToString & " AND cu_flagcontolavoro = 'N' ORDER BY cu_codart"
                ' Unlike the grouping query, this one keeps only rows with cu_flagcontolavoro =
                ' 'N'. A member whose rows for the year all carry another flag gets an empty table
                ' here and no invoice is inserted.
                dtbConf = OpenRecordset(strSql, oConn:=dbConn)

                If dtbConf.Rows.Count > 0 Then
                    decImporto = 0

                    For Each dtrConf As DataRow In dtbConf.Rows
                        ' The instalment code picks which total column is summed: "1" to "4" map
                        ' to cu_totale1..cu_totale4, and "S" maps to cu_totale0. Any other code
                        ' matches no Case, so the invoice is still inserted with zero taxable
                        ' amount, VAT and total.
                        Select Case Acconto
                            Case "1"
                                decImporto = decImporto + CLN__STD.NTSCDec(dtrConf.Item("cu_totale1"))
                            Case "2"
                                decImporto = decImporto + CLN__STD.NTSCDec(dtrConf.Item("cu_totale2"))
                            Case "3"
                                decImporto = decImporto + CLN__STD.NTSCDec(dtrConf.Item("cu_totale3"))
                            Case "4"
                                decImporto = decImporto + CLN__STD.NTSCDec(dtrConf.Item("cu_totale4"))
                            Case "S"
                                decImporto = decImporto + CLN__STD.NTSCDec(dtrConf.Item("cu_totale0"))
                        End Select

                    Next

                    ' VAT is rounded to two decimals, with halves rounded away from zero. For
                    ' example, a taxable amount of 1234.25 at rate 10 gives 123.425, which becomes
                    ' 123.43, and the total is 1357.68.
                    decIva = Math.Round(((decImporto * decAliquota) / 100), 2, MidpointRounding.AwayFromZero)

                    decTotale = decImporto + decIva
                    ' New invoices get number 0 and an empty series. AggiornaCampiSaldo only picks
                    ' up earlier instalments with ft_numdoc <> 0, so an instalment invoice counts
                    ' toward a balance only after it has been numbered.
                    intNumero = 0
                    strNumDoc = ""

                    ' The column list and the VALUES below must stay in the same order. ft_numdoc
                    ' receives intNumero and ft_serie receives strNumDoc.
                    strSQLNetto = "INSERT INTO [HHTestataFatture] (codditt, [ft_codana], [ft_descr1], [ft_numdoc], [ft_datdoc], "
                    strSQLNetto = strSQLNetto & "[ft_serie], [ft_anno], [ft_tipo], [ft_acconto], [ft_iva], [ft_imponibile], [ft_aliquota], "
                    strSQLNetto = strSQLNetto & "[ft_totale], [ft_codiva], [ft_acconto1], [ft_acconto2], [ft_acconto3], [ft_acconto4], [ft_imponibile_totale], [ft_datreg]) "
                    strSQLNetto = strSQLNetto & "VALUES (" & CLN__STD.CStrSQL(strDitta) & ", "

                    strSQLNetto = strSQLNetto & dtr("cu_conto").ToString & ", "

                    ' The member name is cut to its first 30 characters before quoting, so longer
                    ' names are stored truncated.
                    If CLN__STD.NTSCStr(dtr("an_descr1")).Length > 30 Then
                        strSQLNetto = strSQLNetto & CLN__STD.CStrSQL(CLN__STD.NTSCStr(dtr("an_descr1")).Substring(0, 30)) & ", "
                    Else
                        strSQLNetto = strSQLNetto & CLN__STD.CStrSQL(dtr("an_descr1")) & ", "
                    End If

                    strSQLNetto = strSQLNetto & intNumero.ToString & ", "
                    strSQLNetto = strSQLNetto & CLN__STD.CDataSQL(DataFattura) & ", "
                    strSQLNetto = strSQLNetto & CLN__STD.CStrSQL(strNumDoc) & ", "
                    strSQLNetto = strSQLNetto & Anno.ToString & ", "
                    ' ft_tipo comes from the member's an_fattauto. This indexes Rows(0) without
                    ' the count check used for the VAT rate, so a member with no TABHHSOCI row
                    ' raises an exception here and the whole run is rolled back.
                    strSQLNetto = strSQLNetto & CLN__STD.CStrSQL(dtsCivaHHSoci.Tables("TABHHSOCI").Rows(0).Item("an_fattauto")) & ", "
                    strSQLNetto = strSQLNetto & CLN__STD.CStrSQL(Acconto) & ", "

                    strSQLNetto = strSQLNetto & CLN__STD.CDblSQL(decIva) & ", "			  'ft_iva
                    strSQLNetto = strSQLNetto & CLN__STD.CDblSQL(decImporto) & ", "		  'ft_imponibile
                    strSQLNetto = strSQLNetto & CLN__STD.CDblSQL(decAliquota) & ", "		  'ft_aliquota
                    strSQLNetto = strSQLNetto & CLN__STD.CDblSQL(decTotale) & ", "		  'ft_totale
                    strSQLNetto = strSQLNetto & CLN__STD.NTSCInt(dtsCivaHHSoci.Tables("TABHHSOCI").Rows(0).Item("an_codiva")).ToString & ", "     'ft_codiva

                    ' The four instalment-deduction columns start at zero. ft_imponibile_totale
                    ' starts equal to the taxable amount, and ft_datreg gets a fixed constant date
                    ' rather than DataFattura. AggiornaCampiSaldo rewrites these values only for
                    ' balance runs.
                    strSQLNetto = strSQLNetto & _
                    "0, 0, 0, 0, " & _
                    CLN__STD.CDblSQL(decImporto) & ", " & _
                    CLN__STD.CDataSQL(New Date(2099, 12, 31)) & _
                ")"

                    nResult = Execute(strSQLNetto, oConn:=dbConn)

                    ' An insert failure aborts the run in the same way as the delete failure
                    ' above, so no member is left with a partial set of invoices.
                    If nResult = -1 Then
                        If IsInTrans Then
                            AnnullaTrans()
                        End If
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696951212,
                                "Si è verificato un errore in fase di scrittura fatture: Elaborazione interrotta."))
                    End If

                End If
            Next dtr

            ' Balance adjustments run after every insert, on the same connection, so they see the
            ' uncommitted new rows. When the call fails, its own Catch has already rolled back and
            ' closed dbConn, and Elabora just returns False.
            If Acconto = "S" Then
                blnElabora = AggiornaCampiSaldo(strDitta, Anno, DaSocio, ASocio, bAccontiAnnoPrecedente, dbConn)
                If Not blnElabora Then Return False
            End If

            'Avvaloro il numero delle fatture create
            strSql = "SELECT * FROM hhTestataFatture WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_acconto= " & CLN__STD.CStrSQL(Acconto) & " AND ft_anno=" & Anno.ToString & " AND ft_codana  " & _
             "BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString & " ORDER BY ft_codana"

            ' Counts all headers now in the range for this instalment, which after the delete are
            ' exactly the rows inserted by this run.
            dtbAppo = OpenRecordset(strSql, oConn:=dbConn)
            NumeroFatture = dtbAppo.Rows.Count

            ' The commit happens only after the count, so a failure while counting still rolls
            ' back the whole run.
            ChiudiTrans()

            dbConn.Close()
            blnElabora = True

        Catch e As Exception
            ' Reached for any exception, including the NTSExceptions thrown above. The State check
            ' avoids closing a connection that the failure path already closed.
            If IsInTrans Then
                AnnullaTrans()
            End If
            If dbConn IsNot Nothing AndAlso dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            CLN__STD.GestErr(e, Me, sStr:=strSql)
        Finally
            ' The Finally block runs on every exit, including the early Return False after
            ' AggiornaCampiSaldo.
            dtbAppo.Clear()
        End Try

        Return (blnElabora)
    End Function

    ''' <summary>
    ''' Completes each balance ("S") invoice in the range. It subtracts that member's numbered
    ''' instalment invoices from the taxable amount and recomputes VAT and total, then stores the
    ''' year's penalties, deductions and share capital on the invoice. It expects dbConn to be open
    ''' inside a transaction it does not commit. On failure it rolls back and closes that connection
    ''' itself.
    ''' </summary>
    Public Overridable Function AggiornaCampiSaldo(ByVal strDitta As String, ByVal Anno As Integer, ByVal DaSocio As Integer, _
        ByVal ASocio As Integer, ByVal bAccontiAnnoPrecedente As Boolean, ByVal dbConn As DbConnection) As Boolean

        Dim strSQLAppo As String = ""
        Dim strSql As String = ""
        Dim dtbAppo As New DataTable
        Dim blnElabora As Boolean = False
        Dim nResult As Integer

        Try
            Dim dtbHHTestataFatture As DataTable, _
                decImponibile_Totale As Decimal = 0, decImponibile As Decimal = 0, decImponibileAcconto1 As Decimal = 0, _
                decImponibileAcconto2 As Decimal = 0, decImponibileAcconto3 As Decimal = 0, decImponibileAcconto4 As Decimal = 0, _
                decIva As Decimal = 0, decTotale As Decimal = 0

            strSQLAppo = "SELECT * FROM HHTESTATAFATTURE "
            strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_anno=" & Anno.ToString & _
                                    " AND ft_acconto='S' AND ft_codana BETWEEN " & DaSocio.ToString & " AND " & ASocio.ToString
            ' The balance rows are read once before the loop. Each dtRow is a snapshot, so
            ' ft_imponibile keeps the amount inserted by Elabora even after the UPDATEs below
            ' change other columns.
            dtbHHTestataFatture = OpenRecordset(strSQLAppo, oConn:=dbConn)

            For Each dtRow As DataRow In dtbHHTestataFatture.Rows

                ' Sets ft_imponibile_totale back to the full taxable amount. Rows with no
                ' instalments found then carry the gross amount, and rows with instalments are
                ' overwritten further down.
                strSQLAppo = "UPDATE HHTestataFatture "
                strSQLAppo = strSQLAppo & "SET ft_imponibile_totale = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtRow.Item("ft_imponibile")))
                strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                nResult = Execute(strSQLAppo, oConn:=dbConn)
                If nResult = -1 Then
                    If IsInTrans Then AnnullaTrans()
                    dbConn.Close()
                    Throw New NTSException(oApp.Tr(Me, 1277912213696961212,
                                                    "Si è verificato un errore in fase di aggiornamento fatture: Elaborazione interrotta."))
                End If

                ' The per-row instalment amounts are reset so values from the previous member
                ' never carry over.
                decImponibile_Totale = CLN__STD.NTSCDec(dtRow.Item("ft_imponibile"))
                decImponibileAcconto1 = 0
                decImponibileAcconto2 = 0
                decImponibileAcconto3 = 0
                decImponibileAcconto4 = 0

                'LETTURA IMPONIBILE ACCONTO 1
                strSQLAppo = "SELECT * FROM HHTestataFatture "
                ' With bAccontiAnnoPrecedente the instalments come from year Anno - 1 instead of
                ' Anno. Only invoices with a number (ft_numdoc <> 0) for the same member are
                ' considered.
                If bAccontiAnnoPrecedente Then
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '1' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                Else
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '1' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                End If
                dtbAppo = OpenRecordset(strSQLAppo, oConn:=dbConn)
                ' An instalment counts only when exactly one matching invoice exists. With none or
                ' with several, ft_acconto1 stays 0 and nothing is subtracted for instalment 1.
                If dtbAppo.Rows.Count = 1 Then
                    strSQLAppo = "UPDATE HHTestataFatture "
                    ' The instalment is stored negated, so an instalment with taxable amount 400
                    ' gives ft_acconto1 = -400. The positive value is kept below for the
                    ' subtraction.
                    strSQLAppo = strSQLAppo & "SET ft_acconto1 = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile")) * -1)
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696971212,
                                                        "Si è verificato un errore in fase di aggiornamento fatture (acconto 1): Elaborazione interrotta."))
                    End If

                    decImponibileAcconto1 = CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile"))
                End If

                'LETTURA IMPONIBILE ACCONTO 2
                strSQLAppo = "SELECT * FROM HHTestataFatture "
                ' Instalment 2 follows the same year choice, single-match rule and negated storage
                ' as instalment 1, writing to ft_acconto2.
                If bAccontiAnnoPrecedente Then
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '2' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                Else
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '2' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                End If
                dtbAppo = OpenRecordset(strSQLAppo, oConn:=dbConn)
                If dtbAppo.Rows.Count = 1 Then
                    strSQLAppo = "UPDATE HHTestataFatture "
                    strSQLAppo = strSQLAppo & "SET ft_acconto2 = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile")) * -1)
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696981212,
                                                        "Si è verificato un errore in fase di aggiornamento fatture (acconto 2): Elaborazione interrotta."))
                    End If

                    decImponibileAcconto2 = CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile"))
                End If

                'LETTURA IMPONIBILE ACCONTO 3
                strSQLAppo = "SELECT * FROM HHTestataFatture "
                ' Instalment 3 follows the same rules, writing to ft_acconto3.
                If bAccontiAnnoPrecedente Then
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '3' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                Else
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '3' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                End If
                dtbAppo = OpenRecordset(strSQLAppo, oConn:=dbConn)
                If dtbAppo.Rows.Count = 1 Then
                    strSQLAppo = "UPDATE HHTestataFatture "
                    strSQLAppo = strSQLAppo & "SET ft_acconto3 = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile")) * -1)
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696991212,
                                                       "Si è verificato un errore in fase di aggiornamento fatture (acconto 3): Elaborazione interrotta."))
                    End If

                    decImponibileAcconto3 = CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile"))
                End If

                'LETTURA IMPONIBILE ACCONTO 4
                strSQLAppo = "SELECT * FROM HHTestataFatture "
                ' Instalment 4 follows the same rules, writing to ft_acconto4.
                If bAccontiAnnoPrecedente Then
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '4' AND ft_anno = " & (Anno - 1).ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                Else
                    strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND ft_numdoc <> 0 AND ft_acconto = '4' AND ft_anno = " & Anno.ToString & " AND ft_codana = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString
                End If
                dtbAppo = OpenRecordset(strSQLAppo, oConn:=dbConn)
                If dtbAppo.Rows.Count = 1 Then
                    strSQLAppo = "UPDATE HHTestataFatture "
                    strSQLAppo = strSQLAppo & "SET ft_acconto4 = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile")) * -1)
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696001212,
                                                       "Si è verificato un errore in fase di aggiornamento fatture (acconto 4): Elaborazione interrotta."))
                    End If

                    decImponibileAcconto4 = CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("ft_imponibile"))
                End If

                ' Net figures are recomputed only when at least one instalment was found.
                ' Otherwise ft_iva and ft_totale keep the values inserted by Elabora.
                If decImponibileAcconto1 <> 0 _
                    Or decImponibileAcconto2 <> 0 _
                    Or decImponibileAcconto3 <> 0 _
                    Or decImponibileAcconto4 <> 0 Then

                    ' For example, a balance of 1000 with instalments of 300 and 200 gives a net
                    ' taxable amount of 500. At rate 10 the VAT is 50.00 and the total is 550.00.
                    ' ft_imponibile keeps 1000.
                    decImponibile = decImponibile_Totale - decImponibileAcconto1 - decImponibileAcconto2 - decImponibileAcconto3 - decImponibileAcconto4

                    ' The rate is the one Elabora wrote on this balance invoice, not a new lookup
                    ' in TABCIVA, and it is rounded the same way as at insert time.
                    decIva = ((decImponibile * CLN__STD.NTSCDec(dtRow.Item("ft_aliquota"))) / 100)
                    decIva = Math.Round(decIva, 2, MidpointRounding.AwayFromZero)
                    decTotale = decImponibile + decIva

                    'AGGIORNO I CAMPI DEL SALDO RELATIVI AGLI ACCONTI DEL SALDO
                    strSQLAppo = "UPDATE HHTESTATAFATTURE "
                    strSQLAppo = strSQLAppo & "SET ft_imponibile_totale = " & CLN__STD.CDblSQL(decImponibile) & ", ft_iva = " & CLN__STD.CDblSQL(decIva) & ", ft_totale = " & CLN__STD.CDblSQL(decTotale)
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696011212,
                                                       "Si è verificato un errore in fase di aggiornamento fatture (totale): Elaborazione interrotta."))
                    End If
                End If

                'PENALITà
                strSQLAppo = "SELECT SUM(pe_importopenale) AS Importo "
                strSQLAppo = strSQLAppo & "FROM HHPENALITA "
                strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND pe_anno=" & Anno.ToString & " AND pe_conto = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString & ";"

                dtbAppo = OpenRecordset(strSQLAppo, oConn:=dbConn)
                If dtbAppo.Rows.Count = 1 Then
                    strSQLAppo = "UPDATE HHTESTATAFATTURE "
                    strSQLAppo = strSQLAppo & "SET ft_penalita = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("Importo")))
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696021212, "Si è verificato un errore in fase di aggiornamento fatture (penalità): Elaborazione interrotta."))
                    End If
                End If

                'TRATTENUTE
                strSQLAppo = "SELECT SUM(tr_importo) AS Importo "
                strSQLAppo = strSQLAppo & "FROM HHTRATTENUTE "
                strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND tr_anno=" & Anno.ToString & " AND tr_conto = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString & ";"

                dtbAppo = OpenRecordset(strSQLAppo, oConn:=dbConn)
                If dtbAppo.Rows.Count = 1 Then
                    strSQLAppo = "UPDATE HHTESTATAFATTURE "
                    strSQLAppo = strSQLAppo & "SET ft_trattenute = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("Importo")))
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696031212,
                            "Si è verificato un errore in fase di aggiornamento fatture (trattenute): Elaborazione interrotta."))
                    End If
                End If

                'CAPITALE SOCIALE
                strSQLAppo = "SELECT SUM(cs_quota) AS Importo "
                strSQLAppo = strSQLAppo & "FROM HHcapitalesociale "
                strSQLAppo = strSQLAppo & "WHERE codditt = " & CLN__STD.CStrSQL(strDitta) & " AND cs_anno=" & Anno.ToString & " AND cs_conto = " & CLN__STD.NTSCInt(dtRow.Item("ft_codana")).ToString & ";"

                dtbAppo = OpenRecordset(strSQLAppo, oConn:=dbConn)
                If dtbAppo.Rows.Count = 1 Then
                    strSQLAppo = "UPDATE HHTESTATAFATTURE "
                    strSQLAppo = strSQLAppo & "SET ft_capitalesociale = " & CLN__STD.CDblSQL(CLN__STD.NTSCDec(dtbAppo.Rows(0).Item("Importo")))
                    strSQLAppo = strSQLAppo & " WHERE codditt = " & CLN__STD.CStrSQL(strDitta)
                    strSQLAppo = strSQLAppo & " AND ID = " & CLN__STD.NTSCInt(dtRow.Item("ID")).ToString & ";"

                    nResult = Execute(strSQLAppo, oConn:=dbConn)
                    If nResult = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        dbConn.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696041212,
                                                       "Si è verificato un errore in fase di aggiornamento fatture (capitale sociale): Elaborazione interrotta."))
                    End If
                End If

            Next
            ' Reached only when every balance row was processed without error. With no balance
            ' invoices in the range the loop is skipped and the result is True.
            blnElabora = True

        Catch ex As Exception
            ' Rolls back the caller's transaction and closes its connection. Elabora therefore
            ' returns immediately on a False result instead of using dbConn again.
            If IsInTrans Then
                AnnullaTrans()
            End If
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
            CLN__STD.GestErr(ex, Me, sStr:=strSQLAppo)
        Finally
            ' Only the last scratch table is cleared. dtbHHTestataFatture is left as it is.
            dtbAppo.Clear()
        End Try

        Return blnElabora
    End Function

End Class
