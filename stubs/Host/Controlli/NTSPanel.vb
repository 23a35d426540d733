' Stand-in for the host's panel (NTSPanel), a DevExpress PanelControl.
' The body is class SOLNONEXPanel, the control under its other name; NTSPanel (SOLNONEXPanel.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXPanel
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
