' Stand-in for DevExpress.XtraEditors.Repository.RepositoryItem: the settings of an editor (its
' Properties) or of a grid column's editor; a change is passed on to the editor that owns it.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private mReadOnly As Boolean

        ' Raised when a setting that the owning editor shows has changed.
        Public Event PropertiesChanged As EventHandler

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject

        Public Property [ReadOnly] As Boolean
            Get
                Return mReadOnly
            End Get
            Set(ByVal value As Boolean)
                mReadOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Sub OnPropertiesChanged()
            RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub

        ' True between the designer's BeginInit and EndInit: the editor raises no change events then.
        Friend bInInit As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            bInInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            bInInit = False
            OnPropertiesChanged()
        End Sub
    End Class

End Namespace
