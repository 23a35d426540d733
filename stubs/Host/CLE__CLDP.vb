' Stand-in for the host's call parameters passed to a child form's Init (CLE__CLDP).
Public Class CLE__CLDP
    Public strParam As String = ""
    Public strTipo As String = ""
    Public strAlfpar As String = ""
    Public nAnno As Integer = 0
    Public lNumpar As Integer = 0
    Public strIntegr As String = ""
End Class
