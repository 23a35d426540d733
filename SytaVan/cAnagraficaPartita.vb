' Holds one batch record that ties a series number, a lot code, a start/end pair of strings, a
' count and a nominal volume. Equality is decided by Cod_lotto alone, so list searches treat two
' batches with the same lot code as one batch, even when NumSerie differs.
Imports System

Public Class cAnagraficaPartita
    Implements System.IEquatable(Of cAnagraficaPartita)
    Private mNumSerie As String
    ''' <summary>
    ''' The only field that Equals reads, which makes it the effective key for this type.
    ''' </summary>
    Private mCod_lotto As String
    Private mNumIniContr As String
    Private mNumFinContr As String
    ''' <summary>
    ''' Integer and Decimal fields start at 0, so an unset NumConf or VolNominale can't be told
    ''' apart from an explicit 0.
    ''' </summary>
    Private mNumConf As Integer
    Private mVolNominale As Decimal
    Private mCategory As String

    Property NumSerie() As String
        Get
            Return mNumSerie
        End Get
        Set(ByVal value As String)
            mNumSerie = value
        End Set
    End Property
    Property Cod_lotto() As String
        Get
            Return mCod_lotto
        End Get
        Set(ByVal value As String)
            mCod_lotto = value
        End Set
    End Property
    Property NumIniContr() As String
        Get
            Return mNumIniContr
        End Get
        Set(ByVal value As String)
            mNumIniContr = value
        End Set
    End Property
    Property NumFinContr() As String
        Get
            Return mNumFinContr
        End Get
        Set(ByVal value As String)
            mNumFinContr = value
        End Set
    End Property
    Property NumConf() As Integer
        Get
            Return mNumConf
        End Get
        Set(ByVal value As Integer)
            mNumConf = value
        End Set
    End Property
    Property VolNominale() As Decimal
        Get
            Return mVolNominale
        End Get
        Set(ByVal value As Decimal)
            mVolNominale = value
        End Set
    End Property
    Property Category() As String
        Get
            Return mCategory
        End Get
        Set(ByVal value As String)
            mCategory = value
        End Set
    End Property

#Region "IEquatable(Of cAnagraficaPartita) Members"

        ''' <summary>
        ''' Equal only when Cod_lotto matches, so two batches of one lot with different NumSerie are
        ''' equal: "A1"/"L5" equals "B2"/"L5". List(Of cAnagraficaPartita).Contains, IndexOf and
        ''' Remove use this through EqualityComparer.Default, so Remove drops the first batch of the
        ''' lot. A Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As cAnagraficaPartita) As Boolean Implements System.IEquatable(Of cAnagraficaPartita).Equals
            Return Me.Cod_lotto = other.Cod_lotto
    End Function

#End Region
End Class
