' Stand-in for the host's standard class CLEORGNNP: the generation of delivery notes from the
' customer orders of a load sheet (TTOLTOMO lists them under the instance lIITTOltomo). It drives
' the document entity oCleBoll (CLEVEBOLL, or its customisation) and runs, for each note, the
' hooks SettaTestata, ScriviRigaDocDaImpCli_Pers (each line) and SettaPiede. The project's
' CLFORGNNP customises it; the host creates CLFORGNNP in its place (BEORGNNP/CLEORGNNP).
Public Class CLEORGNNP
    Inherits CLE__BASE

    Public oCleBoll As CLEVEBOLL
    Public lIITTOltomo As Integer = 0

    ''' <summary>The generation's data object (CLDORGNNP or its customisation).</summary>
    Public ReadOnly Property oCldGnnp() As CLDORGNNP
        Get
            Return TryCast(ocldBase, CLDORGNNP)
        End Get
    End Property

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object,
                                   ByVal strTabella As String, ByVal bRemoting As Boolean,
                                   ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        If strNomeDal = "BD__BASE" Then strNomeDal = "BDORGNNP"
        If Not MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort) Then Return False
        strDittaCorrente = App.Ditta
        oCleBoll = CType(HostLoader.CreaOggetto("BEVEBOLL"), CLEVEBOLL)
        AddHandler oCleBoll.RemoteEvent, AddressOf GestisciEventiEntityBE
        If Not oCleBoll.Init(App, oScriptEngine, oCleLbmenu, "", False, "", "") OrElse Not oCleBoll.InitExt() Then Return False
        oCleBoll.ApriDoc(App.Ditta, True, "B", 0, " ", 0, New DataSet)
        lIITTOltomo = CInt(Date.Now.Ticks Mod 1000000000)
        Return True
    End Function

    ''' <summary>Events of the document entity: passed on to the form.</summary>
    Public Overridable Sub GestisciEventiEntityBE(ByVal sender As Object, ByRef e As NTSEventArgs)
        ThrowRemoteEvent(e)
    End Sub

    ''' <summary>Generates one delivery note of type strTipoDoc for each order listed in TTOLTOMO
    ''' under lIITTOltomo; the number
    ''' of notes written.</summary>
    Public Overridable Function GeneraDocumenti(ByVal strTipoDoc As String, ByVal nAnno As Integer, ByVal strSerie As String) As Integer
        Dim nDoc As Integer = 0
        Dim dttOrd As DataTable = HostDati.Leggi("SELECT * FROM ttoltomo WHERE codditt = @p0 AND instid = @p1 ORDER BY tt_riga",
                                                 strDittaCorrente, lIITTOltomo)
        For Each dtrOrd As DataRow In dttOrd.Rows
            Dim dttRighe As DataTable = HostDati.Leggi("SELECT * FROM movord WHERE codditt = @p0 AND mo_tipork = @p1 AND mo_anno = @p2" &
                                                       " AND mo_serie = @p3 AND mo_numord = @p4 ORDER BY mo_riga", strDittaCorrente,
                                                       dtrOrd!tt_tipork, dtrOrd!tt_anno, dtrOrd!tt_serie, dtrOrd!tt_numord)
            If dttRighe.Rows.Count = 0 Then Continue For
            For Each c As DataColumn In dttRighe.Columns.Cast(Of DataColumn).ToList
                If c.ColumnName.StartsWith("mn_", StringComparison.OrdinalIgnoreCase) Then dttRighe.Columns.Remove(c)
            Next
            HostDati.Rinomina(dttRighe, "mo_", "mn_")
            Dim strErr As String = ""
            Dim lNum As Integer = oCleBoll.oCldBoll.AggNuma(strDittaCorrente, strTipoDoc, strSerie, nAnno, 0, True, True, strErr)
            If Not oCleBoll.NuovoDocumento(strDittaCorrente, strTipoDoc, nAnno, strSerie, lNum) Then Continue For
            If Not SettaTestata(dttRighe.Rows(0)) Then Continue For
            Dim bOk As Boolean = True
            For Each dtrOld As DataRow In dttRighe.Rows
                Dim dtrNew As DataRow = oCleBoll.dttEC.NewRow
                oCleBoll.dttEC.Rows.Add(dtrNew)
                If Not ScriviRigaDocDaImpCli(dtrNew, dtrOld) OrElse Not oCleBoll.RecordSalva(oCleBoll.dttEC.Rows.Count - 1) Then
                    bOk = False
                    Exit For
                End If
            Next
            If bOk AndAlso SettaPiede(dttRighe.Rows(0)) AndAlso oCleBoll.SalvaDocumento("N") Then nDoc += 1
        Next
        Return nDoc
    End Function

    ''' <summary>Header of the new note from the order of dtrImpCli (customer).</summary>
    Public Overridable Function SettaTestata(ByVal dtrImpCli As DataRow) As Boolean
        Dim dtt As DataTable = HostDati.Leggi("SELECT td_conto FROM testord WHERE codditt = @p0 AND td_tipork = @p1 AND td_anno = @p2" &
                                              " AND td_serie = @p3 AND td_numord = @p4", strDittaCorrente, dtrImpCli!mn_tipork,
                                              dtrImpCli!mn_anno, dtrImpCli!mn_serie, dtrImpCli!mn_numord)
        If dtt.Rows.Count = 0 Then Return False
        oCleBoll.dttET.Rows(0)!et_conto = dtt.Rows(0)!td_conto
        Return True
    End Function

    ''' <summary>Line of the note from order line dtrOld (article, quantity, price).</summary>
    Public Function ScriviRigaDocDaImpCli(ByRef dtrNew As DataRow, ByRef dtrOld As DataRow) As Boolean
        dtrNew!codditt = strDittaCorrente
        dtrNew!ec_codart = dtrOld!mn_codart
        dtrNew!ec_quant = dtrOld!mn_quant
        If dtrNew.Table.Columns.Contains("ec_prezzo") AndAlso dtrOld.Table.Columns.Contains("mn_prezzo") Then dtrNew!ec_prezzo = dtrOld!mn_prezzo
        Return ScriviRigaDocDaImpCli_Pers(dtrNew, dtrOld)
    End Function

    Public Overridable Function ScriviRigaDocDaImpCli_Pers(ByRef dtrNew As DataRow, ByRef dtrOld As DataRow) As Boolean
        Return True
    End Function

    ''' <summary>Footer of the note (after the lines).</summary>
    Public Overridable Function SettaPiede(ByVal dtrImpCli As DataRow) As Boolean
        Return True
    End Function
End Class
