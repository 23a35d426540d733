' Holds a lot code and its description as a plain record; two instances count as equal under
' IEquatable when their CODICE strings match, whatever the description says.
Imports System

Public Class cAnagraficaLotto
    Implements System.IEquatable(Of cAnagraficaLotto)

    Private mCODICE As String
    Private mDESCRIZIONE As String

    Property CODICE() As String
        Get
            Return mCODICE
        End Get
        Set(ByVal value As String)
            mCODICE = value
        End Set
    End Property
    Property DESCRIZIONE() As String
        Get
            Return mDESCRIZIONE
        End Get
        Set(ByVal value As String)
            mDESCRIZIONE = value
        End Set
    End Property
    ''' <summary>
    ''' Compares only CODICE with VB string equality, so a Nothing code matches an empty one;
    ''' passing Nothing as other throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal other As cAnagraficaLotto) As Boolean Implements System.IEquatable(Of cAnagraficaLotto).Equals
        Return Me.CODICE = other.CODICE
    End Function

End Class
