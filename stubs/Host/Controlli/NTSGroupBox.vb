' Stand-in for the host's group box (NTSGroupBox), a DevExpress GroupControl.
' The body is class SOLNONEXGroupBox, the control under its other name; NTSGroupBox (SOLNONEXGroupBox.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXGroupBox
        Inherits DevExpress.XtraEditors.GroupControl

        Public Property Tile As Boolean = False
        Public Property TileIndex As Integer = 0
    End Class
End Module
