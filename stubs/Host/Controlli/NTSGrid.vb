' Stand-in for the host's grid control (NTSGrid), a DevExpress GridControl.
Partial Public Module CLN__STD
    Public Class NTSGrid
        Inherits DevExpress.XtraGrid.GridControl

        Public Property NTSNoRidimensionamentoUltimaColonna As Boolean = False
    End Class
End Module
