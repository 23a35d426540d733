' Stand-in for the host's standard class CLEMGARTI: the entity of the article master (table
' ARTICO, one article strCodart at a time). The project's CLFMGARTI customises it (the host creates
' CLFMGARTI in its place, BEMGARTI/CLEMGARTI) and CLE15DUAR inherits it. Opening, checking, saving
' and duplicating an article run the overridable members (Apri, TestPreSalva, Salva,
' DuplicaArticolo) and the column hooks BeforeColUpdate_<column> / AfterColUpdate_<column>.
Imports System.Reflection

Public Class CLEMGARTI
    Inherits CLE__BASE

    Public strCodart As String = ""
    Public bNew As Boolean = False
    ' Duplication driven by CLE15DUAR: the new code and the row whose values the copy takes.
    Public bDuplicazioneInCorso As Boolean = False
    Public strCodartDuar As String = ""
    Public dtrTmpDuar As DataRow

    ''' <summary>The article's data object (CLDMGARTI or its customisation).</summary>
    Public ReadOnly Property oCldArti() As CLDMGARTI
        Get
            Return TryCast(ocldBase, CLDMGARTI)
        End Get
    End Property

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object,
                                   ByVal strTabella As String, ByVal bRemoting As Boolean,
                                   ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        If strNomeDal = "BD__BASE" Then strNomeDal = "BDMGARTI"
        Return MyBase.Init(App, oScriptEngine, oCleLbmenu, If(strTabella = "", "ARTICO", strTabella), bRemoting, strRemoteServer, strRemotePort)
    End Function

    ''' <summary>Reads article strCodart into ds (table ARTICO and what the data object adds); an
    ''' article not found is a new one with that code.</summary>
    Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        strDittaCorrente = strDitta
        ds = Nothing
        If Not oCldArti.GetDataApri(strDitta, "", strCodart, ds, "") Then Return False
        bNew = ds.Tables("ARTICO").Rows.Count = 0
        If bNew Then
            ds = Nothing
            If Not oCldArti.GetDataNuovo(strDitta, ds) Then Return False
            ocldBase.SetTableDefaultValueFromDB("ARTICO", ds)
            Dim dtr As DataRow = ds.Tables("ARTICO").NewRow
            dtr!codditt = strDitta
            dtr!ar_codart = strCodart
            ds.Tables("ARTICO").Rows.Add(dtr)
        End If
        If dsShared IsNot Nothing AndAlso dsShared.Tables.Contains("ARTICO") Then
            RemoveHandler dsShared.Tables("ARTICO").ColumnChanging, AddressOf BeforeColUpdate
            RemoveHandler dsShared.Tables("ARTICO").ColumnChanged, AddressOf AfterColUpdate
        End If
        dsShared = ds
        AddHandler dsShared.Tables("ARTICO").ColumnChanging, AddressOf BeforeColUpdate
        AddHandler dsShared.Tables("ARTICO").ColumnChanged, AddressOf AfterColUpdate
        bHasChanges = bNew
        Return True
    End Function

    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        strPrevCelValue = CLN__STD.NTSCStr(e.Row(e.Column))
        Chiama("BeforeColUpdate_", sender, e)
    End Sub

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        ' a bound control writing back the value the row already holds is no change
        If Not e.Row.HasVersion(DataRowVersion.Original) OrElse Not Equals(e.Row(e.Column, DataRowVersion.Original), e.Row(e.Column)) Then bHasChanges = True
        Chiama("AfterColUpdate_", sender, e)
    End Sub

    Private Sub Chiama(ByVal strPre As String, ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim mi As MethodInfo = Me.GetType.GetMethod(strPre & e.Column.ColumnName,
                                                    BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If mi IsNot Nothing AndAlso mi.GetParameters.Length = 2 Then mi.Invoke(Me, New Object() {sender, e})
    End Sub

    ''' <summary>The article needs a code and a description.</summary>
    Public Overrides Function TestPreSalva() As Boolean
        Dim dtr As DataRow = dsShared.Tables("ARTICO").Rows(0)
        If CLN__STD.NTSCStr(dtr!ar_codart).Trim = "" OrElse CLN__STD.NTSCStr(dtr!ar_descr).Trim = "" Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 0, "Codice e descrizione dell'articolo sono obbligatori")))
            Return False
        End If
        Return True
    End Function

    ''' <summary>Writes (bDelete: deletes) the article.</summary>
    Public Overrides Function Salva(ByVal bDelete As Boolean) As Boolean
        If bDelete Then
            For Each dtr As DataRow In dsShared.Tables("ARTICO").Rows
                If dtr.RowState <> DataRowState.Deleted Then dtr.Delete()
            Next
        ElseIf Not TestPreSalva() Then
            Return False
        End If
        Dim dtt As DataTable = dsShared.Tables("ARTICO")
        If Not ocldBase.ScriviTabellaSemplice(strDittaCorrente, "ARTICO", dtt) Then Return False
        bNew = False
        bHasChanges = False
        Return True
    End Function

    Public Overloads Function Salva() As Boolean
        Return Salva(False)
    End Function

    Public Overrides Function Ripristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean
        dsShared.Tables("ARTICO").RejectChanges()
        bHasChanges = False
        Return True
    End Function

    ''' <summary>Copies the open article to strCodartNew (during a CLE15DUAR duplication the values
    ''' of dtrTmpDuar are taken over).</summary>
    Public Overridable Function DuplicaArticolo(ByVal strCodartNew As String, ByVal bListini As Boolean, ByVal bSconti As Boolean,
                                                ByVal bProvv As Boolean, ByVal bArtval As Boolean, ByVal bKit As Boolean,
                                                ByVal bConai As Boolean, ByVal bArtfasi As Boolean, ByVal bDuplEster As Boolean,
                                                ByVal bDuplValoriAttributi As Boolean, ByVal bArtMaga As Boolean) As Boolean
        Dim dtt As DataTable = dsShared.Tables("ARTICO")
        Dim dtrNew As DataRow = dtt.NewRow
        dtrNew.ItemArray = dtt.Rows(0).ItemArray
        dtrNew!ar_codart = strCodartNew
        If bDuplicazioneInCorso AndAlso dtrTmpDuar IsNot Nothing Then
            For Each c As DataColumn In dtrTmpDuar.Table.Columns
                If dtt.Columns.Contains(c.ColumnName) AndAlso dtrTmpDuar(c) IsNot DBNull.Value Then dtrNew(c.ColumnName) = dtrTmpDuar(c)
            Next
        End If
        Dim dttCopia As DataTable = dtt.Clone
        dttCopia.Rows.Add(dtrNew.ItemArray)
        Return ocldBase.ScriviTabellaSemplice(strDittaCorrente, "ARTICO", dttCopia)
    End Function

    Public Function DuplicaArticolo(ByVal strCodartNew As String, ByVal bListini As Boolean, ByVal bSconti As Boolean,
                                    ByVal bProvv As Boolean, ByVal bArtval As Boolean, ByVal bKit As Boolean,
                                    ByVal bConai As Boolean, ByVal bArtfasi As Boolean, ByVal bDuplEster As Boolean,
                                    ByVal bDuplValoriAttributi As Boolean) As Boolean
        Return DuplicaArticolo(strCodartNew, bListini, bSconti, bProvv, bArtval, bKit, bConai, bArtfasi, bDuplEster, bDuplValoriAttributi, False)
    End Function

    Public Function DuplicaArticolo(ByVal strCodartNew As String, ByVal bListini As Boolean, ByVal bSconti As Boolean,
                                    ByVal bProvv As Boolean, ByVal bArtval As Boolean, ByVal bKit As Boolean,
                                    ByVal bConai As Boolean, ByVal bArtfasi As Boolean, ByVal bDuplEster As Boolean,
                                    ByVal bDuplValoriAttributi As Boolean, ByVal bArtMaga As Boolean, ByVal bFiller1 As Boolean,
                                    ByVal bFiller2 As Boolean, ByVal bFiller3 As Boolean, ByVal bFiller4 As Boolean,
                                    ByVal bFiller5 As Boolean) As Boolean
        Return DuplicaArticolo(strCodartNew, bListini, bSconti, bProvv, bArtval, bKit, bConai, bArtfasi, bDuplEster, bDuplValoriAttributi, bArtMaga)
    End Function
End Class
