' Stand-in for DevExpress.XtraGrid.GridControl: a UserControl holding a WinForms DataGridView; its
' MainView (a GridView) binds the grid to DataSource and shows the view's columns.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Private mDataSource As Object
        Private mMainView As BaseView
        Private mInit As Boolean

        ' The WinForms grid that shows the main view.
        Friend ReadOnly Grid As New DataGridView

        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public ReadOnly Property EmbeddedNavigator As New ControlNavigator

        Public Sub New()
            Grid.Dock = DockStyle.Fill
            Grid.AutoGenerateColumns = False
            Grid.AllowUserToDeleteRows = False
            Grid.MultiSelect = False
            Grid.SelectionMode = DataGridViewSelectionMode.CellSelect
            Grid.RowHeadersWidth = 24
            Controls.Add(Grid)
        End Sub

        Public Property MainView As BaseView
            Get
                Return mMainView
            End Get
            Set(ByVal value As BaseView)
                mMainView = value
                If value Is Nothing Then Exit Property
                If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                If value.GridControl IsNot Me Then value.GridControl = Me
                Bind()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(ByVal value As Object)
                mDataSource = value
                Bind()
            End Set
        End Property

        Private Sub Bind()
            If mInit OrElse mMainView Is Nothing Then Exit Sub
            mMainView.Bind()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            Bind()
        End Sub

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property
    End Class

    ' The record navigator under the grid: not shown by the stand-in.
    Public Class ControlNavigator
        Public Property Name As String = ""
        Public Property Margin As Padding
    End Class

End Namespace
