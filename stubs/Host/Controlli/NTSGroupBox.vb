' Stand-in for the host's group box (NTSGroupBox), a DevExpress GroupControl.
Partial Public Module CLN__STD
    Public Class NTSGroupBox
        Inherits DevExpress.XtraEditors.GroupControl

        Public Property Tile As Boolean = False
        Public Property TileIndex As Integer = 0
    End Class
End Module
