Imports SytaVan.CLN__STD
Imports System.Data.SqlClient
'=========================================================================================
Public Class CLD15DICA
    Inherits CLD__BASE
    '------------------------------------------------------------------------
    Public Overridable Function EsisteImpegno(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal nNumero As Integer, ByRef strCliente As String, ByRef nCliente As Integer) As Boolean
        ' Stays False when no TESTORD row matches the key; a match sets it to True, so the result
        ' says only whether the order header exists.
        Dim bEsito As Boolean = False
        Dim sSQL As String = ""
        Dim tb As New DataTable

        ' The query filters on all five key parts (company, order type, year, series, number), so
        ' at most the first matching row is read.
        Try
            '------------------------------------------------------
            sSQL = "SELECT td_conto FROM TESTORD" _
                & " WHERE codditt = " & CStrSQL(strDitta) _
                    & " AND td_tipork = " & CStrSQL(strTipork) _
                    & " AND td_anno=" & nAnno.ToString _
                    & " AND td_serie=" & CStrSQL(strSerie) _
                    & " AND td_numord = " & nNumero.ToString
            '------------------------------------------------------
            tb = OpenRecordset(sSQL)
            '------------------------------------------------------
            If tb.Rows.Count > 0 Then
                ' The customer account code comes back to the caller through the ByRef nCliente,
                ' converted with NTSCInt from td_conto.
                nCliente = NTSCInt(tb.Rows(0).Item("td_conto"))
                ' strCliente is passed to the ANAGRA lookup to receive the account's description.
                ' The lookup's Boolean result is ignored, so bEsito below becomes True even when
                ' the account is not found in ANAGRA.
                ValCodiceDb(NTSCStr(tb.Rows(0).Item("td_conto")), strDitta, "ANAGRA", "N", strCliente)
                bEsito = True
            Else
                ' Neither ByRef output is written on this path, so nCliente and strCliente keep
                ' whatever values the caller passed in.
                bEsito = False
            End If
            '------------------------------------------------------
            tb.Clear()
            '------------------------------------------------------

        Catch ex As Exception
            ' Any failure, including the query, is wrapped in an NTSException and rethrown rather
            ' than returned as False.
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try

        ' The result is returned by assigning to the function name.
        EsisteImpegno = bEsito

    End Function

    '------------------------------------------------------------------------
    Public Overridable Function CaricaImpegni(ByVal strDitta As String, ByVal strWHERE As String, ByRef ds As DataSet) As Boolean
        ' This overload appends strWHERE as is after "FROM TESTORD ", so it must carry its own
        ' WHERE keyword. An empty string loads every TESTORD row.
        Dim bEsito As Boolean = False
        Dim sSQL As String = ""
        Dim sDescr As String = ""
        Dim nSeq As Integer
        Dim objRow As DataRow

        Try
            '------------------------------------------------------
            sSQL = "SELECT DISTINCT 'N' AS xx_flsel, 0 AS xx_sequenza, td_anno, td_serie, td_numord, td_datord, td_conto, '' AS xx_conto, td_totlordo, td_acuradi, td_hhprogdis, codditt, td_vettor, '' AS xx_vettor" _
                & " FROM TESTORD "
            '-----------------------------------------------------
            sSQL = sSQL & strWHERE
            '-----------------------------------------------------
            sSQL = sSQL & " ORDER BY td_acuradi, td_vettor, td_serie, td_numord"
            '-----------------------------------------------------
            ds = OpenRecordset(sSQL, CLE__APP.DBTIPO.ERP, "TESTORD")
            ' xx_sequenza is a 1-based running number in the ORDER BY order. For example, three
            ' rows sorted by td_acuradi, td_vettor, td_serie and td_numord get 1, 2 and 3.
            nSeq = 0
            '-----------------------------------------------------
            For Each objRow In ds.Tables("TESTORD").Rows
                '----------------------------------------------
                nSeq = nSeq + 1
                ' Writing into the loaded rows only changes the in-memory DataSet. Nothing here
                ' writes back to TESTORD.
                objRow("xx_sequenza") = nSeq
                '----------------------------------------------
                If ValCodiceDb(NTSCStr(objRow("td_conto")), strDitta, "ANAGRA", "N", sDescr) Then
                    ' xx_conto is set to the ANAGRA description when the lookup succeeds and
                    ' cleared otherwise.
                    objRow("xx_conto") = sDescr
                Else
                    objRow("xx_conto") = ""
                End If
                '----------------------------------------------
                If NTSCInt(objRow("td_hhprogdis")) > 0 Then
                    ' A row whose td_hhprogdis is above 0 starts flagged "S". Every other row
                    ' keeps the 'N' selected by the query.
                    objRow("xx_flsel") = "S"
                End If
                '-------------------------------
                If NTSCInt(objRow("td_vettor")) > 0 Then
                    ' xx_vettor is filled only when td_vettor is above 0 and the tabvett lookup
                    ' succeeds. Otherwise it keeps the empty value from the query.
                    If ValCodiceDb(NTSCStr(objRow("td_vettor")), strDitta, "tabvett", "N", sDescr) Then
                        objRow("xx_vettor") = sDescr
                    End If
                End If
                '----------------------------------------------
            Next
            '-----------------------------------------------------
            bEsito = True
        Catch ex As Exception
            ' Because errors are rethrown, this function either returns True or throws. It never
            ' returns False.
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try

        ' The ByRef ds already holds the filled TESTORD table when this returns.
        CaricaImpegni = bEsito

    End Function

    '------------------------------------------------------------------------
    Public Overridable Function CaricaImpegni(ByVal strDitta As String, ByVal nDistinta As Integer, ByRef ds As DataSet) As Boolean
        ' This overload loads the orders of one distinta, matching td_hhprogdis against nDistinta
        ' within the company.
        Dim bEsito As Boolean = False
        Dim sSQL As String = ""
        Dim sDescr As String = ""
        Dim nSeq As Integer
        Dim objRow As DataRow

        Try
            '------------------------------------------------------
            sSQL = "SELECT DISTINCT 'N' AS xx_flsel, 0 AS xx_sequenza, td_anno, td_serie, td_numord, td_datord, td_conto, '' AS xx_conto, td_totlordo, td_acuradi, td_hhprogdis, codditt, td_vettor, '' AS xx_vettor"
            ' It uses the same column list as the strWHERE overload, so both fill a TESTORD table
            ' with the same shape.
            sSQL = sSQL & " FROM TESTORD"
            '-----------------------------------------------------
            sSQL = sSQL & " WHERE codditt = " & CStrSQL(strDitta) & " AND td_hhprogdis = " & nDistinta.ToString
            '-----------------------------------------------------
            sSQL = sSQL & " ORDER BY td_acuradi, td_vettor, td_serie, td_numord"
            '-----------------------------------------------------
            ds = OpenRecordset(sSQL, CLE__APP.DBTIPO.ERP, "TESTORD")
            ' Numbering restarts at 1 on each call and follows the sort order.
            nSeq = 0
            '-----------------------------------------------------
            For Each objRow In ds.Tables("TESTORD").Rows
                '----------------------------------------------
                nSeq = nSeq + 1
                ' The sequence values depend only on the sort order, so they renumber whenever the
                ' query returns a different row set.
                objRow("xx_sequenza") = nSeq
                '----------------------------------------------
                If ValCodiceDb(NTSCStr(objRow("td_conto")), strDitta, "ANAGRA", "N", sDescr) Then
                    objRow("xx_conto") = sDescr
                Else
                    objRow("xx_conto") = ""
                End If
                '----------------------------------------------
                If NTSCInt(objRow("td_hhprogdis")) > 0 Then
                    ' Every row here has td_hhprogdis equal to nDistinta. For example, nDistinta =
                    ' 7 flags all rows "S", while nDistinta = 0 leaves them all 'N'.
                    objRow("xx_flsel") = "S"
                End If
                '-------------------------------
                If NTSCInt(objRow("td_vettor")) > 0 Then
                    ' Only a successful tabvett lookup writes xx_vettor; a failed one leaves it
                    ' empty.
                    If ValCodiceDb(NTSCStr(objRow("td_vettor")), strDitta, "tabvett", "N", sDescr) Then
                        objRow("xx_vettor") = sDescr
                    End If
                End If
                '----------------------------------------------
            Next
            '-----------------------------------------------------
            bEsito = True
        Catch ex As Exception
            ' Failures are wrapped and rethrown in the same way as in the other overload.
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
        End Try

        ' The result is True whenever the load and the row loop finish without an exception.
        CaricaImpegni = bEsito

    End Function

End Class
