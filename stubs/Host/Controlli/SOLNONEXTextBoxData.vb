' Stand-in for the host's NTSTextBoxData: the control itself is class SOLNONEXTextBoxData (NTSTextBoxData.vb), the same
' control under its other name; NTSTextBoxData derives from it, as FRM15HH13 keeps NTSTextBoxData controls in SOLNONEXTextBoxData fields.
Partial Public Module CLN__STD
    Public Class NTSTextBoxData
        Inherits SOLNONEXTextBoxData
    End Class
End Module
