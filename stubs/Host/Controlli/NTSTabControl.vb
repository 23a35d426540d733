' Stand-in for the host's tab control (NTSTabControl), a DevExpress XtraTabControl.
Partial Public Module CLN__STD
    Public Class NTSTabControl
        Inherits DevExpress.XtraTab.XtraTabControl
    End Class
End Module
