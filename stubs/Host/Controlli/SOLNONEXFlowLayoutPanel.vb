' Stand-in for the host's NTSFlowLayoutPanel: the control itself is class SOLNONEXFlowLayoutPanel (NTSFlowLayoutPanel.vb), the same
' control under its other name; NTSFlowLayoutPanel derives from it, as FRM15HH13 keeps NTSFlowLayoutPanel controls in SOLNONEXFlowLayoutPanel fields.
Partial Public Module CLN__STD
    Public Class NTSFlowLayoutPanel
        Inherits SOLNONEXFlowLayoutPanel
    End Class
End Module
