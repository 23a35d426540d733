' Stand-in for the host's commercial conditions request (NTSCondCommerciali): what a price
' search is asked for (Input) and the price found (OutputPrezzo), filled by the menu entity's
' CercaCondCommerciali.
Public Class NTSCondCommerciali
    Public bCalcolaPrezzo As Boolean = False
    Public Input As New NTSCondCommercialiInput
    Public OutputPrezzo As New NTSCondCommercialiPrezzo

    Public Class NTSCondCommercialiInput
        Public strDitta As String = ""
        Public strCodart As String = ""
        Public nCodlavo As Integer = 0
        Public lConto As Integer = 0
        Public nListino As Integer = 0
        Public strUnmis As String = ""
        Public bPrezziPerUnmis As Boolean = False
        Public bConsideraPrezziUnmis As Boolean = False
        Public nFase As Integer = 0
        Public strTipoval As String = ""
        Public bConspromo As Boolean = False
        Public nCodpromo As Integer = 0
        Public lLotto As Integer = 0
        Public dtDatdoc As Date = New Date(1900, 1, 1)
        Public nCodvalu As Integer = 0
        Public dQuant As Decimal = 0
        Public dDivisorePrezzo As Decimal = 1
    End Class

    Public Class NTSCondCommercialiPrezzo
        Public dPrezzo As Decimal = 0
    End Class
End Class
