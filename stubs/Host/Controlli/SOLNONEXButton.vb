' Stand-in for the host's button under its other name (SOLNONEXButton = NTSButton).
Partial Public Module CLN__STD
    Public Class SOLNONEXButton
        Inherits NTSButton
    End Class
End Module
