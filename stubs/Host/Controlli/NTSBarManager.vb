' Stand-in for the host's toolbar manager (NTSBarManager), a DevExpress BarManager.
Partial Public Module CLN__STD
    Public Class NTSBarManager
        Inherits DevExpress.XtraBars.BarManager

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub
    End Class
End Module
