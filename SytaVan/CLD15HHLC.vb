Imports System.Data.Common

''' <summary>
''' Data class of the e-AD console (BD15HHLC, used by CLE15HHLC): reads the e-AD headers
''' (TESTHHDAA), the e-AD of one document with its first row's DAA progressive and the consignee's
''' destination type, the company's head-office data (TABHHDIBE) and single fields of a table.
''' Written for CLE15HHLC, which calls it.
''' </summary>
Public Class CLD15HHLC
    Inherits CLD__BASE

    ''' <summary>The rows of strSQL with the parameters @p0, @p1 ... set to valori, as table strTabella.</summary>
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

    ''' <summary>ds gets table TESTHHDAA with the e-AD of company strDitta of document type Tipork
    ''' (all when blank) dated DaData to AData (tm_hhdatdoc); StatoEad "A" keeps the open ones
    ''' (no closing date tm_hhdatachiusura), "C" the closed ones, any other value all.</summary>
    Public Overridable Function GetData(ByVal strDitta As String, ByRef Tipork As String, ByRef StatoEad As String, ByRef DaData As Date,
                                        ByRef AData As Date, ByRef ds As DataSet) As Boolean
        Dim strSQL As String = ""
        Try
            strSQL = "SELECT * FROM testhhdaa WHERE codditt = @p0 AND (@p1 = '' OR tm_hhtipork = @p1)" & _
                     " AND tm_hhdatdoc >= @p2 AND tm_hhdatdoc <= @p3"
            If NTSCStr(StatoEad).Trim = "A" Then strSQL &= " AND tm_hhdatachiusura IS NULL"
            If NTSCStr(StatoEad).Trim = "C" Then strSQL &= " AND tm_hhdatachiusura IS NOT NULL"
            strSQL &= " ORDER BY tm_hhanno, tm_hhserie, tm_hhnumdoc"
            Dim dtt As DataTable = Leggi(strSQL, "TESTHHDAA", strDitta, NTSCStr(Tipork).Trim, DaData.Date, AData.Date.AddDays(1).AddTicks(-1))
            If ds Is Nothing Then ds = New DataSet
            If ds.Tables.Contains("TESTHHDAA") Then ds.Tables.Remove("TESTHHDAA")
            ds.Tables.Add(dtt)
            Return True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
        End Try
    End Function

    ''' <summary>The value of field NomeCampo of the first row of NomeTabella matching ClausolaWhere,
    ''' Nothing when there is none.</summary>
    Public Overridable Function GetCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String) As Object
        Dim strSQL As String = "SELECT " & NomeCampo & " AS ValoreCampo FROM " & NomeTabella & " WHERE " & ClausolaWhere
        Try
            Dim dtt As DataTable = OpenRecordset(strSQL)
            If dtt.Rows.Count = 0 OrElse IsDBNull(dtt.Rows(0)!ValoreCampo) Then Return Nothing
            Return dtt.Rows(0)!ValoreCampo
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
        End Try
    End Function

    ''' <summary>dsIE gets the e-AD (TESTHHDAA) of document strTipo nAnno/strAlfpar/lNumpar of
    ''' company strDitta, with the DAA progressive of the document's first row
    ''' (mm_numprogressivodaa) and the consignee's destination type (an_hhtipodestinazione).</summary>
    Public Overridable Function LeggeEAD(ByVal strDitta As String, ByVal strTipo As String, ByVal nAnno As Integer, ByVal strAlfpar As String,
                                         ByVal lNumpar As Integer, ByRef dsIE As DataSet) As Boolean
        Dim strSQL As String = ""
        Try
            strSQL = "SELECT testhhdaa.*, anagra.an_hhtipodestinazione," & _
                     " (SELECT MIN(mm_numprogressivodaa) FROM movmag WHERE movmag.codditt = testhhdaa.codditt" & _
                     " AND mm_tipork = testhhdaa.tm_hhtipork AND mm_anno = testhhdaa.tm_hhanno AND mm_serie = testhhdaa.tm_hhserie" & _
                     " AND mm_numdoc = testhhdaa.tm_hhnumdoc) AS mm_numprogressivodaa" & _
                     " FROM testhhdaa LEFT JOIN anagra ON anagra.codditt = testhhdaa.codditt AND anagra.an_conto = testhhdaa.tm_hhconto" & _
                     " WHERE testhhdaa.codditt = @p0 AND tm_hhtipork = @p1 AND tm_hhanno = @p2 AND tm_hhserie = @p3 AND tm_hhnumdoc = @p4"
            dsIE = New DataSet
            dsIE.Tables.Add(Leggi(strSQL, "TESTHHDAA", strDitta, strTipo, nAnno, strAlfpar, lNumpar))
            Return True
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
        End Try
    End Function

    ''' <summary>dttTabe gets the head-office data of company strDitta: its general data record 1
    ''' (TABHHDIBE). False when the company has none.</summary>
    Public Overridable Function LeggiDatiSede(ByVal strDitta As String, ByRef dttTabe As DataTable) As Boolean
        Dim strSQL As String = "SELECT * FROM tabhhdibe WHERE codditt = @p0 AND tb_coddibe = 1"
        Try
            dttTabe = Leggi(strSQL, "TABHHDIBE", strDitta)
            Return dttTabe.Rows.Count > 0
        Catch ex As Exception
            Throw New NTSException(GestError(ex, Me, strSQL, oApp.InfoError))
        End Try
    End Function
End Class
