Imports SytaVan.CLN__STD

''' <summary>
''' Entity of the MAF registers (TABHHRM: register code, description, warehouse, progressive
''' number and date of the last final print), used by FRM15HHRM through the host's table members
''' (Apri, Nuovo, Ripristina, Salva). It fills the warehouse description xx_codmaga, checks the
''' warehouse against TABMAGA and refuses a register code 0. Written for FRM15HHRM, which creates
''' it as BE15HHRM.
''' </summary>
Public Class CLE15HHRM
    Inherits CLE__BASE

    Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        If Not MyBase.Apri(strDitta, ds) Then Return False
        Dim strDescr As String = ""
        For Each dr As DataRow In ds.Tables(strNomeTabella).Rows
            ocldBase.ValCodiceDb(NTSCStr(dr("tb_codmaga")), strDittaCorrente, "TABMAGA", "N", strDescr)
            dr("xx_codmaga") = strDescr
        Next
        ds.Tables(strNomeTabella).AcceptChanges()
        bHasChanges = False
        Return True
    End Function

    Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
        Try
            If Not ds.Tables(strNomeTabella).Columns.Contains("xx_codmaga") Then ds.Tables(strNomeTabella).Columns.Add("xx_codmaga", GetType(String))
            ds.Tables(strNomeTabella).Columns("xx_codmaga").DefaultValue = ""
            ds.Tables(strNomeTabella).Columns("codditt").DefaultValue = strDittaCorrente
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim strDescr As String = ""
        Try
            If e.Column.ColumnName.ToLower <> "tb_codmaga" Then Return
            If NTSCInt(e.ProposedValue) <> 0 AndAlso Not ocldBase.ValCodiceDb(NTSCStr(e.ProposedValue), strDittaCorrente, "TABMAGA", "N", strDescr) Then
                ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 0, "Codice magazzino |'" & NTSCStr(e.ProposedValue) & "'| inesistente")))
                e.ProposedValue = e.Row(e.Column)
                Return
            End If
            e.Row("xx_codmaga") = strDescr
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overrides Function TestPreSalva() As Boolean
        Try
            For Each dr As DataRow In dsShared.Tables(strNomeTabella).Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
                If NTSCInt(dr("tb_codhhrm")) = 0 Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 0, "Inserire un codice registro MAF diverso da zero")))
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function
End Class
