' Stand-in for the host's panel (NTSPanel), a DevExpress PanelControl.
Partial Public Module CLN__STD
    Public Class NTSPanel
        Inherits DevExpress.XtraEditors.PanelControl

        Public Property NTSActiveTrasparency As Boolean = False

        Public Property NTSAutoScroll As Boolean
            Get
                Return AutoScroll
            End Get
            Set(ByVal value As Boolean)
                AutoScroll = value
            End Set
        End Property
    End Class
End Module
