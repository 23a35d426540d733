' Stand-in for the host's zoom (lookup list) helpers (CLN__ZOOM, FRM__CHIL.NTSZOOM).
Public Class CLN__ZOOM
    ''' <summary>The code the zoom starts from and, after it, the code picked.</summary>
    Public strIn As String = ""

    ''' <summary>Opens the zoom strZoom for the company; the stand-in keeps strIn as it is.</summary>
    Public Sub ZoomStrIn(ByVal strZoom As String, ByVal strDitta As String, ByVal oParam As CLE__CLDP)
    End Sub
End Class
