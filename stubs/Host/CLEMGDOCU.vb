' Stand-in for the host's standard class CLEMGDOCU: the entity of a document (header TESTA, lines
' CORPO, extra header TESTAC, line commitments CORPOIMP), the base of CLEVEBOLL and CLEORGSOR.
' The header and lines are read from and written to the document tables (TESTMAG/MOVMAG/TESTMAGC
' here, TESTORD/MOVORD for orders), the et_/ec_ columns standing for the tables' own prefixes.
' Creating, checking, saving and changing a document runs the overridable hooks the customisations
' override (NuovoDocumento, OkTestata, CorpoAfterInsert, CalcolaTotali, SalvaDocumento,
' BeforeColUpdate_<TABLE>_<column>, AfterColUpdate_<TABLE>_<column> ...).
Imports System.Reflection

Public Class CLEMGDOCU
    Inherits CLE__BASE

    Public dttET As DataTable
    Public dttEC As DataTable
    Public dttETC As DataTable
    Public dttECIMP As DataTable
    Public dtrHT As DataRow
    Public dsImpe As New DataSet
    Public dttEt_conto As New DataTable
    Public bNew As Boolean = False

    Public bModuloCRM As Boolean = False
    Public bIsCRMUser As Boolean = False
    Public bInNuovoDocSilent As Boolean = False
    Public bInCreaDocDaGnor As Boolean = False
    Public strTestSottoCosto As String = "S"
    Public strTestEsist As String = "S"
    Public bTestEsistPerComm As Boolean = True
    Public strTestScomin As String = "S"
    Public bDisabilitaCheckDateAnteriori As Boolean = False
    Public bNoDatValDistinta As Boolean = False
    Public bDocEmesso As Boolean = False
    Public bInImportRigheOrd As Boolean = False
    Public bInImportRigheDiba As Boolean = False
    Public strProgChiamante As String = ""
    Public gstrTipoArtConf As String = "0"
    Public gbUsaFiltroCommessa As Boolean = False
    Public gbRiportaFasiFantasmi As Boolean = False
    Public gbUsaFiltroPadre As Boolean = False
    Public dtoGestStab As New GestStab

    ''' <summary>The plant the document works for (0: none).</summary>
    Public Class GestStab
        Public nCodStab As Integer = 0
    End Class

    ' Tables and column prefixes of the document kind (set by the derived entity).
    Protected strTabTesta As String = "TESTMAG"
    Protected strTabCorpo As String = "MOVMAG"
    Protected strTabTestaC As String = "TESTMAGC"
    Protected strPreTesta As String = "tm_"
    Protected strPreCorpo As String = "mm_"
    Protected strColNum As String = "numdoc"
    Protected strColData As String = "datdoc"
    Protected strDalDoc As String = "BDMGDOCU"

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object,
                                   ByVal strTabella As String, ByVal bRemoting As Boolean,
                                   ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        If strNomeDal = "BD__BASE" Then strNomeDal = strDalDoc
        If Not MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort) Then Return False
        strDittaCorrente = App.Ditta
        Return True
    End Function

    ''' <summary>Start naming only the table (the rest left at its default).</summary>
    Public Overloads Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object,
                                   Optional ByVal strTabella As String = "") As Boolean
        Return Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
    End Function

    ''' <summary>Second step of the start: reads the registry options of the document.</summary>
    Public Overridable Function InitExt() As Boolean
        LeggiRegistro()
        Return True
    End Function

    Public Overridable Sub LeggiRegistro()
    End Sub

    Public Overridable Sub ResetVar()
        bInNuovoDocSilent = False
        bInCreaDocDaGnor = False
        bDocEmesso = False
        bInImportRigheOrd = False
        bInImportRigheDiba = False
    End Sub

    '-------------------------------------------------------------------------------------------
    ' open, new, save, delete
    '-------------------------------------------------------------------------------------------
    ''' <summary>Loads the document (bNew: an empty one of the same shape) into ds and dsShared.</summary>
    Public Overridable Function ApriDoc(ByVal strDitta As String, ByVal bNuovo As Boolean, ByVal strTipoDoc As String,
                                        ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer,
                                        ByRef ds As DataSet) As Boolean
        strDittaCorrente = strDitta
        bNew = bNuovo
        ds = New DataSet
        Dim lCerca As Integer = If(bNuovo, -1, lNumdoc)
        ds.Tables.Add(LeggiTabella(strTabTesta, strPreTesta, "et_", "TESTA", strDitta, strTipoDoc, nAnno, strSerie, lCerca))
        ds.Tables.Add(LeggiTabella(strTabCorpo, strPreCorpo, "ec_", "CORPO", strDitta, strTipoDoc, nAnno, strSerie, lCerca))
        If strTabTestaC <> "" Then ds.Tables.Add(LeggiTabella(strTabTestaC, "tm_", "tm_", "TESTAC", strDitta, strTipoDoc, nAnno, strSerie, lCerca))
        Dim dttImp As DataTable = ds.Tables("CORPO").Clone
        dttImp.TableName = "CORPOIMP"
        ds.Tables.Add(dttImp)
        Collega(ds)
        Return bNuovo OrElse dttET.Rows.Count > 0
    End Function

    ''' <summary>Starts a new document with the given key (overridden by the customisations).</summary>
    Public Overridable Function NuovoDocumento(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer,
                                              ByVal strSerie As String, ByVal lNumdoc As Integer) As Boolean
        strDittaCorrente = strDitta
        bNew = True
        If dsShared Is Nothing Then ApriDoc(strDitta, True, strTipoDoc, nAnno, strSerie, 0, New DataSet)
        For Each dtt As DataTable In dsShared.Tables
            dtt.Clear()
        Next
        bNoEventi = True
        Dim dtr As DataRow = dttET.NewRow
        ValoriVuoti(dtr)
        dtr!codditt = strDitta
        dtr!et_tipork = strTipoDoc
        dtr!et_anno = nAnno
        dtr!et_serie = strSerie
        dtr("et_" & strColNum) = lNumdoc
        If dttET.Columns.Contains("et_" & strColData) Then dtr("et_" & strColData) = Date.Today
        dttET.Rows.Add(dtr)
        If dttETC IsNot Nothing Then
            Dim dtrC As DataRow = dttETC.NewRow
            ValoriVuoti(dtrC)
            dtrC!codditt = strDitta
            dtrC!tm_tipork = strTipoDoc
            dtrC!tm_anno = nAnno
            dtrC!tm_serie = strSerie
            dtrC!tm_numdoc = lNumdoc
            dttETC.Rows.Add(dtrC)
        End If
        bNoEventi = False
        dsShared.AcceptChanges()
        bHasChanges = False
        Return True
    End Function

    Public Function NuovoDocumento(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer,
                                   ByVal strSerie As String, ByVal lNumdoc As Integer, ByVal strFiller As String) As Boolean
        Return NuovoDocumento(strDitta, strTipoDoc, nAnno, strSerie, lNumdoc)
    End Function

    ''' <summary>Checks the header before saving.</summary>
    Public Overridable Function OkTestata() As Boolean
        If dttET Is Nothing OrElse dttET.Rows.Count = 0 Then Return False
        If CLN__STD.NTSCInt(dttET.Rows(0)("et_" & strColNum)) = 0 Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 0, "Numero documento non indicato")))
            Return False
        End If
        Return True
    End Function

    ''' <summary>Checks, totals and writes the document (strState "N" new, "D" delete).</summary>
    Public Overridable Function SalvaDocumento(ByVal strState As String) As Boolean
        If strState = "D" Then Return CancellaDoc()
        If Not OkTestata() Then Return False
        If Not CalcolaTotali() Then Return False
        Return ScriviDoc()
    End Function

    Protected Function ScriviDoc() As Boolean
        Dim dtrT As DataRow = dttET.Rows(0)
        Dim strTipo As String = CLN__STD.NTSCStr(dtrT!et_tipork)
        Dim nAnno As Integer = CLN__STD.NTSCInt(dtrT!et_anno)
        Dim strSerie As String = CLN__STD.NTSCStr(dtrT!et_serie)
        Dim lNum As Integer = CLN__STD.NTSCInt(dtrT("et_" & strColNum))
        If bNew AndAlso HostDati.LeggiDoc(strTabTesta, strPreTesta, strColNum, strDittaCorrente, strTipo, nAnno, strSerie, lNum).Rows.Count > 0 Then
            ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 0, "Documento |" & lNum & "| già esistente")))
            Return False
        End If
        CancellaRighe(strDittaCorrente, strTipo, nAnno, strSerie, lNum)
        HostDati.Inserisci(strTabTesta, dtrT, "et_", strPreTesta)
        For Each dtr As DataRow In dttEC.Rows
            If dtr.RowState = DataRowState.Deleted Then Continue For
            dtr!codditt = strDittaCorrente
            dtr!ec_tipork = strTipo
            dtr!ec_anno = nAnno
            dtr!ec_serie = strSerie
            dtr("ec_" & strColNum) = lNum
            HostDati.Inserisci(strTabCorpo, dtr, "ec_", strPreCorpo)
        Next
        If dttETC IsNot Nothing AndAlso dttETC.Rows.Count > 0 Then
            Dim dtrC As DataRow = dttETC.Rows(0)
            dtrC!codditt = strDittaCorrente
            dtrC!tm_tipork = strTipo
            dtrC!tm_anno = nAnno
            dtrC!tm_serie = strSerie
            dtrC!tm_numdoc = lNum
            HostDati.Inserisci(strTabTestaC, dtrC, "tm_", "tm_")
        End If
        ' a new document's number is the last one used of its numbering (TABNUMA), when past it
        If bNew AndAlso lNum > ocldBase.LegNuma(strDittaCorrente, strTipo, strSerie, nAnno, False) Then ocldBase.AggNuma(strDittaCorrente, strTipo, strSerie, nAnno, lNum - 1, False, False, "")
        dsShared.AcceptChanges()
        bNew = False
        bHasChanges = False
        Return True
    End Function

    Protected Function CancellaDoc() As Boolean
        Dim dtrT As DataRow = dttET.Rows(0)
        CancellaRighe(strDittaCorrente, CLN__STD.NTSCStr(dtrT!et_tipork), CLN__STD.NTSCInt(dtrT!et_anno),
                      CLN__STD.NTSCStr(dtrT!et_serie), CLN__STD.NTSCInt(dtrT("et_" & strColNum)))
        For Each dtt As DataTable In dsShared.Tables
            dtt.Clear()
        Next
        dsShared.AcceptChanges()
        Return True
    End Function

    Private Sub CancellaRighe(ByVal strDitta As String, ByVal strTipo As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNum As Integer)
        HostDati.Cancella(strTabTesta, strPreTesta, strColNum, strDitta, strTipo, nAnno, strSerie, lNum)
        HostDati.Cancella(strTabCorpo, strPreCorpo, strColNum, strDitta, strTipo, nAnno, strSerie, lNum)
        If strTabTestaC <> "" Then HostDati.Cancella(strTabTestaC, "tm_", "numdoc", strDitta, strTipo, nAnno, strSerie, lNum)
    End Sub

    '-------------------------------------------------------------------------------------------
    ' lines
    '-------------------------------------------------------------------------------------------
    ''' <summary>Accepts line nRow of CORPO: numbers it and runs CorpoAfterInsert.</summary>
    Public Overridable Function RecordSalva(ByVal nRow As Integer, Optional ByVal bFiller As Boolean = False,
                                            Optional ByVal oFiller As Object = Nothing) As Boolean
        Dim dtr As DataRow = dttEC.Rows(nRow)
        If CLN__STD.NTSCInt(dtr!ec_riga) = 0 Then
            Dim nMax As Integer = 0
            For Each r As DataRow In dttEC.Rows
                If r.RowState <> DataRowState.Deleted Then nMax = Math.Max(nMax, CLN__STD.NTSCInt(r!ec_riga))
            Next
            dtr!ec_riga = nMax + 1
        End If
        Dim bNuova As Boolean = dtr.RowState = DataRowState.Added
        bHasChanges = True
        If bNuova Then Return CorpoAfterInsert(nRow)
        Return True
    End Function

    Public Overridable Function CorpoAfterInsert(ByVal nRow As Integer) As Boolean
        Return True
    End Function

    Public Overridable Function CorpoTestPreCancella(ByVal nRow As Integer) As Boolean
        Return True
    End Function

    ''' <summary>Accepts commitment line nRow of CORPOIMP (under dtrHT).</summary>
    Public Overridable Function CorpoImpRecordSalva(ByVal nRow As Integer, Optional ByVal bFiller As Boolean = False,
                                                    Optional ByVal oFiller As Object = Nothing) As Boolean
        If dttECIMP.Rows(nRow).RowState = DataRowState.Added Then Return CorpoImpBeforeInsert(dttECIMP, nRow)
        Return CorpoImpBeforeUpdate(dttECIMP, nRow)
    End Function

    Public Overridable Function CorpoImpBeforeInsert(ByRef dttCorpo As DataTable, ByVal nRow As Integer) As Boolean
        Return True
    End Function

    Public Overridable Function CorpoImpBeforeUpdate(ByRef dttCorpo As DataTable, ByVal nRow As Integer) As Boolean
        Return True
    End Function

    ''' <summary>Writes a line taken from an order (hook for the customisations).</summary>
    Public Overridable Function ScriviRigaOrd_Pers(ByRef dtrNew As DataRow, ByRef dtrOld As DataRow) As Boolean
        Return True
    End Function

    Public Overridable Function ScriviRigaNota_Pers(ByRef dtrNew As DataRow, ByRef dtrOld As DataRow) As Boolean
        Return True
    End Function

    '-------------------------------------------------------------------------------------------
    ' totals
    '-------------------------------------------------------------------------------------------
    Public Function CalcolaTotali() As Boolean
        Dim oTestata As New CLELBMENU.OutTestata
        Return CalcolaTotali(oTestata)
    End Function

    ''' <summary>Adds up quantities, packages and amounts of the lines into oTestata.</summary>
    Public Overridable Function CalcolaTotali(ByRef oTestata As CLELBMENU.OutTestata) As Boolean
        If oTestata Is Nothing Then oTestata = New CLELBMENU.OutTestata
        For Each dtr As DataRow In dttEC.Rows
            If dtr.RowState = DataRowState.Deleted Then Continue For
            Dim dQta As Decimal = CLN__STD.NTSCDec(dtr!ec_quant)
            oTestata.dTotQuant += dQta
            If dttEC.Columns.Contains("ec_colli") Then oTestata.dTotColli += CLN__STD.NTSCDec(dtr!ec_colli)
            If dttEC.Columns.Contains("ec_prezzo") Then oTestata.dTotMerce += Math.Round(dQta * CLN__STD.NTSCDec(dtr!ec_prezzo), 2)
        Next
        oTestata.dTotDoc = oTestata.dTotMerce
        If dttET.Rows.Count > 0 AndAlso dttET.Columns.Contains("et_bolli") Then oTestata.dTotDoc += CLN__STD.NTSCDec(dttET.Rows(0)!et_bolli)
        Return True
    End Function

    '-------------------------------------------------------------------------------------------
    ' column hooks: BeforeColUpdate_<TABLE>_<column> / AfterColUpdate_<TABLE>_<column>
    '-------------------------------------------------------------------------------------------
    Public Overridable Function BeforeColUpdate_CORPO_ec_codart(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        Return True
    End Function

    Public Overridable Function AfterColUpdate_CORPO_ec_codart(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        Return True
    End Function

    Public Overridable Function BeforeColUpdate_CORPO_ec_quant(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        Return True
    End Function

    Public Overridable Function BeforeColUpdate_CORPO_ec_datcons(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        Return True
    End Function

    Public Overridable Function AfterColUpdate_CORPO_ec_colli(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        Return True
    End Function

    Public Overridable Function BeforeColUpdate_TESTA_et_tipobf(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        Return True
    End Function

    Public Overridable Function BeforeColUpdate_TESTA_et_vettor(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        Return True
    End Function

    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Chiama("BeforeColUpdate_", sender, e)
    End Sub

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        bHasChanges = True
        Chiama("AfterColUpdate_", sender, e)
    End Sub

    Private bNoEventi As Boolean = False

    Private Sub Chiama(ByVal strPre As String, ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        If bNoEventi Then Return
        Dim mi As MethodInfo = Me.GetType.GetMethod(strPre & e.Column.Table.TableName & "_" & e.Column.ColumnName,
                                                    BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If mi IsNot Nothing AndAlso mi.GetParameters.Length = 2 Then mi.Invoke(Me, New Object() {sender, e})
    End Sub

    '-------------------------------------------------------------------------------------------
    ' helpers
    '-------------------------------------------------------------------------------------------
    Private Function LeggiTabella(ByVal strTab As String, ByVal strPreDb As String, ByVal strPreDs As String, ByVal strNome As String,
                                  ByVal strDitta As String, ByVal strTipo As String, ByVal nAnno As Integer,
                                  ByVal strSerie As String, ByVal lNum As Integer) As DataTable
        Dim dtt As DataTable = HostDati.LeggiDoc(strTab, strPreDb, If(strNome = "TESTAC", "numdoc", strColNum),
                                                 strDitta, strTipo, nAnno, strSerie, lNum)
        HostDati.Rinomina(dtt, strPreDb, strPreDs)
        dtt.TableName = strNome
        Return dtt
    End Function

    Private Sub Collega(ByVal ds As DataSet)
        If dsShared IsNot Nothing Then
            For Each dtt As DataTable In dsShared.Tables
                RemoveHandler dtt.ColumnChanging, AddressOf BeforeColUpdate
                RemoveHandler dtt.ColumnChanged, AddressOf AfterColUpdate
            Next
        End If
        dsShared = ds
        dttET = ds.Tables("TESTA")
        dttEC = ds.Tables("CORPO")
        dttETC = ds.Tables("TESTAC")
        dttECIMP = ds.Tables("CORPOIMP")
        For Each dtt As DataTable In ds.Tables
            AddHandler dtt.ColumnChanging, AddressOf BeforeColUpdate
            AddHandler dtt.ColumnChanged, AddressOf AfterColUpdate
        Next
    End Sub

    ''' <summary>Fills the columns of a new row with empty values of their type.</summary>
    Protected Shared Sub ValoriVuoti(ByVal dtr As DataRow)
        For Each c As DataColumn In dtr.Table.Columns
            If c.DataType Is GetType(String) Then
                dtr(c) = ""
            ElseIf c.DataType Is GetType(DateTime) Then
                dtr(c) = New Date(1900, 1, 1)
            ElseIf c.DataType.IsValueType AndAlso c.DataType IsNot GetType(Boolean) Then
                dtr(c) = Convert.ChangeType(0, c.DataType)
            End If
        Next
    End Sub
End Class
