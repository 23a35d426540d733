' Stand-in plumbing under CLD__BASE (its base class): runs the project's SQL Server statements on
' the SQLite database of HostDb, one batch at a time, inside the open transaction where there is
' one. The DataSet form of OpenRecordset stands here so that VB callers that leave out the third
' argument, or give Nothing there, get CLD__BASE's DataTable form.
Imports System.Data.Common

Public MustInherit Class HostCld
    ' Open transactions by connection. SQLite takes one writer at a time, so while a transaction is
    ' open a statement given no connection runs on the transaction's connection.
    Protected Shared ReadOnly dicTrans As New Dictionary(Of DbConnection, DbTransaction)
    Protected cnTrans As DbConnection

    ''' <summary>Runs a batch of SQL Server statements on the database: oConn (or the open
    ''' transaction's connection, or a connection of its own). The rows of the last query go into
    ''' dtRisultato when given; returns the rows changed.</summary>
    Protected Overridable Function EseguiSql(ByVal strSQL As String, ByVal oConn As DbConnection, ByVal dtRisultato As DataTable) As Integer
        Dim tr As DbTransaction = Nothing
        Dim bMia As Boolean = False
        SyncLock dicTrans
            If oConn Is Nothing Then
                If cnTrans IsNot Nothing Then
                    oConn = cnTrans
                ElseIf dicTrans.Count > 0 Then
                    oConn = dicTrans.Keys.First()
                End If
            End If
            If oConn IsNot Nothing Then dicTrans.TryGetValue(oConn, tr)
        End SyncLock
        If oConn Is Nothing Then
            oConn = HostDb.NuovaConnessione()
            bMia = True
        ElseIf oConn.State <> ConnectionState.Open Then
            oConn.Open()
        End If
        Try
            Return EseguiBatch(strSQL, oConn, tr, dtRisultato)
        Finally
            If bMia Then oConn.Close()
        End Try
    End Function

    Private Function EseguiBatch(ByVal strSQL As String, ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal dtRisultato As DataTable) As Integer
        Dim nRighe As Integer = 0
        For Each strIstr As String In HostSql.Istruzioni(strSQL)
            Dim strMotivo As String = HostSql.NonEseguibile(strIstr)
            If strMotivo IsNot Nothing Then
                Throw New NTSException("SQLite non può eseguire questa istruzione (" & strMotivo & "): " & strIstr)
            End If
            Dim strEsiste As String = Nothing, strAllora As String = Nothing, strAltrimenti As String = Nothing
            Dim bNot As Boolean, strDopo As String = Nothing
            If HostSql.DividiIf(strIstr, strEsiste, bNot, strAllora, strAltrimenti, strDopo) Then
                Dim dtEsiste As New DataTable
                EseguiBatch("SELECT EXISTS (" & strEsiste & ")", cn, tr, dtEsiste)
                Dim bEsiste As Boolean = Convert.ToInt64(dtEsiste.Rows(0)(0)) <> 0
                Dim strRamo As String = If(bEsiste Xor bNot, strAllora, strAltrimenti)
                If strRamo <> "" Then nRighe += EseguiBatch(strRamo, cn, tr, dtRisultato)
                If strDopo <> "" Then nRighe += EseguiBatch(strDopo, cn, tr, dtRisultato)
                Continue For
            End If
            Using cmd As DbCommand = cn.CreateCommand()
                cmd.Transaction = tr
                cmd.CommandText = HostSql.Adatta(strIstr)
                If HostSql.IsQuery(cmd.CommandText) Then
                    If dtRisultato IsNot Nothing Then
                        dtRisultato.Clear()
                        dtRisultato.Columns.Clear()
                        Using da As DbDataAdapter = HostDb.NuovoAdapter(cmd)
                            da.Fill(dtRisultato)
                        End Using
                    Else
                        cmd.ExecuteNonQuery()
                    End If
                Else
                    nRighe += cmd.ExecuteNonQuery()
                End If
            End Using
        Next
        Return nRighe
    End Function

    ''' <summary>The rows of strSQL as table sTableName of ds (a new DataSet when ds is Nothing).</summary>
    Public Overloads Function OpenRecordset(ByVal strSQL As String, Optional ByVal tipoDb As CLE__APP.DBTIPO = Nothing, Optional ByVal sTableName As Object = Nothing,
                                  Optional ByRef ds As DataSet = Nothing, Optional ByVal oConnDs As DbConnection = Nothing) As DataSet
        If ds Is Nothing Then ds = New DataSet
        Dim strNome As String = CStr(sTableName)
        If ds.Tables.Contains(strNome) Then ds.Tables.Remove(strNome)
        Dim dt As New DataTable
        EseguiSql(strSQL, oConnDs, dt)
        dt.TableName = strNome
        ds.Tables.Add(dt)
        Return ds
    End Function

End Class
