' Stand-in for System.Management.ManagementObjectCollection: the objects one query found.
Namespace System.Management

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly mOggetti As List(Of ManagementObject)

        Friend Sub New(ByVal oggetti As List(Of ManagementObject))
            mOggetti = oggetti
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mOggetti.GetEnumerator()
        End Function

        ''' <summary>
        ''' Empty here; the real Dispose releases the collection's WMI resources.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
