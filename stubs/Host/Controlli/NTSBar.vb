' Stand-in for the host's toolbar (NTSBar), a DevExpress Bar.
Partial Public Module CLN__STD
    Public Class NTSBar
        Inherits DevExpress.XtraBars.Bar

        ''' <summary>Sets the tooltips of the bar's buttons: here the buttons show their captions.</summary>
        Public Sub NTSSetToolTip()
        End Sub
    End Class
End Module
