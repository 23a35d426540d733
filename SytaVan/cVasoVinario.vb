''' <summary>
''' Holds a container's code, description, material and integer volume; the IEquatable equality
''' compares only CodVaso and ignores the other properties.
''' </summary>
Public Class cVasoVinario
    Implements IEquatable(Of cVasoVinario)

    Public Property CodVaso As String
    Public Property Descrizione As String
    Public Property Materiale As String
    Public Property Volume As Integer


    Public Overloads Function Equals(other As cVasoVinario) As Boolean Implements IEquatable(Of cVasoVinario).Equals
        Return Me.CodVaso = other.CodVaso
    End Function
End Class
