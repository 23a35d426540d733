' Stand-in for the host's standard class CLEVEBOLL: the entity of the sales and warehouse documents
' (delivery notes, invoices, loads; tables TESTMAG/MOVMAG/TESTMAGC). The project's CLFVEBOLL
' customises it; the host creates CLFVEBOLL in its place (BEVEBOLL/CLEVEBOLL).
Public Class CLEVEBOLL
    Inherits CLEMGDOCU

    Public Sub New()
        strDalDoc = "BDVEBOLL"
    End Sub

    ''' <summary>The document's data object (CLDVEBOLL or its customisation).</summary>
    Public ReadOnly Property oCldBoll() As CLDVEBOLL
        Get
            Return TryCast(ocldBase, CLDVEBOLL)
        End Get
    End Property

    ''' <summary>The header (TESTA) also carries the extra columns xx_: the descriptions of the
    ''' document codes (xx_codhhtd, xx_codhhod) and the e-AD data of the document (TESTHHDAA tm_hh*
    ''' as xx_hh*, read from the document's row there; they are not written back here).</summary>
    Public Overrides Function ApriDoc(ByVal strDitta As String, ByVal bNuovo As Boolean, ByVal strTipoDoc As String,
                                      ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer,
                                      ByRef ds As DataSet) As Boolean
        Dim bOk As Boolean = MyBase.ApriDoc(strDitta, bNuovo, strTipoDoc, nAnno, strSerie, lNumdoc, ds)
        Dim dttDaa As DataTable = HostDati.Leggi("SELECT * FROM testhhdaa WHERE codditt = @p0 AND tm_hhtipork = @p1 AND tm_hhanno = @p2" &
                                                 " AND tm_hhserie = @p3 AND tm_hhnumdoc = @p4", strDitta, strTipoDoc, nAnno, strSerie, If(bNuovo, -1, lNumdoc))
        For Each strCol As String In New String() {"xx_codhhtd", "xx_codhhod"}
            If Not dttET.Columns.Contains(strCol) Then dttET.Columns.Add(strCol, GetType(String))
        Next
        For Each c As DataColumn In dttDaa.Columns
            Dim strCol As String = "xx_" & c.ColumnName.Substring(3)
            If Not c.ColumnName.StartsWith("tm_hh") OrElse dttET.Columns.Contains(strCol) Then Continue For
            dttET.Columns.Add(strCol, c.DataType)
            If dttET.Rows.Count > 0 AndAlso dttDaa.Rows.Count > 0 Then dttET.Rows(0)(strCol) = dttDaa.Rows(0)(c)
        Next
        dsShared.AcceptChanges()
        Return bOk
    End Function

    ''' <summary>Also reads the customer of the header into dttEt_conto.</summary>
    Public Overrides Function OkTestata() As Boolean
        If Not MyBase.OkTestata() Then Return False
        dttEt_conto = HostDati.Leggi("SELECT * FROM anagra WHERE codditt = @p0 AND an_conto = @p1",
                                     strDittaCorrente, CLN__STD.NTSCInt(dttET.Rows(0)!et_conto))
        Return True
    End Function
End Class
