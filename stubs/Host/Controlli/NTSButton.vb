' Stand-in for the host's button (NTSButton), a WinForms button.
Partial Public Module CLN__STD
    Public Class NTSButton
        Inherits Button

        Public Property ImageText As String = ""
    End Class
End Module
