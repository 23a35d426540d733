''' <summary>
''' Groups a document's weights with its VAT and counter-account lists, both built over the cDB
''' passed in.
''' </summary>
Public Class cDocumento
    Public Property PesoLordo As Decimal = 0
    Public Property PesoNetto As Decimal = 0
    Public Property IVA As CastIVA
    Public Property CONTROPARTITE As CastCONTROPARTITE
    Private mDB As cDB

    Public Sub New(DB As cDB)
        mDB = DB
        IVA = New CastIVA(mDB)
        CONTROPARTITE = New CastCONTROPARTITE(mDB)
    End Sub

End Class
