' Stand-in for BusinessFile.FatturaElettronica_1._1.DettaglioFattura (outside library): one line of
' an electronic invoice, as CLD15COFA fills it.
Namespace BusinessFile.FatturaElettronica_1._1

    Public Class DettaglioFattura
        Public NumeroLinea As Integer
        Public Descrizione As String
        Public Quantita As Decimal
        Public PrezzoUnitario As Decimal
        Public AliquotaIVA As Decimal
    End Class
End Namespace
