' Stand-in for the host's current user (oApp.User).
Public Class CLE__USER
    Public Nome As String = Environment.UserName
End Class
