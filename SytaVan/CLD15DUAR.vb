Imports System.Data.Common

''' <summary>
''' Data class of the article duplication (BD15DUAR, used by CLE15DUAR; an article data class, as its
''' entity is an article entity): the grid of an article and
''' the components of its bill of materials (DUPARTICO), the copy of a grape variety (TABHHVI) and
''' of a bill of materials (MOVDIS) under new codes, and the members' invoice headers.
''' </summary>
Public Class CLD15DUAR
    Inherits CLDMGARTI

    ' Deepest bill of materials level read into the grid.
    Private Const MAX_LIVELLO As Integer = 10

    Private Function Comando(ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal strSQL As String, ByVal valori() As Object) As DbCommand
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As DbCommand = cn.CreateCommand()
        cmd.Transaction = tr
        cmd.CommandText = strSQL
        For i As Integer = 0 To valori.Length - 1
            Dim p As DbParameter = cmd.CreateParameter()
            p.ParameterName = "@p" & i
            p.Value = If(valori(i), DBNull.Value)
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    Private Function Leggi(ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal strSQL As String, ByVal ParamArray valori() As Object) As DataTable
        Dim dtt As New DataTable
        Using cmd As DbCommand = Comando(cn, tr, strSQL, valori)
            Using da As DbDataAdapter = GetFactory(CLE__APP.DBTIPO.DBAZI).CreateDataAdapter()
                da.SelectCommand = cmd
                da.Fill(dtt)
            End Using
        End Using
        Return dtt
    End Function

    Private Function Scrivi(ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal strSQL As String, ByVal ParamArray valori() As Object) As Integer
        Using cmd As DbCommand = Comando(cn, tr, strSQL, valori)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' ds gets table DUPARTICO: the article Codart (level 0) and, level by level, the components of
    ''' its bill of materials, each with its variety, and empty new codes to fill in. An empty
    ''' Codart gives an empty table.
    ''' </summary>
    Public Overridable Function ApriTabella(ByVal strDitta As String, ByVal Codart As String, ByRef ds As DataSet) As Boolean
        Dim cn As DbConnection = Nothing
        Try
            ds = New DataSet
            Dim dtt As DataTable = ds.Tables.Add("DUPARTICO")
            dtt.Columns.Add("xx_livello", GetType(Integer))
            For Each strCol As String In New String() {"ar_codart", "ar_descr", "ar_desint", "ar_coddb"}
                dtt.Columns.Add(strCol, GetType(String))
            Next
            dtt.Columns.Add("ar_hhcodviti", GetType(Integer))
            dtt.Columns.Add("tb_deshhvi", GetType(String))
            dtt.Columns.Add("tb_descr2", GetType(String))
            For Each strCol As String In New String() {"new_codart", "new_descr", "new_desint", "new_coddb"}
                dtt.Columns.Add(strCol, GetType(String))
            Next
            dtt.Columns.Add("new_hhcodviti", GetType(Integer))
            dtt.Columns.Add("new_deshhvi", GetType(String))
            dtt.Columns.Add("new_descr2", GetType(String))
            If Codart.Trim = "" Then Return True

            cn = ApriDB()
            AggiungiArticolo(cn, strDitta, Codart, 0, dtt, New List(Of String))
            Return True
        Catch ex As Exception
            Throw New SOLNONEXException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function

    Private Sub AggiungiArticolo(ByVal cn As DbConnection, ByVal strDitta As String, ByVal strCodart As String, ByVal nLivello As Integer,
                                 ByVal dtt As DataTable, ByVal lVisti As List(Of String))
        Dim dttArt As DataTable = Leggi(cn, Nothing, "SELECT ar_codart, ar_descr, ar_desint, ar_coddb, ar_hhcodviti, tb_deshhvi, tb_descr2 FROM artico" &
                                        " LEFT JOIN tabhhvi ON tabhhvi.codditt = artico.codditt AND tb_codhhvi = ar_hhcodviti" &
                                        " WHERE artico.codditt = @p0 AND ar_codart = @p1", strDitta, strCodart)
        If dttArt.Rows.Count = 0 Then Return
        Dim dtrArt As DataRow = dttArt.Rows(0)
        Dim dtr As DataRow = dtt.NewRow
        dtr!xx_livello = nLivello
        For Each strCol As String In New String() {"ar_codart", "ar_descr", "ar_desint", "ar_coddb", "tb_deshhvi", "tb_descr2"}
            dtr(strCol) = CLN__STD.NTSCStr(dtrArt(strCol))
        Next
        dtr!ar_hhcodviti = CLN__STD.NTSCInt(dtrArt!ar_hhcodviti)
        For Each strCol As String In New String() {"new_codart", "new_descr", "new_desint", "new_coddb", "new_deshhvi", "new_descr2"}
            dtr(strCol) = ""
        Next
        dtr!new_hhcodviti = 0
        dtt.Rows.Add(dtr)

        Dim strCoddb As String = CLN__STD.NTSCStr(dtrArt!ar_coddb).Trim
        If strCoddb = "" OrElse nLivello >= MAX_LIVELLO OrElse lVisti.Contains(strCoddb) Then Return
        lVisti.Add(strCoddb)
        For Each dtrFiglio As DataRow In Leggi(cn, Nothing, "SELECT DISTINCT md_codfigli FROM movdis WHERE codditt = @p0 AND md_coddb = @p1" &
                                              " ORDER BY md_codfigli", strDitta, strCoddb).Rows
            AggiungiArticolo(cn, strDitta, CLN__STD.NTSCStr(dtrFiglio!md_codfigli), nLivello + 1, dtt, lVisti)
        Next
    End Sub

    ''' <summary>
    ''' Reads grape variety nCodice. nTipo 1 asks for a new code to duplicate into: True when no
    ''' variety has it yet (the descriptions come back empty), False when it is taken. Any other
    ''' nTipo: True when the variety exists, with its descriptions.
    ''' </summary>
    Public Overridable Function LeggiVitigno(ByVal strDitta As String, ByVal nCodice As Short, ByVal nTipo As Integer,
                                             ByRef strDescr1 As String, ByRef strDescr2 As String) As Boolean
        Dim cn As DbConnection = Nothing
        Try
            strDescr1 = ""
            strDescr2 = ""
            cn = ApriDB()
            Dim dtt As DataTable = Leggi(cn, Nothing, "SELECT tb_deshhvi, tb_descr2 FROM tabhhvi WHERE codditt = @p0 AND tb_codhhvi = @p1", strDitta, nCodice)
            If nTipo = 1 Then Return dtt.Rows.Count = 0
            If dtt.Rows.Count = 0 Then Return False
            strDescr1 = CLN__STD.NTSCStr(dtt.Rows(0)!tb_deshhvi)
            strDescr2 = CLN__STD.NTSCStr(dtt.Rows(0)!tb_descr2)
            Return True
        Catch ex As Exception
            Throw New SOLNONEXException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Copies grape variety nVecchio to nNuovo, each warehouse's row without running totals, with
    ''' the descriptions given (the old ones where empty). Nothing is written when nNuovo exists already.
    ''' </summary>
    Public Overridable Function RecordDuplicaVitigno(ByVal strDitta As String, ByVal nVecchio As Short, ByVal nNuovo As Short,
                                                     ByVal strDescr1 As String, ByVal strDescr2 As String) As Boolean
        Dim cn As DbConnection = Nothing
        Try
            cn = ApriDB()
            If Leggi(cn, Nothing, "SELECT tb_codhhvi FROM tabhhvi WHERE codditt = @p0 AND tb_codhhvi = @p1", strDitta, nNuovo).Rows.Count > 0 Then Return True
            Dim dtt As DataTable = Leggi(cn, Nothing, "SELECT * FROM tabhhvi WHERE codditt = @p0 AND tb_codhhvi = @p1", strDitta, nVecchio)
            If dtt.Rows.Count = 0 Then dtt.Rows.Add(dtt.NewRow())
            ' One row per warehouse; the new variety has no movements, so no running totals.
            For Each dtr As DataRow In dtt.Rows
                Dim valori As New List(Of Object)
                Dim lCol As New List(Of String)
                For Each c As DataColumn In dtt.Columns
                    lCol.Add(c.ColumnName)
                    Select Case c.ColumnName.ToLower
                        Case "codditt" : valori.Add(strDitta)
                        Case "tb_codhhvi" : valori.Add(nNuovo)
                        Case "tb_deshhvi" : valori.Add(If(strDescr1 <> "", strDescr1, dtr(c)))
                        Case "tb_descr2" : valori.Add(If(strDescr2 <> "", strDescr2, dtr(c)))
                        Case "tb_carper", "tb_carprog", "tb_scarper", "tb_scarprog" : valori.Add(0)
                        Case Else : valori.Add(dtr(c))
                    End Select
                Next
                Dim lPar As New List(Of String)
                For i As Integer = 0 To valori.Count - 1
                    lPar.Add("@p" & i)
                Next
                Scrivi(cn, Nothing, "INSERT INTO tabhhvi (" & String.Join(", ", lCol.ToArray()) & ") VALUES (" & String.Join(", ", lPar.ToArray()) & ")", valori.ToArray())
            Next
            Return True
        Catch ex As Exception
            Throw New SOLNONEXException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Copies bill of materials strVecchia to strNuova in one transaction: each component whose
    ''' row in dttDuar has a new article code is written with that code. Nothing is written when
    ''' strNuova has components already.
    ''' </summary>
    Public Overridable Function RecordDuplicaDiba(ByVal strDitta As String, ByVal strVecchia As String, ByVal strNuova As String,
                                                  ByVal dttDuar As DataTable) As Boolean
        Dim cn As DbConnection = Nothing
        Dim tr As DbTransaction = Nothing
        Try
            cn = ApriDB()
            If Leggi(cn, Nothing, "SELECT md_coddb FROM movdis WHERE codditt = @p0 AND md_coddb = @p1", strDitta, strNuova).Rows.Count > 0 Then Return True
            Dim dtt As DataTable = Leggi(cn, Nothing, "SELECT * FROM movdis WHERE codditt = @p0 AND md_coddb = @p1", strDitta, strVecchia)
            tr = cn.BeginTransaction()
            For Each dtr As DataRow In dtt.Rows
                Dim valori As New List(Of Object)
                Dim lCol As New List(Of String)
                For Each c As DataColumn In dtt.Columns
                    lCol.Add(c.ColumnName)
                    Select Case c.ColumnName.ToLower
                        Case "md_coddb" : valori.Add(strNuova)
                        Case "md_codfigli" : valori.Add(NuovoCodice(CLN__STD.NTSCStr(dtr(c)), dttDuar))
                        Case Else : valori.Add(dtr(c))
                    End Select
                Next
                Dim lPar As New List(Of String)
                For i As Integer = 0 To valori.Count - 1
                    lPar.Add("@p" & i)
                Next
                Scrivi(cn, tr, "INSERT INTO movdis (" & String.Join(", ", lCol.ToArray()) & ") VALUES (" & String.Join(", ", lPar.ToArray()) & ")", valori.ToArray())
            Next
            tr.Commit()
            Return True
        Catch ex As Exception
            If tr IsNot Nothing Then tr.Rollback()
            Throw New SOLNONEXException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function

    ''' <summary>The new code given in dttDuar for component strCodart, or strCodart when none.</summary>
    Private Function NuovoCodice(ByVal strCodart As String, ByVal dttDuar As DataTable) As String
        For Each dtr As DataRow In dttDuar.Rows
            If dtr.RowState = DataRowState.Deleted Then Continue For
            If CLN__STD.NTSCStr(dtr!ar_codart) = strCodart AndAlso CLN__STD.NTSCStr(dtr!new_codart).Trim <> "" Then Return CLN__STD.NTSCStr(dtr!new_codart)
        Next
        Return strCodart
    End Function

    ''' <summary>
    ''' dsOut gets the members' invoice headers (HHTESTATAFATTURE) of year Anno and advance Acconto
    ''' for members DaSocio to ASocio, by member. False when there are none.
    ''' </summary>
    Public Overridable Function LeggeFatture(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String,
                                             ByVal DaSocio As Integer, ByVal ASocio As Integer, ByRef dsOut As DataSet) As Boolean
        Dim cn As DbConnection = Nothing
        Try
            cn = ApriDB()
            dsOut = New DataSet
            Dim dtt As DataTable = Leggi(cn, Nothing, "SELECT * FROM hhtestatafatture WHERE codditt = @p0 AND ft_anno = @p1 AND ft_acconto = @p2" &
                                         " AND ft_codana BETWEEN @p3 AND @p4 ORDER BY ft_codana", strDitta, Anno, Acconto, DaSocio, ASocio)
            dtt.TableName = "HHTESTATAFATTURE"
            dsOut.Tables.Add(dtt)
            Return dtt.Rows.Count > 0
        Catch ex As Exception
            Throw New SOLNONEXException(CLN__STD.GestError(ex, Me, "", oApp.InfoError))
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function
End Class
