' Stand-in for the host's panel (NTSPanel), a DevExpress PanelControl.
' The body is class SOLNONEXPanel, the control under its other name; NTSPanel (SOLNONEXPanel.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXPanel
        Inherits DevExpress.XtraEditors.PanelControl

        Public Property NTSActiveTrasparency As Boolean = False
        ' Free layout of the children and the bar manager the panel belongs to (designer settings).
        Public Property FreeLayout As Boolean = False
        Public Property Manager As Object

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
