' Stand-in for the host's NTSGroupBox: the control itself is class SOLNONEXGroupBox (NTSGroupBox.vb), the same
' control under its other name; NTSGroupBox derives from it, as FRM15HH13 keeps NTSGroupBox controls in SOLNONEXGroupBox fields.
Partial Public Module CLN__STD
    Public Class NTSGroupBox
        Inherits SOLNONEXGroupBox
    End Class
End Module
