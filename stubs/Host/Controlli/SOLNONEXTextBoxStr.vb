' Stand-in for the host's NTSTextBoxStr under its other name (SOLNONEXTextBoxStr).
Partial Public Module CLN__STD
    Public Class SOLNONEXTextBoxStr
        Inherits NTSTextBoxStr
    End Class
End Module
