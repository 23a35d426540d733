' Stand-in for the host's flow layout panel under its other name (SOLNONEXFlowLayoutPanel).
Partial Public Module CLN__STD
    Public Class SOLNONEXFlowLayoutPanel
        Inherits NTSFlowLayoutPanel
    End Class
End Module
