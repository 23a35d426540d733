' Stand-in for the host's NTSCheckBox: the control itself is class SOLNONEXCheckBox (NTSCheckBox.vb), the same
' control under its other name; NTSCheckBox derives from it, as FRM15HH13 keeps NTSCheckBox controls in SOLNONEXCheckBox fields.
Partial Public Module CLN__STD
    Public Class NTSCheckBox
        Inherits SOLNONEXCheckBox
    End Class
End Module
