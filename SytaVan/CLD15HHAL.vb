' Reads rows of the tabhhal table through the base class's OpenRecordset. GetData loads every row,
' sorted by tb_codstat, tb_iniz and tb_fine, into a DataSet table named TABHHAL, while TestEsiste
' looks up a row by its state code and its start and end dates. Both rethrow any error as
' NTSException built by GestError together with the SQL text.
Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP

Public Class CLD15HHAL
    Inherits CLD__BASE

    Public Overridable Function GetData(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        Dim sSQL As String = ""
        Dim strCodice As String = ""
        Dim dr As DataRow


        Try
            sSQL = "SELECT * FROM tabhhal " & _
                "ORDER BY tb_codstat, tb_iniz,tb_fine"

            ' The caller's ds is replaced by the DataSet that OpenRecordset returns.
            ds = Me.OpenRecordset(sSQL, , "TABHHAL")

            For Each dr In ds.Tables("TABHHAL").Rows

            Next

            Return True

        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSQL, oApp.InfoError))
        End Try
    End Function

    Public Overridable Function TestEsiste(ByVal stato As String, ByVal iniz As Date, ByVal fine As Date, ByRef dr As DataRow) As Boolean
        Dim sSql As String = ""
        Dim strcodice As String = ""
        Dim dt As New DataTable

        Try
            ' All three columns must match exactly, so a row with the same state but different
            ' dates is not found.
            sSql = "SELECT * FROM tabhhal where tb_codstat=" + CStrSQL(stato) + " and  tb_iniz=" + CDataSQL(iniz) + " and tb_fine=" + CDataSQL(fine)
            dt = OpenRecordset(sSql)

            If dt.Rows.Count = 0 Then Return False

            ' If several rows match, only the first is returned through dr; if none match, dr is
            ' left unchanged.
            dr = dt.Rows(0)
            TestEsiste = True


        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, sSql, oApp.InfoError))
        End Try
    End Function
End Class
