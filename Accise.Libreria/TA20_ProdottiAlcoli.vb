' Maps one product row for LINQ to SQL: each Column attribute names a private backing field
' through Storage, so the data context reads and writes those fields directly instead of going
' through the setters. Objects are created in one of three ways: by the data context, from an
' XElement carrying one attribute per property, or from the positional constructor. Both building
' constructors chain to the parameterless one and then assign through the property setters.
' Instances share no state.
Imports System.Data.Linq.Mapping


<Table(Name:="")> _
Public Class TA20_ProdottiAlcoli

    ''' <summary>
    ''' Holds the integer column; the mapping marks no primary key on it or any other field.
    ''' </summary>
    Private _Progressivo As Integer
    <Column(Storage:="_Progressivo")> Public Property Progressivo() As Integer
        Get
            Return Me._Progressivo
        End Get
        Set(ByVal value As Integer)
            ' Assigns only when the value changes; the setter raises no notification, so skipping
            ' an equal value leaves the object exactly as an assignment would.
            If (Me._Progressivo <> value) Then
                Me._Progressivo = value
            End If
        End Set
    End Property

    Private _CodificaAccise As String
    ''' <summary>
    ''' CanBeNull:=False declares the column non-nullable in the mapping, but the setter itself
    ''' still accepts Nothing.
    ''' </summary>
    <Column(Storage:="_CodificaAccise", CanBeNull:=False)> Public Property CodificaAccise() As String
        Get
            Return Me._CodificaAccise
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and treats two Nothing values as equal,
            ' so it cannot throw even before the field has been set.
            If (String.Equals(Me._CodificaAccise, value) = False) Then
                Me._CodificaAccise = value
            End If
        End Set
    End Property

    Private _ProdottoCPA As String
    <Column(Storage:="_ProdottoCPA", CanBeNull:=False)> Public Property ProdottoCPA() As String
        Get
            Return Me._ProdottoCPA
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProdottoCPA, value) = False) Then
                Me._ProdottoCPA = value
            End If
        End Set
    End Property

    Private _ProdottoNC As String
    <Column(Storage:="_ProdottoNC", CanBeNull:=False)> Public Property ProdottoNC() As String
        Get
            Return Me._ProdottoNC
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProdottoNC, value) = False) Then
                Me._ProdottoNC = value
            End If
        End Set
    End Property

    Private _ProdottoTARIC As String
    <Column(Storage:="_ProdottoTARIC", CanBeNull:=False)> Public Property ProdottoTARIC() As String
        Get
            Return Me._ProdottoTARIC
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProdottoTARIC, value) = False) Then
                Me._ProdottoTARIC = value
            End If
        End Set
    End Property

    Private _ProdottoCADD As String
    <Column(Storage:="_ProdottoCADD", CanBeNull:=False)> Public Property ProdottoCADD() As String
        Get
            Return Me._ProdottoCADD
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProdottoCADD, value) = False) Then
                Me._ProdottoCADD = value
            End If
        End Set
    End Property

    Private _Denominazione As String
    <Column(Storage:="_Denominazione", CanBeNull:=False)> Public Property Denominazione() As String
        Get
            Return Me._Denominazione
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Denominazione, value) = False) Then
                Me._Denominazione = value
            End If
        End Set
    End Property

    Private _DettaglioDenominazione As String
    <Column(Storage:="_DettaglioDenominazione", CanBeNull:=False)> Public Property DettaglioDenominazione() As String
        Get
            Return Me._DettaglioDenominazione
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DettaglioDenominazione, value) = False) Then
                Me._DettaglioDenominazione = value
            End If
        End Set
    End Property

    Private _UM As String
    <Column(Storage:="_UM", CanBeNull:=False)> Public Property UM() As String
        Get
            Return Me._UM
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UM, value) = False) Then
                Me._UM = value
            End If
        End Set
    End Property

    Private _Capitolo As String
    <Column(Storage:="_Capitolo", CanBeNull:=False)> Public Property Capitolo() As String
        Get
            Return Me._Capitolo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Capitolo, value) = False) Then
                Me._Capitolo = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' LINQ to SQL needs this parameterless constructor to materialize rows before filling the
    ''' storage fields; the other constructors chain here first.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Expects every attribute below to be present with exactly these case-sensitive names; a
    ''' missing one makes Attribute return Nothing, and reading .Value then throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal xl As XElement)
        Me.New()
        ' Parses the attribute text, so "12" gives 12; text that is not an integer throws
        ' FormatException, and a number outside the Int32 range throws OverflowException.
        Progressivo = Convert.ToInt32(xl.Attribute("Progressivo").Value)
        CodificaAccise = xl.Attribute("CodificaAccise").Value
        ProdottoCPA = xl.Attribute("ProdottoCPA").Value
        ProdottoNC = xl.Attribute("ProdottoNC").Value
        ProdottoTARIC = xl.Attribute("ProdottoTARIC").Value
        ProdottoCADD = xl.Attribute("ProdottoCADD").Value
        Denominazione = xl.Attribute("Denominazione").Value
        DettaglioDenominazione = xl.Attribute("DettaglioDenominazione").Value
        UM = xl.Attribute("UM").Value
        Capitolo = xl.Attribute("Capitolo").Value
    End Sub

    ''' <summary>
    ''' Parameters follow the property order one for one, and each value goes through its setter
    ''' unchanged.
    ''' </summary>
    Public Sub New(ByVal pProgressivo As Integer, ByVal pCodificaAccise As String, ByVal pProdottoCPA As String, ByVal pProdottoNC As String, ByVal pProdottoTARIC As String, ByVal pProdottoCADD As String, ByVal pDenominazione As String, ByVal pDettaglioDenominazione As String, ByVal pUM As String, ByVal pCapitolo As String)
        Me.New()
        Progressivo = pProgressivo
        CodificaAccise = pCodificaAccise
        ProdottoCPA = pProdottoCPA
        ProdottoNC = pProdottoNC
        ProdottoTARIC = pProdottoTARIC
        ProdottoCADD = pProdottoCADD
        Denominazione = pDenominazione
        DettaglioDenominazione = pDettaglioDenominazione
        UM = pUM
        Capitolo = pCapitolo
    End Sub

End Class
