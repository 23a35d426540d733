' Stand-in for the host's exception under its other name (SOLNONEXException = NTSException).
Public Class SOLNONEXException
    Inherits NTSException

    Public Sub New()
    End Sub

    Public Sub New(ByVal strMsg As String)
        MyBase.New(strMsg)
    End Sub
End Class
