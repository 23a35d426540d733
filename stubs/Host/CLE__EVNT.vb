' Stand-in for the host's shared-controls object passed to a child form's Init (CLE__EVNT).
Public Class CLE__EVNT
End Class
