' Stand-in for the host's NTSTextBoxData under its other name (SOLNONEXTextBoxData).
Partial Public Module CLN__STD
    Public Class SOLNONEXTextBoxData
        Inherits NTSTextBoxData
    End Class
End Module
