' Stand-in for the host's activity-log class CLE__LOG (the forms import it; no member is used).
Public Class CLE__LOG
End Class
