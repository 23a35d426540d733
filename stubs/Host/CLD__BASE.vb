' Stand-in for the host's data-layer base class CLD__BASE: every data class (CLDxxxx) reads and
' writes through it. All DBTIPO kinds point at the one SQLite database of HostDb; the SQL Server
' forms the project's SQL uses are adapted by HostSql.
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Public Class CLD__BASE
    Inherits HostCld

    Public oApp As CLE__APP

    Public Overridable Sub Init(ByVal App As CLE__APP)
        oApp = App
    End Sub

#Region "Connections and transactions"
    Public Overridable Function ApriDB(Optional ByVal tipoDb As CLE__APP.DBTIPO = Nothing) As DbConnection
        Return HostDb.NuovaConnessione()
    End Function

    Public Overridable Function ApriTrans(ByVal oConn As DbConnection) As Boolean
        If oConn.State <> ConnectionState.Open Then oConn.Open()
        SyncLock dicTrans
            dicTrans(oConn) = oConn.BeginTransaction()
        End SyncLock
        cnTrans = oConn
        Return True
    End Function

    Public Overridable Sub ChiudiTrans()
        FineTrans(True)
    End Sub

    Public Overridable Sub AnnullaTrans()
        FineTrans(False)
    End Sub

    Private Sub FineTrans(ByVal bCommit As Boolean)
        If cnTrans Is Nothing Then Return
        Dim tr As DbTransaction = Nothing
        SyncLock dicTrans
            If dicTrans.TryGetValue(cnTrans, tr) Then dicTrans.Remove(cnTrans)
        End SyncLock
        cnTrans = Nothing
        If tr Is Nothing Then Return
        If bCommit Then tr.Commit() Else tr.Rollback()
    End Sub

    Public ReadOnly Property IsInTrans() As Boolean
        Get
            Return cnTrans IsNot Nothing
        End Get
    End Property
#End Region

