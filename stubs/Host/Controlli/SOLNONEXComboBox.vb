' Stand-in for the host's combo box under its other name (SOLNONEXComboBox = NTSComboBox).
Partial Public Module CLN__STD
    Public Class SOLNONEXComboBox
        Inherits NTSComboBox
    End Class
End Module
