''' <summary>
''' Holds a string code paired with a decimal percentage, with no validation.
''' </summary>
Public Class cVarieta

    Public Property Codice As String
    Public Property Percentuale As Decimal

End Class
