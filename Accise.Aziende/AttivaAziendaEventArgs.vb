''' <summary>
''' Event data that carries, read-only, the string identifying the company to activate, set once in
''' the constructor.
''' </summary>
Public Class AttivaAziendaEventArgs
    Inherits EventArgs
    Private mAziendaDaAttivare As String
    Public ReadOnly Property AziendaDaAttivare As String
        Get
            Return mAziendaDaAttivare
        End Get
    End Property
    Public Sub New(ByVal vAziendaDaAttivare As String)
        mAziendaDaAttivare = vAziendaDaAttivare
    End Sub
End Class
