' Stand-in for the host's standard class CLDMGARTI: the data object of the article master
' (CLEMGARTI). The project's CLHMGARTI customises it, adding its lists to what these read.
Public Class CLDMGARTI
    Inherits CLD__BASE

    ''' <summary>An empty ARTICO table (the columns of a new article) in ds.</summary>
    Public Overridable Function GetDataNuovo(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        ds = OpenRecordset("SELECT * FROM artico WHERE 1 = 0", CLE__APP.DBTIPO.DBAZI, "ARTICO", ds)
        Return True
    End Function

    ''' <summary>Article strCodArt of company strDitta as table ARTICO of ds (strQuery: further
    ''' condition, strOrderBy: order).</summary>
    Public Overridable Function GetDataApri(ByVal strDitta As String, ByVal strQuery As String, ByVal strCodArt As String,
                                            ByRef ds As DataSet, Optional ByVal strOrderBy As String = "") As Boolean
        Dim strSQL As String = "SELECT * FROM artico WHERE codditt = @p0 AND ar_codart = @p1"
        If strQuery.Trim <> "" Then strSQL &= " AND (" & strQuery & ")"
        If strOrderBy.Trim <> "" Then strSQL &= " ORDER BY " & strOrderBy
        If ds Is Nothing Then ds = New DataSet
        If ds.Tables.Contains("ARTICO") Then ds.Tables.Remove("ARTICO")
        Dim dtt As DataTable = HostDati.Leggi(strSQL, strDitta, strCodArt)
        dtt.TableName = "ARTICO"
        ds.Tables.Add(dtt)
        Return True
    End Function
End Class
