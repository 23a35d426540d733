' Stand-in for the host's NTSTextBoxStr: the control itself is class SOLNONEXTextBoxStr (NTSTextBoxStr.vb), the same
' control under its other name; NTSTextBoxStr derives from it, as FRM15HH13 keeps NTSTextBoxStr controls in SOLNONEXTextBoxStr fields.
Partial Public Module CLN__STD
    Public Class NTSTextBoxStr
        Inherits SOLNONEXTextBoxStr
    End Class
End Module
