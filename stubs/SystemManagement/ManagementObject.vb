' Stand-in for System.Management.ManagementObject: one found object, its properties by name.
Namespace System.Management

    ''' <summary>
    ''' An unset name throws KeyNotFoundException here; the real class throws ManagementException
    ''' instead.
    ''' </summary>
    Public Class ManagementObject

        Private ReadOnly mProprieta As New Dictionary(Of String, Object)

        Friend Sub New(ByVal nome As String, ByVal valore As Object)
            mProprieta(nome) = valore
        End Sub

        Friend Sub Imposta(ByVal nome As String, ByVal valore As Object)
            mProprieta(nome) = valore
        End Sub

        Default Public ReadOnly Property Item(ByVal nome As String) As Object
            Get
                Return mProprieta(nome)
            End Get
        End Property

    End Class

End Namespace
