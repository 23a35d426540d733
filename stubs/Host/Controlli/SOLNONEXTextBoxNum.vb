' Stand-in for the host's NTSTextBoxNum under its other name (SOLNONEXTextBoxNum).
Partial Public Module CLN__STD
    Public Class SOLNONEXTextBoxNum
        Inherits NTSTextBoxNum
    End Class
End Module
