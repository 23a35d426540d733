' Stand-in for DevExpress.XtraGrid.Views.Base.BaseView: a view shown by a GridControl.
Imports System.ComponentModel

Namespace DevExpress.XtraGrid.Views.Base

    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private mGridControl As GridControl

        Public Property Name As String = ""

        Public Property GridControl As GridControl
            Get
                Return mGridControl
            End Get
            Set(ByVal value As GridControl)
                mGridControl = value
                If value IsNot Nothing AndAlso value.MainView Is Nothing Then value.MainView = Me
            End Set
        End Property

        ' Shows the grid control's data source through this view.
        Friend Overridable Sub Bind()
        End Sub

        ''' <summary>
        ''' This does nothing here, whereas DevExpress BaseView holds back its updates until
        ''' EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If mGridControl IsNot Nothing AndAlso mGridControl.MainView Is Me Then Bind()
        End Sub
    End Class

End Namespace
