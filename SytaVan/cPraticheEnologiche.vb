''' <summary>
''' Wraps one practice code string, set by the constructor and changeable later through Codice.
''' </summary>
Public Class cPraticheEnologiche
    Private mCodice As String

    Public Sub New(Pratica As String)
        Codice = Pratica
    End Sub
    Public Property Codice() As String
        Get
            Return mCodice
        End Get
        Set(ByVal value As String)
            mCodice = value
        End Set
    End Property
End Class
