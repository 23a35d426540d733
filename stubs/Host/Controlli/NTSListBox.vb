' Stand-in for the host's list box (NTSListBox).
Partial Public Module CLN__STD
    Public Class NTSListBox
        Inherits ListBox
    End Class
End Module
