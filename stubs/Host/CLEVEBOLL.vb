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

    ''' <summary>Also reads the customer of the header into dttEt_conto.</summary>
    Public Overrides Function OkTestata() As Boolean
        If Not MyBase.OkTestata() Then Return False
        dttEt_conto = HostDati.Leggi("SELECT * FROM anagra WHERE codditt = @p0 AND an_conto = @p1",
                                     strDittaCorrente, CLN__STD.NTSCInt(dttET.Rows(0)!et_conto))
        Return True
    End Function
End Class
