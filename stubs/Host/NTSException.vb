' Stand-in for the host's exception (NTSException).
Public Class NTSException
    Inherits Exception

    Public Sub New()
    End Sub

    Public Sub New(ByVal strMsg As String)
        MyBase.New(strMsg)
    End Sub
End Class
