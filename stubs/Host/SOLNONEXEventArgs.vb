' Stand-in for the host's event arguments under their other name (SOLNONEXEventArgs = NTSEventArgs).
Public Class SOLNONEXEventArgs
    Inherits NTSEventArgs

    Public Sub New(Optional ByVal strTipo As String = "", Optional ByVal strMsg As String = "")
        MyBase.New(strTipo, strMsg)
    End Sub
End Class
