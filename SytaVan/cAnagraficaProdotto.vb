' Holds one product master record as a flat set of codes, percentages, counts, a date and lists,
' with no logic beyond list setup and identity. The constructor creates all five list properties
' empty, so callers can Add to Menzioni, PraticheEnologiche, Varieta, PaesiProvenienza and sAlias
' straight away. Every other field keeps its type default until it is assigned. Equality rests
' only on id, so list lookups treat two records with the same id as one product.
Imports System

Public Class cAnagraficaProdotto
    Implements System.IEquatable(Of cAnagraficaProdotto)
    ''' <summary>
    ''' The sole key compared by Equals. It stays Nothing until assigned, and VB string equality
    ''' then treats it as equal to an empty id.
    ''' </summary>
    Private mid As String
    Private mAttoCert As String
    Private mCodClassificazione As String
    Private mCodDopIgp As String
    ''' <summary>
    ''' Decimal fields start at 0, so an unset percentage reads the same as a real 0.
    ''' </summary>
    Private mPercIgp As Decimal
    Private mCodEbacchus As String
    Private mOrigineUve As String
    Private mProvenienza As String
    ''' <summary>
    ''' Plain strings; nothing here converts them to cPaesiProvenienza objects, which wrap one code
    ''' each.
    ''' </summary>
    Private mPaesiProvenienza As List(Of String)
    Private mCodZonaViticola As String
    Private mVarieta As List(Of cVarieta)
    Private mAltreVarieta As String
    Private mCodSottozona As String
    Private mCodVigna As String
    Private mCodColore As String
    Private mMenzioni As List(Of String)
    Private mBiologico As String
    Private mCodTenoreZucc As String
    Private mPraticheEnologiche As List(Of String)
    ''' <summary>
    ''' Integer fields start at 0 when never assigned.
    ''' </summary>
    Private mAnnataCodice As Integer
    Private mAnnataPercentuale As Decimal
    Private mGradoAcidita As Decimal
    Private mGgInvecchiamento As Integer
    Private mMAssaVolumica As Decimal
    Private mCodStatoFisico As String
    ''' <summary>
    ''' Date is a value type, so an unset certificate date reads as Date.MinValue rather than
    ''' Nothing; compare against that value to detect absence.
    ''' </summary>
    Private mDataCertDOP As Date
    Private mNumCertDOP As String
    Private mMetodoPE As String
    Private mTrattamenti As String
    Private mCategory As String
    Private mAlias As List(Of String)

    Property id() As String
        Get
            Return mid
        End Get
        Set(ByVal value As String)
            mid = value
        End Set
    End Property
    Property AttoCert() As String
        Get
            Return mAttoCert
        End Get
        Set(ByVal value As String)
            mAttoCert = value
        End Set
    End Property
    Property CodClassificazione() As String
        Get
            Return mCodClassificazione
        End Get
        Set(ByVal value As String)
            mCodClassificazione = value
        End Set
    End Property
    Property CodDopIgp() As String
        Get
            Return mCodDopIgp
        End Get
        Set(ByVal value As String)
            mCodDopIgp = value
        End Set
    End Property
    Property PercIgp() As Decimal
        Get
            Return mPercIgp
        End Get
        Set(ByVal value As Decimal)
            mPercIgp = value
        End Set
    End Property
    Property CodEbacchus() As String
        Get
            Return mCodEbacchus
        End Get
        Set(ByVal value As String)
            mCodEbacchus = value
        End Set
    End Property

    Property OrigineUve() As String
        Get
            Return mOrigineUve
        End Get
        Set(ByVal value As String)
            mOrigineUve = value
        End Set
    End Property

    Property Provenienza() As String
        Get
            Return mProvenienza
        End Get
        Set(ByVal value As String)
            mProvenienza = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored list itself, so Add or Clear through it changes this record.
    ''' The setter replaces the list wholesale and accepts Nothing, which undoes the constructor's
    ''' empty list.
    ''' </summary>
    Property PaesiProvenienza() As List(Of String)
        Get
            Return mPaesiProvenienza
        End Get
        Set(ByVal value As List(Of String))
            mPaesiProvenienza = value
        End Set
    End Property
    Property CodZonaViticola() As String
        Get
            Return mCodZonaViticola
        End Get
        Set(ByVal value As String)
            mCodZonaViticola = value
        End Set
    End Property

    ''' <summary>
    ''' Same shared-list behaviour as PaesiProvenienza: callers mutate this record's own list of
    ''' cVarieta.
    ''' </summary>
    Property Varieta() As List(Of cVarieta)
        Get
            Return mVarieta
        End Get
        Set(ByVal value As List(Of cVarieta))
            mVarieta = value
        End Set
    End Property
    Property AltreVarieta() As String
        Get
            Return mAltreVarieta
        End Get
        Set(ByVal value As String)
            mAltreVarieta = value
        End Set
    End Property
    Property CodSottozona() As String
        Get
            Return mCodSottozona
        End Get
        Set(ByVal value As String)
            mCodSottozona = value
        End Set
    End Property
    Property CodVigna() As String
        Get
            Return mCodVigna
        End Get
        Set(ByVal value As String)
            mCodVigna = value
        End Set
    End Property
    Property CodColore() As String
        Get
            Return mCodColore
        End Get
        Set(ByVal value As String)
            mCodColore = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live list created in the constructor unless a setter has replaced it.
    ''' </summary>
    Property Menzioni() As List(Of String)
        Get
            Return mMenzioni
        End Get
        Set(ByVal value As List(Of String))
            mMenzioni = value
        End Set
    End Property
    Property Biologico() As String
        Get
            Return mBiologico
        End Get
        Set(ByVal value As String)
            mBiologico = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by mCodTenoreZucc; the property and field names differ by one letter, so check both
    ''' when renaming.
    ''' </summary>
    Property CodTenoreZucch() As String
        Get
            Return mCodTenoreZucc
        End Get
        Set(ByVal value As String)
            mCodTenoreZucc = value
        End Set
    End Property

    ''' <summary>
    ''' Live list, as for the other list properties.
    ''' </summary>
    Property PraticheEnologiche() As List(Of String)
        Get
            Return mPraticheEnologiche
        End Get
        Set(ByVal value As List(Of String))
            mPraticheEnologiche = value
        End Set
    End Property
    Property AnnataCodice() As Integer
        Get
            Return mAnnataCodice
        End Get
        Set(ByVal value As Integer)
            mAnnataCodice = value
        End Set
    End Property
    Property AnnataPercentuale() As Decimal
        Get
            Return mAnnataPercentuale
        End Get
        Set(ByVal value As Decimal)
            mAnnataPercentuale = value
        End Set
    End Property
    Property GradoAcidita() As Decimal
        Get
            Return mGradoAcidita
        End Get
        Set(ByVal value As Decimal)
            mGradoAcidita = value
        End Set
    End Property
    Property GgInvecchiamento() As Integer
        Get
            Return mGgInvecchiamento
        End Get
        Set(ByVal value As Integer)
            mGgInvecchiamento = value
        End Set
    End Property
    ''' <summary>
    ''' Independent of cProdotto.MassaVolumica; setting one leaves the other unchanged.
    ''' </summary>
    Property MassaVolumica() As Decimal
        Get
            Return mMAssaVolumica
        End Get
        Set(ByVal value As Decimal)
            mMAssaVolumica = value
        End Set
    End Property
    Property CodStatoFisico() As String
        Get
            Return mCodStatoFisico
        End Get
        Set(ByVal value As String)
            mCodStatoFisico = value
        End Set
    End Property
    Property DataCertDOP() As Date
        Get
            Return mDataCertDOP
        End Get
        Set(ByVal value As Date)
            mDataCertDOP = value
        End Set
    End Property
    Property NumCertDOP() As String
        Get
            Return mNumCertDOP
        End Get
        Set(ByVal value As String)
            mNumCertDOP = value
        End Set
    End Property
    Property MetodoPE() As String
        Get
            Return mMetodoPE
        End Get
        Set(ByVal value As String)
            mMetodoPE = value
        End Set
    End Property
    Property Trattamenti() As String
        Get
            Return mTrattamenti
        End Get
        Set(ByVal value As String)
            mTrattamenti = value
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
    ''' <summary>
    ''' Backed by mAlias. It shares the same live-list behaviour as the other list properties.
    ''' </summary>
    Property sAlias() As List(Of String)
        Get
            Return mAlias
        End Get
        Set(ByVal value As List(Of String))
            mAlias = value
        End Set
    End Property

    ''' <summary>
    ''' Building all five lists here lets other code call Add without a null check. Each list is
    ''' assigned through its property setter, exactly as a later replacement would be.
    ''' </summary>
    Public Sub New()
        Me.Menzioni = New List(Of String)
        Me.PraticheEnologiche = New List(Of String)
        Me.Varieta = New List(Of cVarieta)
        Me.PaesiProvenienza = New List(Of String)
        Me.sAlias = New List(Of String)
    End Sub

#Region "IEquatable(Of cAnagraficaProdotto) Members"

        ''' <summary>
        ''' Compares only id with VB string equality, ignoring every other field and list. List(Of
        ''' cAnagraficaProdotto).Contains, IndexOf and Remove rely on this through
        ''' EqualityComparer.Default. A Nothing argument throws NullReferenceException because
        ''' other.id is read unchecked.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As cAnagraficaProdotto) As Boolean Implements System.IEquatable(Of cAnagraficaProdotto).Equals
            Return Me.id = other.id
    End Function

#End Region
End Class
