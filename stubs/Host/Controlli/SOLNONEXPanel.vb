' Stand-in for the host's NTSPanel: the control itself is class SOLNONEXPanel (NTSPanel.vb), the same
' control under its other name; NTSPanel derives from it, as FRM15HH13 keeps NTSPanel controls in SOLNONEXPanel fields.
Partial Public Module CLN__STD
    Public Class NTSPanel
        Inherits SOLNONEXPanel
    End Class
End Module
