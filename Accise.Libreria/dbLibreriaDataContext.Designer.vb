Imports System.Data.Linq.Mapping
Imports System.Data
Imports System.Data.Linq

<Global.System.Data.Linq.Mapping.DatabaseAttribute(Name:="dbLibreria")>
Public Class dbLibreriaDataContext
    Inherits DataContext

    Private Shared mappingSource As MappingSource = New AttributeMappingSource()

    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As IDbConnection)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As String, ByVal mappingSource As MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal mappingSource As MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

    Public ReadOnly Property TA20_ProdottiAlcolis() As Table(Of TA20_ProdottiAlcoli)
        Get
            Return Me.GetTable(Of TA20_ProdottiAlcoli)()
        End Get
    End Property
End Class
