' Stand-in for the host's standard class CLEREGSRE: the entity of the quick sales registration,
' which registers a sale (number et_numcom, date et_datcom) and generates its warehouse document
' (TESTMAG/MOVMAG/TESTMAGC). The project's CLFREGSRE customises it; the host creates CLFREGSRE in
' its place (BEREGSRE/CLEREGSRE). Generating and deleting run GeneraDocumento/CancellaDocumento.
Public Class CLEREGSRE
    Inherits CLEMGDOCU

    Public Sub New()
        strDalDoc = "BDREGSRE"
    End Sub

    ''' <summary>The registration's data object (CLDREGSRE or its customisation).</summary>
    Public ReadOnly Property oCldGsre() As CLDREGSRE
        Get
            Return TryCast(ocldBase, CLDREGSRE)
        End Get
    End Property

    Public Overrides Function InitExt() As Boolean
        Return MyBase.InitExt() AndAlso LeggiOpzioniRegistro()
    End Function

    ''' <summary>Reads the registry options of the registration.</summary>
    Public Overridable Function LeggiOpzioniRegistro() As Boolean
        Return True
    End Function

    Public Overrides Function ApriDoc(ByVal strDitta As String, ByVal bNuovo As Boolean, ByVal strTipoDoc As String,
                                      ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer,
                                      ByRef ds As DataSet) As Boolean
        Dim bOk As Boolean = MyBase.ApriDoc(strDitta, bNuovo, strTipoDoc, nAnno, strSerie, lNumdoc, ds)
        If Not dttET.Columns.Contains("et_numcom") Then dttET.Columns.Add("et_numcom", GetType(Integer)).DefaultValue = 0
        If Not dttET.Columns.Contains("et_datcom") Then dttET.Columns.Add("et_datcom", GetType(Date)).DefaultValue = Date.Today
        For Each dtr As DataRow In dttET.Rows
            dtr!et_numcom = dtr!et_numdoc
            dtr!et_datcom = dtr!et_datdoc
        Next
        dttET.AcceptChanges()
        Return bOk
    End Function

    Public Overrides Function NuovoDocumento(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer,
                                             ByVal strSerie As String, ByVal lNumdoc As Integer) As Boolean
        If Not MyBase.NuovoDocumento(strDitta, strTipoDoc, nAnno, strSerie, lNumdoc) Then Return False
        dttET.Rows(0)!et_numcom = lNumdoc
        dttET.Rows(0)!et_datcom = Date.Today
        Return True
    End Function

    ''' <summary>Generates (bEsiste: replaces) the document of the registration.</summary>
    Public Overridable Function GeneraDocumento(ByVal bEsiste As Boolean) As Boolean
        dttET.Rows(0)!et_numdoc = dttET.Rows(0)!et_numcom
        dttET.Rows(0)!et_datdoc = dttET.Rows(0)!et_datcom
        Return SalvaDocumento("N")
    End Function

    ''' <summary>Deletes the document of the registration.</summary>
    Public Overridable Function CancellaDocumento() As Boolean
        Return SalvaDocumento("D")
    End Function
End Class
