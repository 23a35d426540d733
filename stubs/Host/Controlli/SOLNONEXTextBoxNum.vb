' Stand-in for the host's NTSTextBoxNum: the control itself is class SOLNONEXTextBoxNum (NTSTextBoxNum.vb), the same
' control under its other name; NTSTextBoxNum derives from it, as FRM15HH13 keeps NTSTextBoxNum controls in SOLNONEXTextBoxNum fields.
Partial Public Module CLN__STD
    Public Class NTSTextBoxNum
        Inherits SOLNONEXTextBoxNum
    End Class
End Module
