''' <summary>
''' Holds one product line inside an operation: article, quantity, Partita and CodRecipiente lists,
''' three alcohol strengths, position, article order and a density value. Unlike the other
''' list-holding records, the constructor creates no lists, so Partita and CodRecipiente stay
''' Nothing until a caller assigns them; calling Add first throws NullReferenceException.
''' OrdineArticolo starts at -1 rather than the Integer default 0, while Posizione keeps 0.
''' TitoloAlcoTot is backed by mTitoloAlcolTot despite the differing name. With no IEquatable
''' implementation, list searches over cProdotto compare references.
''' </summary>
Public Class cProdotto
    Private mArticolo As String
    Private mQuantita As Decimal
    Private mPartita As List(Of String)
    Private mCodRecipiente As List(Of String)
    Private mTitoloAlcolPot As Decimal
    Private mTitoloAlcolEff As Decimal
    Private mTitoloAlcolTot As Decimal
    Private mPosizione As Integer
    Private mOrdineArticolo As Integer
    Private mMassaVolumica As Decimal

    Public Property Articolo() As String
        Get
            Return mArticolo
        End Get
        Set(ByVal value As String)
            mArticolo = value
        End Set
    End Property
    Public Property Quantita() As Decimal
        Get
            Return mQuantita
        End Get
        Set(ByVal value As Decimal)
            mQuantita = value
        End Set
    End Property
    Public Property Partita() As List(Of String)
        Get
            Return mPartita
        End Get
        Set(ByVal value As List(Of String))
            mPartita = value
        End Set
    End Property
    Public Property CodRecipiente() As List(Of String)
        Get
            Return mCodRecipiente
        End Get
        Set(ByVal value As List(Of String))
            mCodRecipiente = value
        End Set
    End Property
    Public Property TitoloAlcolPot() As Decimal
        Get
            Return mTitoloAlcolPot
        End Get
        Set(ByVal value As Decimal)
            mTitoloAlcolPot = value
        End Set
    End Property
    Public Property TitoloAlcolEff() As Decimal
        Get
            Return mTitoloAlcolEff
        End Get
        Set(ByVal value As Decimal)
            mTitoloAlcolEff = value
        End Set
    End Property
    Public Property TitoloAlcoTot() As Decimal
        Get
            Return mTitoloAlcolTot
        End Get
        Set(ByVal value As Decimal)
            mTitoloAlcolTot = value
        End Set
    End Property
    Public Property Posizione() As Integer
        Get
            Return mPosizione
        End Get
        Set(ByVal value As Integer)
            mPosizione = value
        End Set
    End Property
    Public Property OrdineArticolo() As Integer
        Get
            Return mOrdineArticolo
        End Get
        Set(ByVal value As Integer)
            mOrdineArticolo = value
        End Set
    End Property
    Public Property MassaVolumica() As Decimal
        Get
            Return mMassaVolumica
        End Get
        Set(ByVal value As Decimal)
            mMassaVolumica = value
        End Set
    End Property
    Public Sub New()
        OrdineArticolo = -1
    End Sub
End Class
