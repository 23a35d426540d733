' Reads and writes the records kept for one account of a company (`strDitta`, `iConto`).
' `LeggiComuneIstat` looks up a municipality name by its ISTAT code. `GetData` fills a caller-held
' `DataSet` with three tables in order: TABHHSOCI (joined with ANAGRA), TABHHVISO, and TABUVA, an
' aggregate of TABHHVISO, each with extra in-memory `xx_` description columns. `SalvaVitigni`
' writes that `DataSet`'s TABHHVISO back, so it relies on `GetData` having built the table first.
' Every failure reaches the caller as an `NTSException` rather than a False result.
Imports System.Data.Common
Public Class CLD15ANCO
    Inherits CLD__BASE
    ''' <summary>
    ''' Returns True whenever the query runs, even if no municipality matched; `Comune` is the only
    ''' sign of whether a name was found.
    ''' </summary>
    Public Overridable Function LeggiComuneIstat(ByVal strDitta As String, ByVal Istat As String, ByRef Comune As String) As Boolean

        Dim myT As DataTable
        Dim sSQL As String = ""
        Dim bRet As Boolean = False
        myT = New DataTable()

        Try
            ' Cleared before querying so the caller never sees a stale value when the lookup finds
            ' nothing.
            Comune = ""

            sSQL = "SELECT * FROM Comuni "
            sSQL += String.Format("WHERE co_codistat = {0}", CLN__STD.CStrSQL(Istat))

            myT = OpenRecordset(sSQL)
            ' Only a single match fills `Comune`: zero rows or duplicate ISTAT codes leave it as
            ' an empty string.
            If myT.Rows.Count = 1 Then
                Comune = CLN__STD.NTSCStr(myT.Rows(0)("co_denom"))
            End If

            bRet = True

        Catch ex As Exception
            bRet = False
            ' Because the error is rethrown, the False set just above is never returned; callers
            ' must catch the exception.
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Returns False only when `ValCodiceDb` rejects the account against ANAGRA; otherwise it fills
    ''' `ds` with TABHHSOCI, TABHHVISO and TABUVA and returns True.
    ''' </summary>
    Public Overridable Function GetData(ByVal strDitta As String, ByVal iConto As Integer, ByRef ds As DataSet) As Boolean

        Dim myT As DataTable
        Dim sSQL As String = ""
        Dim sNomeTabella As String = "TABHHSOCI"
        Dim myR As DataRow
        Dim dtrUva As DataRow
        Dim sDescr As String = ""
        Dim desRapp As String
        Dim sSQLInsert As String

        myT = New DataTable

        Try
            ' Validation comes first, so for an unknown account nothing is queried and `ds` is
            ' left as the caller passed it.
            If ValCodiceDb(iConto.ToString, strDitta, "ANAGRA", "N", sDescr) Then

                sSQL = "SELECT tabhhsoci.*, "
                sSQL += "anagra.an_descr1 AS xx_descr1, anagra.an_descr2 AS xx_descr2, anagra.an_indir AS xx_indir, anagra.an_cap AS xx_cap, anagra.an_citta AS xx_citta, "
                sSQL += "anagra.an_prov AS xx_prov, anagra.an_telef AS xx_telef, anagra.an_cell AS xx_cell, anagra.an_faxtlx AS xx_faxtlx, anagra.an_email AS xx_email, "
                sSQL += "an_tpsogiva AS xx_tpsogiva, an_omocodice AS xx_omocodice "
                sSQL += "FROM tabhhsoci "
                ' The inner join returns a TABHHSOCI row only if the same company and account
                ' exist in ANAGRA; the `xx_` aliases keep ANAGRA fields apart from TABHHSOCI's own
                ' columns.
                sSQL += "INNER JOIN anagra ON tabhhsoci.codditt = anagra.codditt AND tabhhsoci.an_conto = anagra.an_conto "
                sSQL += String.Format("WHERE tabhhsoci.codditt = {0} AND tabhhsoci.an_conto = {1}", CLN__STD.CStrSQL(strDitta), iConto)

                ds = OpenRecordset(sSQL, CLE__APP.DBTIPO.PRINCIPALE, sNomeTabella)

                ' With no row yet and a positive account, a row holding only company and account
                ' is inserted and the same query rerun, so the table ends with one editable row;
                ' an account of 0 or less skips the insert and leaves the table empty.
                If ds.Tables("TABHHSOCI").Rows.Count = 0 And iConto > 0 Then
                    sSQLInsert = "INSERT INTO tabhhsoci(codditt, an_conto) "
                    sSQLInsert += String.Format("VALUES ({0}, {1})", CLN__STD.CStrSQL(strDitta), iConto.ToString)
                    Execute(sSQLInsert, CLE__APP.DBTIPO.PRINCIPALE)
                    ds = OpenRecordset(sSQL, CLE__APP.DBTIPO.PRINCIPALE, sNomeTabella)
                End If

                'Creazione delle colonne che conterranno le descrizioni dei codici IVA
                With ds.Tables("TABHHSOCI").Columns
                    ' These columns exist only in memory, to show descriptions beside the stored
                    ' codes.
                    .Add(New DataColumn("xx_codiva", GetType(String)))
                    .Add(New DataColumn("xx_rappresentante", GetType(String)))
                End With

                'Prelevo le informazioni della tabella CIVA
                For Each myR In ds.Tables("TABHHSOCI").Rows
                    With myR
                        .Item("xx_codiva") = ""
                        .Item("xx_rappresentante") = ""
                        ' A code converting to 0 or less counts as absent and leaves the
                        ' description as "".
                        If CLN__STD.NTSCInt(.Item("an_codiva")) > 0 Then
                            ' ValCodiceDb hands the description back through sDescr. It is cleared
                            ' before each lookup so a value from an earlier row or field is never
                            ' carried in.
                            sDescr = ""
                            If ValCodiceDb(.Item("an_codiva").ToString, strDitta, "TABCIVA", "N", sDescr) Then
                                .Item("xx_codiva") = sDescr
                            End If
                        End If

                        If CLN__STD.NTSCInt(.Item("an_rappresentante")) > 0 Then
                            sDescr = ""
                            ' This overload also fills `myT` with the matching ANAGRA row; the
                            ' text is built from `myT`, not `sDescr`, and only when exactly one
                            ' row came back.
                            If ValCodiceDb(.Item("an_rappresentante").ToString, strDitta, "ANAGRA", "N", sDescr, myT) Then
                                If myT.Rows.Count = 1 Then

                                    ' Result is four lines: name 1, name 2, address, then
                                    ' "postcode city province" joined by spaces; an empty name 2
                                    ' still yields a blank line.
                                    desRapp = CLN__STD.NTSCStr(myT.Rows(0).Item("an_descr1")) + vbNewLine
                                    desRapp += CLN__STD.NTSCStr(myT.Rows(0).Item("an_descr2")) + vbNewLine
                                    desRapp += CLN__STD.NTSCStr(myT.Rows(0).Item("an_indir")) + vbNewLine
                                    desRapp += CLN__STD.NTSCStr(myT.Rows(0).Item("an_cap")) + " " + CLN__STD.NTSCStr(myT.Rows(0).Item("an_citta")) + " " + CLN__STD.NTSCStr(myT.Rows(0).Item("an_prov"))

                                    .Item("xx_rappresentante") = desRapp
                                End If
                            End If
                        End If
                    End With

                Next

                sSQL = "SELECT * "
                sSQL += "FROM tabhhviso "
                sSQL += String.Format("WHERE codditt = {0} AND vs_conto = {1}", CLN__STD.CStrSQL(strDitta), iConto)

                ' `ds` is passed in and the result assigned back, so TABHHVISO is requested into
                ' the same `DataSet` that already holds TABHHSOCI.
                ds = OpenRecordset(sSQL, CLE__APP.DBTIPO.PRINCIPALE, "TABHHVISO", ds)

                With ds.Tables("TABHHVISO").Columns
                    .Add(New DataColumn("xx_desuva", GetType(String)))
                    .Add(New DataColumn("xx_desuva1", GetType(String)))
                    .Add(New DataColumn("xx_desuva2", GetType(String)))
                    .Add(New DataColumn("xx_desuva3", GetType(String)))
                    .Add(New DataColumn("xx_desuva4", GetType(String)))
                    .Add(New DataColumn("xx_desuva5", GetType(String)))
                End With

                For Each myR In ds.Tables("TABHHVISO").Rows
                    With myR
                        ' All six description columns start as "" so rows with no code or a failed
                        ' lookup show an empty string rather than DBNull.
                        .Item("xx_desuva") = ""
                        .Item("xx_desuva1") = ""
                        .Item("xx_desuva2") = ""
                        .Item("xx_desuva3") = ""
                        .Item("xx_desuva4") = ""
                        .Item("xx_desuva5") = ""

                        ' A string compared as greater than "" is any non-empty code; each of the
                        ' six code columns is resolved on its own against ARTICO in the same way.
                        If CLN__STD.NTSCStr(.Item("vs_codiceuva")) > "" Then
                            sDescr = ""
                            If ValCodiceDb(.Item("vs_codiceuva").ToString, strDitta, "ARTICO", "S", sDescr) Then
                                .Item("xx_desuva") = sDescr
                            End If
                        End If

                        If CLN__STD.NTSCStr(.Item("vs_codiceuva1")) > "" Then
                            sDescr = ""
                            If ValCodiceDb(.Item("vs_codiceuva1").ToString, strDitta, "ARTICO", "S", sDescr) Then
                                .Item("xx_desuva1") = sDescr
                            End If
                        End If
                        If CLN__STD.NTSCStr(.Item("vs_codiceuva2")) > "" Then
                            sDescr = ""
                            If ValCodiceDb(.Item("vs_codiceuva2").ToString, strDitta, "ARTICO", "S", sDescr) Then
                                .Item("xx_desuva2") = sDescr
                            End If
                        End If
                        If CLN__STD.NTSCStr(.Item("vs_codiceuva3")) > "" Then
                            sDescr = ""
                            If ValCodiceDb(.Item("vs_codiceuva3").ToString, strDitta, "ARTICO", "S", sDescr) Then
                                .Item("xx_desuva3") = sDescr
                            End If
                        End If
                        If CLN__STD.NTSCStr(.Item("vs_codiceuva4")) > "" Then
                            sDescr = ""
                            If ValCodiceDb(.Item("vs_codiceuva4").ToString, strDitta, "ARTICO", "S", sDescr) Then
                                .Item("xx_desuva4") = sDescr
                            End If
                        End If
                        If CLN__STD.NTSCStr(.Item("vs_codiceuva5")) > "" Then
                            sDescr = ""
                            If ValCodiceDb(.Item("vs_codiceuva5").ToString, strDitta, "ARTICO", "S", sDescr) Then
                                .Item("xx_desuva5") = sDescr
                            End If
                        End If
                    End With
                Next

                ' Creo la tabella temporanea DA CUI ESTRARRO' LE INFO SULLE UVA
                sSQL = "SELECT vs_codiceuva AS tb_coduva, SUM(vs_suptotale) AS tb_suptotale, SUM(vs_supvitata) AS tb_supvitata, SUM(vs_supdoc) AS tb_supdoc "
                sSQL += "FROM tabhhviso "
                sSQL += String.Format("WHERE codditt = {0} AND vs_conto = {1} AND vs_produttivo = 'S'", CLN__STD.CStrSQL(strDitta), iConto)
                sSQL += " GROUP BY vs_codiceuva "
                ds = OpenRecordset(sSQL, CLE__APP.DBTIPO.PRINCIPALE, "TABUVA", ds)

                With ds.Tables("TABUVA").Columns
                    .Add(New DataColumn("xx_descrizione", GetType(String)))
                End With

                For Each dtrUva In ds.Tables("TABUVA").Rows
                    With dtrUva
                        .Item("xx_descrizione") = ""
                        ' Rows without a code are grouped into one row with a null `tb_coduva`;
                        ' this check leaves its description as "".
                        If CLN__STD.NTSCStr(.Item("tb_coduva")) > "" Then
                            sDescr = ""
                            If ValCodiceDb(.Item("tb_coduva").ToString, strDitta, "ARTICO", "S", sDescr) Then
                                .Item("xx_descrizione") = sDescr
                            End If
                        End If
                    End With
                Next

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' No False is returned on error; the exception carries the failing SQL text to
            ' `GestError`.
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try
    End Function

    ''' <summary>
    ''' Replaces every stored TABHHVISO row of the account with the non-deleted rows of `ds` inside
    ''' one transaction, so the delete and all inserts succeed or roll back together.
    ''' </summary>
    Public Overridable Function SalvaVitigni(ByRef ds As DataSet, ByVal strDitta As String, ByVal iConto As Integer) As Boolean

        Dim bRet As Boolean = False
        Dim sSQL As String = ""
        Dim sSQLValue As String = ""

        Dim CnTrans As DbConnection = Nothing
        Dim nRighe As Integer = 0
        Dim dr As DataRow

        Try

            ' The connection and transaction are opened before any statement, and every `Execute`
            ' below passes `CnTrans` so all of them share the transaction.
            CnTrans = ApriDB()
            ApriTrans(CnTrans)


            ' CANCELLO I DATI SULLE UVA
            sSQL = "DELETE tabhhviso "
            sSQL += String.Format("WHERE codditt = {0} AND vs_conto = {1}", CLN__STD.CStrSQL(strDitta), iConto)

            nRighe = Execute(sSQL, CLE__APP.DBTIPO.PRINCIPALE, CnTrans)
            ' A result of -1 is treated as failure: roll back, close, and throw; the outer `Catch`
            ' then rewraps that exception through `GestError`.
            If nRighe = -1 Then
                If IsInTrans Then AnnullaTrans()
                CnTrans.Close()
                Throw New NTSException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di salvataggio conferente."))
            End If

            ' SALVO LE UVA
            sSQL = "INSERT INTO TABHHVISO "
            ' The column list is built once from the table; only the `VALUES` part changes per
            ' row.
            sSQL += GetQueryInsertField(ds.Tables("TABHHVISO"), "vs_", "", "vs_")

            For Each dr In ds.Tables("TABHHVISO").Rows
                ' Deleted rows are skipped because their values cannot be read and, since the
                ' delete above already removed every stored row, leaving them out is enough to
                ' remove them from the database.
                If dr.RowState <> DataRowState.Deleted Then

                    sSQLValue = GetQueryInsertValue(ds.Tables("TABHHVISO"), dr, "vs_", "", "vs_")

                    nRighe = Execute(sSQL + " VALUES " + sSQLValue, CLE__APP.DBTIPO.PRINCIPALE, CnTrans)
                    If nRighe = -1 Then
                        If IsInTrans Then AnnullaTrans()
                        CnTrans.Close()
                        Throw New NTSException(oApp.Tr(Me, 1277912213696871212, "Si è verificato un errore in fase di scrittura conferimento: Conferimento non salvato"))
                    End If
                End If
            Next

            ' Commit comes before `AcceptChanges`, so row states are reset only after the database
            ' write succeeded; on failure `ds` keeps its pending changes.
            ChiudiTrans()
            CnTrans.Close()
            ds.AcceptChanges()

            bRet = True

        Catch ex As Exception
            If IsInTrans Then AnnullaTrans()
            ' The connection may be `Nothing` if `ApriDB` failed, or already closed by the -1
            ' branches, hence both checks before closing.
            If CnTrans IsNot Nothing AndAlso CnTrans.State = ConnectionState.Open Then CnTrans.Close()
            bRet = False
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try

        ' True only after commit; every failure leaves by exception instead.
        Return bRet
    End Function

End Class
