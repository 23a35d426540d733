' Stand-in for the host's standard class CLEMGANLO: the entity of the lot master (table ANALOTTI,
' the lots of one article strCodart), driven by the project's form FRMMGANLO (BEMGANLO/CLEMGANLO).
' Its table, changes, restore and saving are those of CLE__BASE on ANALOTTI.
Public Class CLEMGANLO
    Inherits CLE__BASE

    Public strCodart As String = ""
    Public lLotto As Integer = 0
    Public strDescodart As String = ""
    Public strGenNumLotto As String = "N"
    Public bLottoNew As Boolean = False
    Public bLottoUnivoco As Boolean = False

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object,
                                   ByVal strTabella As String, ByVal bRemoting As Boolean,
                                   ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        If Not MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort) Then Return False
        strDittaCorrente = App.Ditta
        Return True
    End Function

    ''' <summary>Reads the lots of article strCod into ds (table ANALOTTI).</summary>
    Public Overloads Function Apri(ByVal strCod As String, ByVal lLot As Integer, ByRef ds As DataSet) As Boolean
        strCodart = strCod
        lLotto = lLot
        ds = New DataSet
        Dim dtt As DataTable = HostDati.Leggi("SELECT * FROM analotti WHERE codditt = @p0 AND alo_codart = @p1 ORDER BY alo_lotto",
                                              strDittaCorrente, strCod)
        dtt.TableName = strNomeTabella
        ds.Tables.Add(dtt)
        ocldBase.SetTableDefaultValueFromDB(strNomeTabella, ds)
        Dim dttArt As DataTable = HostDati.Leggi("SELECT ar_descr FROM artico WHERE codditt = @p0 AND ar_codart = @p1", strDittaCorrente, strCod)
        strDescodart = If(dttArt.Rows.Count > 0, CLN__STD.NTSCStr(dttArt.Rows(0)!ar_descr), "")
        If dsShared IsNot Nothing AndAlso dsShared.Tables.Contains(strNomeTabella) Then
            RemoveHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf Cambiata
            RemoveHandler dsShared.Tables(strNomeTabella).RowDeleted, AddressOf Cambiata
        End If
        dsShared = ds
        AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf Cambiata
        AddHandler dsShared.Tables(strNomeTabella).RowDeleted, AddressOf Cambiata
        bHasChanges = False
        Return True
    End Function

    Private Sub Cambiata(ByVal sender As Object, ByVal e As EventArgs)
        bHasChanges = True
    End Sub

    ''' <summary>Reads the lots of strCod to add lot lLot to them (the row itself is added by the grid).</summary>
    Public Overloads Function Nuovo(ByVal strCod As String, ByVal lLot As Integer, ByRef ds As DataSet) As Boolean
        Return Apri(strCod, lLot, ds)
    End Function

    ''' <summary>Fills the row just added: article, lot (the next one when none was given), dates.</summary>
    Public Sub ImpostaNuovaRiga()
        Dim dtt As DataTable = dsShared.Tables(strNomeTabella)
        ' the row the grid is adding (pending in the table's view), else the last row
        Dim dtr As DataRow = Nothing
        For Each drv As DataRowView In dtt.DefaultView
            If drv.IsNew Then dtr = drv.Row
        Next
        If dtr Is Nothing AndAlso dtt.Rows.Count = 0 Then Return
        If dtr Is Nothing Then dtr = dtt.Rows(dtt.Rows.Count - 1)
        Dim lLot As Integer = lLotto
        If lLot = 0 Then
            For Each r As DataRow In dtt.Rows
                If r.RowState <> DataRowState.Deleted Then lLot = Math.Max(lLot, CLN__STD.NTSCInt(r!alo_lotto))
            Next
            lLot += 1
        End If
        dtr!codditt = strDittaCorrente
        dtr!alo_codart = strCodart
        dtr!alo_lotto = lLot
        dtr!alo_lottox = lLot.ToString
        dtr!alo_dtprep = Date.Today
        dtr!alo_ultagg = Date.Now
    End Sub

    ''' <summary>Deletes the lots of the company that no warehouse line (MOVMAG) uses.</summary>
    Public Sub DeleteAnalotti()
        HostDati.Esegui("DELETE FROM analotti WHERE codditt = @p0 AND NOT EXISTS (SELECT 1 FROM movmag WHERE movmag.codditt = analotti.codditt" &
                        " AND movmag.mm_codart = analotti.alo_codart AND movmag.mm_lotto = analotti.alo_lotto)", strDittaCorrente)
    End Sub

    ''' <summary>The quality parameter nCodpqua can take values (any code given).</summary>
    Public Function VerificaCampqua(ByVal nCodpqua As Integer) As Boolean
        If nCodpqua > 0 Then Return True
        ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 0, "Codice parametro qualità non valido")))
        Return False
    End Function

    ''' <summary>Drops the quality values of the lot (none are kept in this stand-in).</summary>
    Public Function CancellaVallotti(ByVal strCod As String, ByVal lLot As Integer) As Boolean
        Return True
    End Function
End Class
