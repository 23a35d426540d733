Imports System.Data.Common

''' <summary>
''' Data class of the grape varieties table (BD15HHVI, used by CLE15HHVI): reads TABHHVI of the
''' company with the descriptions of its warehouse and MAF register, and looks up a register.
''' Written for CLE15HHVI, which calls it.
''' </summary>
Public Class CLD15HHVI
    Inherits CLD__BASE

    ''' <summary>The rows of strSQL with the parameters @p0, @p1 ... set to valori.</summary>
    Private Function Leggi(ByVal strSQL As String, ByVal strTabella As String, ByVal ParamArray valori() As Object) As DataTable
        Dim cn As DbConnection = ApriDB(CLE__APP.DBTIPO.GEN)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using cmd As DbCommand = cn.CreateCommand()
                cmd.CommandText = strSQL
                For i As Integer = 0 To valori.Length - 1
                    Dim p As DbParameter = cmd.CreateParameter()
                    p.ParameterName = "@p" & i
                    p.Value = valori(i)
                    cmd.Parameters.Add(p)
                Next
                Dim dtt As New DataTable(strTabella)
                Using da As DbDataAdapter = GetFactory(CLE__APP.DBTIPO.GEN).CreateDataAdapter()
                    da.SelectCommand = cmd
                    da.Fill(dtt)
                End Using
                Return dtt
            End Using
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>ds gets table TABHHVI with the varieties of company strDitta, by code and
    ''' warehouse, and the descriptions of warehouse (xx_codmaga) and register (xx_codrmaf).</summary>
    Public Overridable Function GetData(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        Dim strSQL As String = ""
        Try
            strSQL = "SELECT tabhhvi.*, tabmaga.tb_desmaga AS xx_codmaga, tabhhrm.tb_deshhrm AS xx_codrmaf" & _
                     " FROM tabhhvi LEFT JOIN tabmaga ON tabmaga.codditt = tabhhvi.codditt AND tabmaga.tb_codmaga = tabhhvi.tb_codmaga" & _
                     " LEFT JOIN tabhhrm ON tabhhrm.codditt = tabhhvi.codditt AND tabhhrm.tb_codhhrm = tabhhvi.tb_codrmaf" & _
                     " AND tabhhrm.tb_codmaga = tabhhvi.tb_codmaga" & _
                     " WHERE tabhhvi.codditt = @p0 ORDER BY tabhhvi.tb_codhhvi, tabhhvi.tb_codmaga"
            Dim dtt As DataTable = Leggi(strSQL, "TABHHVI", strDitta)
            If ds Is Nothing Then ds = New DataSet
            If ds.Tables.Contains("TABHHVI") Then ds.Tables.Remove("TABHHVI")
            ds.Tables.Add(dtt)
            Return True
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, strSQL, oApp.InfoError))
        End Try
    End Function

    ''' <summary>The description of MAF register nCodice of warehouse nMagazzino (TABHHRM) of the
    ''' current company, "" when there is none.</summary>
    Public Overridable Function LeggiRmaf(ByVal nCodice As Short, ByVal nMagazzino As Short) As String
        Dim strSQL As String = ""
        Try
            strSQL = "SELECT tb_deshhrm FROM tabhhrm WHERE codditt = @p0 AND tb_codhhrm = @p1 AND tb_codmaga = @p2"
            Dim dtt As DataTable = Leggi(strSQL, "TABHHRM", oApp.Ditta, nCodice, nMagazzino)
            If dtt.Rows.Count = 0 Then Return ""
            Return CLN__STD.NTSCStr(dtt.Rows(0)!tb_deshhrm)
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, strSQL, oApp.InfoError))
        End Try
    End Function
End Class
