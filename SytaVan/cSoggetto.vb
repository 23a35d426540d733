' Holds one party record: a code, personal names, a company name, two strings for the
' person/legal-entity markers, an address, a municipality, a state and a party type. Every field
' is a string left Nothing until assigned, and the class has no constructor logic. Equality
' depends on CodiceSoggetto alone, so list searches find a party by code even when other details
' differ.
Imports System

Public Class cSoggetto
    Implements System.IEquatable(Of cSoggetto)
    ''' <summary>
    ''' The only field read by Equals, which makes it the effective key of this type.
    ''' </summary>
    Private mCodiceSoggetto As String
    Private mNome As String
    Private mCognome As String
    Private mRagioneSociale As String
    ''' <summary>
    ''' Kept as strings rather than Boolean, so callers must agree on the text values stored here;
    ''' nothing in this type checks them.
    ''' </summary>
    Private mPersonaFisica As String
    Private mPersonaGiuridica As String
    Private mIndirizzo As String
    Private mComune As String
    Private mStato As String
    Private mTipoSoggetto As String

    Property CodiceSoggetto() As String
        Get
            Return mCodiceSoggetto
        End Get
        Set(ByVal value As String)
            mCodiceSoggetto = value
        End Set
    End Property
    Property Nome() As String
        Get
            Return mNome
        End Get
        Set(ByVal value As String)
            mNome = value
        End Set
    End Property
    Property Cognome() As String
        Get
            Return mCognome
        End Get
        Set(ByVal value As String)
            mCognome = value
        End Set
    End Property
    Property Ragionesociale() As String
        Get
            Return mRagioneSociale
        End Get
        Set(ByVal value As String)
            mRagioneSociale = value
        End Set
    End Property
    Property PersonaFisica() As String
        Get
            Return mPersonaFisica
        End Get
        Set(ByVal value As String)
            mPersonaFisica = value
        End Set
    End Property
    Property PersonaGiuridica() As String
        Get
            Return mPersonaGiuridica
        End Get
        Set(ByVal value As String)
            mPersonaGiuridica = value
        End Set
    End Property
    Property Indirizzo() As String
        Get
            Return mIndirizzo
        End Get
        Set(ByVal value As String)
            mIndirizzo = value
        End Set
    End Property
    Property Comune() As String
        Get
            Return mComune
        End Get
        Set(ByVal value As String)
            mComune = value
        End Set
    End Property
    Property Stato() As String
        Get
            Return mStato
        End Get
        Set(ByVal value As String)
            mStato = value
        End Set
    End Property
    Property TipoSoggetto() As String
        Get
            Return mTipoSoggetto
        End Get
        Set(ByVal value As String)
            mTipoSoggetto = value
        End Set
    End Property

#Region "IEquatable(Of cSoggetto) Members"

        ''' <summary>
        ''' Compares only CodiceSoggetto with VB string equality: "S01" with Nome "A" equals "S01"
        ''' with Nome "B", and a Nothing code matches an empty one. List(Of cSoggetto).Contains,
        ''' IndexOf and Remove rely on this through EqualityComparer.Default. Passing Nothing as
        ''' other throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As cSoggetto) As Boolean Implements System.IEquatable(Of cSoggetto).Equals
            Return Me.CodiceSoggetto = other.CodiceSoggetto
    End Function

#End Region
End Class
