' Stand-in for the host's class CLE__STD, through which some entities name the event arguments
' (CLE__STD.NTSEventArgs, the same as NTSEventArgs).
Public Class CLE__STD
    Public Class NTSEventArgs
        Inherits SytaVan.NTSEventArgs

        Public Sub New(Optional ByVal strTipo As String = "", Optional ByVal strMsg As String = "")
            MyBase.New(strTipo, strMsg)
        End Sub
    End Class
End Class