#Region "SQL"
    ''' <summary>The rows of strSQL as a DataTable.</summary>
    Public Overloads Function OpenRecordset(ByVal strSQL As String, Optional ByVal tipoDb As CLE__APP.DBTIPO = Nothing, Optional ByVal oConn As DbConnection = Nothing) As DataTable
        Dim dt As New DataTable
        EseguiSql(strSQL, oConn, dt)
        Return dt
    End Function

    ''' <summary>Runs strSQL; returns the rows changed.</summary>
    Public Function Execute(ByVal strSQL As String, Optional ByVal tipoDb As CLE__APP.DBTIPO = Nothing, Optional ByVal oConn As DbConnection = Nothing) As Integer
        Return EseguiSql(strSQL, oConn, Nothing)
    End Function

    Public Function GetFactory(ByVal tipoDb As CLE__APP.DBTIPO) As DbProviderFactory
        Return SqliteFactory.Instance
    End Function

    Public Function CreateParam(ByVal oFactory As DbProviderFactory, ByVal strNome As String, ByVal tipo As DbType, ByVal nSize As Integer, ByVal oValore As Object) As DbParameter
        Dim p As DbParameter = oFactory.CreateParameter()
        p.ParameterName = strNome
        p.DbType = tipo
        p.Size = nSize
        p.Value = oValore
        Return p
    End Function

    ''' <summary>Stored procedures live on SQL Server only: this names the procedure and stops.</summary>
    Public Function ExecuteSP(ByVal cmd As DbCommand) As Integer
        Throw New NTSException("SQLite non può eseguire la stored procedure " & cmd.CommandText)
    End Function
#End Region

#Region "Tables"
    ''' <summary>The rows of strSQL (SQLite's dialect) with @p0, @p1 ... bound to the values.</summary>
    Private Function Leggi(ByVal strSQL As String, ByVal oConn As DbConnection, ByVal ParamArray valori() As Object) As DataTable
        Dim dt As New DataTable
        Comando(strSQL, oConn, dt, valori)
        Return dt
    End Function

    Private Function Comando(ByVal strSQL As String, ByVal oConn As DbConnection, ByVal dt As DataTable, ByVal valori() As Object) As Integer
        Dim tr As DbTransaction = Nothing
        If oConn Is Nothing Then oConn = cnTrans
        Dim cn As DbConnection = If(oConn, HostDb.NuovaConnessione())
        SyncLock dicTrans
            dicTrans.TryGetValue(cn, tr)
        End SyncLock
        Try
            Using cmd As DbCommand = cn.CreateCommand()
                cmd.Transaction = tr
                cmd.CommandText = strSQL
                For i As Integer = 0 To valori.Length - 1
                    Parametro(cmd, "@p" & i, valori(i))
                Next
                If dt Is Nothing Then Return cmd.ExecuteNonQuery()
                Using da As DbDataAdapter = HostDb.NuovoAdapter(cmd)
                    Return da.Fill(dt)
                End Using
            End Using
        Finally
            If oConn Is Nothing Then cn.Close()
        End Try
    End Function

    Private Function Colonne(ByVal strTabella As String) As List(Of String)
        Using cn As DbConnection = HostDb.NuovaConnessione()
            Return HostDb.Colonne(cn, Nothing, strTabella)
        End Using
    End Function

    ''' <summary>The rows of strTabella of company strDitta (where the table has codditt) matching
    ''' strWhere, as table strTabella of ds.</summary>
    Public Function LeggiTabellaSemplice(ByVal strDitta As String, ByVal strTabella As String, ByRef ds As DataSet,
                                         Optional ByVal bFiller As Boolean = False, Optional ByVal strWhere As String = "",
                                         Optional ByVal strOrderBy As String = "") As Boolean
        Dim l As New List(Of String)
        If Colonne(strTabella).Contains("codditt") Then l.Add("codditt = @p0")
        If strWhere.Trim() <> "" Then l.Add("(" & HostSql.Adatta(strWhere) & ")")
        Dim strSQL As String = "SELECT * FROM " & strTabella
        If l.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", l.ToArray())
        If strOrderBy.Trim() <> "" Then strSQL &= " ORDER BY " & strOrderBy
        If ds Is Nothing Then ds = New DataSet
        If ds.Tables.Contains(strTabella) Then ds.Tables.Remove(strTabella)
        Dim dt As DataTable = Leggi(strSQL, Nothing, strDitta)
        dt.TableName = strTabella
        ds.Tables.Add(dt)
        Return True
    End Function

    ''' <summary>Writes the added, changed and deleted rows of dt to strTabella (by its primary key)
    ''' in one transaction, then accepts them.</summary>
    Public Function ScriviTabellaSemplice(ByVal strDitta As String, ByVal strTabella As String, ByRef dt As DataTable,
                                          Optional ByVal strActLogProg As String = "", Optional ByVal strActLogNomOggLog As String = "",
                                          Optional ByVal strActLogDesLog As String = "") As Boolean
        Dim cn As DbConnection = If(cnTrans, HostDb.NuovaConnessione())
        Dim tr As DbTransaction = Nothing
        SyncLock dicTrans
            dicTrans.TryGetValue(cn, tr)
        End SyncLock
        Dim bMia As Boolean = tr Is Nothing
        If bMia Then tr = cn.BeginTransaction()
        Try
            Dim lCol As List(Of String) = HostDb.Colonne(cn, tr, strTabella)
            Dim lPk As List(Of String) = HostDb.ChiavePrimaria(cn, tr, strTabella)
            Dim lMie As New List(Of DataColumn)
            For Each c As DataColumn In dt.Columns
                If lCol.Contains(c.ColumnName.ToLowerInvariant()) Then lMie.Add(c)
            Next
            If lPk.Count = 0 Then lPk = lMie.ConvertAll(Function(c) c.ColumnName)
            For Each r As DataRow In dt.Rows
                If r.RowState = DataRowState.Unchanged OrElse r.RowState = DataRowState.Detached Then Continue For
                Using cmd As DbCommand = cn.CreateCommand()
                    cmd.Transaction = tr
                    Dim lSet As New List(Of String), lWhere As New List(Of String)
                    Select Case r.RowState
                        Case DataRowState.Added
                            For Each c As DataColumn In lMie
                                lSet.Add("@v" & lSet.Count)
                                Parametro(cmd, lSet(lSet.Count - 1), r(c))
                            Next
                            cmd.CommandText = "INSERT INTO " & strTabella & " (" & String.Join(", ", lMie.ConvertAll(Function(c) c.ColumnName).ToArray()) &
                                              ") VALUES (" & String.Join(", ", lSet.ToArray()) & ")"
                        Case DataRowState.Modified
                            For Each c As DataColumn In lMie
                                lSet.Add(c.ColumnName & " = @v" & lSet.Count)
                                Parametro(cmd, "@v" & (lSet.Count - 1), r(c))
                            Next
                            cmd.CommandText = "UPDATE " & strTabella & " SET " & String.Join(", ", lSet.ToArray()) & " WHERE " & Chiave(cmd, r, lPk)
                        Case DataRowState.Deleted
                            cmd.CommandText = "DELETE FROM " & strTabella & " WHERE " & Chiave(cmd, r, lPk)
                    End Select
                    cmd.ExecuteNonQuery()
                End Using
            Next
            If bMia Then tr.Commit()
            dt.AcceptChanges()
            Return True
        Catch
            If bMia Then tr.Rollback()
            Throw
        Finally
            If cn IsNot cnTrans Then cn.Close()
        End Try
    End Function

    Private Shared Sub Parametro(ByVal cmd As DbCommand, ByVal strNome As String, ByVal oValore As Object)
        Dim p As DbParameter = cmd.CreateParameter()
        p.ParameterName = strNome
        p.Value = HostDb.ValoreDb(oValore)
        cmd.Parameters.Add(p)
    End Sub

    Private Shared Function Chiave(ByVal cmd As DbCommand, ByVal r As DataRow, ByVal lPk As List(Of String)) As String
        Dim l As New List(Of String)
        For Each strCol As String In lPk
            Dim o As Object = r(strCol, DataRowVersion.Original)
            If o Is DBNull.Value Then
                l.Add(strCol & " IS NULL")
            Else
                l.Add(strCol & " = @k" & l.Count)
                Parametro(cmd, "@k" & (l.Count - 1), o)
            End If
        Next
        Return String.Join(" AND ", l.ToArray())
    End Function

    ''' <summary>New rows of strTabella in ds get the database's defaults: the column's DEFAULT
    ''' where the schema gives one, else zero for numbers and "" for text.</summary>
    Public Sub SetTableDefaultValueFromDB(ByVal strTabella As String, ByRef ds As DataSet)
        Dim dt As DataTable = ds.Tables(strTabella)
        Using cn As DbConnection = HostDb.NuovaConnessione()
            Using cmd As DbCommand = cn.CreateCommand()
                cmd.CommandText = "PRAGMA table_info(""" & strTabella.Replace("""", "") & """)"
                Using rd As DbDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        Dim strCol As String = CStr(rd("name"))
                        If Not dt.Columns.Contains(strCol) Then Continue While
                        Dim c As DataColumn = dt.Columns(strCol)
                        Try
                            If Not IsDBNull(rd("dflt_value")) Then
                                c.DefaultValue = Convert.ChangeType(CStr(rd("dflt_value")).Trim("'"c, "("c, ")"c), c.DataType, CultureInfo.InvariantCulture)
                            ElseIf c.DataType Is GetType(String) Then
                                c.DefaultValue = ""
                            ElseIf c.DataType.IsPrimitive OrElse c.DataType Is GetType(Decimal) Then
                                c.DefaultValue = Convert.ChangeType(0, c.DataType)
                            End If
                        Catch ex As FormatException
                        End Try
                    End While
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>Looks up code strCodice in table strTabella ("N": numeric code, "S": text code):
    ''' True when found, with its description in strDescr and its row in dtRow.</summary>
    Public Function ValCodiceDb(ByVal strCodice As String, ByVal strDitta As String, ByVal strTabella As String, ByVal strTipo As String,
                                Optional ByRef strDescr As String = "", Optional ByRef dtRow As DataTable = Nothing,
                                Optional ByVal strFiltro1 As String = "", Optional ByVal strFiltro2 As String = "",
                                Optional ByVal strFiltro3 As String = "") As Boolean
        Dim strTab As String = strTabella.ToUpperInvariant()
        Dim strCodCol As String, strDesCol As String, strFiltro As String = "", strFiltroVal As String = ""
        Select Case strTab
            Case "ARTICO" : strCodCol = "ar_codart" : strDesCol = "ar_descr"
            Case "ANAGRA", "ANAGRAF", "ANAGRAS", "ANAGRAC"
                strCodCol = "an_conto" : strDesCol = "an_descr1"
                If strTab.Length = 7 Then strFiltro = "an_tipo" : strFiltroVal = strTab.Substring(6)
                strTab = "ANAGRA"
            Case "TABANAZ", "ANADITAC" : strCodCol = "codditt" : strDesCol = "tb_azrags"
            Case "ANALOTTIX"
                strTab = "ANALOTTI" : strCodCol = "alo_lotto" : strDesCol = "alo_lottox"
                If strFiltro1 <> "" Then strFiltro = "alo_codart" : strFiltroVal = strFiltro1
            Case Else
                ' TABxxxx tables: code tb_codxxxx, description tb_desxxxx.
                strCodCol = "tb_cod" & strTab.Substring(3).ToLowerInvariant()
                strDesCol = "tb_des" & strTab.Substring(3).ToLowerInvariant()
        End Select
        Dim lCol As List(Of String) = Colonne(strTab)
        Dim oCodice As Object = strCodice
        If strTipo = "N" Then
            Dim d As Decimal = CLN__STD.NTSCDec(strCodice)
            oCodice = If(d = Decimal.Truncate(d), CObj(CLng(d)), CObj(CDbl(d)))
        End If
        Dim strSQL As String = "SELECT * FROM " & strTab & " WHERE " & strCodCol & " = @p0"
        If lCol.Contains("codditt") AndAlso strCodCol <> "codditt" Then strSQL &= " AND codditt = @p1"
        If strFiltro <> "" Then strSQL &= " AND " & strFiltro & " = @p2"
        dtRow = Leggi(strSQL, Nothing, oCodice, strDitta, strFiltroVal)
        If dtRow.Rows.Count = 0 Then
            strDescr = ""
            Return False
        End If
        strDescr = If(lCol.Contains(strDesCol), CLN__STD.NTSCStr(dtRow.Rows(0)(strDesCol)), "")
        Return True
    End Function

    ''' <summary>True for the columns of dt an INSERT writes: codditt and those starting with one of the prefixes given.</summary>
    Private Shared Function ColonnaInsert(ByVal c As DataColumn, ByVal prefissi() As String) As Boolean
        If c.ColumnName.ToLowerInvariant() = "codditt" Then Return True
        For Each strPref As String In prefissi
            If strPref <> "" AndAlso c.ColumnName.StartsWith(strPref, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>The column list of an INSERT of dt's rows: "(codditt, vs_a, vs_b ...)".</summary>
    Public Function GetQueryInsertField(ByVal dt As DataTable, ByVal strPrefisso1 As String, ByVal strPrefisso2 As String, ByVal strPrefisso3 As String) As String
        Dim l As New List(Of String)
        For Each c As DataColumn In dt.Columns
            If ColonnaInsert(c, {strPrefisso1, strPrefisso2, strPrefisso3}) Then l.Add(c.ColumnName)
        Next
        Return "(" & String.Join(", ", l.ToArray()) & ")"
    End Function

    ''' <summary>The values of row dr for the column list of GetQueryInsertField: "('A', 1.5 ...)".</summary>
    Public Function GetQueryInsertValue(ByVal dt As DataTable, ByVal dr As DataRow, ByVal strPrefisso1 As String, ByVal strPrefisso2 As String, ByVal strPrefisso3 As String) As String
        Dim l As New List(Of String)
        For Each c As DataColumn In dt.Columns
            If Not ColonnaInsert(c, {strPrefisso1, strPrefisso2, strPrefisso3}) Then Continue For
            Dim o As Object = dr(c)
            If o Is DBNull.Value Then
                l.Add("NULL")
            ElseIf c.DataType Is GetType(String) Then
                l.Add(CLN__STD.CStrSQL(CStr(o)))
            ElseIf c.DataType Is GetType(Date) Then
                l.Add(CLN__STD.CDataSQL(CDate(o)))
            Else
                l.Add(CLN__STD.CDblSQL(o))
            End If
        Next
        Return "(" & String.Join(", ", l.ToArray()) & ")"
    End Function
#End Region

#Region "Settings and numbering"
    Private Function LeggiSetting(ByVal strDitta As String, ByVal strProg As String, ByVal strSez As String, ByVal strSottoSez As String,
                                  ByVal strChiave As String, ByVal strDefault As String) As String
        Dim dt As DataTable = Leggi("SELECT rp_valprop FROM regprop WHERE rp_codditt = @p0 AND rp_liv1 = @p1 AND rp_liv2 = @p2" &
                                    " AND rp_liv3 = @p3 AND rp_nomprop = @p4", Nothing, strDitta, strProg, strSez, strSottoSez, strChiave)
        If dt.Rows.Count = 0 Then Return strDefault
        Return CLN__STD.NTSCStr(dt.Rows(0)(0))
    End Function

    ''' <summary>The setting strChiave of program strProg (table REGPROP, any company), strDefault when none is stored.</summary>
    Public Function GetSettingBus(ByVal strProg As String, ByVal strSez As String, ByVal strSottoSez As String, ByVal strChiave As String,
                                  ByVal strValore As String, ByVal strTipo As String, ByVal strDefault As String) As String
        Return LeggiSetting(" ", strProg, strSez, strSottoSez, strChiave, strDefault)
    End Function

    ''' <summary>The setting strChiave of program strProg for company strDitta, strDefault when none is stored.</summary>
    Public Function GetSettingBusDitt(ByVal strDitta As String, ByVal strProg As String, ByVal strSez As String, ByVal strSottoSez As String,
                                      ByVal strChiave As String, ByVal strValore As String, ByVal strTipo As String, ByVal strDefault As String) As String
        Return LeggiSetting(strDitta, strProg, strSez, strSottoSez, strChiave, strDefault)
    End Function

    ''' <summary>Stores strValore as the setting strChiave of program strProg (table REGPROP, any
    ''' company), where GetSettingBus reads it; True when stored.</summary>
    Public Function SaveSettingBus(ByVal strProg As String, ByVal strSez As String, ByVal strSottoSez As String, ByVal strChiave As String,
                                   ByVal strValore As String, ByVal strTipo As String, ByVal bFiller1 As Boolean, ByVal bFiller2 As Boolean,
                                   ByVal bFiller3 As Boolean) As Boolean
        Dim valori() As Object = {" ", strProg, strSez, strSottoSez, strChiave, strValore}
        If Comando("UPDATE regprop SET rp_valprop = @p5 WHERE rp_codditt = @p0 AND rp_liv1 = @p1 AND rp_liv2 = @p2" &
                   " AND rp_liv3 = @p3 AND rp_nomprop = @p4", Nothing, Nothing, valori) = 0 Then
            Comando("INSERT INTO regprop (rp_codditt, rp_liv1, rp_liv2, rp_liv3, rp_nomprop, rp_valprop) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                    Nothing, Nothing, valori)
        End If
        Return True
    End Function

    Private Const NUMA_WHERE As String = " WHERE codditt = @p0 AND tb_numtipo = @p1 AND tb_numserie = @p2 AND tb_numcodl = @p3"

    ''' <summary>The last number used for type strTipo, series strSerie and year nAnno (TABNUMA), 0 when there is none.</summary>
    Public Function LegNuma(ByVal strDitta As String, ByVal strTipo As String, ByVal strSerie As String, ByVal nAnno As Integer,
                            ByVal bFiller As Boolean, Optional ByVal oConn As DbConnection = Nothing) As Integer
        Dim dt As DataTable = Leggi("SELECT tb_numval FROM tabnuma" & NUMA_WHERE, oConn, strDitta, strTipo, strSerie, nAnno)
        If dt.Rows.Count = 0 Then Return 0
        Return CLN__STD.NTSCInt(dt.Rows(0)(0))
    End Function

    ''' <summary>Advances the number of type strTipo, series strSerie and year nAnno past lNumero
    ''' (and past the number stored) and returns it.</summary>
    Public Function AggNuma(ByVal strDitta As String, ByVal strTipo As String, ByVal strSerie As String, ByVal nAnno As Integer,
                            ByVal lNumero As Integer, ByVal bFiller1 As Boolean, ByVal bFiller2 As Boolean, ByRef strErr As String,
                            Optional ByVal oConn As DbConnection = Nothing) As Integer
        Dim lNuovo As Integer = Math.Max(lNumero, LegNuma(strDitta, strTipo, strSerie, nAnno, False, oConn)) + 1
        If Comando("UPDATE tabnuma SET tb_numval = @p4" & NUMA_WHERE, oConn, Nothing, {strDitta, strTipo, strSerie, nAnno, lNuovo}) = 0 Then
            Comando("INSERT INTO tabnuma (codditt, tb_numtipo, tb_numserie, tb_numcodl, tb_numval) VALUES (@p0, @p1, @p2, @p3, @p4)",
                    oConn, Nothing, {strDitta, strTipo, strSerie, nAnno, lNuovo})
        End If
        Return lNuovo
    End Function

    ''' <summary>The next registration number of company strDitta's accounts for the year of
    ''' strData (TABNUMA type "RC"), advanced.</summary>
    Public Function LegAggRegcDitt(ByVal strDitta As String, ByVal strData As String, Optional ByVal oConn As DbConnection = Nothing) As Integer
        Return AggNuma(strDitta, "RC", " ", CLN__STD.NTSCDate(strData).Year, 0, False, False, "", oConn)
    End Function

    ''' <summary>The rate of VAT code nCodIva (TABCIVA tb_aliq), 0 when there is no such code.</summary>
    Public Function AliquotaIva(ByVal nCodIva As Integer) As Decimal
        Dim dt As DataTable = Leggi("SELECT tb_aliq FROM tabciva WHERE tb_codciva = @p0", Nothing, nCodIva)
        If dt.Rows.Count = 0 Then Return 0
        Return CLN__STD.NTSCDec(dt.Rows(0)(0))
    End Function
#End Region
End Class
