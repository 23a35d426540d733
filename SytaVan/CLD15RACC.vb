' Reads warehouse documents, their lines, destination states and rate tables from the company
' database, and writes the resulting register rows into TABHHACCISA along with a per-account
' summary in TTHHST33. Every statement is SQL assembled as text and run through the base class's
' Execute or OpenRecordset. LeggiDocumenti and LeggiLiberazioni return only sources whose flags
' are still 'N', and AggiornaProgressivi and AggiornaLiberazioni set those flags to 'S', so
' running the flag updates after the inserts keeps a period from being read again. Inserimento
' stores register numbers with a 1000000 offset, and RinumeraAccise replaces them with consecutive
' values. Methods with a Try block rethrow failures as NTSException built by GestError from the
' SQL being run.
Imports System.Data.Common
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Math
Imports System.DBNull
Imports System.Text.RegularExpressions


Public Class CLD15RACC
    Inherits CLD__BASE

    ''' <summary>
    ''' Fills TTHHST33 for one run identified by Instid. The insert creates the per-account rows,
    ''' and the update then adds the vineyard surface to those same rows, so the two statements must
    ''' run in this order. Rows are keyed by company and Instid, which lets separate runs share the
    ''' table.
    ''' </summary>
    Public Overridable Sub EseguiElaborazione(ByVal Instid As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal Anno As Integer, ByVal ContoDa As Integer, ByVal ContoA As Integer, ByVal Qualita As String)
        Dim nReturn As Integer
        Dim strSQL As String = ""

        Try
            ' Sums cu_netto per account ContoDa to ContoA for the given year and joins the account's
            ' master data, so each account yields one row.
            strSQL = "INSERT INTO TTHHST33 (codditt, instid, tt_conto, tt_descr1, tt_descr2, tt_citta, tt_codfis, tt_pariva, tt_netto) "
            ' Company code and Instid are written as constants into every inserted row so the
            ' later UPDATE can find exactly this run's rows.
            strSQL = strSQL & "SELECT " & CStrSQL(strDitta) & ", " & Instid & ", cu_conto, an_descr1, an_descr2, an_citta, an_codfis, an_pariva, SUM(cu_netto) "
            strSQL = strSQL & "FROM movhhconf, anagra "
            ' BETWEEN is inclusive at both ends, so ContoDa 100 and ContoA 199 take accounts 100
            ' through 199.
            strSQL = strSQL & "WHERE movhhconf.codditt = " & CStrSQL(strDitta) & " AND anagra.codditt = " & CStrSQL(strDitta) & " AND cu_conto = an_conto AND cu_anno = " & Anno & " AND cu_conto BETWEEN " & ContoDa & " AND " & ContoA
            strSQL = strSQL & " GROUP BY cu_conto, an_descr1, an_descr2, an_citta, an_codfis, an_pariva;"
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)

            ' Vineyard surface is summed per account over the company's productive plots. The
            ' inner join leaves tt_supvitata untouched for accounts with no TABHHVISO row.
            strSQL = "UPDATE TTHHST33 "
            strSQL = strSQL & "SET tt_supvitata = A.supvitata "
            strSQL = strSQL & "FROM TTHHST33 "
            strSQL = strSQL & "INNER JOIN (SELECT vs_conto, SUM(vs_supvitata) AS supvitata FROM TABHHVISO WHERE codditt = " & CStrSQL(strDitta) & " AND vs_produttivo = 'S' GROUP BY vs_conto) A ON vs_conto = tt_conto "
            ' Restricting on codditt and instid confines the update to the rows this run inserted,
            ' leaving other runs' rows alone.
            strSQL = strSQL & "WHERE TTHHST33.codditt = " & CStrSQL(strDitta) & " AND instid = " & Instid
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Returns in dt the single tb_coddibe = 1 row of TABHHDIBE, which holds the counter and
    ''' balances that AggiornaProgressivi later rewrites. dt is cleared before the query so a table
    ''' the caller passed in is never left in place.
    ''' </summary>
    Public Overridable Sub LeggiProgressiviCauzione(ByVal strDitta As String, ByRef dt As System.Data.DataTable)
        Dim strSQL As String = ""
        dt = Nothing

        Try
            strSQL = "SELECT tb_progacc, tb_cauzione, tb_garanzia1, tb_garanzia2, tb_garanzia3, tb_saldo, tb_saldoprecc, tb_saldoprecs FROM TABHHDIBE WHERE codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"
            dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Runs three statements on the company's TABHHACCISA rows in fixed order: a delete, a flag
    ''' marking non-test rows as printed, and an offset added to every tb_progr.
    ''' </summary>
    Public Overridable Sub PrimoAggiornamento(ByVal strDitta As String)
        Dim nReturn As Integer
        Dim strSQL As String = ""

        Try
            strSQL = "DELETE TABHHACCISA WHERE codditt = " & CStrSQL(strDitta)
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            ' Rows flagged as printed drop out of RinumeraAccise, which renumbers only rows with
            ' tb_stampato 'N'.
            strSQL = "UPDATE TABHHACCISA SET tb_stampato='S' WHERE codditt = " & CStrSQL(strDitta) & " AND tb_prova='N'"
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            ' For example, a row holding tb_progr 1000042 would become 3000042, a range separate
            ' from the 1000000-based numbers that Inserimento writes.
            strSQL = "UPDATE TABHHACCISA SET tb_progr = tb_progr + 2000000 WHERE codditt = " & CStrSQL(strDitta)
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Writes one register row from a document row rw. bLiberazione true expects the joined row
    ''' from LeggiLiberazioni, which carries tb_data; false expects a plain TESTMAG row from
    ''' LeggiDocumenti. In both cases rw must carry tm_numfat, tm_alffat, tm_hhdaa and tm_datfat.
    ''' </summary>
    Public Overridable Sub Inserimento(ByVal strDitta As String, ByVal rw As System.Data.DataRow, ByVal strDestin As String, ByVal strDescrStato As String, ByVal dHlitri As Decimal, ByVal dAliquota As Decimal, ByVal strDefinitiva As String, ByVal lProgressivo As Integer, ByVal bLiberazione As Boolean)
        Dim nReturn As Integer
        Dim strSQL As String = ""
        Dim numDoc As String

        Try
            ' numDoc joins the invoice number and its alpha suffix: tm_numfat 15 with tm_alffat
            ' 'B' gives '15/B', and with an empty suffix it gives just '15'.
            numDoc = NTSCInt(rw("tm_numfat")).ToString & NTSCStr(IIf(NTSCStr(rw("tm_alffat")) = "", "", "/" & NTSCStr(rw("tm_alffat"))))
            strSQL = "INSERT INTO TABHHACCISA (codditt,tb_datareg,tb_numdaa,tb_nrifer,tb_drifer,tb_destin,tb_stato,tb_hlitri,tb_aliquota,tb_movimento,tb_liberato,tb_prova,tb_stampato,tb_progr) "
            strSQL = strSQL & " VALUES (" & CStrSQL(strDitta) & ", "
            ' tb_datareg takes the liberation date for liberations and the document date
            ' otherwise.
            If bLiberazione = True Then
                strSQL = strSQL & CDataSQL(NTSCDate(rw("tb_data"))) & ","
            Else
                strSQL = strSQL & CDataSQL(NTSCDate(rw("tm_datdoc"))) & ","
            End If
            strSQL = strSQL & CStrSQL(rw("tm_hhdaa")) & "," & CStrSQL(numDoc) & "," & CDataSQL(NTSCDate(rw("tm_datfat")))
            strSQL = strSQL & "," & CStrSQL(strDestin) & "," & CStrSQL(strDescrStato) & "," & CDblSQL(dHlitri)
            strSQL = strSQL & "," & CDblSQL(dAliquota)
            ' The trailing columns are set as follows. tb_movimento and tb_liberato are 'C' and
            ' 'S' for a liberation, or 'S' and 'N' otherwise. tb_prova comes from strDefinitiva,
            ' and tb_stampato starts as 'N'. tb_progr gets a 1000000 offset, so lProgressivo 42 is
            ' stored as 1000042 until RinumeraAccise replaces it.
            If bLiberazione = True Then
                strSQL = strSQL & ",'C','S'," & CStrSQL(strDefinitiva) & ",'N'," & lProgressivo + 1000000 & ")"
            Else
                strSQL = strSQL & ",'S','N'," & CStrSQL(strDefinitiva) & ",'N'," & lProgressivo + 1000000 & ")"
            End If
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Marks every register row of the company that has the given DAA number as liberated and as
    ''' not a test row, whatever its movement type. If the number is not found, no rows change.
    ''' </summary>
    Public Overridable Sub AggiornaAccisa(ByVal strDitta As String, ByVal numdaa As String)
        Dim nReturn As Integer
        Dim strSQL As String = ""

        Try
            strSQL = "UPDATE TABHHACCISA SET tb_liberato='S', tb_prova='N' WHERE codditt = " & CStrSQL(strDitta) & " AND tb_numdaa=" & CStrSQL(numdaa)
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Closes a period in two steps. It first stores DataFine, the last counter and the four
    ''' balances in the tb_coddibe = 1 row that LeggiProgressiviCauzione reads. It then flags the
    ''' period's documents as registered.
    ''' </summary>
    Public Overridable Sub AggiornaProgressivi(ByVal strDitta As String, ByVal DataInizio As Date, ByVal DataFine As Date, ByVal lProgressivo As Integer, ByVal dSaldo As Decimal, ByVal dSaldoPrecC As Decimal, ByVal dsaldoPrecS As Decimal, ByVal dSaldoPrec As Decimal)
        Dim nReturn As Integer
        Dim strSQL As String = ""

        Try
            ' Each balance passes through ArrDbl with 2 before CDblSQL formats it for the
            ' statement.
            strSQL = "UPDATE tabhhdibe SET tb_dataacc=" & CDataSQL(DataFine) & ", tb_progacc=" & lProgressivo & ", tb_saldo=" & CDblSQL(ArrDbl(dSaldo, 2)) & ", tb_saldoprecc=" & CDblSQL(ArrDbl(dSaldoPrecC, 2)) & ", tb_saldoprecs=" & CDblSQL(ArrDbl(dsaldoPrecS, 2)) & ", tb_saldoprec=" & CDblSQL(ArrDbl(dSaldoPrec, 2)) & " WHERE tb_coddibe = 1 AND codditt = " & CStrSQL(strDitta)
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            ' Only documents of type 'B' are flagged here, and only those with a DAA code,
            ' tm_hhstaracc 'N' and a date in DataInizio..DataFine. LeggiDocumenti filters on
            ' tm_hhstaracc 'N', so flagged documents are not read again, while type 'A' documents
            ' in the range keep their 'N' flag.
            strSQL = "UPDATE testmag SET tm_hhstaracc='S' WHERE codditt = " & CStrSQL(strDitta) & " AND tm_tipork='B' and tm_hhstaracc='N' and tm_hhdaa<>'' and tm_datdoc BETWEEN " & CDataSQL(DataInizio) & " AND " & CDataSQL(DataFine)
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Flags the company's TABHHLC rows dated in the range with tb_staracc 'S'. LeggiLiberazioni
    ''' joins only rows with tb_staracc 'N', so these liberations are skipped on later runs.
    ''' </summary>
    Public Overridable Sub AggiornaLiberazioni(ByVal strDitta As String, ByVal DataInizio As Date, ByVal DataFine As Date)
        Dim nReturn As Integer
        Dim strSQL As String = ""

        Try
            strSQL = "UPDATE TABHHLC SET tb_staracc='S' WHERE codditt = " & CStrSQL(strDitta) & " AND tb_data BETWEEN " & CDataSQL(DataInizio) & " AND " & CDataSQL(DataFine)
            nReturn = Execute(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Gives the unprinted register rows consecutive numbers after lProgMio, ordered by
    ''' registration date and then movement type. For example, lProgMio 100 with three rows yields
    ''' 101, 102 and 103. lProgMio is ByVal, so the caller's variable is unchanged.
    ''' </summary>
    Public Overridable Sub RinumeraAccise(ByVal strDitta As String, ByVal lProgMio As Integer)
        Dim nReturn As Integer
        Dim strSQL As String = ""
        Dim dt As System.Data.DataTable
        Dim rw As System.Data.DataRow
        Dim strSQLUP As String

        Try
            strSQL = "SELECT * FROM TABHHACCISA WHERE codditt = " & CStrSQL(strDitta) & " AND tb_stampato = 'N' ORDER BY tb_datareg, tb_movimento"
            dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            For Each rw In dt.Rows
                lProgMio = lProgMio + 1
                ' Each row is located by its current tb_progr. Inserted rows carry values from
                ' 1000000 upward, so as long as the new numbers stay below that offset they match
                ' no row still waiting to be renumbered.
                strSQLUP = "UPDATE TABHHACCISA SET tb_progr = " & lProgMio.ToString
                strSQLUP = strSQLUP & " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_progr = " & NTSCInt(rw("tb_progr")).ToString
                nReturn = Execute(strSQLUP, CLE__APP.DBTIPO.DBAZI, Nothing)
            Next
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Returns in dt the company's type 'B' and 'A' document headers that have a DAA code, have
    ''' tm_hhstaracc 'N' and are dated in the range. They come sorted by year, series, date and
    ''' number, which is the order callers receive them in.
    ''' </summary>
    Public Overridable Sub LeggiDocumenti(ByVal strDitta As String, ByVal DataInizio As Date, ByVal DataFine As Date, ByRef dt As System.Data.DataTable)
        Dim strSQL As String = ""
        dt = Nothing

        Try
            strSQL = "SELECT * FROM TESTMAG "
            strSQL = strSQL & "WHERE codditt = " & CStrSQL(strDitta) & " AND (tm_tipork='B' OR tm_tipork='A') and tm_hhstaracc='N' "
            strSQL = strSQL & "and tm_hhdaa<>'' and testmag.tm_datdoc BETWEEN " & CDataSQL(DataInizio) & " AND " & CDataSQL(DataFine)
            strSQL = strSQL & " ORDER BY tm_anno, tm_serie, tm_datdoc, tm_numdoc"
            dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Returns document headers joined to their TABHHLC liberation rows by DAA code. The date range
    ''' applies to the liberation date tb_data, not the document date, and liberations already
    ''' flagged by AggiornaLiberazioni are excluded by the join condition. A document with several
    ''' matching liberation rows appears once for each of them.
    ''' </summary>
    Public Overridable Sub LeggiLiberazioni(ByVal strDitta As String, ByVal DataInizio As Date, ByVal DataFine As Date, ByRef dt As System.Data.DataTable)
        Dim strSQL As String = ""
        dt = Nothing

        Try
            strSQL = "SELECT * FROM TESTMAG "
            strSQL = strSQL & "INNER JOIN TABHHLC ON (TESTMAG.tm_hhdaa = TABHHLC.tb_codhhdaa AND TABHHLC.tb_staracc='N') "
            strSQL = strSQL & "WHERE TESTMAG.codditt = " & CStrSQL(strDitta) & " AND (tm_tipork='B' OR tm_tipork='A') AND tm_hhdaa<>'' AND TABHHLC.tb_data BETWEEN " & CDataSQL(DataInizio) & " AND " & CDataSQL(DataFine)
            strSQL = strSQL & " ORDER BY tm_anno, tm_serie, tm_datdoc, tm_numdoc"
            dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Returns the lines of one document, identified by type, year, series and number, leaving out
    ''' lines whose article code is 'D' or 'M'.
    ''' </summary>
    Public Overridable Sub LeggiMovimenti(ByVal strDitta As String, ByVal Tipork As String, ByVal Anno As Integer, ByVal Serie As String, ByVal Numero As Integer, ByRef dt As System.Data.DataTable)
        Dim strSQL As String = ""
        dt = Nothing

        Try
            strSQL = "SELECT * FROM MOVMAG "
            strSQL = strSQL & "WHERE codditt = " & CStrSQL(strDitta) & " AND mm_codart<>'D' and mm_codart<>'M' and mm_numdoc=" & Numero.ToString & " AND mm_serie=" & CStrSQL(Serie) & " AND mm_anno = " & Anno.ToString & " AND mm_tipork=" & CStrSQL(Tipork)
            dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub
    ''' <summary>
    ''' Returns every TABHHAL row of the company unfiltered. CercaAliquota filters them in memory by
    ''' state and date, and it calls this once per lookup.
    ''' </summary>
    Public Overridable Sub LeggiAliquote(ByVal strDitta As String, ByRef dt As System.Data.DataTable)
        Dim strSQL As String = ""
        dt = Nothing

        Try
            strSQL = "SELECT * FROM TABHHAL "
            strSQL = strSQL & "WHERE codditt = " & CStrSQL(strDitta)
            dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        Catch ex As System.Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed state code of the account, or of its alternative destination when
    ''' lCoddest is not 0, and puts a description of at most 50 characters in strDes. Both queries
    ''' alias their columns to stato and descr1, so the reading code below is shared. With no row or
    ''' an empty state, both the result and strDes are empty strings. This method has no Try block
    ''' of its own.
    ''' </summary>
    Public Overridable Function CercaStato(ByVal strDitta As String, ByVal lConto As Integer, ByVal lCoddest As Integer, ByRef strDes As String) As String
        Dim strSQL As String = ""
        Dim dt As System.Data.DataTable
        Dim strStato As String = ""

        strDes = ""
        If lCoddest = 0 Then
            strSQL = "SELECT an_stato AS [stato], an_descr1 AS [descr1], an_descr2 AS [descr2] FROM anagra WHERE codditt = " & CStrSQL(strDitta) & " AND an_conto=" & lConto
        Else
            strSQL = "SELECT dd_stato AS [stato], dd_nomdest AS [descr1] FROM destdiv WHERE codditt = " & CStrSQL(strDitta) & " AND dd_conto=" & lConto & " AND dd_coddest=" & lCoddest
        End If
        dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 AndAlso NTSCStr(dt.Rows(0)("Stato")) > "" Then
            strStato = NTSCStr(dt.Rows(0)("Stato")).Trim
            If lCoddest = 0 Then
                ' The account description is descr1 and descr2 joined by one space, so 'ALFA' and
                ' 'BETA' give 'ALFA BETA'. A destination has only its name.
                strDes = NTSCStr(dt.Rows(0)("descr1")) & Space(1) & NTSCStr(dt.Rows(0)("descr2"))
            Else
                strDes = NTSCStr(dt.Rows(0)("descr1"))
            End If
            ' The 50-character cut applies to both account and destination descriptions.
            If strDes.Length > 50 Then
                strDes = strDes.Substring(0, 50)
            End If
        End If
        Return strStato

    End Function
    ''' <summary>
    ''' Returns the rate for an article sent to a state on a date, puts the article's ar_hhlitri in
    ''' dPeso and puts the state description in strDes. Exactly one TABHHAL row for that state must
    ''' have a tb_iniz..tb_fine period containing the date; zero or several matches return 0.
    ''' Article type 'T' reads the tb_alvt columns and 'S' the tb_alvs columns; any other type
    ''' returns -1, and a missing article returns 0.
    ''' </summary>
    Public Overridable Function CercaAliquota(ByVal strDitta As String, ByVal strStato As String, ByVal strCodart As String, ByVal strDatadoc As Date, ByRef dPeso As Decimal, ByRef strDes As String) As Decimal
        Dim rsAl As System.Data.DataTable = Nothing
        Dim dt As System.Data.DataTable
        Dim dAliquota As Decimal
        Dim dGradalc As Decimal
        Dim rwa() As DataRow
        Dim strSQL As String
        Dim TipoVino As String

        LeggiAliquote(strDitta, rsAl)
        dAliquota = 0
        dPeso = 0
        strDes = ""

        ' Select runs on the in-memory DataTable, keeping rows for the state whose validity period
        ' includes strDatadoc at both ends.
        rwa = rsAl.Select("tb_codstat=" & CStrSQL(strStato) & " AND tb_iniz<=" & CDataSQL(strDatadoc) & " AND tb_fine>=" & CDataSQL(strDatadoc))
        If rwa.Length = 1 Then
            strDes = NTSCStr(rwa(0)("tb_desstat"))
            strSQL = " SELECT ar_hhtipovino, ar_hhlitri, ar_hhgradalc FROM artico WHERE codditt = " & CStrSQL(strDitta) & " AND ar_codart=" & CStrSQL(strCodart)
            dt = OpenRecordset(strSQL, CLE__APP.DBTIPO.DBAZI, Nothing)
            If Not dt Is Nothing AndAlso dt.Rows.Count = 1 Then
                dPeso = NTSCDec(dt.Rows(0)("ar_hhlitri"))
                dGradalc = NTSCDec(dt.Rows(0)("ar_hhgradalc"))
                TipoVino = NTSCStr(dt.Rows(0)("ar_hhtipovino"))
                ' Branches are tried top to bottom and the first match wins, so overlapping bands
                ' are settled by position. With dGradalc 5.0, a positive tb_alvt1 wins over the
                ' 1.2 to 6 band of tb_alvt2. If tb_alvt1 is 0, tb_alvt2 is taken when it is
                ' positive. A band whose column is 0 is skipped, and when none fits, tb_alvt
                ' applies.
                If TipoVino = "T" Then

                    ' dAliquota is still 0 at every test in this chain, so a band holding 999 can
                    ' be chosen. The check after the chain then swaps 999 for tb_alvt.
                    If dGradalc <= 8.5 And NTSCDec(rwa(0)("tb_alvt1")) > 0 Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt1"))
                    ElseIf dGradalc >= 1.2 And dGradalc <= 6 And NTSCDec(rwa(0)("tb_alvt2")) > 0 And (NTSCDec(rwa(0)("tb_alvt2")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt2"))
                    ElseIf dGradalc >= 1.2 And dGradalc <= 2.8 And NTSCDec(rwa(0)("tb_alvt3")) > 0 And (NTSCDec(rwa(0)("tb_alvt3")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt3"))
                    ElseIf dGradalc > 2.8 And dGradalc <= 5.5 And NTSCDec(rwa(0)("tb_alvt4")) > 0 And (NTSCDec(rwa(0)("tb_alvt4")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt4"))
                    ElseIf dGradalc > 5.5 And dGradalc <= 8 And NTSCDec(rwa(0)("tb_alvt5")) > 0 And (NTSCDec(rwa(0)("tb_alvt5")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt5"))
                    ElseIf dGradalc <= 6 And NTSCDec(rwa(0)("tb_alvt6")) > 0 And (NTSCDec(rwa(0)("tb_alvt6")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt6"))

                    ElseIf dGradalc <= 5.5 And NTSCDec(rwa(0)("tb_alvt7")) > 0 And (NTSCDec(rwa(0)("tb_alvt7")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt7"))
                    ElseIf dGradalc >= 1.2 And dGradalc <= 4 And NTSCDec(rwa(0)("tb_alvt8")) > 0 And (NTSCDec(rwa(0)("tb_alvt8")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt8"))
                    ElseIf dGradalc > 4 And dGradalc <= 5.5 And NTSCDec(rwa(0)("tb_alvt9")) > 0 And (NTSCDec(rwa(0)("tb_alvt9")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt9"))
                    ElseIf dGradalc > 5.5 And dGradalc <= 8.5 And NTSCDec(rwa(0)("tb_alvt10")) > 0 And (NTSCDec(rwa(0)("tb_alvt10")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt10"))
                    ElseIf dGradalc <= 2.25 And NTSCDec(rwa(0)("tb_alvt11")) > 0 And (NTSCDec(rwa(0)("tb_alvt11")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt11"))
                    ElseIf dGradalc > 2.25 And dGradalc <= 4.5 And NTSCDec(rwa(0)("tb_alvt12")) > 0 And (NTSCDec(rwa(0)("tb_alvt12")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt12"))
                    ElseIf dGradalc > 4.5 And dGradalc <= 7 And NTSCDec(rwa(0)("tb_alvt13")) > 0 And (NTSCDec(rwa(0)("tb_alvt13")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt13"))
                    ElseIf dGradalc > 7 And dGradalc <= 8.5 And NTSCDec(rwa(0)("tb_alvt14")) > 0 And (NTSCDec(rwa(0)("tb_alvt14")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt14"))
                    ElseIf dGradalc > 6 And dGradalc <= 15 And NTSCDec(rwa(0)("tb_alvt15")) > 0 And (NTSCDec(rwa(0)("tb_alvt15")) < 999 Or dAliquota = 0) Then
                        ' With dGradalc 10, every band that ends at 8.5 or lower fails, so this
                        ' band is taken when tb_alvt15 is positive. At 23, the value falls through
                        ' to tb_alvt.
                        dAliquota = NTSCDec(rwa(0)("tb_alvt15"))
                    ElseIf dGradalc > 15 And dGradalc <= 22 And NTSCDec(rwa(0)("tb_alvt16")) > 0 And (NTSCDec(rwa(0)("tb_alvt16")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt16"))
                    Else
                        dAliquota = NTSCDec(rwa(0)("tb_alvt"))
                    End If
                    ' A value of 999 sends the rate back to the general tb_alvt value, whichever
                    ' branch produced it.
                    If dAliquota = 999 Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvt"))
                    End If
                ElseIf TipoVino = "S" Then

                    If dGradalc <= 8.5 And NTSCDec(rwa(0)("tb_alvs1")) > 0 Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs1"))
                    ElseIf dGradalc >= 1.2 And dGradalc <= 6 And NTSCDec(rwa(0)("tb_alvs2")) > 0 And (NTSCDec(rwa(0)("tb_alvs2")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs2"))
                    ElseIf dGradalc >= 1.2 And dGradalc <= 2.8 And NTSCDec(rwa(0)("tb_alvs3")) > 0 And (NTSCDec(rwa(0)("tb_alvs3")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs3"))
                    ElseIf dGradalc > 2.8 And dGradalc <= 5.5 And NTSCDec(rwa(0)("tb_alvs4")) > 0 And (NTSCDec(rwa(0)("tb_alvs4")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs4"))
                    ElseIf dGradalc > 5.5 And dGradalc <= 8 And NTSCDec(rwa(0)("tb_alvs5")) > 0 And (NTSCDec(rwa(0)("tb_alvs5")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs5"))
                    ElseIf dGradalc <= 6 And NTSCDec(rwa(0)("tb_alvs6")) > 0 And (NTSCDec(rwa(0)("tb_alvs6")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs6"))
                    ElseIf dGradalc <= 5.5 And NTSCDec(rwa(0)("tb_alvs7")) > 0 And (NTSCDec(rwa(0)("tb_alvs7")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs7"))
                    ElseIf dGradalc >= 1.2 And dGradalc <= 4 And NTSCDec(rwa(0)("tb_alvs8")) > 0 And (NTSCDec(rwa(0)("tb_alvs8")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs8"))
                    ElseIf dGradalc > 4 And dGradalc <= 5.5 And NTSCDec(rwa(0)("tb_alvs9")) > 0 And (NTSCDec(rwa(0)("tb_alvs9")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs9"))
                    ElseIf dGradalc > 5.5 And dGradalc <= 8.5 And NTSCDec(rwa(0)("tb_alvs10")) > 0 And (NTSCDec(rwa(0)("tb_alvs10")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs10"))
                    ElseIf dGradalc <= 2.25 And NTSCDec(rwa(0)("tb_alvs11")) > 0 And (NTSCDec(rwa(0)("tb_alvs11")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs11"))
                    ElseIf dGradalc > 2.25 And dGradalc <= 4.5 And NTSCDec(rwa(0)("tb_alvs12")) > 0 And (NTSCDec(rwa(0)("tb_alvs12")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs12"))
                    ElseIf dGradalc > 4.5 And dGradalc <= 7 And NTSCDec(rwa(0)("tb_alvs13")) > 0 And (NTSCDec(rwa(0)("tb_alvs13")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs13"))
                    ElseIf dGradalc > 7 And dGradalc <= 8.5 And NTSCDec(rwa(0)("tb_alvs14")) > 0 And (NTSCDec(rwa(0)("tb_alvs14")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs14"))
                    ElseIf dGradalc > 6 And dGradalc <= 15 And NTSCDec(rwa(0)("tb_alvs15")) > 0 And (NTSCDec(rwa(0)("tb_alvs15")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs15"))
                    ElseIf dGradalc > 15 And dGradalc <= 22 And NTSCDec(rwa(0)("tb_alvs16")) > 0 And (NTSCDec(rwa(0)("tb_alvs16")) < 999 Or dAliquota = 0) Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs16"))
                    Else
                        dAliquota = NTSCDec(rwa(0)("tb_alvs"))
                    End If
                    If dAliquota = 999 Then
                        dAliquota = NTSCDec(rwa(0)("tb_alvs"))
                    End If
                Else
                    ' -1 marks an article type that is neither 'T' nor 'S'. It is distinct from 0,
                    ' which means that no rate row or no article was found.
                    dAliquota = -1
                End If

            End If
        End If

        Return dAliquota
    End Function

End Class
