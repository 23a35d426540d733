''' <summary>
''' Entity of the grape prices by sugar degree (BE15ABPG, table HHPRZGRADO), used by FRM15ABPG:
''' it loads the company's price rows (Apri of CLE__BASE on the generic data layer BD__BASE), gives
''' new rows their defaults, and takes the article's description from ARTICO when an article is
''' entered. Saving, restoring and the change flag are those of CLE__BASE. Written for FRM15ABPG,
''' which creates it by name; no folder holds it.
''' </summary>
Public Class CLE15ABPG
    Inherits CLE__BASE

    Public Overrides Sub SetDefaultValue(ByRef ds As System.Data.DataSet)
        Try
            ds.Tables("HHPRZGRADO").Columns("gp_codart").DefaultValue = ""
            ds.Tables("HHPRZGRADO").Columns("gp_descr").DefaultValue = ""
            ds.Tables("HHPRZGRADO").Columns("gp_acconto").DefaultValue = ""
            ds.Tables("HHPRZGRADO").Columns("gp_qualita").DefaultValue = ""
            ds.Tables("HHPRZGRADO").Columns("codditt").DefaultValue = Me.strDittaCorrente
        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strGetError As String = ""
        Try
            If CLN__STD.ValoriUguali(e.ProposedValue.ToString, e.Row.Item(e.Column.ColumnName).ToString) Then Exit Sub

            If Not CLN__STD.CheckCellaShort(e, strGetError) Then
                Throw New SytaVan.NTSException(strGetError)
            End If

            Dim methodInfo As Reflection.MethodInfo = Me.GetType().GetMethod("BeforeColUpdate_" & e.Column.ColumnName.ToLower)
            If Not methodInfo Is Nothing Then methodInfo.Invoke(Me, New Object() {sender, e})

        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    '+ The article must exist in ARTICO; its description goes into gp_descr (read-only in the grid).
    Public Overridable Sub BeforeColUpdate_gp_codart(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strDescr As String = ""
        Dim dtaResult As System.Data.DataTable = Nothing
        Try
            Dim strCodart As String = e.ProposedValue.ToString
            If Not Me.ocldBase.ValCodiceDb(strCodart, Me.strDittaCorrente, "ARTICO", "S", strDescr, dtaResult, "", "", "") Then
                e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", Me.oApp.Tr(Me, 128659597701562549, "Codice articolo |" & strCodart & "| non corretto")))
                Exit Sub
            End If
            e.Row.Item("gp_descr") = strDescr
        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Try
            ' Avverto le classi Visual
            Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
        Catch Err As Exception
            If CLN__STD.GestErrorCallThrow() Then
                Throw New SytaVan.NTSException(CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False))
            Else
                Me.ThrowRemoteEvent(New SytaVan.NTSEventArgs("", CLN__STD.GestError(Err, Me, "", Me.oApp.InfoError, "", False)))
            End If
        End Try
    End Sub
End Class
