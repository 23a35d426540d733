Imports System.Data.Common

''' <summary>
''' Data class of the company's general data (BD15DIBE, used by CLE15DIBE): reads TABHHDIBE of the
''' company with the descriptions (TABHHTD) of its document-type codes in the xx_ columns.
''' Written for CLE15DIBE, which calls it.
''' </summary>
Public Class CLD15DIBE
    Inherits CLD__BASE

    ' The document-type codes tb_codxxx of TABHHDIBE; xx_codxxx shows each one's description.
    Private ReadOnly strCodici() As String = {"fiem", "firi", "ddtem", "ddtri", "corem", "nadem", "nacem", "nacri", "cp", _
                                              "sp", "np", "bmi", "op", "of", "p", "ic", "it", "ip"}

    ''' <summary>ds gets table TABHHDIBE with the rows of company strDitta, by code, and the
    ''' description of each document-type code tb_codxxx in xx_codxxx.</summary>
    Public Overridable Function GetData(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        Dim strSQL As String = "SELECT * FROM tabhhdibe WHERE codditt = @ditta ORDER BY tb_coddibe"
        Dim cn As DbConnection = Nothing
        Try
            cn = ApriDB(CLE__APP.DBTIPO.GEN)
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim dtt As New DataTable("TABHHDIBE")
            Using cmd As DbCommand = cn.CreateCommand()
                cmd.CommandText = strSQL
                Dim p As DbParameter = cmd.CreateParameter()
                p.ParameterName = "@ditta"
                p.Value = strDitta
                cmd.Parameters.Add(p)
                Using da As DbDataAdapter = GetFactory(CLE__APP.DBTIPO.GEN).CreateDataAdapter()
                    da.SelectCommand = cmd
                    da.Fill(dtt)
                End Using
            End Using
            For Each strCod As String In strCodici
                dtt.Columns.Add("xx_cod" & strCod, GetType(String)).DefaultValue = ""
                For Each dr As DataRow In dtt.Rows
                    Dim strDescr As String = ""
                    If CLN__STD.NTSCInt(dr("tb_cod" & strCod)) > 0 Then ValCodiceDb(CLN__STD.NTSCStr(dr("tb_cod" & strCod)), strDitta, "TABHHTD", "N", strDescr)
                    dr("xx_cod" & strCod) = strDescr
                Next
            Next
            dtt.AcceptChanges()
            If ds Is Nothing Then ds = New DataSet
            If ds.Tables.Contains("TABHHDIBE") Then ds.Tables.Remove("TABHHDIBE")
            ds.Tables.Add(dtt)
            Return True
        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, strSQL, oApp.InfoError))
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function
End Class
