' Holds one register operation: its type, external number, date, supporting-document data,
' counterpart codes, a note and the list of cProdotto lines it moves. The constructor creates an
' empty Prodotto list so lines can be added at once. Two operations are equal when type, external
' number and operation date all match, which lets list searches find an operation by that triple
' regardless of its lines.
Imports System

Public Class cOperazione
    Implements System.IEquatable(Of cOperazione)

    Private mOperationType As String
    Private mNumeroOperazioneEsterno As String
    ''' <summary>
    ''' Date fields are value types: an unset DataOperazione or DataGiustificativo reads as
    ''' Date.MinValue, not Nothing.
    ''' </summary>
    Private mDataOperazione As Date
    Private mEsoneroDeroga As String
    Private mNumGiustificativo As String
    Private mDataGiustificativo As Date
    Private mCodFornitore As String
    Private mCodCommettente As String
    Private mSoggettoNonAnagrafico As String
    Private mNote As String
    ''' <summary>
    ''' Items are cProdotto objects, which have no equality of their own, so searching this list
    ''' matches by reference.
    ''' </summary>
    Private mProdotto As List(Of cProdotto)


    Property OperationType() As String
        Get
            Return mOperationType
        End Get
        Set(ByVal value As String)
            mOperationType = value
        End Set
    End Property
    Property NumeroOperazioneEsterno() As String
        Get
            Return mNumeroOperazioneEsterno
        End Get
        Set(ByVal value As String)
            mNumeroOperazioneEsterno = value
        End Set
    End Property
    Property DataOperazione() As Date
        Get
            Return mDataOperazione
        End Get
        Set(ByVal value As Date)
            mDataOperazione = value
        End Set
    End Property
    Property EsoneroDeroga() As String
        Get
            Return mEsoneroDeroga
        End Get
        Set(ByVal value As String)
            mEsoneroDeroga = value
        End Set
    End Property
    Property NumGiustificativo() As String
        Get
            Return mNumGiustificativo
        End Get
        Set(ByVal value As String)
            mNumGiustificativo = value
        End Set
    End Property
    Property DataGiustificativo() As Date
        Get
            Return mDataGiustificativo
        End Get
        Set(ByVal value As Date)
            mDataGiustificativo = value
        End Set
    End Property
    Property CodFornitore() As String
        Get
            Return mCodFornitore
        End Get
        Set(ByVal value As String)
            mCodFornitore = value
        End Set
    End Property
    Property CodCommittente() As String
        Get
            Return mCodCommettente
        End Get
        Set(ByVal value As String)
            mCodCommettente = value
        End Set
    End Property
    Property soggettoNonAnagrafico() As String
        Get
            Return mSoggettoNonAnagrafico
        End Get
        Set(ByVal value As String)
            mSoggettoNonAnagrafico = value
        End Set
    End Property
    Property Note() As String
        Get
            Return mNote
        End Get
        Set(ByVal value As String)
            mNote = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the live list; assigning Nothing through the setter leaves later Add
    ''' calls with nothing to add to.
    ''' </summary>
    Property Prodotto() As List(Of cProdotto)
        Get
            Return mProdotto
        End Get
        Set(ByVal value As List(Of cProdotto))
            mProdotto = value
        End Set
    End Property
    ''' <summary>
    ''' Only Prodotto is initialised here; string fields start as Nothing and dates as
    ''' Date.MinValue.
    ''' </summary>
    Public Sub New()
        Prodotto = New List(Of cProdotto)
    End Sub
#Region "IEquatable(Of cOperazione) Members"

    ''' <summary>
    ''' All three keys must match. DataOperazione is compared as a full Date including time, so the
    ''' same type and number on the same day at 09:00 and 10:00 are not equal. Note and product
    ''' lines are ignored. A Nothing argument throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal other As cOperazione) As Boolean Implements System.IEquatable(Of cOperazione).Equals
        If Me.OperationType = other.OperationType AndAlso Me.NumeroOperazioneEsterno = other.NumeroOperazioneEsterno AndAlso Me.DataOperazione = other.DataOperazione Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region
End Class
