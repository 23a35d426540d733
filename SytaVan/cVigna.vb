''' <summary>
''' Holds a code and a description; the IEquatable equality compares only CodiceVigna and ignores
''' the description.
''' </summary>
Public Class cVigna
    Implements IEquatable(Of cVigna)

    Public Property CodiceVigna As String
    Public Property DescrizioneVigna As String

    Public Overloads Function Equals(other As cVigna) As Boolean Implements IEquatable(Of cVigna).Equals
        Return CodiceVigna = other.CodiceVigna
    End Function
End Class
