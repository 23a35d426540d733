Imports System.Data.Common

''' <summary>
''' Data-access class for the company database: each method builds an SQL string and runs it through
''' Execute or OpenRecordset, inherited from CLD__BASE, and wraps any failure in an NTSException
''' built by CLN__STD.GestError.
''' </summary>
Public Class CLD15HHRC
    Inherits CLD__BASE

    ''' <summary>
    ''' Changes mm_hhstarmcr from 'S' to 'N' on the company's movmag rows whose testmag header has a
    ''' document date on or after DataSblocco. The header is matched on company, type, year, series
    ''' and number. Returns True when Execute reports a count other than -1.
    ''' </summary>
    Public Overridable Function SbloccaMovimenti(ByVal strDitta As String, ByVal DataSblocco As Date) As Boolean
        Dim lIRecord As Integer
        Dim strSQL As String
        Dim SbloccoOK As Boolean = False
        lIRecord = 0

        Try
            strSQL = ""
            strSQL = "UPDATE movmag"
            strSQL += " SET mm_hhstarmcr = 'N'"
            strSQL += " FROM movmag"
            strSQL += " INNER JOIN testmag ON testmag.codditt = movmag.codditt AND tm_tipork = mm_tipork AND tm_anno = mm_anno AND tm_serie = mm_serie AND tm_numdoc = mm_numdoc"
            strSQL += " WHERE movmag.codditt = " & CLN__STD.CStrSQL(strDitta) & " AND mm_hhstarmcr = 'S' AND tm_datdoc >= " & CLN__STD.CDataSQL(DataSblocco)

            lIRecord = Execute(strSQL, CLE__APP.DBTIPO.DBAZIENDA, Nothing)

            ' A result of -1 is treated as a failed update, but zero affected rows still counts as
            ' success. The exception thrown here is caught below and wrapped again by GestError.
            If lIRecord = -1 Then
                Throw New NTSException(oApp.Tr(Me, 1277912213696871213L, "Si è verificato un errore in fase aggiornamento movimenti"))
            Else
                SbloccoOK = True
            End If

        Catch ex As Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, "", oApp.InfoError, "", False))
        End Try
        Return SbloccoOK
    End Function

    ''' <summary>
    ''' Deletes every row of NomeTabella where column sTTID equals lIITTid. The table and column
    ''' names go into the SQL text exactly as given.
    ''' </summary>
    Public Overridable Sub ResetTable(ByVal NomeTabella As String, ByVal sTTID As String, ByVal lIITTid As Integer)
        Try
            Me.Execute("DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid, CLE__APP.DBTIPO.DBAZIENDA, Nothing)

        Catch ex As System.Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, "DELETE FROM " & NomeTabella & " where " & sTTID & "=" & lIITTid, oApp.InfoError, "", False))
        End Try
    End Sub

    ''' <summary>
    ''' Runs the stored procedure SPStampaMCR with the company, the date range, the warehouse,
    ''' lIITTstrf passed twice and a final flag. Returns True whenever Execute does not throw.
    ''' </summary>
    Public Overridable Function InserDatiTTHH0(ByVal lIITTstrf As Integer, ByVal strDitta As String, ByVal TipoStampa As String, ByVal Magazzino As Integer, ByVal datini As String, ByVal datfin As String) As Boolean
        Dim lIrecord As Integer = 0
        Dim strSQL As String = ""
        Dim lServerID As Integer = 0
        Dim valRit As Boolean = False
        Try

            strSQL = "EXEC SPStampaMCR "
            strSQL = strSQL & CLN__STD.CStrSQL(strDitta)
            strSQL = strSQL & ", " & CLN__STD.CDataSQL(datini)
            strSQL = strSQL & ", " & CLN__STD.CDataSQL(datfin)
            strSQL = strSQL & ", " & Magazzino
            strSQL = strSQL & ", " & lIITTstrf
            strSQL = strSQL & ", " & lIITTstrf
            ' Only the exact string "PROVA" gives flag 0. Any other value, including an empty one,
            ' gives 1.
            If TipoStampa = "PROVA" Then
                strSQL = strSQL & ", 0"
            Else
                strSQL = strSQL & ", 1"
            End If
            Execute(strSQL, CLE__APP.DBTIPO.DBAZIENDA, Nothing)

            valRit = True

            Return valRit
        Catch ex As System.Exception
            Throw New NTSException(CLN__STD.GestError(ex, Me, strSQL, oApp.InfoError, "", False))
        End Try
    End Function

    ''' <summary>
    ''' Reads one column from the first row that matches ClausolaWhere and returns it as text.
    ''' Returns "0" when no row matches or the value is DBNull.
    ''' </summary>
    Public Overridable Function GetCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String) As String
        Dim Connessionemov As Common.DbConnection = Nothing
        Dim dtbMov As DataTable = New DataTable
        Dim StrSQL As String = ""
        Dim StrVal As String = "0"

        Try
            Connessionemov = Me.ApriDB(CLE__APP.DBTIPO.DBAZIENDA)
            Me.ApriTrans(Connessionemov)
            StrSQL = "SELECT " & NomeCampo & " as ValoreCampo from " & NomeTabella & " where " & ClausolaWhere
            dtbMov = OpenRecordset(StrSQL, CLE__APP.DBTIPO.DBAZIENDA, Nothing)
            If dtbMov.Rows.Count > 0 Then
                If Not IsDBNull(dtbMov.Rows(0).Item("ValoreCampo")) Then
                    StrVal = dtbMov.Rows(0).Item("ValoreCampo").ToString
                End If
            End If
            dtbMov.Clear()
            Me.ChiudiTrans()
            Connessionemov.Close()
            Return StrVal
        Catch ex As System.Exception
            ' Rolls back only while the transaction opened above is still active, for example when
            ' the query itself fails.
            If Me.IsInTrans Then
                Me.AnnullaTrans()
            End If
            Throw New NTSException(CLN__STD.GestError(ex, Me, StrSQL, oApp.InfoError, "", False))
        End Try
    End Function

End Class
