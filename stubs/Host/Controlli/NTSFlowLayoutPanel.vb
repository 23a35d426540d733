' Stand-in for the host's flow layout panel (NTSFlowLayoutPanel).
' The body is class SOLNONEXFlowLayoutPanel, the control under its other name; NTSFlowLayoutPanel (SOLNONEXFlowLayoutPanel.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXFlowLayoutPanel
        Inherits FlowLayoutPanel

        Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strTitolo As String)
            AccessibleName = strTitolo
        End Sub

        Public Sub SOLNONEXSetParam(ByVal oMenu As CLE__MENU, ByVal strTitolo As String)
            NTSSetParam(oMenu, strTitolo)
        End Sub
    End Class
End Module
