Imports System.Data.Common
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP

''' <summary>
''' Data customisation of the sales documents (CLH of the host's CLDVEBOLL), the data object that
''' CLFVEBOLL casts oCldBoll to. It reads the empties of a document (MOVHHVUO)
''' and a customer's balance of empties (SALHHVUO) as CLHREGSRE does, finds another document
''' with the same DA/DAA number (TESTMAG), writes the ARC reference of a document's DAA (TESTHHDAA)
''' and reads and writes a customer's points promotion rows (MOVHHPROMO).
''' </summary>
Public Class CLHVEBOLL
    Inherits CLDVEBOLL

    Private Function Comando(ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal strSQL As String, ByVal valori() As Object) As DbCommand
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmd As DbCommand = cn.CreateCommand()
        cmd.Transaction = tr
        cmd.CommandText = strSQL
        For i As Integer = 0 To valori.Length - 1
            Dim p As DbParameter = cmd.CreateParameter()
            p.ParameterName = "@p" & i
            p.Value = If(valori(i), DBNull.Value)
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    Private Function Leggi(ByVal strSQL As String, ByVal ParamArray valori() As Object) As DataTable
        Dim dtt As New DataTable
        Using cn As DbConnection = ApriDB(CLE__APP.DBTIPO.DBAZI), cmd As DbCommand = Comando(cn, Nothing, strSQL, valori)
            Using da As DbDataAdapter = GetFactory(CLE__APP.DBTIPO.DBAZI).CreateDataAdapter()
                da.SelectCommand = cmd
                da.Fill(dtt)
            End Using
        End Using
        Return dtt
    End Function

    Private Function Scrivi(ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal strSQL As String, ByVal ParamArray valori() As Object) As Integer
        Using cmd As DbCommand = Comando(cn, tr, strSQL, valori)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>dttVuoti: the customer's balance of each empty (sv_codart, Saldo).</summary>
    Public Overridable Function PDB_LetturaSaldiVuoti(ByVal strDitta As String, ByVal nContoCliente As Integer, ByRef dttVuoti As DataTable) As Boolean
        Try
            dttVuoti = Leggi("SELECT sv_codart, ((sv_consegnati_sto - sv_resi_sto) + (sv_consegnati - sv_resi)) AS Saldo FROM salhhvuo" &
                             " WHERE codditt = @p0 AND sv_conto = @p1", strDitta, nContoCliente)
            Return True
        Catch ex As Exception
            Throw New NTSException(GestErr(ex, Me, ""))
        End Try
    End Function

    ''' <summary>dttVuoti: the empties moved by the document (mvv_tipo, mvv_codart, mvv_quant, mvv_prezzo).</summary>
    Public Overridable Function PDB_LetturaVuotiDocumento(ByVal strDitta As String, ByVal sTipo As String, ByVal nAnno As Integer,
                                                          ByVal sSerie As String, ByVal nNumero As Integer, ByRef dttVuoti As DataTable) As Boolean
        Try
            dttVuoti = Leggi("SELECT mvv_tipo, mvv_codart, mvv_quant, mvv_prezzo FROM movhhvuo WHERE codditt = @p0 AND mvv_tipork = @p1" &
                             " AND mvv_anno = @p2 AND mvv_serie = @p3 AND mvv_numdoc = @p4", strDitta, sTipo, nAnno, sSerie, nNumero)
            Return True
        Catch ex As Exception
            Throw New NTSException(GestErr(ex, Me, ""))
        End Try
    End Function

    ''' <summary>True when a document other than the one given carries DA number strDA; dtCheck holds its key.</summary>
    Public Overridable Function EsisteDocDA(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal strSerie As String,
                                            ByVal lNumdoc As Integer, ByVal strDA As String, ByRef dtCheck As DataTable) As Boolean
        Return EsisteDoc("tm_hhda", strDitta, strTipork, nAnno, strSerie, lNumdoc, strDA, dtCheck)
    End Function

    ''' <summary>True when a document other than the one given carries DAA number strDAA; dtCheck holds its key.</summary>
    Public Overridable Function EsisteDocDAA(ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer, ByVal strSerie As String,
                                             ByVal lNumdoc As Integer, ByVal strDAA As String, ByRef dtCheck As DataTable) As Boolean
        Return EsisteDoc("tm_hhdaa", strDitta, strTipork, nAnno, strSerie, lNumdoc, strDAA, dtCheck)
    End Function

    Private Function EsisteDoc(ByVal strCampo As String, ByVal strDitta As String, ByVal strTipork As String, ByVal nAnno As Integer,
                               ByVal strSerie As String, ByVal lNumdoc As Integer, ByVal strValore As String, ByRef dtCheck As DataTable) As Boolean
        Try
            dtCheck = Leggi("SELECT tm_tipork, tm_anno, tm_serie, tm_numdoc FROM testmag WHERE codditt = @p0 AND " & strCampo & " = @p1" &
                            " AND NOT (tm_tipork = @p2 AND tm_anno = @p3 AND tm_serie = @p4 AND tm_numdoc = @p5)",
                            strDitta, strValore, strTipork, nAnno, strSerie, lNumdoc)
            Return dtCheck.Rows.Count > 0
        Catch ex As Exception
            Throw New NTSException(GestErr(ex, Me, ""))
        End Try
    End Function

    ''' <summary>Writes the ARC reference into the DAA of the document; False when the document has no DAA.</summary>
    Public Overridable Function SalvaRifARC(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer, ByVal strSerie As String,
                                            ByVal lNumdoc As Integer, ByVal strNumeroARC As String) As Boolean
        Try
            Using cn As DbConnection = ApriDB(CLE__APP.DBTIPO.DBAZI)
                Return Scrivi(cn, Nothing, "UPDATE testhhdaa SET tm_hhnumeroarc = @p0 WHERE codditt = @p1 AND tm_hhtipork = @p2 AND tm_hhanno = @p3" &
                              " AND tm_hhserie = @p4 AND tm_hhnumdoc = @p5", strNumeroARC, strDitta, strTipoDoc, nAnno, strSerie, lNumdoc) > 0
            End Using
        Catch ex As Exception
            Throw New NTSException(GestErr(ex, Me, ""))
        End Try
    End Function

    ''' <summary>ds gets table MOVHHPROMO: the points promotion rows of the customer.</summary>
    Public Overridable Function PromoApri(ByVal strDitta As String, ByVal lConto As Integer, ByRef ds As DataSet) As Boolean
        Try
            ds = New DataSet
            Dim dtt As DataTable = Leggi("SELECT * FROM movhhpromo WHERE codditt = @p0 AND mpr_conto = @p1 ORDER BY mpr_riga", strDitta, lConto)
            dtt.TableName = "MOVHHPROMO"
            ds.Tables.Add(dtt)
            Return True
        Catch ex As Exception
            Throw New NTSException(GestErr(ex, Me, ""))
        End Try
    End Function

    ''' <summary>Writes the customer's promotion rows as table MOVHHPROMO of ds holds them (the rows
    ''' it no longer holds are removed).</summary>
    Public Overridable Function PromoSalva(ByVal strDitta As String, ByVal lConto As Integer, ByVal ds As DataSet) As Boolean
        Dim cn As DbConnection = Nothing
        Dim tr As DbTransaction = Nothing
        Try
            cn = ApriDB(CLE__APP.DBTIPO.DBAZI)
            If cn.State <> ConnectionState.Open Then cn.Open()
            tr = cn.BeginTransaction()
            Scrivi(cn, tr, "DELETE FROM movhhpromo WHERE codditt = @p0 AND mpr_conto = @p1", strDitta, lConto)
            Dim dtt As DataTable = ds.Tables("MOVHHPROMO")
            Dim lCol As New List(Of String), lPar As New List(Of String)
            For Each c As DataColumn In dtt.Columns
                lPar.Add("@p" & lCol.Count)
                lCol.Add(c.ColumnName)
            Next
            Dim strSQL As String = "INSERT INTO movhhpromo (" & String.Join(", ", lCol.ToArray()) & ") VALUES (" & String.Join(", ", lPar.ToArray()) & ")"
            Dim nRiga As Integer = 0
            For Each dtr As DataRow In dtt.Rows
                If dtr.RowState = DataRowState.Deleted Then Continue For
                nRiga += 1
                Dim valori As New List(Of Object)
                For Each c As DataColumn In dtt.Columns
                    Select Case c.ColumnName.ToLowerInvariant()
                        Case "codditt" : valori.Add(strDitta)
                        Case "mpr_conto" : valori.Add(lConto)
                        Case "mpr_riga" : valori.Add(nRiga)
                        Case Else : valori.Add(dtr(c))
                    End Select
                Next
                Scrivi(cn, tr, strSQL, valori.ToArray())
            Next
            tr.Commit()
            Return True
        Catch ex As Exception
            If tr IsNot Nothing Then tr.Rollback()
            Throw New NTSException(GestErr(ex, Me, ""))
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function
End Class
