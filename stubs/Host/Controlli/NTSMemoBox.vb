' Stand-in for the host's multi-line text box (NTSMemoBox).
Partial Public Module CLN__STD
    Public Class NTSMemoBox
        Inherits NTSTextBoxStr
    End Class
End Module
