' Stand-in for the host's database descriptor (oApp.Db, oApp.DbAp): its connection string.
Public Class CLA__DBAS
    Public Connect As String = ""
End Class
