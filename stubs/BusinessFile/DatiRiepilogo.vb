' Stand-in for BusinessFile.FatturaElettronica_1._1.DatiRiepilogo (outside library): the VAT summary
' of an electronic invoice, as CLD15COFA fills it.
Namespace BusinessFile.FatturaElettronica_1._1

    Public Class DatiRiepilogo
        Public AliquotaIVA As Decimal
        Public ImponibileImporto As Decimal
        Public Imposta As Decimal
        Public EsigibilitaIVA As String
    End Class
End Namespace
