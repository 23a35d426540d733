' Stand-in for the host's label under its other name (SOLNONEXLabel = NTSLabel).
Partial Public Module CLN__STD
    Public Class SOLNONEXLabel
        Inherits NTSLabel

        Public Enum SOLNONEXBorderStyle
            NoBorder = NTSBorderStyle.None
        End Enum
    End Class
End Module
