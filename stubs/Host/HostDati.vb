' Part of the stand-in for the host's standard entities (CLEMGDOCU, CLEMGARTI, CLEMGANLO ...):
' reads and writes a document's or master's rows on the host's database (HostDb), values as
' parameters, and maps the entity's column prefixes (et_/ec_) to the table's own (tm_/mm_ ...).
Friend Module HostDati

    ''' <summary>Rows of strTab with the document key (lNum -1: none, only the columns).</summary>
    Public Function LeggiDoc(ByVal strTab As String, ByVal strPre As String, ByVal strColNum As String,
                             ByVal strDitta As String, ByVal strTipo As String, ByVal nAnno As Integer,
                             ByVal strSerie As String, ByVal lNum As Integer) As DataTable
        Return Leggi("SELECT * FROM " & strTab & " WHERE codditt = @p0 AND " & strPre & "tipork = @p1 AND " & strPre & "anno = @p2 AND " &
                     strPre & "serie = @p3 AND " & strPre & strColNum & " = @p4", strDitta, strTipo, nAnno, strSerie, lNum)
    End Function

    ''' <summary>Deletes the rows of strTab with the document key.</summary>
    Public Sub Cancella(ByVal strTab As String, ByVal strPre As String, ByVal strColNum As String,
                        ByVal strDitta As String, ByVal strTipo As String, ByVal nAnno As Integer,
                        ByVal strSerie As String, ByVal lNum As Integer)
        Esegui("DELETE FROM " & strTab & " WHERE codditt = @p0 AND " & strPre & "tipork = @p1 AND " & strPre & "anno = @p2 AND " &
               strPre & "serie = @p3 AND " & strPre & strColNum & " = @p4", strDitta, strTipo, nAnno, strSerie, lNum)
    End Sub

    ''' <summary>Renames the columns of dtt from prefix strDa to prefix strA.</summary>
    Public Sub Rinomina(ByVal dtt As DataTable, ByVal strDa As String, ByVal strA As String)
        If strDa = strA Then Return
        For Each c As DataColumn In dtt.Columns
            If c.ColumnName.StartsWith(strDa, StringComparison.OrdinalIgnoreCase) Then c.ColumnName = strA & c.ColumnName.Substring(strDa.Length)
        Next
    End Sub

    ''' <summary>Inserts dtr into strTab: each column of dtr (prefix strPreDs read as strPreDb) that the
    ''' table holds.</summary>
    Public Sub Inserisci(ByVal strTab As String, ByVal dtr As DataRow, ByVal strPreDs As String, ByVal strPreDb As String)
        Dim dttCol As DataTable = Leggi("SELECT * FROM " & strTab & " WHERE 1 = 0")
        Dim lCol As New List(Of String), lVal As New List(Of Object)
        For Each c As DataColumn In dtr.Table.Columns
            Dim strCol As String = c.ColumnName
            If strPreDs <> strPreDb AndAlso strCol.StartsWith(strPreDs, StringComparison.OrdinalIgnoreCase) Then strCol = strPreDb & strCol.Substring(strPreDs.Length)
            If Not dttCol.Columns.Contains(strCol) Then Continue For
            lCol.Add(strCol)
            lVal.Add(dtr(c))
        Next
        Dim strPar As New List(Of String)
        For i As Integer = 0 To lCol.Count - 1
            strPar.Add("@p" & i)
        Next
        Esegui("INSERT INTO " & strTab & " (" & String.Join(", ", lCol) & ") VALUES (" & String.Join(", ", strPar) & ")", lVal.ToArray)
    End Sub

    ''' <summary>Runs a SELECT whose values are @p0, @p1 ... in the order given.</summary>
    Public Function Leggi(ByVal strSQL As String, ByVal ParamArray valori() As Object) As DataTable
        Dim dt As New DataTable
        Comando(strSQL, dt, valori)
        Return dt
    End Function

    ''' <summary>Runs a statement whose values are @p0, @p1 ... in the order given.</summary>
    Public Function Esegui(ByVal strSQL As String, ByVal ParamArray valori() As Object) As Integer
        Return Comando(strSQL, Nothing, valori)
    End Function

    Private Function Comando(ByVal strSQL As String, ByVal dt As DataTable, ByVal valori() As Object) As Integer
        Using cn As Common.DbConnection = HostDb.NuovaConnessione(), cmd As Common.DbCommand = cn.CreateCommand()
            cmd.CommandText = strSQL
            For i As Integer = 0 To valori.Length - 1
                Dim p As Common.DbParameter = cmd.CreateParameter()
                p.ParameterName = "@p" & i
                p.Value = HostDb.ValoreDb(valori(i))
                cmd.Parameters.Add(p)
            Next
            If dt Is Nothing Then Return cmd.ExecuteNonQuery()
            Using da As Common.DbDataAdapter = HostDb.NuovoAdapter(cmd)
                Return da.Fill(dt)
            End Using
        End Using
    End Function
End Module
