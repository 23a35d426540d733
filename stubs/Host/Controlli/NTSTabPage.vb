' Stand-in for the host's tab page (NTSTabPage), a DevExpress XtraTabPage.
Partial Public Module CLN__STD
    Public Class NTSTabPage
        Inherits DevExpress.XtraTab.XtraTabPage

        Public Property Enable As Boolean
            Get
                Return Enabled
            End Get
            Set(ByVal value As Boolean)
                Enabled = value
            End Set
        End Property
    End Class
End Module
