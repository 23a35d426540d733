' Stand-in for the host's standard class CLEORGSOR: the entity of the customer and supplier orders
' (tables TESTORD/MOVORD). The project's CLFORGSOR customises it; the host creates CLFORGSOR in its
' place (BEORGSOR/CLEORGSOR).
Public Class CLEORGSOR
    Inherits CLEMGDOCU

    Public nPeveCaumag As Integer = 0
    Public nPeveTipobf As Integer = 0

    Public Sub New()
        strDalDoc = "BDORGSOR"
        strTabTesta = "TESTORD"
        strTabCorpo = "MOVORD"
        strTabTestaC = ""
        strPreTesta = "td_"
        strPreCorpo = "mo_"
        strColNum = "numord"
        strColData = "datord"
    End Sub

    ''' <summary>The order's data object (CLDORGSOR or its customisation).</summary>
    Public ReadOnly Property oCldGsor() As CLDORGSOR
        Get
            Return TryCast(ocldBase, CLDORGSOR)
        End Get
    End Property

    Public Overrides Sub LeggiRegistro()
        MyBase.LeggiRegistro()
        nPeveCaumag = CLN__STD.NTSCInt(ocldBase.GetSettingBusDitt(strDittaCorrente, "BSORGSOR", "Opzioni", ".", "PeveCaumag", "0", " ", "0"))
        nPeveTipobf = CLN__STD.NTSCInt(ocldBase.GetSettingBusDitt(strDittaCorrente, "BSORGSOR", "Opzioni", ".", "PeveTipobf", "0", " ", "0"))
    End Sub

    ''' <summary>The header (TESTA) also carries the description of the document code (xx_codhhtd).</summary>
    Public Overrides Function ApriDoc(ByVal strDitta As String, ByVal bNuovo As Boolean, ByVal strTipoDoc As String,
                                      ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer,
                                      ByRef ds As DataSet) As Boolean
        Dim bOk As Boolean = MyBase.ApriDoc(strDitta, bNuovo, strTipoDoc, nAnno, strSerie, lNumdoc, ds)
        dttET.Columns.Add("xx_codhhtd", GetType(String))
        Return bOk
    End Function

    Public Overridable Function ApriOrdine(ByVal strDitta As String, ByVal bNuovo As Boolean, ByVal strTipoDoc As String, ByVal nAnno As Integer,
                                           ByVal strSerie As String, ByVal lNumdoc As Integer, ByRef ds As DataSet) As Boolean
        Return ApriDoc(strDitta, bNuovo, strTipoDoc, nAnno, strSerie, lNumdoc, ds)
    End Function

    Public Overridable Function NuovoOrdine(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer,
                                            ByVal strSerie As String, ByVal lNumdoc As Integer) As Boolean
        Return MyBase.NuovoDocumento(strDitta, strTipoDoc, nAnno, strSerie, lNumdoc)
    End Function

    ''' <summary>A new order runs NuovoOrdine.</summary>
    Public Overrides Function NuovoDocumento(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer,
                                             ByVal strSerie As String, ByVal lNumdoc As Integer) As Boolean
        Return NuovoOrdine(strDitta, strTipoDoc, nAnno, strSerie, lNumdoc)
    End Function

    Public Overridable Function TestPreSalvaTestord() As Boolean
        Return OkTestata()
    End Function

    ''' <summary>Checks (TestPreSalvaTestord) and writes the order; "D" deletes it.</summary>
    Public Overridable Function SalvaOrdine(ByVal strState As String) As Boolean
        If strState = "D" Then Return CancellaDoc()
        If Not TestPreSalvaTestord() Then Return False
        If Not CalcolaTotali() Then Return False
        Return ScriviDoc()
    End Function

    Public Overrides Function SalvaDocumento(ByVal strState As String) As Boolean
        Return SalvaOrdine(strState)
    End Function

    ''' <summary>Drops the changes not saved: reads the order again.</summary>
    Public Overridable Function RipristinaDocumento() As Boolean
        If dttET Is Nothing OrElse dttET.Rows.Count = 0 Then Return True
        If bNew Then
            dsShared.RejectChanges()
            Return True
        End If
        Dim dtr As DataRow = dttET.Rows(0)
        Return ApriOrdine(strDittaCorrente, False, CLN__STD.NTSCStr(dtr!et_tipork), CLN__STD.NTSCInt(dtr!et_anno),
                          CLN__STD.NTSCStr(dtr!et_serie), CLN__STD.NTSCInt(dtr!et_numord), New DataSet)
    End Function

    ''' <summary>Last number given to orders strTipo/strSerie/nAnno (0: numbering not active).</summary>
    Public Overridable Function LegNuma(ByVal strTipo As String, ByVal strSerie As String, ByVal nAnno As Integer) As Integer
        Return CLN__STD.NTSCInt(ocldBase.LegNuma(strDittaCorrente, strTipo, strSerie, nAnno, False))
    End Function

    ''' <summary>Adds a line for strCodart (quantity, warehouse reason, warehouse) to CORPO.</summary>
    Public Overridable Function AggiungiRigaCorpo(ByVal bFiller As Boolean, ByVal strCodart As String, ByVal nFase As Integer,
                                                  ByVal dQuant As Decimal, ByVal nCaumag As Integer, ByVal nMagaz As Integer) As Boolean
        Dim dtr As DataRow = dttEC.NewRow
        ValoriVuoti(dtr)
        dtr!codditt = strDittaCorrente
        dttEC.Rows.Add(dtr)
        dtr!ec_codart = strCodart
        If dttEC.Columns.Contains("ec_fase") Then dtr!ec_fase = nFase
        dtr!ec_quant = dQuant
        If dttEC.Columns.Contains("ec_causale") Then dtr!ec_causale = nCaumag
        If dttEC.Columns.Contains("ec_magaz") Then dtr!ec_magaz = nMagaz
        Return True
    End Function
End Class
