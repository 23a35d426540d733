' Stand-in for the host's NTSButton: the control itself is class SOLNONEXButton (NTSButton.vb), the same
' control under its other name; NTSButton derives from it, as FRM15HH13 keeps NTSButton controls in SOLNONEXButton fields.
Partial Public Module CLN__STD
    Public Class NTSButton
        Inherits SOLNONEXButton
    End Class
End Module
