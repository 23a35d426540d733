' Stand-in for the host's button (NTSButton), a WinForms button.
' The body is class SOLNONEXButton, the control under its other name; NTSButton (SOLNONEXButton.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXButton
        Inherits Button

        Public Property ImageText As String = ""
    End Class
End Module
