' Stand-in for the host's check box under its other name (SOLNONEXCheckBox = NTSCheckBox).
Partial Public Module CLN__STD
    Public Class SOLNONEXCheckBox
        Inherits NTSCheckBox
    End Class
End Module
