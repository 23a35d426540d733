''' <summary>
''' Keeps per-code tax totals and per-code counter-account amounts for a document. An IVA entry
''' holds one VAT code's taxable amount, tax, percentage rate and gift amount, and CastIVA is a list
''' of them that re-sums each amount on every read. CalcolaIva reads each code's rate from the
''' tabciva table through the cDB given to the list, then overwrites Aliquota and Imposta, so
''' Imponibile must be filled before it is called. CONTROPARTITA and CastCONTROPARTITE follow the
''' same pattern with only a taxable amount. Both item types compare equal on their code alone, so
''' List lookups such as Contains or IndexOf find an entry by code whatever its amounts.
''' </summary>
Public Class IVA
    Implements IEquatable(Of IVA)
    ''' <summary>
    ''' Codice IVA
    ''' </summary>
    Public CodiceIva As Short = 0
    ''' <summary>
    ''' Imponibile
    ''' </summary>
    Public Imponibile As Decimal = 0
    ''' <summary>
    ''' Imposta
    ''' </summary>
    Public Imposta As Decimal = 0

    ''' <summary>
    ''' Percentage rate, set by CalcolaIva from tb_aliq; it stays 0 when the lookup never succeeds.
    ''' </summary>
    Public Aliquota As Decimal
    ''' <summary>
    ''' Imponibile Omaggio
    ''' </summary>
    Public Omaggio As Decimal

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Omaggio is not assigned here and keeps the Decimal default of 0.
    ''' </summary>
    Public Sub New(CodIva As Short)
        CodiceIva = CodIva
        Imponibile = 0
        Imposta = 0
        Aliquota = 0
    End Sub

    ''' <summary>
    ''' Only the code is compared. other is read directly, so passing Nothing throws.
    ''' </summary>
    Public Overloads Function Equals(other As IVA) As Boolean Implements IEquatable(Of IVA).Equals
        If Me.CodiceIva = other.CodiceIva Then
            Return True
        Else
            Return False
        End If
    End Function
End Class


Public Class CastIVA
    Inherits List(Of IVA)
    Private mTotaleImposta As Decimal
    Private mDB As cDB

    Public Property DBAzienda() As cDB
        Get
            Return mDB
        End Get
        Set(ByVal value As cDB)
            mDB = value
        End Set
    End Property

    ''' <summary>
    ''' The sum is recomputed on every read, so it reflects the current entries and gives 0 for an
    ''' empty list; the backing field only keeps the last result.
    ''' </summary>
    Public ReadOnly Property TotaleImposta() As Decimal
        Get
            mTotaleImposta = 0
            For Each Item As IVA In Me
                mTotaleImposta += Item.Imposta
            Next
            Return mTotaleImposta
        End Get
    End Property
    Private mTotaleOmaggio As Decimal
    Public ReadOnly Property TotaleOmaggio() As Decimal
        Get
            mTotaleOmaggio = 0
            For Each Item As IVA In Me
                mTotaleOmaggio += Item.Omaggio
            Next
            Return mTotaleOmaggio
        End Get
    End Property
    Private mTotaleImponibile As Decimal
    Public ReadOnly Property TotaleImponibile() As Decimal
        Get
            mTotaleImponibile = 0
            For Each Item As IVA In Me
                mTotaleImponibile += Item.Imponibile
            Next
            Return mTotaleImponibile
        End Get
    End Property

    ''' <summary>
    ''' CalcolaIva reads rates through this connection, so it must be set before that call on a
    ''' non-empty list.
    ''' </summary>
    Public Sub New(DB As cDB)
        mDB = DB
    End Sub

    Public Sub CalcolaIva()
        For Each Item As IVA In Me
            Dim RISPOSTA As Decimal = 0
            ' Reads tb_aliq for the row whose tb_codciva equals this code. When the call returns
            ' False, the entry keeps its previous Aliquota and Imposta.
            If mDB.LeggiCampoTabella("tabciva", "tb_aliq", "tb_codciva=" + Item.CodiceIva.ToString, RISPOSTA) Then
                Item.Aliquota = RISPOSTA
                ' The tax is rounded to cents with halves away from zero. Imponibile 10.05 at 22
                ' gives 2.211, stored as 2.21; 0.25 at 10 gives 0.025, stored as 0.03.
                Item.Imposta = Math.Round(Item.Imponibile * RISPOSTA / 100, 2, MidpointRounding.AwayFromZero)
            End If
        Next
    End Sub
End Class


Public Class CONTROPARTITA
    Implements IEquatable(Of CONTROPARTITA)
    ''' <summary>
    ''' Codice Contropartita
    ''' </summary>
    Public CodiceContropartita As Short = 0
    ''' <summary>
    ''' Imponibile
    ''' </summary>
    Public Imponibile As Decimal = 0


    Public Sub New()

    End Sub

    Public Sub New(CodContropartita As Short)
        CodiceContropartita = CodContropartita
        Imponibile = 0
    End Sub

    ''' <summary>
    ''' As with IVA, only the code is compared, and other must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(other As CONTROPARTITA) As Boolean Implements IEquatable(Of CONTROPARTITA).Equals
        If Me.CodiceContropartita = other.CodiceContropartita Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

Public Class CastCONTROPARTITE
    Inherits List(Of CONTROPARTITA)
    Private mDB As cDB

    Public Property DBAzienda() As cDB
        Get
            Return mDB
        End Get
        Set(ByVal value As cDB)
            mDB = value
        End Set
    End Property

    Public Sub New(DB As cDB)
        mDB = DB
    End Sub

End Class
