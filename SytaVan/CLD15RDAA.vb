' Reads and writes per-company data through the base class's OpenRecordset and Execute, with every
' SQL text built by concatenation around CStrSQL and CDataSQL. Reads and writes of TABHHDIBE all
' target the same company row with tb_coddibe=1, so AggiornaProgressivi stores the values that
' LeggiProgressiviCauzione and LeggiDataDef return. LeggiPrimoDAA and ContaDAA apply one shared
' filter to TESTMAG headers. Every method catches any exception and rethrows it as an NTSException
' built by GestError, which is passed the SQL being run.
Imports System.Data.Common
Imports Microsoft.VisualBasic
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__STR

Public Class CLD15RDAA

    Inherits CLD__BASE


    ''' <summary>
    ''' dt is cleared before the query, so if OpenRecordset fails the caller gets Nothing along with
    ''' the exception. The returned table is not checked for row count.
    ''' </summary>
    Public Overridable Sub LeggiProgressiviCauzione(ByVal strDitta As String, ByRef dt As DataTable)
        Dim strSQL As String = ""

        dt = Nothing

        Try
            strSQL = "SELECT tb_numdaa, tb_progdaa FROM TABHHDIBE WHERE codditt = " + CStrSQL(strDitta) + " AND tb_coddibe=1"
            dt = Me.OpenRecordset(strSQL)

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, ""))
        End Try

    End Sub

    ''' <summary>
    ''' DataDef is assigned only when exactly one row comes back. With zero or several rows, the
    ''' caller's value is left as it was passed in.
    ''' </summary>
    Public Overridable Sub LeggiDataDef(ByVal strDitta As String, ByRef DataDef As Date)
        Dim strSQL As String = ""

        Dim dt As DataTable

        Try
            strSQL = "SELECT tb_datadaa FROM TABHHDIBE WHERE codditt = " + CStrSQL(strDitta) + " AND tb_coddibe=1"

            dt = Me.OpenRecordset(strSQL)

            If Not dt Is Nothing AndAlso dt.Rows.Count = 1 Then
                DataDef = NTSCDate(dt.Rows(0).Item("tb_datadaa"))
            End If

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, ""))
        End Try

    End Sub

    ''' <summary>
    ''' Returns one row with column Minimo, the lowest non-empty tm_hhdaa among type B or A headers
    ''' dated from DataInizio to DataFine inclusive. When nothing matches, that row holds NULL.
    ''' </summary>
    Public Overridable Sub LeggiPrimoDAA(ByVal strDitta As String, ByRef dt As DataTable, ByVal DataInizio As Date, ByVal DataFine As Date)
        Dim strSQL As String = ""

        dt = Nothing

        Try
            strSQL = "SELECT MIN(tm_hhdaa) as [Minimo] FROM TESTMAG WHERE codditt = " + CStrSQL(strDitta) + " AND tm_tipork IN ('B', 'A') and tm_hhdaa<>'' and testmag.tm_datdoc BETWEEN " + CDataSQL(DataInizio) + " AND " + CDataSQL(DataFine)
            dt = Me.OpenRecordset(strSQL)

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, ""))
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same filter as LeggiPrimoDAA, so the count and the minimum describe the same set.
    ''' COUNT always yields one row, which is 0 when nothing matches.
    ''' </summary>
    Public Overridable Sub ContaDAA(ByVal strDitta As String, ByRef dt As DataTable, ByVal DataInizio As Date, ByVal DataFine As Date)
        Dim strSQL As String = ""

        dt = Nothing

        Try
            strSQL = "SELECT COUNT(tm_hhdaa) AS [Numero] FROM TESTMAG WHERE codditt = " + CStrSQL(strDitta) + " AND tm_tipork IN ('B', 'A') and tm_hhdaa<>'' and testmag.tm_datdoc BETWEEN " + CDataSQL(DataInizio) + " AND " + CDataSQL(DataFine)
            dt = Me.OpenRecordset(strSQL)

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, ""))
        End Try

    End Sub

    ''' <summary>
    ''' The three statements run in order, each through its own Execute call. The delete goes first,
    ''' so only kept rows are marked and shifted. Every remaining row then has 2000000 added to
    ''' tb_progr, so 15 becomes 2000015, and a second run would make it 4000015.
    ''' </summary>
    Public Overridable Sub PrimoAggiornamento(ByVal strDitta As String)
        Dim lngNumRows As Integer
        Dim strSQL As String = ""

        Try
            strSQL = "DELETE TABHHACCISA WHERE codditt = " + CStrSQL(strDitta) + " AND (tb_prova='S' OR (tb_prova = 'N' AND tb_liberato = 'S'))"
            lngNumRows = Me.Execute(strSQL)

            strSQL = "UPDATE TABHHACCISA SET tb_stampato='S' WHERE codditt = " + CStrSQL(strDitta) + " AND tb_prova='N'"
            lngNumRows = Me.Execute(strSQL)

            strSQL = "UPDATE TABHHACCISA SET tb_progr = tb_progr + 2000000 WHERE codditt = " + CStrSQL(strDitta)
            lngNumRows = Me.Execute(strSQL)

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, ""))
        End Try

    End Sub

    Public Overridable Sub Inserimento(ByVal strDitta As String, ByVal instid As Integer, ByVal tt_prog As Integer, ByVal tt_datareg As Date, ByVal tt_decade As Date, ByVal tt_qta As Integer, ByVal tt_da As Integer, ByVal tt_rimasti As Integer)
        Dim lngNumRows As Integer
        Dim strSQL As String = ""

        Try
            strSQL = "INSERT INTO TTHHSTDAA (codditt, instid, tt_prog, tt_datareg, tt_decade, tt_qta, tt_da, tt_rimasti) "
            strSQL += " VALUES (" + CStrSQL(strDitta)
            strSQL += ", " + instid.ToString
            strSQL += ", " + tt_prog.ToString
            ' tt_datareg goes through NTSCDate before formatting, while tt_decade is formatted
            ' directly.
            strSQL += "," + CDataSQL(NTSCDate(tt_datareg))
            strSQL += "," + CDataSQL(tt_decade)
            strSQL += "," + tt_qta.ToString
            ' The & operator turns the Integer into text, which gives the same result as the
            ' ToString calls above.
            strSQL += "," & tt_da
            strSQL += "," & tt_rimasti
            strSQL += ")"

            lngNumRows = Me.Execute(strSQL)

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, ""))
        End Try

    End Sub

    Public Overridable Sub AggiornaProgressivi(ByVal strDitta As String, ByVal DataFine As Date, ByVal lProgressivo As Integer, ByVal lRimasti As Integer)
        Dim lngNumRows As Integer
        Dim strSQL As String = ""

        Try
            ' Only the tb_coddibe=1 row of the company, the one the reads use, is set.
            strSQL = "UPDATE tabhhdibe SET " &
                "tb_progdaa=" & lProgressivo & ", tb_numdaa=" & lRimasti & ", tb_datadaa=" & CDataSQL(DataFine) &
                " WHERE codditt = " & CStrSQL(strDitta) & " AND tb_coddibe=1"

            ' The affected-row count is not checked. If the company has no tb_coddibe=1 row,
            ' nothing changes and no error is raised.
            lngNumRows = Me.Execute(strSQL)

        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError, ""))
        End Try

    End Sub

End Class
