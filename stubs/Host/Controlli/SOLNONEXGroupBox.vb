' Stand-in for the host's group box under its other name (SOLNONEXGroupBox = NTSGroupBox).
Partial Public Module CLN__STD
    Public Class SOLNONEXGroupBox
        Inherits NTSGroupBox
    End Class
End Module
