' Stand-in for the host's NTSLabel: the control itself is class SOLNONEXLabel (NTSLabel.vb), the same
' control under its other name; NTSLabel derives from it, as FRM15HH13 keeps NTSLabel controls in SOLNONEXLabel fields.
Partial Public Module CLN__STD
    Public Class NTSLabel
        Inherits SOLNONEXLabel
    End Class
End Module
