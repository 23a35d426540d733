' Stand-in for the host's panel under its other name (SOLNONEXPanel = NTSPanel).
Partial Public Module CLN__STD
    Public Class SOLNONEXPanel
        Inherits NTSPanel
    End Class
End Module
